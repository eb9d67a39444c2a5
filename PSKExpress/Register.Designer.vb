<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Register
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtRegByte1 = New System.Windows.Forms.TextBox()
        Me.txtRegByte2 = New System.Windows.Forms.TextBox()
        Me.txtRegByte3 = New System.Windows.Forms.TextBox()
        Me.txtRegByte4 = New System.Windows.Forms.TextBox()
        Me.txtRegByte5 = New System.Windows.Forms.TextBox()
        Me.txtRegByte6 = New System.Windows.Forms.TextBox()
        Me.txtRegByte7 = New System.Windows.Forms.TextBox()
        Me.txtRegByte8 = New System.Windows.Forms.TextBox()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCallSign = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblRegistered = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(303, 153)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(114, 29)
        Me.TableLayoutPanel1.TabIndex = 12
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(38, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(47, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(62, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Register"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtRegByte1
        '
        Me.txtRegByte1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRegByte1.Location = New System.Drawing.Point(6, 130)
        Me.txtRegByte1.Name = "txtRegByte1"
        Me.txtRegByte1.Size = New System.Drawing.Size(47, 20)
        Me.txtRegByte1.TabIndex = 4
        '
        'txtRegByte2
        '
        Me.txtRegByte2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRegByte2.Location = New System.Drawing.Point(58, 130)
        Me.txtRegByte2.Name = "txtRegByte2"
        Me.txtRegByte2.Size = New System.Drawing.Size(47, 20)
        Me.txtRegByte2.TabIndex = 5
        '
        'txtRegByte3
        '
        Me.txtRegByte3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRegByte3.Location = New System.Drawing.Point(110, 130)
        Me.txtRegByte3.Name = "txtRegByte3"
        Me.txtRegByte3.Size = New System.Drawing.Size(47, 20)
        Me.txtRegByte3.TabIndex = 6
        '
        'txtRegByte4
        '
        Me.txtRegByte4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRegByte4.Location = New System.Drawing.Point(162, 130)
        Me.txtRegByte4.Name = "txtRegByte4"
        Me.txtRegByte4.Size = New System.Drawing.Size(47, 20)
        Me.txtRegByte4.TabIndex = 7
        '
        'txtRegByte5
        '
        Me.txtRegByte5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRegByte5.Location = New System.Drawing.Point(214, 130)
        Me.txtRegByte5.Name = "txtRegByte5"
        Me.txtRegByte5.Size = New System.Drawing.Size(47, 20)
        Me.txtRegByte5.TabIndex = 8
        '
        'txtRegByte6
        '
        Me.txtRegByte6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRegByte6.Location = New System.Drawing.Point(266, 130)
        Me.txtRegByte6.Name = "txtRegByte6"
        Me.txtRegByte6.Size = New System.Drawing.Size(47, 20)
        Me.txtRegByte6.TabIndex = 9
        '
        'txtRegByte7
        '
        Me.txtRegByte7.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRegByte7.Location = New System.Drawing.Point(318, 130)
        Me.txtRegByte7.Name = "txtRegByte7"
        Me.txtRegByte7.Size = New System.Drawing.Size(47, 20)
        Me.txtRegByte7.TabIndex = 10
        '
        'txtRegByte8
        '
        Me.txtRegByte8.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRegByte8.Location = New System.Drawing.Point(370, 130)
        Me.txtRegByte8.Name = "txtRegByte8"
        Me.txtRegByte8.Size = New System.Drawing.Size(47, 20)
        Me.txtRegByte8.TabIndex = 11
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(202, 90)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(218, 20)
        Me.txtLastName.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(206, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Last Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(6, 90)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(188, 20)
        Me.txtFirstName.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "First Name"
        '
        'txtCallSign
        '
        Me.txtCallSign.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCallSign.Location = New System.Drawing.Point(6, 51)
        Me.txtCallSign.Name = "txtCallSign"
        Me.txtCallSign.Size = New System.Drawing.Size(110, 20)
        Me.txtCallSign.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Call Sign"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(239, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Enter the registration code you received via email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(122, 51)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(298, 20)
        Me.txtEmail.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(121, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Email Address"
        '
        'lblRegistered
        '
        Me.lblRegistered.AutoSize = True
        Me.lblRegistered.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegistered.Location = New System.Drawing.Point(6, 161)
        Me.lblRegistered.Name = "lblRegistered"
        Me.lblRegistered.Size = New System.Drawing.Size(0, 13)
        Me.lblRegistered.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(3, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(428, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Enter the infromatioin EXACTY.  All entries are case sensitive"
        '
        'Register
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 194)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblRegistered)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCallSign)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.txtRegByte8)
        Me.Controls.Add(Me.txtRegByte7)
        Me.Controls.Add(Me.txtRegByte6)
        Me.Controls.Add(Me.txtRegByte5)
        Me.Controls.Add(Me.txtRegByte4)
        Me.Controls.Add(Me.txtRegByte3)
        Me.Controls.Add(Me.txtRegByte2)
        Me.Controls.Add(Me.txtRegByte1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Register"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Registration"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents txtRegByte1 As System.Windows.Forms.TextBox
    Friend WithEvents txtRegByte2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRegByte3 As System.Windows.Forms.TextBox
    Friend WithEvents txtRegByte4 As System.Windows.Forms.TextBox
    Friend WithEvents txtRegByte5 As System.Windows.Forms.TextBox
    Friend WithEvents txtRegByte6 As System.Windows.Forms.TextBox
    Friend WithEvents txtRegByte7 As System.Windows.Forms.TextBox
    Friend WithEvents txtRegByte8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCallSign As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblRegistered As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
