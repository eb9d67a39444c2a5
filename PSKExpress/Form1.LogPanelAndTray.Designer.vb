Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ClearCurrentLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckPropNETToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RSTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EPCToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridSquareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuestOperatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelMode As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VersionInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TX1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TX2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TX3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TX4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearRXDisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearTXDisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EQSLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblGrid As System.Windows.Forms.Label
    Friend WithEvents edgrid As System.Windows.Forms.TextBox
    Friend WithEvents btnlog As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents edvp As System.Windows.Forms.TextBox
    Friend WithEvents lblTenTen As System.Windows.Forms.Label
    Friend WithEvents edtenten As System.Windows.Forms.TextBox
    Friend WithEvents ed070 As System.Windows.Forms.TextBox
    Friend WithEvents lblEPC As System.Windows.Forms.Label
    Friend WithEvents edepc As System.Windows.Forms.TextBox
    Friend WithEvents lblVP As System.Windows.Forms.Label
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Friend WithEvents edcomments As System.Windows.Forms.TextBox
    Friend WithEvents lbl070 As System.Windows.Forms.Label
    Friend WithEvents lblCallSign As System.Windows.Forms.Label
    Friend WithEvents lblRstSnt As System.Windows.Forms.Label
    Friend WithEvents edname As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents edcall As System.Windows.Forms.TextBox
    Friend WithEvents lblRstRcv As System.Windows.Forms.Label
    Friend WithEvents edrsnt As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents rbdx As System.Windows.Forms.RadioButton

End Class
