Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQSLStatus
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbQSLSnt = New System.Windows.Forms.CheckBox()
        Me.cbQSLRcvd = New System.Windows.Forms.CheckBox()
        Me.edQSLSntDate = New System.Windows.Forms.TextBox()
        Me.edQSLRcvdDate = New System.Windows.Forms.TextBox()
        Me.cbEQSLSnt = New System.Windows.Forms.CheckBox()
        Me.cbEQSLRcvd = New System.Windows.Forms.CheckBox()
        Me.edEQSLSentDate = New System.Windows.Forms.TextBox()
        Me.edEQSLRcvdDate = New System.Windows.Forms.TextBox()
        Me.cbLOTWQSLSent = New System.Windows.Forms.CheckBox()
        Me.cbLOTWQSLRcvd = New System.Windows.Forms.CheckBox()
        Me.edLOTWQSLSentDate = New System.Windows.Forms.TextBox()
        Me.edLOTWQSLRcvdDate = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cbQSLSnt
        '
        Me.cbQSLSnt.AutoSize = True
        Me.cbQSLSnt.Location = New System.Drawing.Point(12, 12)
        Me.cbQSLSnt.Name = "cbQSLSnt"
        Me.cbQSLSnt.Size = New System.Drawing.Size(98, 17)
        Me.cbQSLSnt.TabIndex = 56
        Me.cbQSLSnt.Text = "QSL Sent Date"
        Me.cbQSLSnt.UseVisualStyleBackColor = True
        '
        'cbQSLRcvd
        '
        Me.cbQSLRcvd.AutoSize = True
        Me.cbQSLRcvd.Location = New System.Drawing.Point(12, 38)
        Me.cbQSLRcvd.Name = "cbQSLRcvd"
        Me.cbQSLRcvd.Size = New System.Drawing.Size(102, 17)
        Me.cbQSLRcvd.TabIndex = 57
        Me.cbQSLRcvd.Text = "QSL Rcvd Date"
        Me.cbQSLRcvd.UseVisualStyleBackColor = True
        '
        'edQSLSntDate
        '
        Me.edQSLSntDate.Location = New System.Drawing.Point(140, 12)
        Me.edQSLSntDate.Name = "edQSLSntDate"
        Me.edQSLSntDate.Size = New System.Drawing.Size(90, 20)
        Me.edQSLSntDate.TabIndex = 58
        '
        'edQSLRcvdDate
        '
        Me.edQSLRcvdDate.Location = New System.Drawing.Point(140, 38)
        Me.edQSLRcvdDate.Name = "edQSLRcvdDate"
        Me.edQSLRcvdDate.Size = New System.Drawing.Size(90, 20)
        Me.edQSLRcvdDate.TabIndex = 59
        '
        'cbEQSLSnt
        '
        Me.cbEQSLSnt.AutoSize = True
        Me.cbEQSLSnt.Location = New System.Drawing.Point(12, 61)
        Me.cbEQSLSnt.Name = "cbEQSLSnt"
        Me.cbEQSLSnt.Size = New System.Drawing.Size(105, 17)
        Me.cbEQSLSnt.TabIndex = 60
        Me.cbEQSLSnt.Text = "EQSL Sent Date"
        Me.cbEQSLSnt.UseVisualStyleBackColor = True
        '
        'cbEQSLRcvd
        '
        Me.cbEQSLRcvd.AutoSize = True
        Me.cbEQSLRcvd.Location = New System.Drawing.Point(12, 87)
        Me.cbEQSLRcvd.Name = "cbEQSLRcvd"
        Me.cbEQSLRcvd.Size = New System.Drawing.Size(109, 17)
        Me.cbEQSLRcvd.TabIndex = 61
        Me.cbEQSLRcvd.Text = "EQSL Rcvd Date"
        Me.cbEQSLRcvd.UseVisualStyleBackColor = True
        '
        'edEQSLSentDate
        '
        Me.edEQSLSentDate.Location = New System.Drawing.Point(140, 61)
        Me.edEQSLSentDate.Name = "edEQSLSentDate"
        Me.edEQSLSentDate.Size = New System.Drawing.Size(90, 20)
        Me.edEQSLSentDate.TabIndex = 62
        '
        'edEQSLRcvdDate
        '
        Me.edEQSLRcvdDate.Location = New System.Drawing.Point(140, 87)
        Me.edEQSLRcvdDate.Name = "edEQSLRcvdDate"
        Me.edEQSLRcvdDate.Size = New System.Drawing.Size(90, 20)
        Me.edEQSLRcvdDate.TabIndex = 63
        '
        'cbLOTWQSLSent
        '
        Me.cbLOTWQSLSent.AutoSize = True
        Me.cbLOTWQSLSent.Location = New System.Drawing.Point(12, 110)
        Me.cbLOTWQSLSent.Name = "cbLOTWQSLSent"
        Me.cbLOTWQSLSent.Size = New System.Drawing.Size(109, 17)
        Me.cbLOTWQSLSent.TabIndex = 64
        Me.cbLOTWQSLSent.Text = "LOTW Sent Date"
        Me.cbLOTWQSLSent.UseVisualStyleBackColor = True
        '
        'cbLOTWQSLRcvd
        '
        Me.cbLOTWQSLRcvd.AutoSize = True
        Me.cbLOTWQSLRcvd.Location = New System.Drawing.Point(12, 136)
        Me.cbLOTWQSLRcvd.Name = "cbLOTWQSLRcvd"
        Me.cbLOTWQSLRcvd.Size = New System.Drawing.Size(113, 17)
        Me.cbLOTWQSLRcvd.TabIndex = 65
        Me.cbLOTWQSLRcvd.Text = "LOTW Rcvd Date"
        Me.cbLOTWQSLRcvd.UseVisualStyleBackColor = True
        '
        'edLOTWQSLSentDate
        '
        Me.edLOTWQSLSentDate.Location = New System.Drawing.Point(140, 110)
        Me.edLOTWQSLSentDate.Name = "edLOTWQSLSentDate"
        Me.edLOTWQSLSentDate.Size = New System.Drawing.Size(90, 20)
        Me.edLOTWQSLSentDate.TabIndex = 66
        '
        'edLOTWQSLRcvdDate
        '
        Me.edLOTWQSLRcvdDate.Location = New System.Drawing.Point(140, 136)
        Me.edLOTWQSLRcvdDate.Name = "edLOTWQSLRcvdDate"
        Me.edLOTWQSLRcvdDate.Size = New System.Drawing.Size(90, 20)
        Me.edLOTWQSLRcvdDate.TabIndex = 67
        '
        'frmQSLStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(243, 157)
        Me.Controls.Add(Me.cbLOTWQSLSent)
        Me.Controls.Add(Me.cbLOTWQSLRcvd)
        Me.Controls.Add(Me.edLOTWQSLSentDate)
        Me.Controls.Add(Me.edLOTWQSLRcvdDate)
        Me.Controls.Add(Me.cbEQSLSnt)
        Me.Controls.Add(Me.cbEQSLRcvd)
        Me.Controls.Add(Me.edEQSLSentDate)
        Me.Controls.Add(Me.edEQSLRcvdDate)
        Me.Controls.Add(Me.cbQSLSnt)
        Me.Controls.Add(Me.cbQSLRcvd)
        Me.Controls.Add(Me.edQSLSntDate)
        Me.Controls.Add(Me.edQSLRcvdDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQSLStatus"
        Me.Text = "QSL Status"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbQSLSnt As System.Windows.Forms.CheckBox
    Friend WithEvents cbQSLRcvd As System.Windows.Forms.CheckBox
    Friend WithEvents edQSLSntDate As System.Windows.Forms.TextBox
    Friend WithEvents edQSLRcvdDate As System.Windows.Forms.TextBox
    Friend WithEvents cbEQSLSnt As System.Windows.Forms.CheckBox
    Friend WithEvents cbEQSLRcvd As System.Windows.Forms.CheckBox
    Friend WithEvents edEQSLSentDate As System.Windows.Forms.TextBox
    Friend WithEvents edEQSLRcvdDate As System.Windows.Forms.TextBox
    Friend WithEvents cbLOTWQSLSent As System.Windows.Forms.CheckBox
    Friend WithEvents cbLOTWQSLRcvd As System.Windows.Forms.CheckBox
    Friend WithEvents edLOTWQSLSentDate As System.Windows.Forms.TextBox
    Friend WithEvents edLOTWQSLRcvdDate As System.Windows.Forms.TextBox
End Class
