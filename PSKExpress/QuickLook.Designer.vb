<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuickLook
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblEpc = New System.Windows.Forms.Label()
        Me.lblTenTen = New System.Windows.Forms.Label()
        Me.lblgeo = New System.Windows.Forms.Label()
        Me.lblCounty = New System.Windows.Forms.Label()
        Me.lblQTH = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblEntityname = New System.Windows.Forms.Label()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Call Sign"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(66, 11)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(105, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(177, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(35, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "GO"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblEpc)
        Me.Panel1.Controls.Add(Me.lblTenTen)
        Me.Panel1.Controls.Add(Me.lblgeo)
        Me.Panel1.Controls.Add(Me.lblCounty)
        Me.Panel1.Controls.Add(Me.lblQTH)
        Me.Panel1.Controls.Add(Me.lblAddress)
        Me.Panel1.Controls.Add(Me.lblEntityname)
        Me.Panel1.Controls.Add(Me.lblFirstName)
        Me.Panel1.Location = New System.Drawing.Point(15, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(197, 162)
        Me.Panel1.TabIndex = 3
        Me.Panel1.Visible = False
        '
        'lblEpc
        '
        Me.lblEpc.AutoSize = True
        Me.lblEpc.Location = New System.Drawing.Point(6, 138)
        Me.lblEpc.Name = "lblEpc"
        Me.lblEpc.Size = New System.Drawing.Size(39, 13)
        Me.lblEpc.TabIndex = 8
        Me.lblEpc.Text = "Label2"
        '
        'lblTenTen
        '
        Me.lblTenTen.AutoSize = True
        Me.lblTenTen.Location = New System.Drawing.Point(6, 120)
        Me.lblTenTen.Name = "lblTenTen"
        Me.lblTenTen.Size = New System.Drawing.Size(39, 13)
        Me.lblTenTen.TabIndex = 7
        Me.lblTenTen.Text = "Label2"
        '
        'lblgeo
        '
        Me.lblgeo.AutoSize = True
        Me.lblgeo.Location = New System.Drawing.Point(6, 102)
        Me.lblgeo.Name = "lblgeo"
        Me.lblgeo.Size = New System.Drawing.Size(39, 13)
        Me.lblgeo.TabIndex = 6
        Me.lblgeo.Text = "Label2"
        '
        'lblCounty
        '
        Me.lblCounty.AutoSize = True
        Me.lblCounty.Location = New System.Drawing.Point(6, 84)
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Size = New System.Drawing.Size(39, 13)
        Me.lblCounty.TabIndex = 5
        Me.lblCounty.Text = "Label2"
        '
        'lblQTH
        '
        Me.lblQTH.AutoSize = True
        Me.lblQTH.Location = New System.Drawing.Point(6, 66)
        Me.lblQTH.Name = "lblQTH"
        Me.lblQTH.Size = New System.Drawing.Size(39, 13)
        Me.lblQTH.TabIndex = 4
        Me.lblQTH.Text = "Label2"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(6, 48)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(39, 13)
        Me.lblAddress.TabIndex = 3
        Me.lblAddress.Text = "Label2"
        '
        'lblEntityname
        '
        Me.lblEntityname.AutoSize = True
        Me.lblEntityname.Location = New System.Drawing.Point(6, 30)
        Me.lblEntityname.Name = "lblEntityname"
        Me.lblEntityname.Size = New System.Drawing.Size(39, 13)
        Me.lblEntityname.TabIndex = 2
        Me.lblEntityname.Text = "Label2"
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(6, 12)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(39, 13)
        Me.lblFirstName.TabIndex = 0
        Me.lblFirstName.Text = "Label2"
        '
        'QuickLook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(222, 207)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(230, 241)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(230, 241)
        Me.Name = "QuickLook"
        Me.Text = "Quick Lookup"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents lblQTH As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblEntityname As System.Windows.Forms.Label
    Friend WithEvents lblEpc As System.Windows.Forms.Label
    Friend WithEvents lblTenTen As System.Windows.Forms.Label
    Friend WithEvents lblgeo As System.Windows.Forms.Label
    Friend WithEvents lblCounty As System.Windows.Forms.Label
End Class
