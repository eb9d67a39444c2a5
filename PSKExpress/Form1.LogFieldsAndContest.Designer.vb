Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents rbus As System.Windows.Forms.RadioButton
    Friend WithEvents cbocountry As System.Windows.Forms.ComboBox
    Friend WithEvents cboband As System.Windows.Forms.ComboBox
    Friend WithEvents lblBand As System.Windows.Forms.Label
    Friend WithEvents edrstrcv As System.Windows.Forms.TextBox
    Friend WithEvents cbocounty As System.Windows.Forms.ComboBox
    Friend WithEvents lblCounty As System.Windows.Forms.Label
    Friend WithEvents cbostate As System.Windows.Forms.ComboBox
    Friend WithEvents lblGeo As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SetLabelPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetTextboxPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QSLStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuOptionsDXSpot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowRadioFreq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContestSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivateContestModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTXBufferPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTXBufferCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTXBufferCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTXbufferPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTXBufferDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisplayPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisplayPropertiesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboMacroBanks As System.Windows.Forms.ComboBox
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertTextFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UseSerialNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblContestMode As System.Windows.Forms.Label
    Friend WithEvents txtExSent As System.Windows.Forms.TextBox
    Friend WithEvents txtExRcvd As System.Windows.Forms.TextBox
    Friend WithEvents lblExSent As System.Windows.Forms.Label
    Friend WithEvents lblExRcvd As System.Windows.Forms.Label
    Friend WithEvents ExchangeRcvdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
