<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Channels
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Channels))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.statusSN = New System.Windows.Forms.Label
        Me.StatusFreq = New System.Windows.Forms.Label
        Me.AxXMMVView1 = New AxMMVARILib.AxXMMVView
        Me.AxXMMVLvl1 = New AxMMVARILib.AxXMMVLvl
        Me.RXBuffer = New System.Windows.Forms.TextBox
        Me.cboMode = New System.Windows.Forms.ComboBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ClearRXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSnapTX = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel7.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.AxXMMVView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxXMMVLvl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 250
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(540, 155)
        Me.Panel7.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.statusSN, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StatusFreq, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.AxXMMVView1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.AxXMMVLvl1, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RXBuffer, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboMode, 4, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(540, 155)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'statusSN
        '
        Me.statusSN.AutoSize = True
        Me.statusSN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.statusSN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.statusSN.Location = New System.Drawing.Point(3, 130)
        Me.statusSN.Name = "statusSN"
        Me.statusSN.Size = New System.Drawing.Size(69, 25)
        Me.statusSN.TabIndex = 9
        Me.statusSN.Text = "S/N 100 db"
        Me.statusSN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFreq
        '
        Me.StatusFreq.AutoSize = True
        Me.StatusFreq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusFreq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusFreq.Location = New System.Drawing.Point(78, 130)
        Me.StatusFreq.Name = "StatusFreq"
        Me.StatusFreq.Size = New System.Drawing.Size(69, 25)
        Me.StatusFreq.TabIndex = 8
        Me.StatusFreq.Text = "9999 Hz"
        Me.StatusFreq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.StatusFreq, "Double click to snap to TX frequency")
        '
        'AxXMMVView1
        '
        Me.AxXMMVView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxXMMVView1.Enabled = True
        Me.AxXMMVView1.Location = New System.Drawing.Point(153, 133)
        Me.AxXMMVView1.Name = "AxXMMVView1"
        Me.AxXMMVView1.OcxState = CType(resources.GetObject("AxXMMVView1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxXMMVView1.Size = New System.Drawing.Size(214, 19)
        Me.AxXMMVView1.TabIndex = 7
        '
        'AxXMMVLvl1
        '
        Me.AxXMMVLvl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxXMMVLvl1.Enabled = True
        Me.AxXMMVLvl1.Location = New System.Drawing.Point(373, 133)
        Me.AxXMMVLvl1.Name = "AxXMMVLvl1"
        Me.AxXMMVLvl1.OcxState = CType(resources.GetObject("AxXMMVLvl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxXMMVLvl1.Size = New System.Drawing.Size(89, 19)
        Me.AxXMMVLvl1.TabIndex = 6
        '
        'RXBuffer
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.RXBuffer, 5)
        Me.RXBuffer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RXBuffer.Location = New System.Drawing.Point(3, 3)
        Me.RXBuffer.Multiline = True
        Me.RXBuffer.Name = "RXBuffer"
        Me.RXBuffer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RXBuffer.Size = New System.Drawing.Size(534, 124)
        Me.RXBuffer.TabIndex = 5
        '
        'cboMode
        '
        Me.cboMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboMode.FormattingEnabled = True
        Me.cboMode.Location = New System.Drawing.Point(468, 133)
        Me.cboMode.Name = "cboMode"
        Me.cboMode.Size = New System.Drawing.Size(69, 21)
        Me.cboMode.TabIndex = 4
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearRXToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(540, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'ClearRXToolStripMenuItem
        '
        Me.ClearRXToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSnapTX})
        Me.ClearRXToolStripMenuItem.Name = "ClearRXToolStripMenuItem"
        Me.ClearRXToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ClearRXToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.ClearRXToolStripMenuItem.Text = "Clear RX"
        '
        'mnuSnapTX
        '
        Me.mnuSnapTX.Name = "mnuSnapTX"
        Me.mnuSnapTX.Size = New System.Drawing.Size(117, 22)
        Me.mnuSnapTX.Text = "Snap TX"
        '
        'Channels
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(540, 155)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Channels"
        Me.Text = "Channels"
        Me.TopMost = True
        Me.Panel7.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.AxXMMVView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxXMMVLvl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AxXMMVLvl1 As AxMMVARILib.AxXMMVLvl
    Friend WithEvents RXBuffer As System.Windows.Forms.TextBox
    Friend WithEvents cboMode As System.Windows.Forms.ComboBox
    Friend WithEvents statusSN As System.Windows.Forms.Label
    Friend WithEvents StatusFreq As System.Windows.Forms.Label
    Friend WithEvents AxXMMVView1 As AxMMVARILib.AxXMMVView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ClearRXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSnapTX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
