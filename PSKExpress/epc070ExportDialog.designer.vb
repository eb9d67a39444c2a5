<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class epc070ExportDialog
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rb070 = New System.Windows.Forms.RadioButton
        Me.rbEPC = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbCSV = New System.Windows.Forms.RadioButton
        Me.rbADIF = New System.Windows.Forms.RadioButton
        Me.gbProcess = New System.Windows.Forms.GroupBox
        Me.cbEndDate = New System.Windows.Forms.CheckBox
        Me.cbStartDate = New System.Windows.Forms.CheckBox
        Me.txtEndDate = New System.Windows.Forms.TextBox
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.txtStartDate = New System.Windows.Forms.TextBox
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.cbWholeLog = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbProcess.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(32, 220)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb070)
        Me.GroupBox1.Controls.Add(Me.rbEPC)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(95, 74)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Award Type"
        '
        'rb070
        '
        Me.rb070.AutoSize = True
        Me.rb070.Location = New System.Drawing.Point(16, 46)
        Me.rb070.Name = "rb070"
        Me.rb070.Size = New System.Drawing.Size(43, 17)
        Me.rb070.TabIndex = 1
        Me.rb070.TabStop = True
        Me.rb070.Text = "070"
        Me.rb070.UseVisualStyleBackColor = True
        '
        'rbEPC
        '
        Me.rbEPC.AutoSize = True
        Me.rbEPC.Location = New System.Drawing.Point(16, 19)
        Me.rbEPC.Name = "rbEPC"
        Me.rbEPC.Size = New System.Drawing.Size(46, 17)
        Me.rbEPC.TabIndex = 0
        Me.rbEPC.TabStop = True
        Me.rbEPC.Text = "EPC"
        Me.rbEPC.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbCSV)
        Me.GroupBox2.Controls.Add(Me.rbADIF)
        Me.GroupBox2.Location = New System.Drawing.Point(119, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(94, 74)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Export Type"
        '
        'rbCSV
        '
        Me.rbCSV.AutoSize = True
        Me.rbCSV.Location = New System.Drawing.Point(13, 46)
        Me.rbCSV.Name = "rbCSV"
        Me.rbCSV.Size = New System.Drawing.Size(46, 17)
        Me.rbCSV.TabIndex = 1
        Me.rbCSV.TabStop = True
        Me.rbCSV.Text = "CSV"
        Me.rbCSV.UseVisualStyleBackColor = True
        '
        'rbADIF
        '
        Me.rbADIF.AutoSize = True
        Me.rbADIF.Location = New System.Drawing.Point(13, 19)
        Me.rbADIF.Name = "rbADIF"
        Me.rbADIF.Size = New System.Drawing.Size(49, 17)
        Me.rbADIF.TabIndex = 0
        Me.rbADIF.TabStop = True
        Me.rbADIF.Text = "ADIF"
        Me.rbADIF.UseVisualStyleBackColor = True
        '
        'gbProcess
        '
        Me.gbProcess.Controls.Add(Me.cbEndDate)
        Me.gbProcess.Controls.Add(Me.cbStartDate)
        Me.gbProcess.Controls.Add(Me.txtEndDate)
        Me.gbProcess.Controls.Add(Me.lblEndDate)
        Me.gbProcess.Controls.Add(Me.txtStartDate)
        Me.gbProcess.Controls.Add(Me.lblStartDate)
        Me.gbProcess.Controls.Add(Me.cbWholeLog)
        Me.gbProcess.Enabled = False
        Me.gbProcess.Location = New System.Drawing.Point(20, 97)
        Me.gbProcess.Name = "gbProcess"
        Me.gbProcess.Size = New System.Drawing.Size(193, 116)
        Me.gbProcess.TabIndex = 3
        Me.gbProcess.TabStop = False
        Me.gbProcess.Text = "Process Type"
        '
        'cbEndDate
        '
        Me.cbEndDate.AutoSize = True
        Me.cbEndDate.Location = New System.Drawing.Point(141, 89)
        Me.cbEndDate.Name = "cbEndDate"
        Me.cbEndDate.Size = New System.Drawing.Size(15, 14)
        Me.cbEndDate.TabIndex = 6
        Me.cbEndDate.UseVisualStyleBackColor = True
        '
        'cbStartDate
        '
        Me.cbStartDate.AutoSize = True
        Me.cbStartDate.Location = New System.Drawing.Point(141, 52)
        Me.cbStartDate.Name = "cbStartDate"
        Me.cbStartDate.Size = New System.Drawing.Size(15, 14)
        Me.cbStartDate.TabIndex = 5
        Me.cbStartDate.UseVisualStyleBackColor = True
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(16, 90)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(116, 20)
        Me.txtEndDate.TabIndex = 4
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(14, 77)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(115, 13)
        Me.lblEndDate.TabIndex = 3
        Me.lblEndDate.Text = "End Date (yyyy-mm-dd)"
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(15, 51)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(116, 20)
        Me.txtStartDate.TabIndex = 2
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(13, 38)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(118, 13)
        Me.lblStartDate.TabIndex = 1
        Me.lblStartDate.Text = "Start Date (yyyy-mm-dd)"
        '
        'cbWholeLog
        '
        Me.cbWholeLog.AutoSize = True
        Me.cbWholeLog.Location = New System.Drawing.Point(14, 18)
        Me.cbWholeLog.Name = "cbWholeLog"
        Me.cbWholeLog.Size = New System.Drawing.Size(78, 17)
        Me.cbWholeLog.TabIndex = 0
        Me.cbWholeLog.Text = "Whole Log"
        Me.cbWholeLog.UseVisualStyleBackColor = True
        '
        'epc070ExportDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(229, 261)
        Me.Controls.Add(Me.gbProcess)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "epc070ExportDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "epc070ExportDialog"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbProcess.ResumeLayout(False)
        Me.gbProcess.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb070 As System.Windows.Forms.RadioButton
    Friend WithEvents rbEPC As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbCSV As System.Windows.Forms.RadioButton
    Friend WithEvents rbADIF As System.Windows.Forms.RadioButton
    Friend WithEvents gbProcess As System.Windows.Forms.GroupBox
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents cbWholeLog As System.Windows.Forms.CheckBox
    Friend WithEvents cbEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents cbStartDate As System.Windows.Forms.CheckBox

End Class
