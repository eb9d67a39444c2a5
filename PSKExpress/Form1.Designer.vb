Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.BackupDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.NewLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DatabasesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CountryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CountyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrefixToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuADIFImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuYGPSKImport = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearCurrentLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateDatafileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.ImportSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoCQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RadioControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EQSLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContestSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AbortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.UpdateSolarForcastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResyncWaterfallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.RTTYShiftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Shift85 = New System.Windows.Forms.ToolStripMenuItem
        Me.Shift170 = New System.Windows.Forms.ToolStripMenuItem
        Me.Shift183 = New System.Windows.Forms.ToolStripMenuItem
        Me.Shift200 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.Shift425 = New System.Windows.Forms.ToolStripMenuItem
        Me.Shift450 = New System.Windows.Forms.ToolStripMenuItem
        Me.Shift850 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptionsDXSpot = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShowRadioFreq = New System.Windows.Forms.ToolStripMenuItem
        Me.ActivateContestModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UseSerialNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PushToServersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveWaterPlateleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RXDisplayPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TXDisplayPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.ClearRXDisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearTXDisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NotchesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNotches1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNotches2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNotches3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNotches4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNothces5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNotches7 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNotches6 = New System.Windows.Forms.ToolStripMenuItem
        Me.TX1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TX2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TX3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TX4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FloatingLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviouslyWorkedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LookupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QSLStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LoogbookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DXClusterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckPropNETToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GuestOperatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AwardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ArrlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DXCCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WASToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WACToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TenTenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DXCCToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.WASToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DigitalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WorkedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EPCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VersionInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QuickLookupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckForUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblmmVersion = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblFrequencySTatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblSNStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblFilterStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblTXRXStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblTime = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsCopyright = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.pnlToolBar = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnWF = New System.Windows.Forms.ToolStripButton
        Me.btnFFT = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnDB = New System.Windows.Forms.ToolStripButton
        Me.btnSQ = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnNET = New System.Windows.Forms.ToolStripButton
        Me.btnAFC = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btn3K = New System.Windows.Forms.ToolStripButton
        Me.btn2K = New System.Windows.Forms.ToolStripButton
        Me.btn1K = New System.Windows.Forms.ToolStripButton
        Me.btn05K = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFilterWide = New System.Windows.Forms.ToolStripButton
        Me.btnFilterMedium = New System.Windows.Forms.ToolStripButton
        Me.btnFilterNarrow = New System.Windows.Forms.ToolStripButton
        Me.btnFilterThin = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.cboMode = New System.Windows.Forms.ToolStripComboBox
        Me.cboSpeed = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.progressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.pnlWaterfall = New System.Windows.Forms.Panel
        Me.mmv = New AxMMVARILib.AxXMMVView
        Me.mml = New AxMMVARILib.AxXMMVLvl
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuChannel1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChannel2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChannel3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChannel4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.AddNotchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.RxBuffer = New System.Windows.Forms.TextBox
        Me.LogPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RSTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.VPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.EPCToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExchangeRcvdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GridSquareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator
        Me.DisplayPropertiesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Panelbtn = New System.Windows.Forms.Panel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.pnlAutoCQ = New System.Windows.Forms.Panel
        Me.lblAutoCqTime = New System.Windows.Forms.Label
        Me.btnMacro0 = New System.Windows.Forms.Button
        Me.btnMacro1 = New System.Windows.Forms.Button
        Me.btnMacro2 = New System.Windows.Forms.Button
        Me.btnMacro3 = New System.Windows.Forms.Button
        Me.btnMacro4 = New System.Windows.Forms.Button
        Me.btnMacro5 = New System.Windows.Forms.Button
        Me.btnMacro6 = New System.Windows.Forms.Button
        Me.btnMacro7 = New System.Windows.Forms.Button
        Me.btnMacro8 = New System.Windows.Forms.Button
        Me.btnMacro9 = New System.Windows.Forms.Button
        Me.TxBuffer = New System.Windows.Forms.TextBox
        Me.mnuTXBufferPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTXBufferCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTXBufferCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTXbufferPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTXBufferDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator
        Me.DisplayPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertTextFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOutputGain = New System.Windows.Forms.Button
        Me.btnInputGain = New System.Windows.Forms.Button
        Me.udTiming = New System.Windows.Forms.NumericUpDown
        Me.cbATC = New System.Windows.Forms.CheckBox
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.axAFCErr = New AxMMVARILib.AxXMMVView
        Me.gbOrigian = New System.Windows.Forms.GroupBox
        Me.rbFloat = New System.Windows.Forms.RadioButton
        Me.RBMain = New System.Windows.Forms.RadioButton
        Me.gbMacros = New System.Windows.Forms.GroupBox
        Me.cboMacroBanks = New System.Windows.Forms.ComboBox
        Me.gbradio = New System.Windows.Forms.GroupBox
        Me.MM = New AxMMVARILib.AxMMVARI
        Me.LabelMode = New System.Windows.Forms.Label
        Me.cboRadioModes = New System.Windows.Forms.ComboBox
        Me.edFreqEnter = New System.Windows.Forms.TextBox
        Me.Panelbutton = New System.Windows.Forms.Panel
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.cbCATEnable = New System.Windows.Forms.CheckBox
        Me.lblMode = New System.Windows.Forms.Label
        Me.lblFreq = New System.Windows.Forms.Label
        Me.gbSolar = New System.Windows.Forms.GroupBox
        Me.lblSolarDate = New System.Windows.Forms.Label
        Me.lblKindex = New System.Windows.Forms.Label
        Me.lblAIndex = New System.Windows.Forms.Label
        Me.lblFlux = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetLabelPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetTextboxPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblContestMode = New System.Windows.Forms.Label
        Me.cbocounty = New System.Windows.Forms.ComboBox
        Me.lblCounty = New System.Windows.Forms.Label
        Me.cbostate = New System.Windows.Forms.ComboBox
        Me.lblState = New System.Windows.Forms.Label
        Me.rbdx = New System.Windows.Forms.RadioButton
        Me.rbus = New System.Windows.Forms.RadioButton
        Me.cbocountry = New System.Windows.Forms.ComboBox
        Me.cboband = New System.Windows.Forms.ComboBox
        Me.lblBand = New System.Windows.Forms.Label
        Me.edrstrcv = New System.Windows.Forms.TextBox
        Me.lblRstRcv = New System.Windows.Forms.Label
        Me.edrsnt = New System.Windows.Forms.TextBox
        Me.lblRstSnt = New System.Windows.Forms.Label
        Me.edname = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.edcall = New System.Windows.Forms.TextBox
        Me.lblCallSign = New System.Windows.Forms.Label
        Me.lblComments = New System.Windows.Forms.Label
        Me.edcomments = New System.Windows.Forms.TextBox
        Me.lbl070 = New System.Windows.Forms.Label
        Me.ed070 = New System.Windows.Forms.TextBox
        Me.lblEPC = New System.Windows.Forms.Label
        Me.edepc = New System.Windows.Forms.TextBox
        Me.lblVP = New System.Windows.Forms.Label
        Me.edvp = New System.Windows.Forms.TextBox
        Me.lblTenTen = New System.Windows.Forms.Label
        Me.edtenten = New System.Windows.Forms.TextBox
        Me.lblGrid = New System.Windows.Forms.Label
        Me.edgrid = New System.Windows.Forms.TextBox
        Me.btnlog = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.lblGeo = New System.Windows.Forms.Label
        Me.txtExSent = New System.Windows.Forms.TextBox
        Me.txtExRcvd = New System.Windows.Forms.TextBox
        Me.lblExSent = New System.Windows.Forms.Label
        Me.lblExRcvd = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.AutoCqTimer = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlToolBar.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlWaterfall.SuspendLayout()
        CType(Me.mmv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mml, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.LogPopup.SuspendLayout()
        Me.Panelbtn.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pnlAutoCQ.SuspendLayout()
        Me.mnuTXBufferPopup.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.udTiming, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.axAFCErr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbOrigian.SuspendLayout()
        Me.gbMacros.SuspendLayout()
        Me.gbradio.SuspendLayout()
        CType(Me.MM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panelbutton.SuspendLayout()
        Me.gbSolar.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ConfigurationToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.DisplayToolStripMenuItem, Me.NotchesToolStripMenuItem, Me.WindowsToolStripMenuItem, Me.AwardsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(881, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuOpen, Me.BackupDatabaseToolStripMenuItem, Me.ToolStripMenuItem2, Me.NewLogToolStripMenuItem, Me.OpenLogToolStripMenuItem, Me.RemoveLogToolStripMenuItem, Me.DatabasesToolStripMenuItem, Me.ToolStripMenuItem5, Me.ImportToolStripMenuItem, Me.ExportToolStripMenuItem, Me.ClearCurrentLogToolStripMenuItem, Me.UpdateDatafileToolStripMenuItem, Me.ToolStripMenuItem3, Me.ImportSettingsToolStripMenuItem, Me.ExportSettingsToolStripMenuItem, Me.ToolStripMenuItem18, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = CType(resources.GetObject("mnuFileNew.Image"), System.Drawing.Image)
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(198, 22)
        Me.mnuFileNew.Text = "New Database"
        '
        'mnuOpen
        '
        Me.mnuOpen.Image = CType(resources.GetObject("mnuOpen.Image"), System.Drawing.Image)
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpen.Size = New System.Drawing.Size(198, 22)
        Me.mnuOpen.Text = "Open Database"
        '
        'BackupDatabaseToolStripMenuItem
        '
        Me.BackupDatabaseToolStripMenuItem.Image = CType(resources.GetObject("BackupDatabaseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BackupDatabaseToolStripMenuItem.Name = "BackupDatabaseToolStripMenuItem"
        Me.BackupDatabaseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.BackupDatabaseToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.BackupDatabaseToolStripMenuItem.Text = "Backup Database"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(195, 6)
        '
        'NewLogToolStripMenuItem
        '
        Me.NewLogToolStripMenuItem.Image = CType(resources.GetObject("NewLogToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewLogToolStripMenuItem.Name = "NewLogToolStripMenuItem"
        Me.NewLogToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewLogToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.NewLogToolStripMenuItem.Text = "New Log"
        '
        'OpenLogToolStripMenuItem
        '
        Me.OpenLogToolStripMenuItem.Image = CType(resources.GetObject("OpenLogToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenLogToolStripMenuItem.Name = "OpenLogToolStripMenuItem"
        Me.OpenLogToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenLogToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.OpenLogToolStripMenuItem.Text = "Open Log"
        '
        'RemoveLogToolStripMenuItem
        '
        Me.RemoveLogToolStripMenuItem.Image = CType(resources.GetObject("RemoveLogToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RemoveLogToolStripMenuItem.Name = "RemoveLogToolStripMenuItem"
        Me.RemoveLogToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.RemoveLogToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.RemoveLogToolStripMenuItem.Text = "Remove Log"
        '
        'DatabasesToolStripMenuItem
        '
        Me.DatabasesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CountryToolStripMenuItem, Me.CountyToolStripMenuItem, Me.StateToolStripMenuItem, Me.PrefixToolStripMenuItem})
        Me.DatabasesToolStripMenuItem.Name = "DatabasesToolStripMenuItem"
        Me.DatabasesToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.DatabasesToolStripMenuItem.Text = "Databases"
        '
        'CountryToolStripMenuItem
        '
        Me.CountryToolStripMenuItem.Name = "CountryToolStripMenuItem"
        Me.CountryToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.CountryToolStripMenuItem.Text = "Country"
        '
        'CountyToolStripMenuItem
        '
        Me.CountyToolStripMenuItem.Name = "CountyToolStripMenuItem"
        Me.CountyToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.CountyToolStripMenuItem.Text = "County"
        '
        'StateToolStripMenuItem
        '
        Me.StateToolStripMenuItem.Name = "StateToolStripMenuItem"
        Me.StateToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.StateToolStripMenuItem.Text = "State"
        '
        'PrefixToolStripMenuItem
        '
        Me.PrefixToolStripMenuItem.Name = "PrefixToolStripMenuItem"
        Me.PrefixToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.PrefixToolStripMenuItem.Text = "Prefix"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(195, 6)
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuADIFImport, Me.mnuYGPSKImport})
        Me.ImportToolStripMenuItem.Image = CType(resources.GetObject("ImportToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'mnuADIFImport
        '
        Me.mnuADIFImport.Image = CType(resources.GetObject("mnuADIFImport.Image"), System.Drawing.Image)
        Me.mnuADIFImport.Name = "mnuADIFImport"
        Me.mnuADIFImport.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuADIFImport.Size = New System.Drawing.Size(156, 22)
        Me.mnuADIFImport.Text = "ADIF"
        '
        'mnuYGPSKImport
        '
        Me.mnuYGPSKImport.Image = CType(resources.GetObject("mnuYGPSKImport.Image"), System.Drawing.Image)
        Me.mnuYGPSKImport.Name = "mnuYGPSKImport"
        Me.mnuYGPSKImport.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.mnuYGPSKImport.Size = New System.Drawing.Size(156, 22)
        Me.mnuYGPSKImport.Text = "YGPSK"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Image = CType(resources.GetObject("ExportToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'ClearCurrentLogToolStripMenuItem
        '
        Me.ClearCurrentLogToolStripMenuItem.Image = My.Resources.Resources.desktop
        Me.ClearCurrentLogToolStripMenuItem.Name = "ClearCurrentLogToolStripMenuItem"
        Me.ClearCurrentLogToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ClearCurrentLogToolStripMenuItem.Text = "Clear Current Log"
        '
        'UpdateDatafileToolStripMenuItem
        '
        Me.UpdateDatafileToolStripMenuItem.Image = CType(resources.GetObject("UpdateDatafileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UpdateDatafileToolStripMenuItem.Name = "UpdateDatafileToolStripMenuItem"
        Me.UpdateDatafileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.UpdateDatafileToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.UpdateDatafileToolStripMenuItem.Text = "Update Datafile"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(195, 6)
        '
        'ImportSettingsToolStripMenuItem
        '
        Me.ImportSettingsToolStripMenuItem.Image = CType(resources.GetObject("ImportSettingsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportSettingsToolStripMenuItem.Name = "ImportSettingsToolStripMenuItem"
        Me.ImportSettingsToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ImportSettingsToolStripMenuItem.Text = "Import Settings"
        '
        'ExportSettingsToolStripMenuItem
        '
        Me.ExportSettingsToolStripMenuItem.Image = CType(resources.GetObject("ExportSettingsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportSettingsToolStripMenuItem.Name = "ExportSettingsToolStripMenuItem"
        Me.ExportSettingsToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ExportSettingsToolStripMenuItem.Text = "Export Settings"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(195, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgramToolStripMenuItem, Me.AutoCQToolStripMenuItem, Me.RadioControlToolStripMenuItem, Me.EQSLToolStripMenuItem, Me.ContestSetupToolStripMenuItem})
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        Me.ConfigurationToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ConfigurationToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.ConfigurationToolStripMenuItem.Text = "Configuration"
        '
        'ProgramToolStripMenuItem
        '
        Me.ProgramToolStripMenuItem.Image = CType(resources.GetObject("ProgramToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProgramToolStripMenuItem.Name = "ProgramToolStripMenuItem"
        Me.ProgramToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.ProgramToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ProgramToolStripMenuItem.Text = "Program"
        '
        'AutoCQToolStripMenuItem
        '
        Me.AutoCQToolStripMenuItem.Image = CType(resources.GetObject("AutoCQToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AutoCQToolStripMenuItem.Name = "AutoCQToolStripMenuItem"
        Me.AutoCQToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AutoCQToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AutoCQToolStripMenuItem.Text = "Auto CQ"
        '
        'RadioControlToolStripMenuItem
        '
        Me.RadioControlToolStripMenuItem.Image = My.Resources.Resources.stock_3d_effects
        Me.RadioControlToolStripMenuItem.Name = "RadioControlToolStripMenuItem"
        Me.RadioControlToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.RadioControlToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.RadioControlToolStripMenuItem.Text = "Radio Control"
        '
        'EQSLToolStripMenuItem
        '
        Me.EQSLToolStripMenuItem.Image = CType(resources.GetObject("EQSLToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EQSLToolStripMenuItem.Name = "EQSLToolStripMenuItem"
        Me.EQSLToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.EQSLToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.EQSLToolStripMenuItem.Text = "EQSL"
        '
        'ContestSetupToolStripMenuItem
        '
        Me.ContestSetupToolStripMenuItem.Enabled = False
        Me.ContestSetupToolStripMenuItem.Name = "ContestSetupToolStripMenuItem"
        Me.ContestSetupToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ContestSetupToolStripMenuItem.Text = "Contest Setup"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TXToolStripMenuItem, Me.RXToolStripMenuItem, Me.AbortToolStripMenuItem, Me.ToolStripSeparator8, Me.UpdateSolarForcastToolStripMenuItem, Me.ResyncWaterfallToolStripMenuItem, Me.ToolStripSeparator9, Me.RTTYShiftToolStripMenuItem, Me.mnuOptionsDXSpot, Me.mnuShowRadioFreq, Me.ActivateContestModeToolStripMenuItem, Me.UseSerialNumberToolStripMenuItem, Me.PushToServersToolStripMenuItem, Me.SaveWaterPlateleToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'TXToolStripMenuItem
        '
        Me.TXToolStripMenuItem.Image = CType(resources.GetObject("TXToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TXToolStripMenuItem.Name = "TXToolStripMenuItem"
        Me.TXToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.TXToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.TXToolStripMenuItem.Text = "TX"
        '
        'RXToolStripMenuItem
        '
        Me.RXToolStripMenuItem.Image = CType(resources.GetObject("RXToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RXToolStripMenuItem.Name = "RXToolStripMenuItem"
        Me.RXToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.RXToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.RXToolStripMenuItem.Text = "RX"
        '
        'AbortToolStripMenuItem
        '
        Me.AbortToolStripMenuItem.Image = CType(resources.GetObject("AbortToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AbortToolStripMenuItem.Name = "AbortToolStripMenuItem"
        Me.AbortToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.AbortToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.AbortToolStripMenuItem.Text = "Abort"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(272, 6)
        '
        'UpdateSolarForcastToolStripMenuItem
        '
        Me.UpdateSolarForcastToolStripMenuItem.Image = CType(resources.GetObject("UpdateSolarForcastToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UpdateSolarForcastToolStripMenuItem.Name = "UpdateSolarForcastToolStripMenuItem"
        Me.UpdateSolarForcastToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.UpdateSolarForcastToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.UpdateSolarForcastToolStripMenuItem.Text = "Update Solar Forcast"
        '
        'ResyncWaterfallToolStripMenuItem
        '
        Me.ResyncWaterfallToolStripMenuItem.Image = CType(resources.GetObject("ResyncWaterfallToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResyncWaterfallToolStripMenuItem.Name = "ResyncWaterfallToolStripMenuItem"
        Me.ResyncWaterfallToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.ResyncWaterfallToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.ResyncWaterfallToolStripMenuItem.Text = "Resync Waterfall"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(272, 6)
        '
        'RTTYShiftToolStripMenuItem
        '
        Me.RTTYShiftToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Shift85, Me.Shift170, Me.Shift183, Me.Shift200, Me.ToolStripMenuItem1, Me.Shift425, Me.Shift450, Me.Shift850})
        Me.RTTYShiftToolStripMenuItem.Name = "RTTYShiftToolStripMenuItem"
        Me.RTTYShiftToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.RTTYShiftToolStripMenuItem.Text = "RTTY Shift"
        '
        'Shift85
        '
        Me.Shift85.Name = "Shift85"
        Me.Shift85.Size = New System.Drawing.Size(108, 22)
        Me.Shift85.Tag = "0"
        Me.Shift85.Text = "85 Hz"
        '
        'Shift170
        '
        Me.Shift170.Checked = True
        Me.Shift170.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Shift170.Name = "Shift170"
        Me.Shift170.Size = New System.Drawing.Size(108, 22)
        Me.Shift170.Tag = "1"
        Me.Shift170.Text = "170 hz"
        '
        'Shift183
        '
        Me.Shift183.Name = "Shift183"
        Me.Shift183.Size = New System.Drawing.Size(108, 22)
        Me.Shift183.Tag = "2"
        Me.Shift183.Text = "183 Hz"
        '
        'Shift200
        '
        Me.Shift200.Name = "Shift200"
        Me.Shift200.Size = New System.Drawing.Size(108, 22)
        Me.Shift200.Tag = "3"
        Me.Shift200.Text = "200 Hz"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(105, 6)
        '
        'Shift425
        '
        Me.Shift425.Name = "Shift425"
        Me.Shift425.Size = New System.Drawing.Size(108, 22)
        Me.Shift425.Tag = "4"
        Me.Shift425.Text = "425 Hz"
        '
        'Shift450
        '
        Me.Shift450.Name = "Shift450"
        Me.Shift450.Size = New System.Drawing.Size(108, 22)
        Me.Shift450.Tag = "5"
        Me.Shift450.Text = "450 Hz"
        '
        'Shift850
        '
        Me.Shift850.Name = "Shift850"
        Me.Shift850.Size = New System.Drawing.Size(108, 22)
        Me.Shift850.Tag = "6"
        Me.Shift850.Text = "850 Hz"
        '
        'mnuOptionsDXSpot
        '
        Me.mnuOptionsDXSpot.Enabled = False
        Me.mnuOptionsDXSpot.Image = CType(resources.GetObject("mnuOptionsDXSpot.Image"), System.Drawing.Image)
        Me.mnuOptionsDXSpot.Name = "mnuOptionsDXSpot"
        Me.mnuOptionsDXSpot.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys)
        Me.mnuOptionsDXSpot.Size = New System.Drawing.Size(275, 22)
        Me.mnuOptionsDXSpot.Text = "Send DX Spot"
        '
        'mnuShowRadioFreq
        '
        Me.mnuShowRadioFreq.CheckOnClick = True
        Me.mnuShowRadioFreq.Enabled = False
        Me.mnuShowRadioFreq.Image = CType(resources.GetObject("mnuShowRadioFreq.Image"), System.Drawing.Image)
        Me.mnuShowRadioFreq.Name = "mnuShowRadioFreq"
        Me.mnuShowRadioFreq.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuShowRadioFreq.Size = New System.Drawing.Size(275, 22)
        Me.mnuShowRadioFreq.Text = "Show Radio Frequency in Waterfall"
        '
        'ActivateContestModeToolStripMenuItem
        '
        Me.ActivateContestModeToolStripMenuItem.Name = "ActivateContestModeToolStripMenuItem"
        Me.ActivateContestModeToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.ActivateContestModeToolStripMenuItem.Text = "Activate Contest Mode"
        Me.ActivateContestModeToolStripMenuItem.Visible = False
        '
        'UseSerialNumberToolStripMenuItem
        '
        Me.UseSerialNumberToolStripMenuItem.Name = "UseSerialNumberToolStripMenuItem"
        Me.UseSerialNumberToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.UseSerialNumberToolStripMenuItem.Text = "Use Serial Number"
        '
        'PushToServersToolStripMenuItem
        '
        Me.PushToServersToolStripMenuItem.Name = "PushToServersToolStripMenuItem"
        Me.PushToServersToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.PushToServersToolStripMenuItem.Text = "Push to Servers"
        Me.PushToServersToolStripMenuItem.Visible = False
        '
        'SaveWaterPlateleToolStripMenuItem
        '
        Me.SaveWaterPlateleToolStripMenuItem.Name = "SaveWaterPlateleToolStripMenuItem"
        Me.SaveWaterPlateleToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.SaveWaterPlateleToolStripMenuItem.Text = "Save Water Platele"
        Me.SaveWaterPlateleToolStripMenuItem.Visible = False
        '
        'DisplayToolStripMenuItem
        '
        Me.DisplayToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RXDisplayPropertiesToolStripMenuItem, Me.TXDisplayPropertiesToolStripMenuItem, Me.ToolStripMenuItem6, Me.ClearRXDisplayToolStripMenuItem, Me.ClearTXDisplayToolStripMenuItem, Me.ClearAllToolStripMenuItem})
        Me.DisplayToolStripMenuItem.Name = "DisplayToolStripMenuItem"
        Me.DisplayToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.DisplayToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.DisplayToolStripMenuItem.Text = "Display"
        '
        'RXDisplayPropertiesToolStripMenuItem
        '
        Me.RXDisplayPropertiesToolStripMenuItem.Image = CType(resources.GetObject("RXDisplayPropertiesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RXDisplayPropertiesToolStripMenuItem.Name = "RXDisplayPropertiesToolStripMenuItem"
        Me.RXDisplayPropertiesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.RXDisplayPropertiesToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.RXDisplayPropertiesToolStripMenuItem.Text = "RX Display Properties"
        '
        'TXDisplayPropertiesToolStripMenuItem
        '
        Me.TXDisplayPropertiesToolStripMenuItem.Image = CType(resources.GetObject("TXDisplayPropertiesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TXDisplayPropertiesToolStripMenuItem.Name = "TXDisplayPropertiesToolStripMenuItem"
        Me.TXDisplayPropertiesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.TXDisplayPropertiesToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.TXDisplayPropertiesToolStripMenuItem.Text = "TX Display Properties"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(213, 6)
        '
        'ClearRXDisplayToolStripMenuItem
        '
        Me.ClearRXDisplayToolStripMenuItem.Image = CType(resources.GetObject("ClearRXDisplayToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearRXDisplayToolStripMenuItem.Name = "ClearRXDisplayToolStripMenuItem"
        Me.ClearRXDisplayToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ClearRXDisplayToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.ClearRXDisplayToolStripMenuItem.Text = "Clear RX Display"
        '
        'ClearTXDisplayToolStripMenuItem
        '
        Me.ClearTXDisplayToolStripMenuItem.Image = CType(resources.GetObject("ClearTXDisplayToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearTXDisplayToolStripMenuItem.Name = "ClearTXDisplayToolStripMenuItem"
        Me.ClearTXDisplayToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.ClearTXDisplayToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.ClearTXDisplayToolStripMenuItem.Text = "Clear TX Display"
        '
        'ClearAllToolStripMenuItem
        '
        Me.ClearAllToolStripMenuItem.Image = CType(resources.GetObject("ClearAllToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearAllToolStripMenuItem.Name = "ClearAllToolStripMenuItem"
        Me.ClearAllToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.ClearAllToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.ClearAllToolStripMenuItem.Text = "Clear all"
        '
        'NotchesToolStripMenuItem
        '
        Me.NotchesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNotches1, Me.mnuNotches2, Me.mnuNotches3, Me.mnuNotches4, Me.mnuNothces5, Me.mnuNotches7, Me.mnuNotches6, Me.TX1ToolStripMenuItem, Me.TX2ToolStripMenuItem, Me.TX3ToolStripMenuItem, Me.TX4ToolStripMenuItem})
        Me.NotchesToolStripMenuItem.Name = "NotchesToolStripMenuItem"
        Me.NotchesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.NotchesToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.NotchesToolStripMenuItem.Text = "Notches"
        '
        'mnuNotches1
        '
        Me.mnuNotches1.Image = CType(resources.GetObject("mnuNotches1.Image"), System.Drawing.Image)
        Me.mnuNotches1.Name = "mnuNotches1"
        Me.mnuNotches1.Size = New System.Drawing.Size(161, 22)
        Me.mnuNotches1.Text = "None"
        Me.mnuNotches1.Visible = False
        '
        'mnuNotches2
        '
        Me.mnuNotches2.Image = CType(resources.GetObject("mnuNotches2.Image"), System.Drawing.Image)
        Me.mnuNotches2.Name = "mnuNotches2"
        Me.mnuNotches2.Size = New System.Drawing.Size(161, 22)
        Me.mnuNotches2.Text = "None"
        Me.mnuNotches2.Visible = False
        '
        'mnuNotches3
        '
        Me.mnuNotches3.Image = CType(resources.GetObject("mnuNotches3.Image"), System.Drawing.Image)
        Me.mnuNotches3.Name = "mnuNotches3"
        Me.mnuNotches3.Size = New System.Drawing.Size(161, 22)
        Me.mnuNotches3.Text = "None"
        Me.mnuNotches3.Visible = False
        '
        'mnuNotches4
        '
        Me.mnuNotches4.Image = CType(resources.GetObject("mnuNotches4.Image"), System.Drawing.Image)
        Me.mnuNotches4.Name = "mnuNotches4"
        Me.mnuNotches4.Size = New System.Drawing.Size(161, 22)
        Me.mnuNotches4.Text = "None"
        Me.mnuNotches4.Visible = False
        '
        'mnuNothces5
        '
        Me.mnuNothces5.Image = CType(resources.GetObject("mnuNothces5.Image"), System.Drawing.Image)
        Me.mnuNothces5.Name = "mnuNothces5"
        Me.mnuNothces5.Size = New System.Drawing.Size(161, 22)
        Me.mnuNothces5.Text = "None"
        Me.mnuNothces5.Visible = False
        '
        'mnuNotches7
        '
        Me.mnuNotches7.Image = CType(resources.GetObject("mnuNotches7.Image"), System.Drawing.Image)
        Me.mnuNotches7.Name = "mnuNotches7"
        Me.mnuNotches7.Size = New System.Drawing.Size(161, 22)
        Me.mnuNotches7.Text = "None"
        Me.mnuNotches7.Visible = False
        '
        'mnuNotches6
        '
        Me.mnuNotches6.Image = CType(resources.GetObject("mnuNotches6.Image"), System.Drawing.Image)
        Me.mnuNotches6.Name = "mnuNotches6"
        Me.mnuNotches6.Size = New System.Drawing.Size(161, 22)
        Me.mnuNotches6.Text = "None"
        Me.mnuNotches6.Visible = False
        '
        'TX1ToolStripMenuItem
        '
        Me.TX1ToolStripMenuItem.Name = "TX1ToolStripMenuItem"
        Me.TX1ToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.TX1ToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.TX1ToolStripMenuItem.Tag = "0"
        Me.TX1ToolStripMenuItem.Text = "TX1"
        Me.TX1ToolStripMenuItem.Visible = False
        '
        'TX2ToolStripMenuItem
        '
        Me.TX2ToolStripMenuItem.Name = "TX2ToolStripMenuItem"
        Me.TX2ToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.TX2ToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.TX2ToolStripMenuItem.Tag = "1"
        Me.TX2ToolStripMenuItem.Text = "TX2"
        Me.TX2ToolStripMenuItem.Visible = False
        '
        'TX3ToolStripMenuItem
        '
        Me.TX3ToolStripMenuItem.Name = "TX3ToolStripMenuItem"
        Me.TX3ToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.TX3ToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.TX3ToolStripMenuItem.Tag = "2"
        Me.TX3ToolStripMenuItem.Text = "TX3"
        Me.TX3ToolStripMenuItem.Visible = False
        '
        'TX4ToolStripMenuItem
        '
        Me.TX4ToolStripMenuItem.Name = "TX4ToolStripMenuItem"
        Me.TX4ToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.TX4ToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.TX4ToolStripMenuItem.Tag = "3"
        Me.TX4ToolStripMenuItem.Text = "TX4"
        Me.TX4ToolStripMenuItem.Visible = False
        '
        'WindowsToolStripMenuItem
        '
        Me.WindowsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FloatingLogToolStripMenuItem, Me.PreviouslyWorkedToolStripMenuItem, Me.LookupToolStripMenuItem, Me.QSLStatusToolStripMenuItem, Me.LoogbookToolStripMenuItem, Me.DXClusterToolStripMenuItem, Me.CheckPropNETToolStripMenuItem, Me.GuestOperatorToolStripMenuItem})
        Me.WindowsToolStripMenuItem.Name = "WindowsToolStripMenuItem"
        Me.WindowsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.WindowsToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.WindowsToolStripMenuItem.Text = "Windows"
        '
        'FloatingLogToolStripMenuItem
        '
        Me.FloatingLogToolStripMenuItem.Image = CType(resources.GetObject("FloatingLogToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FloatingLogToolStripMenuItem.Name = "FloatingLogToolStripMenuItem"
        Me.FloatingLogToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.FloatingLogToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.FloatingLogToolStripMenuItem.Text = "Floating Log"
        '
        'PreviouslyWorkedToolStripMenuItem
        '
        Me.PreviouslyWorkedToolStripMenuItem.Image = CType(resources.GetObject("PreviouslyWorkedToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PreviouslyWorkedToolStripMenuItem.Name = "PreviouslyWorkedToolStripMenuItem"
        Me.PreviouslyWorkedToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.PreviouslyWorkedToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.PreviouslyWorkedToolStripMenuItem.Text = "Previously Worked"
        '
        'LookupToolStripMenuItem
        '
        Me.LookupToolStripMenuItem.Image = CType(resources.GetObject("LookupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LookupToolStripMenuItem.Name = "LookupToolStripMenuItem"
        Me.LookupToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.LookupToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.LookupToolStripMenuItem.Text = "Lookup"
        '
        'QSLStatusToolStripMenuItem
        '
        Me.QSLStatusToolStripMenuItem.Image = CType(resources.GetObject("QSLStatusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.QSLStatusToolStripMenuItem.Name = "QSLStatusToolStripMenuItem"
        Me.QSLStatusToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.QSLStatusToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.QSLStatusToolStripMenuItem.Text = "QSL Status"
        '
        'LoogbookToolStripMenuItem
        '
        Me.LoogbookToolStripMenuItem.Image = CType(resources.GetObject("LoogbookToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LoogbookToolStripMenuItem.Name = "LoogbookToolStripMenuItem"
        Me.LoogbookToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.LoogbookToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.LoogbookToolStripMenuItem.Text = "Logbook"
        '
        'DXClusterToolStripMenuItem
        '
        Me.DXClusterToolStripMenuItem.Image = CType(resources.GetObject("DXClusterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DXClusterToolStripMenuItem.Name = "DXClusterToolStripMenuItem"
        Me.DXClusterToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.DXClusterToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.DXClusterToolStripMenuItem.Text = "DX Cluster"
        '
        'CheckPropNETToolStripMenuItem
        '
        Me.CheckPropNETToolStripMenuItem.Image = CType(resources.GetObject("CheckPropNETToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CheckPropNETToolStripMenuItem.Name = "CheckPropNETToolStripMenuItem"
        Me.CheckPropNETToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.CheckPropNETToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.CheckPropNETToolStripMenuItem.Text = "Check PropNET"
        '
        'GuestOperatorToolStripMenuItem
        '
        Me.GuestOperatorToolStripMenuItem.Image = CType(resources.GetObject("GuestOperatorToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GuestOperatorToolStripMenuItem.Name = "GuestOperatorToolStripMenuItem"
        Me.GuestOperatorToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.GuestOperatorToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GuestOperatorToolStripMenuItem.Text = "Guest Operator"
        '
        'AwardsToolStripMenuItem
        '
        Me.AwardsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArrlToolStripMenuItem, Me.TenTenToolStripMenuItem, Me.EPCToolStripMenuItem})
        Me.AwardsToolStripMenuItem.Name = "AwardsToolStripMenuItem"
        Me.AwardsToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.AwardsToolStripMenuItem.Text = "Awards"
        '
        'ArrlToolStripMenuItem
        '
        Me.ArrlToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DXCCToolStripMenuItem, Me.WASToolStripMenuItem, Me.WACToolStripMenuItem})
        Me.ArrlToolStripMenuItem.Image = CType(resources.GetObject("ArrlToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ArrlToolStripMenuItem.Name = "ArrlToolStripMenuItem"
        Me.ArrlToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.ArrlToolStripMenuItem.Text = "ARRL"
        '
        'DXCCToolStripMenuItem
        '
        Me.DXCCToolStripMenuItem.Name = "DXCCToolStripMenuItem"
        Me.DXCCToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.DXCCToolStripMenuItem.Text = "DXCC"
        '
        'WASToolStripMenuItem
        '
        Me.WASToolStripMenuItem.Name = "WASToolStripMenuItem"
        Me.WASToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.WASToolStripMenuItem.Text = "WAS"
        '
        'WACToolStripMenuItem
        '
        Me.WACToolStripMenuItem.Enabled = False
        Me.WACToolStripMenuItem.Name = "WACToolStripMenuItem"
        Me.WACToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.WACToolStripMenuItem.Text = "WAC"
        '
        'TenTenToolStripMenuItem
        '
        Me.TenTenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DXCCToolStripMenuItem1, Me.WASToolStripMenuItem1, Me.DigitalToolStripMenuItem})
        Me.TenTenToolStripMenuItem.Image = CType(resources.GetObject("TenTenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TenTenToolStripMenuItem.Name = "TenTenToolStripMenuItem"
        Me.TenTenToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.TenTenToolStripMenuItem.Text = "TenTen"
        '
        'DXCCToolStripMenuItem1
        '
        Me.DXCCToolStripMenuItem1.Name = "DXCCToolStripMenuItem1"
        Me.DXCCToolStripMenuItem1.Size = New System.Drawing.Size(103, 22)
        Me.DXCCToolStripMenuItem1.Text = "DXCC"
        '
        'WASToolStripMenuItem1
        '
        Me.WASToolStripMenuItem1.Name = "WASToolStripMenuItem1"
        Me.WASToolStripMenuItem1.Size = New System.Drawing.Size(103, 22)
        Me.WASToolStripMenuItem1.Text = "WAS"
        '
        'DigitalToolStripMenuItem
        '
        Me.DigitalToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WorkedToolStripMenuItem})
        Me.DigitalToolStripMenuItem.Name = "DigitalToolStripMenuItem"
        Me.DigitalToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.DigitalToolStripMenuItem.Text = "Digital"
        '
        'WorkedToolStripMenuItem
        '
        Me.WorkedToolStripMenuItem.Name = "WorkedToolStripMenuItem"
        Me.WorkedToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.WorkedToolStripMenuItem.Text = "Worked"
        '
        'EPCToolStripMenuItem
        '
        Me.EPCToolStripMenuItem.Image = CType(resources.GetObject("EPCToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EPCToolStripMenuItem.Name = "EPCToolStripMenuItem"
        Me.EPCToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.EPCToolStripMenuItem.Text = "EPC/070"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.VersionInfoToolStripMenuItem, Me.QuickLookupToolStripMenuItem, Me.RegisterToolStripMenuItem, Me.CheckForUpdateToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Image = CType(resources.GetObject("ContentsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ContentsToolStripMenuItem.Text = "Contents"
        '
        'VersionInfoToolStripMenuItem
        '
        Me.VersionInfoToolStripMenuItem.Image = CType(resources.GetObject("VersionInfoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VersionInfoToolStripMenuItem.Name = "VersionInfoToolStripMenuItem"
        Me.VersionInfoToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.VersionInfoToolStripMenuItem.Text = "Version Info"
        '
        'QuickLookupToolStripMenuItem
        '
        Me.QuickLookupToolStripMenuItem.Image = CType(resources.GetObject("QuickLookupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.QuickLookupToolStripMenuItem.Name = "QuickLookupToolStripMenuItem"
        Me.QuickLookupToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.QuickLookupToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.QuickLookupToolStripMenuItem.Text = "Quick Lookup"
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Image = CType(resources.GetObject("RegisterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.RegisterToolStripMenuItem.Text = "Register"
        '
        'CheckForUpdateToolStripMenuItem
        '
        Me.CheckForUpdateToolStripMenuItem.Image = CType(resources.GetObject("CheckForUpdateToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CheckForUpdateToolStripMenuItem.Name = "CheckForUpdateToolStripMenuItem"
        Me.CheckForUpdateToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.CheckForUpdateToolStripMenuItem.Text = "Check for Update"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblmmVersion, Me.lblFrequencySTatus, Me.lblSNStatus, Me.lblDate, Me.lblFilterStatus, Me.lblTXRXStatus, Me.lblTime, Me.tsCopyright, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 620)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(881, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        '
        'lblmmVersion
        '
        Me.lblmmVersion.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblmmVersion.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblmmVersion.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblmmVersion.Name = "lblmmVersion"
        Me.lblmmVersion.Size = New System.Drawing.Size(115, 17)
        Me.lblmmVersion.Text = "MMVARI Version 1.06"
        '
        'lblFrequencySTatus
        '
        Me.lblFrequencySTatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblFrequencySTatus.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblFrequencySTatus.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblFrequencySTatus.Name = "lblFrequencySTatus"
        Me.lblFrequencySTatus.Size = New System.Drawing.Size(51, 17)
        Me.lblFrequencySTatus.Text = "1050 Hz"
        '
        'lblSNStatus
        '
        Me.lblSNStatus.AutoSize = False
        Me.lblSNStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblSNStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblSNStatus.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSNStatus.Name = "lblSNStatus"
        Me.lblSNStatus.Size = New System.Drawing.Size(59, 17)
        Me.lblSNStatus.Text = "S/N 32 dB"
        '
        'lblDate
        '
        Me.lblDate.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblDate.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblDate.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(143, 17)
        Me.lblDate.Text = "21-DEC-2008 21:15:00 UTC"
        '
        'lblFilterStatus
        '
        Me.lblFilterStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblFilterStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblFilterStatus.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblFilterStatus.Name = "lblFilterStatus"
        Me.lblFilterStatus.Size = New System.Drawing.Size(68, 17)
        Me.lblFilterStatus.Text = "Filter:  None"
        '
        'lblTXRXStatus
        '
        Me.lblTXRXStatus.BackColor = System.Drawing.Color.LimeGreen
        Me.lblTXRXStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblTXRXStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblTXRXStatus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblTXRXStatus.Name = "lblTXRXStatus"
        Me.lblTXRXStatus.Size = New System.Drawing.Size(25, 17)
        Me.lblTXRXStatus.Text = "RX"
        Me.lblTXRXStatus.ToolTipText = "Click to Toggle TX/RX"
        '
        'lblTime
        '
        Me.lblTime.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblTime.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(76, 17)
        Me.lblTime.Text = "23:50:45 UTC"
        '
        'tsCopyright
        '
        Me.tsCopyright.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsCopyright.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.tsCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsCopyright.IsLink = True
        Me.tsCopyright.Name = "tsCopyright"
        Me.tsCopyright.Size = New System.Drawing.Size(273, 17)
        Me.tsCopyright.Text = "Copyright © Bravimex Software Solutions 2009, 2010"
        Me.tsCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                        Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(200, 17)
        '
        'pnlToolBar
        '
        Me.pnlToolBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlToolBar.Controls.Add(Me.ToolStrip1)
        Me.pnlToolBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolBar.Location = New System.Drawing.Point(0, 24)
        Me.pnlToolBar.Name = "pnlToolBar"
        Me.pnlToolBar.Size = New System.Drawing.Size(881, 25)
        Me.pnlToolBar.TabIndex = 2
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnWF, Me.btnFFT, Me.ToolStripSeparator1, Me.btnDB, Me.btnSQ, Me.ToolStripSeparator2, Me.btnNET, Me.btnAFC, Me.ToolStripSeparator3, Me.btn3K, Me.btn2K, Me.btn1K, Me.btn05K, Me.ToolStripSeparator4, Me.btnFilterWide, Me.btnFilterMedium, Me.btnFilterNarrow, Me.btnFilterThin, Me.ToolStripSeparator5, Me.ToolStripSeparator6, Me.cboMode, Me.cboSpeed, Me.ToolStripSeparator7, Me.progressBar1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(877, 21)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnWF
        '
        Me.btnWF.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.btnWF.Checked = True
        Me.btnWF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnWF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnWF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnWF.Image = CType(resources.GetObject("btnWF.Image"), System.Drawing.Image)
        Me.btnWF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWF.Margin = New System.Windows.Forms.Padding(2)
        Me.btnWF.Name = "btnWF"
        Me.btnWF.Size = New System.Drawing.Size(28, 17)
        Me.btnWF.Text = "WF"
        Me.btnWF.ToolTipText = "Waterfll Disply"
        '
        'btnFFT
        '
        Me.btnFFT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnFFT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFFT.Image = CType(resources.GetObject("btnFFT.Image"), System.Drawing.Image)
        Me.btnFFT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFFT.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFFT.Name = "btnFFT"
        Me.btnFFT.Size = New System.Drawing.Size(30, 17)
        Me.btnFFT.Text = "FFT"
        Me.btnFFT.ToolTipText = "FFT Specrum Disply"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 21)
        '
        'btnDB
        '
        Me.btnDB.Checked = True
        Me.btnDB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnDB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDB.Image = CType(resources.GetObject("btnDB.Image"), System.Drawing.Image)
        Me.btnDB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDB.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDB.Name = "btnDB"
        Me.btnDB.Size = New System.Drawing.Size(25, 17)
        Me.btnDB.Text = "dB"
        Me.btnDB.ToolTipText = "100 db Noise"
        '
        'btnSQ
        '
        Me.btnSQ.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSQ.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSQ.Image = CType(resources.GetObject("btnSQ.Image"), System.Drawing.Image)
        Me.btnSQ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSQ.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSQ.Name = "btnSQ"
        Me.btnSQ.Size = New System.Drawing.Size(26, 17)
        Me.btnSQ.Text = "SQ"
        Me.btnSQ.ToolTipText = "Square Amplitude"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 21)
        '
        'btnNET
        '
        Me.btnNET.Checked = True
        Me.btnNET.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnNET.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnNET.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnNET.Image = CType(resources.GetObject("btnNET.Image"), System.Drawing.Image)
        Me.btnNET.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNET.Margin = New System.Windows.Forms.Padding(2)
        Me.btnNET.Name = "btnNET"
        Me.btnNET.Size = New System.Drawing.Size(31, 17)
        Me.btnNET.Text = "NET"
        Me.btnNET.ToolTipText = "Lock TX/RX"
        '
        'btnAFC
        '
        Me.btnAFC.Checked = True
        Me.btnAFC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnAFC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAFC.Image = CType(resources.GetObject("btnAFC.Image"), System.Drawing.Image)
        Me.btnAFC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAFC.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAFC.Name = "btnAFC"
        Me.btnAFC.Size = New System.Drawing.Size(34, 17)
        Me.btnAFC.Text = "AFC"
        Me.btnAFC.ToolTipText = "Automatic Frequency Control"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 21)
        '
        'btn3K
        '
        Me.btn3K.Checked = True
        Me.btn3K.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btn3K.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn3K.Image = CType(resources.GetObject("btn3K.Image"), System.Drawing.Image)
        Me.btn3K.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn3K.Margin = New System.Windows.Forms.Padding(2)
        Me.btn3K.Name = "btn3K"
        Me.btn3K.Size = New System.Drawing.Size(26, 17)
        Me.btn3K.Text = "3K"
        Me.btn3K.ToolTipText = "3K HZ Bandwidth"
        '
        'btn2K
        '
        Me.btn2K.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn2K.Image = CType(resources.GetObject("btn2K.Image"), System.Drawing.Image)
        Me.btn2K.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn2K.Margin = New System.Windows.Forms.Padding(2)
        Me.btn2K.Name = "btn2K"
        Me.btn2K.Size = New System.Drawing.Size(26, 17)
        Me.btn2K.Text = "2K"
        Me.btn2K.ToolTipText = "2K HZ Bandwidth"
        '
        'btn1K
        '
        Me.btn1K.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn1K.Image = CType(resources.GetObject("btn1K.Image"), System.Drawing.Image)
        Me.btn1K.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn1K.Margin = New System.Windows.Forms.Padding(2)
        Me.btn1K.Name = "btn1K"
        Me.btn1K.Size = New System.Drawing.Size(26, 17)
        Me.btn1K.Text = "1K"
        Me.btn1K.ToolTipText = "1K HZ Bandwidth"
        '
        'btn05K
        '
        Me.btn05K.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn05K.Image = CType(resources.GetObject("btn05K.Image"), System.Drawing.Image)
        Me.btn05K.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn05K.Margin = New System.Windows.Forms.Padding(2)
        Me.btn05K.Name = "btn05K"
        Me.btn05K.Size = New System.Drawing.Size(37, 17)
        Me.btn05K.Text = "0.5K"
        Me.btn05K.ToolTipText = "500 HZ Bandwidth"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 21)
        '
        'btnFilterWide
        '
        Me.btnFilterWide.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFilterWide.Image = CType(resources.GetObject("btnFilterWide.Image"), System.Drawing.Image)
        Me.btnFilterWide.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFilterWide.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFilterWide.Name = "btnFilterWide"
        Me.btnFilterWide.Size = New System.Drawing.Size(23, 17)
        Me.btnFilterWide.Text = "ToolStripButton1"
        Me.btnFilterWide.ToolTipText = "Wide Filter"
        '
        'btnFilterMedium
        '
        Me.btnFilterMedium.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFilterMedium.Image = CType(resources.GetObject("btnFilterMedium.Image"), System.Drawing.Image)
        Me.btnFilterMedium.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFilterMedium.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFilterMedium.Name = "btnFilterMedium"
        Me.btnFilterMedium.Size = New System.Drawing.Size(23, 17)
        Me.btnFilterMedium.Text = "ToolStripButton2"
        Me.btnFilterMedium.ToolTipText = "Medium Filter"
        '
        'btnFilterNarrow
        '
        Me.btnFilterNarrow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFilterNarrow.Image = CType(resources.GetObject("btnFilterNarrow.Image"), System.Drawing.Image)
        Me.btnFilterNarrow.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFilterNarrow.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFilterNarrow.Name = "btnFilterNarrow"
        Me.btnFilterNarrow.Size = New System.Drawing.Size(23, 17)
        Me.btnFilterNarrow.Text = "ToolStripButton3"
        Me.btnFilterNarrow.ToolTipText = "Narrow Filter"
        '
        'btnFilterThin
        '
        Me.btnFilterThin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFilterThin.Image = CType(resources.GetObject("btnFilterThin.Image"), System.Drawing.Image)
        Me.btnFilterThin.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFilterThin.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFilterThin.Name = "btnFilterThin"
        Me.btnFilterThin.Size = New System.Drawing.Size(23, 17)
        Me.btnFilterThin.Text = "ToolStripButton4"
        Me.btnFilterThin.ToolTipText = "Thin Filter"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 21)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 21)
        '
        'cboMode
        '
        Me.cboMode.AutoSize = False
        Me.cboMode.Items.AddRange(New Object() {"bpsk", "rtty-L", "rtty-U", "mfsk-L", "mfsk-U", "qpsk-L", "qpsk-U", "CW"})
        Me.cboMode.Name = "cboMode"
        Me.cboMode.Size = New System.Drawing.Size(60, 23)
        '
        'cboSpeed
        '
        Me.cboSpeed.Name = "cboSpeed"
        Me.cboSpeed.Size = New System.Drawing.Size(75, 21)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 21)
        '
        'progressBar1
        '
        Me.progressBar1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.progressBar1.Name = "progressBar1"
        Me.progressBar1.Size = New System.Drawing.Size(150, 18)
        Me.progressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.progressBar1.Visible = False
        '
        'pnlWaterfall
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.pnlWaterfall, 2)
        Me.pnlWaterfall.Controls.Add(Me.mmv)
        Me.pnlWaterfall.Controls.Add(Me.mml)
        Me.pnlWaterfall.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWaterfall.Location = New System.Drawing.Point(3, 480)
        Me.pnlWaterfall.Name = "pnlWaterfall"
        Me.pnlWaterfall.Size = New System.Drawing.Size(867, 80)
        Me.pnlWaterfall.TabIndex = 3
        '
        'mmv
        '
        Me.mmv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mmv.Enabled = True
        Me.mmv.Location = New System.Drawing.Point(19, 0)
        Me.mmv.Name = "mmv"
        Me.mmv.OcxState = CType(resources.GetObject("mmv.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mmv.Size = New System.Drawing.Size(848, 80)
        Me.mmv.TabIndex = 1
        '
        'mml
        '
        Me.mml.Dock = System.Windows.Forms.DockStyle.Left
        Me.mml.Enabled = True
        Me.mml.Location = New System.Drawing.Point(0, 0)
        Me.mml.Name = "mml"
        Me.mml.OcxState = CType(resources.GetObject("mml.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mml.Size = New System.Drawing.Size(19, 80)
        Me.mml.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChannel1, Me.mnuChannel2, Me.mnuChannel3, Me.mnuChannel4, Me.ToolStripMenuItem4, Me.AddNotchToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(133, 120)
        '
        'mnuChannel1
        '
        Me.mnuChannel1.Name = "mnuChannel1"
        Me.mnuChannel1.Size = New System.Drawing.Size(132, 22)
        Me.mnuChannel1.Tag = "0"
        Me.mnuChannel1.Text = "Channel 1"
        '
        'mnuChannel2
        '
        Me.mnuChannel2.Name = "mnuChannel2"
        Me.mnuChannel2.Size = New System.Drawing.Size(132, 22)
        Me.mnuChannel2.Tag = "1"
        Me.mnuChannel2.Text = "Channel 2"
        '
        'mnuChannel3
        '
        Me.mnuChannel3.Name = "mnuChannel3"
        Me.mnuChannel3.Size = New System.Drawing.Size(132, 22)
        Me.mnuChannel3.Tag = "2"
        Me.mnuChannel3.Text = "Channel 3"
        '
        'mnuChannel4
        '
        Me.mnuChannel4.Name = "mnuChannel4"
        Me.mnuChannel4.Size = New System.Drawing.Size(132, 22)
        Me.mnuChannel4.Tag = "3"
        Me.mnuChannel4.Text = "Channel 4"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(129, 6)
        '
        'AddNotchToolStripMenuItem
        '
        Me.AddNotchToolStripMenuItem.Name = "AddNotchToolStripMenuItem"
        Me.AddNotchToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.AddNotchToolStripMenuItem.Text = "Add Notch"
        '
        'pnlMain
        '
        Me.pnlMain.AutoSize = True
        Me.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMain.BackColor = System.Drawing.Color.Maroon
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.Panel2)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 49)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(881, 571)
        Me.pnlMain.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(877, 567)
        Me.Panel2.TabIndex = 7
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pnlWaterfall, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.RxBuffer, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panelbtn, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TxBuffer, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(873, 563)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'RxBuffer
        '
        Me.RxBuffer.BackColor = System.Drawing.Color.White
        Me.RxBuffer.ContextMenuStrip = Me.LogPopup
        Me.RxBuffer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RxBuffer.Location = New System.Drawing.Point(3, 103)
        Me.RxBuffer.Multiline = True
        Me.RxBuffer.Name = "RxBuffer"
        Me.RxBuffer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RxBuffer.Size = New System.Drawing.Size(687, 226)
        Me.RxBuffer.TabIndex = 1
        Me.RxBuffer.TabStop = False
        '
        'LogPopup
        '
        Me.LogPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CallToolStripMenuItem, Me.NameToolStripMenuItem, Me.RSTToolStripMenuItem, Me.ToolStripMenuItem7, Me.VPToolStripMenuItem, Me.ToolStripMenuItem8, Me.EPCToolStripMenuItem1, Me.ExchangeRcvdToolStripMenuItem, Me.GridSquareToolStripMenuItem, Me.ToolStripMenuItem17, Me.DisplayPropertiesToolStripMenuItem1})
        Me.LogPopup.Name = "LogPopup"
        Me.LogPopup.Size = New System.Drawing.Size(210, 230)
        '
        'CallToolStripMenuItem
        '
        Me.CallToolStripMenuItem.Name = "CallToolStripMenuItem"
        Me.CallToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CallToolStripMenuItem.Text = "Call"
        '
        'NameToolStripMenuItem
        '
        Me.NameToolStripMenuItem.Name = "NameToolStripMenuItem"
        Me.NameToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.NameToolStripMenuItem.Text = "Name"
        '
        'RSTToolStripMenuItem
        '
        Me.RSTToolStripMenuItem.Name = "RSTToolStripMenuItem"
        Me.RSTToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.RSTToolStripMenuItem.Text = "RST"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem7.Text = "10-10"
        '
        'VPToolStripMenuItem
        '
        Me.VPToolStripMenuItem.Name = "VPToolStripMenuItem"
        Me.VPToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.VPToolStripMenuItem.Text = "VP"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem8.Text = "070"
        '
        'EPCToolStripMenuItem1
        '
        Me.EPCToolStripMenuItem1.Name = "EPCToolStripMenuItem1"
        Me.EPCToolStripMenuItem1.Size = New System.Drawing.Size(209, 22)
        Me.EPCToolStripMenuItem1.Text = "EPC"
        '
        'ExchangeRcvdToolStripMenuItem
        '
        Me.ExchangeRcvdToolStripMenuItem.Name = "ExchangeRcvdToolStripMenuItem"
        Me.ExchangeRcvdToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ExchangeRcvdToolStripMenuItem.Text = "Exchange Rcvd"
        '
        'GridSquareToolStripMenuItem
        '
        Me.GridSquareToolStripMenuItem.Name = "GridSquareToolStripMenuItem"
        Me.GridSquareToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.GridSquareToolStripMenuItem.Text = "Grid Square"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(206, 6)
        '
        'DisplayPropertiesToolStripMenuItem1
        '
        Me.DisplayPropertiesToolStripMenuItem1.Name = "DisplayPropertiesToolStripMenuItem1"
        Me.DisplayPropertiesToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.DisplayPropertiesToolStripMenuItem1.Size = New System.Drawing.Size(209, 22)
        Me.DisplayPropertiesToolStripMenuItem1.Text = "Display Properties"
        '
        'Panelbtn
        '
        Me.Panelbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Panelbtn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panelbtn, 2)
        Me.Panelbtn.Controls.Add(Me.TableLayoutPanel3)
        Me.Panelbtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panelbtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panelbtn.Location = New System.Drawing.Point(3, 440)
        Me.Panelbtn.Name = "Panelbtn"
        Me.Panelbtn.Size = New System.Drawing.Size(867, 34)
        Me.Panelbtn.TabIndex = 6
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.ColumnCount = 11
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.pnlAutoCQ, 10, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnMacro0, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnMacro1, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnMacro2, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnMacro3, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnMacro4, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnMacro5, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnMacro6, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnMacro7, 7, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnMacro8, 8, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnMacro9, 9, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(863, 30)
        Me.TableLayoutPanel3.TabIndex = 12
        '
        'pnlAutoCQ
        '
        Me.pnlAutoCQ.BackColor = System.Drawing.Color.Blue
        Me.pnlAutoCQ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAutoCQ.Controls.Add(Me.lblAutoCqTime)
        Me.pnlAutoCQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAutoCQ.Location = New System.Drawing.Point(823, 3)
        Me.pnlAutoCQ.Name = "pnlAutoCQ"
        Me.pnlAutoCQ.Size = New System.Drawing.Size(37, 24)
        Me.pnlAutoCQ.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.pnlAutoCQ, "Click to toggle AutoCQ")
        '
        'lblAutoCqTime
        '
        Me.lblAutoCqTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAutoCqTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoCqTime.Location = New System.Drawing.Point(0, 0)
        Me.lblAutoCqTime.Name = "lblAutoCqTime"
        Me.lblAutoCqTime.Size = New System.Drawing.Size(33, 20)
        Me.lblAutoCqTime.TabIndex = 0
        Me.lblAutoCqTime.Text = "0"
        Me.lblAutoCqTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAutoCqTime.Visible = False
        '
        'btnMacro0
        '
        Me.btnMacro0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMacro0.Location = New System.Drawing.Point(3, 3)
        Me.btnMacro0.Name = "btnMacro0"
        Me.btnMacro0.Size = New System.Drawing.Size(76, 24)
        Me.btnMacro0.TabIndex = 0
        Me.btnMacro0.Tag = "0"
        Me.btnMacro0.Text = "Button1"
        Me.ToolTip1.SetToolTip(Me.btnMacro0, "Right click to edit macro")
        Me.btnMacro0.UseVisualStyleBackColor = True
        '
        'btnMacro1
        '
        Me.btnMacro1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMacro1.Location = New System.Drawing.Point(85, 3)
        Me.btnMacro1.Name = "btnMacro1"
        Me.btnMacro1.Size = New System.Drawing.Size(76, 24)
        Me.btnMacro1.TabIndex = 1
        Me.btnMacro1.Tag = "1"
        Me.btnMacro1.Text = "Button2"
        Me.ToolTip1.SetToolTip(Me.btnMacro1, "Right click to edit macro")
        Me.btnMacro1.UseVisualStyleBackColor = True
        '
        'btnMacro2
        '
        Me.btnMacro2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMacro2.Location = New System.Drawing.Point(167, 3)
        Me.btnMacro2.Name = "btnMacro2"
        Me.btnMacro2.Size = New System.Drawing.Size(76, 24)
        Me.btnMacro2.TabIndex = 2
        Me.btnMacro2.Tag = "2"
        Me.btnMacro2.Text = "Button3"
        Me.ToolTip1.SetToolTip(Me.btnMacro2, "Right click to edit macro")
        Me.btnMacro2.UseVisualStyleBackColor = True
        '
        'btnMacro3
        '
        Me.btnMacro3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMacro3.Location = New System.Drawing.Point(249, 3)
        Me.btnMacro3.Name = "btnMacro3"
        Me.btnMacro3.Size = New System.Drawing.Size(76, 24)
        Me.btnMacro3.TabIndex = 3
        Me.btnMacro3.Tag = "3"
        Me.btnMacro3.Text = "Button4"
        Me.ToolTip1.SetToolTip(Me.btnMacro3, "Right click to edit macro")
        Me.btnMacro3.UseVisualStyleBackColor = True
        '
        'btnMacro4
        '
        Me.btnMacro4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMacro4.Location = New System.Drawing.Point(331, 3)
        Me.btnMacro4.Name = "btnMacro4"
        Me.btnMacro4.Size = New System.Drawing.Size(76, 24)
        Me.btnMacro4.TabIndex = 4
        Me.btnMacro4.Tag = "4"
        Me.btnMacro4.Text = "Button5"
        Me.ToolTip1.SetToolTip(Me.btnMacro4, "Right click to edit macro")
        Me.btnMacro4.UseVisualStyleBackColor = True
        '
        'btnMacro5
        '
        Me.btnMacro5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMacro5.Location = New System.Drawing.Point(413, 3)
        Me.btnMacro5.Name = "btnMacro5"
        Me.btnMacro5.Size = New System.Drawing.Size(76, 24)
        Me.btnMacro5.TabIndex = 5
        Me.btnMacro5.Tag = "5"
        Me.btnMacro5.Text = "Button6"
        Me.ToolTip1.SetToolTip(Me.btnMacro5, "Right click to edit macro")
        Me.btnMacro5.UseVisualStyleBackColor = True
        '
        'btnMacro6
        '
        Me.btnMacro6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMacro6.Location = New System.Drawing.Point(495, 3)
        Me.btnMacro6.Name = "btnMacro6"
        Me.btnMacro6.Size = New System.Drawing.Size(76, 24)
        Me.btnMacro6.TabIndex = 6
        Me.btnMacro6.Tag = "6"
        Me.btnMacro6.Text = "Button7"
        Me.ToolTip1.SetToolTip(Me.btnMacro6, "Right click to edit macro")
        Me.btnMacro6.UseVisualStyleBackColor = True
        '
        'btnMacro7
        '
        Me.btnMacro7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMacro7.Location = New System.Drawing.Point(577, 3)
        Me.btnMacro7.Name = "btnMacro7"
        Me.btnMacro7.Size = New System.Drawing.Size(76, 24)
        Me.btnMacro7.TabIndex = 7
        Me.btnMacro7.Tag = "7"
        Me.btnMacro7.Text = "Button8"
        Me.ToolTip1.SetToolTip(Me.btnMacro7, "Right click to edit macro")
        Me.btnMacro7.UseVisualStyleBackColor = True
        '
        'btnMacro8
        '
        Me.btnMacro8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMacro8.Location = New System.Drawing.Point(659, 3)
        Me.btnMacro8.Name = "btnMacro8"
        Me.btnMacro8.Size = New System.Drawing.Size(76, 24)
        Me.btnMacro8.TabIndex = 8
        Me.btnMacro8.Tag = "8"
        Me.btnMacro8.Text = "Button9"
        Me.ToolTip1.SetToolTip(Me.btnMacro8, "Right click to edit macro")
        Me.btnMacro8.UseVisualStyleBackColor = True
        '
        'btnMacro9
        '
        Me.btnMacro9.BackColor = System.Drawing.SystemColors.Control
        Me.btnMacro9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMacro9.Location = New System.Drawing.Point(741, 3)
        Me.btnMacro9.Name = "btnMacro9"
        Me.btnMacro9.Size = New System.Drawing.Size(76, 24)
        Me.btnMacro9.TabIndex = 9
        Me.btnMacro9.Tag = "9"
        Me.btnMacro9.Text = "Button10"
        Me.ToolTip1.SetToolTip(Me.btnMacro9, "Right click to edit macro")
        Me.btnMacro9.UseVisualStyleBackColor = False
        '
        'TxBuffer
        '
        Me.TxBuffer.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxBuffer.ContextMenuStrip = Me.mnuTXBufferPopup
        Me.TxBuffer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxBuffer.Location = New System.Drawing.Point(3, 335)
        Me.TxBuffer.Multiline = True
        Me.TxBuffer.Name = "TxBuffer"
        Me.TxBuffer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxBuffer.Size = New System.Drawing.Size(687, 99)
        Me.TxBuffer.TabIndex = 0
        Me.TxBuffer.TabStop = False
        '
        'mnuTXBufferPopup
        '
        Me.mnuTXBufferPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTXBufferCut, Me.mnuTXBufferCopy, Me.mnuTXbufferPaste, Me.mnuTXBufferDelete, Me.SelectAllToolStripMenuItem, Me.ToolStripMenuItem16, Me.DisplayPropertiesToolStripMenuItem, Me.InsertTextFileToolStripMenuItem})
        Me.mnuTXBufferPopup.Name = "ContextMenuStrip4"
        Me.mnuTXBufferPopup.Size = New System.Drawing.Size(222, 164)
        '
        'mnuTXBufferCut
        '
        Me.mnuTXBufferCut.Image = CType(resources.GetObject("mnuTXBufferCut.Image"), System.Drawing.Image)
        Me.mnuTXBufferCut.Name = "mnuTXBufferCut"
        Me.mnuTXBufferCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuTXBufferCut.Size = New System.Drawing.Size(221, 22)
        Me.mnuTXBufferCut.Text = "Cut"
        '
        'mnuTXBufferCopy
        '
        Me.mnuTXBufferCopy.Image = CType(resources.GetObject("mnuTXBufferCopy.Image"), System.Drawing.Image)
        Me.mnuTXBufferCopy.Name = "mnuTXBufferCopy"
        Me.mnuTXBufferCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuTXBufferCopy.Size = New System.Drawing.Size(221, 22)
        Me.mnuTXBufferCopy.Text = "Copy"
        '
        'mnuTXbufferPaste
        '
        Me.mnuTXbufferPaste.Image = CType(resources.GetObject("mnuTXbufferPaste.Image"), System.Drawing.Image)
        Me.mnuTXbufferPaste.Name = "mnuTXbufferPaste"
        Me.mnuTXbufferPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuTXbufferPaste.Size = New System.Drawing.Size(221, 22)
        Me.mnuTXbufferPaste.Text = "Paste"
        '
        'mnuTXBufferDelete
        '
        Me.mnuTXBufferDelete.Image = CType(resources.GetObject("mnuTXBufferDelete.Image"), System.Drawing.Image)
        Me.mnuTXBufferDelete.Name = "mnuTXBufferDelete"
        Me.mnuTXBufferDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuTXBufferDelete.Size = New System.Drawing.Size(221, 22)
        Me.mnuTXBufferDelete.Text = "Delete"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(218, 6)
        '
        'DisplayPropertiesToolStripMenuItem
        '
        Me.DisplayPropertiesToolStripMenuItem.Name = "DisplayPropertiesToolStripMenuItem"
        Me.DisplayPropertiesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.DisplayPropertiesToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.DisplayPropertiesToolStripMenuItem.Text = "Display Properties"
        '
        'InsertTextFileToolStripMenuItem
        '
        Me.InsertTextFileToolStripMenuItem.Name = "InsertTextFileToolStripMenuItem"
        Me.InsertTextFileToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                        Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.InsertTextFileToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.InsertTextFileToolStripMenuItem.Text = "Insert Text File"
        '
        'Panel3
        '
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.gbOrigian)
        Me.Panel3.Controls.Add(Me.gbMacros)
        Me.Panel3.Controls.Add(Me.gbradio)
        Me.Panel3.Controls.Add(Me.gbSolar)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel3.Location = New System.Drawing.Point(696, 3)
        Me.Panel3.Name = "Panel3"
        Me.TableLayoutPanel1.SetRowSpan(Me.Panel3, 3)
        Me.Panel3.Size = New System.Drawing.Size(174, 431)
        Me.Panel3.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 209)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(156, 146)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 6
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btnOutputGain, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.btnInputGain, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.udTiming, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cbATC, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TrackBar1, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.axAFCErr, 0, 3)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 6
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(150, 127)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'btnOutputGain
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.btnOutputGain, 4)
        Me.btnOutputGain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOutputGain.Location = New System.Drawing.Point(3, 102)
        Me.btnOutputGain.Name = "btnOutputGain"
        Me.btnOutputGain.Size = New System.Drawing.Size(90, 22)
        Me.btnOutputGain.TabIndex = 13
        Me.btnOutputGain.Text = "Output Mixer"
        Me.btnOutputGain.UseVisualStyleBackColor = True
        '
        'btnInputGain
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.btnInputGain, 4)
        Me.btnInputGain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInputGain.Location = New System.Drawing.Point(3, 74)
        Me.btnInputGain.Name = "btnInputGain"
        Me.btnInputGain.Size = New System.Drawing.Size(90, 22)
        Me.btnInputGain.TabIndex = 12
        Me.btnInputGain.Text = "Input Mixer"
        Me.btnInputGain.UseVisualStyleBackColor = True
        '
        'udTiming
        '
        Me.udTiming.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.udTiming, 4)
        Me.udTiming.Increment = New Decimal(New Integer() {200, 0, 0, 0})
        Me.udTiming.Location = New System.Drawing.Point(36, 23)
        Me.udTiming.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.udTiming.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.udTiming.Name = "udTiming"
        Me.udTiming.Size = New System.Drawing.Size(78, 20)
        Me.udTiming.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.udTiming, "Timing offset in pulses per minute")
        '
        'cbATC
        '
        Me.cbATC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbATC.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.cbATC, 3)
        Me.cbATC.Location = New System.Drawing.Point(36, -2)
        Me.cbATC.Name = "cbATC"
        Me.cbATC.Size = New System.Drawing.Size(47, 19)
        Me.cbATC.TabIndex = 8
        Me.cbATC.Text = "ATC"
        Me.cbATC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cbATC, "Enable Automatic Timing Control")
        Me.cbATC.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrackBar1.Location = New System.Drawing.Point(120, 3)
        Me.TrackBar1.Maximum = 32000
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TableLayoutPanel4.SetRowSpan(Me.TrackBar1, 6)
        Me.TrackBar1.Size = New System.Drawing.Size(27, 121)
        Me.TrackBar1.TabIndex = 14
        Me.TrackBar1.TickFrequency = 1024
        Me.ToolTip1.SetToolTip(Me.TrackBar1, "Digital Gain")
        Me.TrackBar1.Value = 16000
        '
        'axAFCErr
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.axAFCErr, 5)
        Me.axAFCErr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.axAFCErr.Enabled = True
        Me.axAFCErr.Location = New System.Drawing.Point(3, 48)
        Me.axAFCErr.Name = "axAFCErr"
        Me.axAFCErr.OcxState = CType(resources.GetObject("axAFCErr.OcxState"), System.Windows.Forms.AxHost.State)
        Me.axAFCErr.Size = New System.Drawing.Size(111, 20)
        Me.axAFCErr.TabIndex = 15
        '
        'gbOrigian
        '
        Me.gbOrigian.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbOrigian.Controls.Add(Me.rbFloat)
        Me.gbOrigian.Controls.Add(Me.RBMain)
        Me.gbOrigian.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gbOrigian.Location = New System.Drawing.Point(106, 361)
        Me.gbOrigian.Name = "gbOrigian"
        Me.gbOrigian.Size = New System.Drawing.Size(60, 65)
        Me.gbOrigian.TabIndex = 5
        Me.gbOrigian.TabStop = False
        Me.gbOrigian.Text = "Origin"
        '
        'rbFloat
        '
        Me.rbFloat.Enabled = False
        Me.rbFloat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFloat.Location = New System.Drawing.Point(4, 38)
        Me.rbFloat.Name = "rbFloat"
        Me.rbFloat.Size = New System.Drawing.Size(48, 17)
        Me.rbFloat.TabIndex = 1
        Me.rbFloat.Text = "Float"
        Me.rbFloat.UseVisualStyleBackColor = True
        '
        'RBMain
        '
        Me.RBMain.Checked = True
        Me.RBMain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBMain.Location = New System.Drawing.Point(4, 16)
        Me.RBMain.Name = "RBMain"
        Me.RBMain.Size = New System.Drawing.Size(50, 17)
        Me.RBMain.TabIndex = 0
        Me.RBMain.TabStop = True
        Me.RBMain.Text = "Main"
        Me.RBMain.UseVisualStyleBackColor = True
        '
        'gbMacros
        '
        Me.gbMacros.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbMacros.Controls.Add(Me.cboMacroBanks)
        Me.gbMacros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gbMacros.Location = New System.Drawing.Point(10, 361)
        Me.gbMacros.Name = "gbMacros"
        Me.gbMacros.Size = New System.Drawing.Size(95, 63)
        Me.gbMacros.TabIndex = 4
        Me.gbMacros.TabStop = False
        Me.gbMacros.Text = "Macro Banks"
        '
        'cboMacroBanks
        '
        Me.cboMacroBanks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMacroBanks.FormattingEnabled = True
        Me.cboMacroBanks.Items.AddRange(New Object() {"Bank1", "Bank2", "Bank3", "Bank4", "Bank5", "Bank6", "Bank7", "Bank8", "Bank9", "Bank10"})
        Me.cboMacroBanks.Location = New System.Drawing.Point(7, 29)
        Me.cboMacroBanks.Name = "cboMacroBanks"
        Me.cboMacroBanks.Size = New System.Drawing.Size(81, 21)
        Me.cboMacroBanks.TabIndex = 0
        '
        'gbradio
        '
        Me.gbradio.Controls.Add(Me.MM)
        Me.gbradio.Controls.Add(Me.LabelMode)
        Me.gbradio.Controls.Add(Me.cboRadioModes)
        Me.gbradio.Controls.Add(Me.edFreqEnter)
        Me.gbradio.Controls.Add(Me.Panelbutton)
        Me.gbradio.Controls.Add(Me.cbCATEnable)
        Me.gbradio.Controls.Add(Me.lblMode)
        Me.gbradio.Controls.Add(Me.lblFreq)
        Me.gbradio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gbradio.Location = New System.Drawing.Point(6, 71)
        Me.gbradio.Name = "gbradio"
        Me.gbradio.Size = New System.Drawing.Size(156, 135)
        Me.gbradio.TabIndex = 3
        Me.gbradio.TabStop = False
        Me.gbradio.Text = "Radio"
        '
        'MM
        '
        Me.MM.Enabled = True
        Me.MM.Location = New System.Drawing.Point(48, 17)
        Me.MM.Name = "MM"
        Me.MM.OcxState = CType(resources.GetObject("MM.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MM.Size = New System.Drawing.Size(25, 25)
        Me.MM.TabIndex = 20
        Me.MM.Visible = False
        '
        'LabelMode
        '
        Me.LabelMode.AutoSize = True
        Me.LabelMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelMode.ForeColor = System.Drawing.Color.Red
        Me.LabelMode.Location = New System.Drawing.Point(12, 16)
        Me.LabelMode.Name = "LabelMode"
        Me.LabelMode.Size = New System.Drawing.Size(0, 13)
        Me.LabelMode.TabIndex = 19
        Me.LabelMode.Visible = False
        '
        'cboRadioModes
        '
        Me.cboRadioModes.FormattingEnabled = True
        Me.cboRadioModes.Location = New System.Drawing.Point(74, 39)
        Me.cboRadioModes.Name = "cboRadioModes"
        Me.cboRadioModes.Size = New System.Drawing.Size(75, 21)
        Me.cboRadioModes.TabIndex = 18
        Me.cboRadioModes.Visible = False
        '
        'edFreqEnter
        '
        Me.edFreqEnter.Location = New System.Drawing.Point(7, 39)
        Me.edFreqEnter.Name = "edFreqEnter"
        Me.edFreqEnter.Size = New System.Drawing.Size(65, 20)
        Me.edFreqEnter.TabIndex = 16
        Me.edFreqEnter.Visible = False
        '
        'Panelbutton
        '
        Me.Panelbutton.AutoSize = True
        Me.Panelbutton.Controls.Add(Me.Button9)
        Me.Panelbutton.Controls.Add(Me.Button10)
        Me.Panelbutton.Controls.Add(Me.Button11)
        Me.Panelbutton.Controls.Add(Me.Button12)
        Me.Panelbutton.Controls.Add(Me.Button5)
        Me.Panelbutton.Controls.Add(Me.Button6)
        Me.Panelbutton.Controls.Add(Me.Button7)
        Me.Panelbutton.Controls.Add(Me.Button8)
        Me.Panelbutton.Controls.Add(Me.Button4)
        Me.Panelbutton.Controls.Add(Me.Button3)
        Me.Panelbutton.Controls.Add(Me.Button2)
        Me.Panelbutton.Controls.Add(Me.Button1)
        Me.Panelbutton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panelbutton.Location = New System.Drawing.Point(3, 60)
        Me.Panelbutton.Name = "Panelbutton"
        Me.Panelbutton.Size = New System.Drawing.Size(150, 72)
        Me.Panelbutton.TabIndex = 15
        Me.Panelbutton.Visible = False
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(111, 2)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(36, 23)
        Me.Button9.TabIndex = 23
        Me.Button9.Tag = "3"
        Me.Button9.Text = "10"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(75, 2)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(36, 23)
        Me.Button10.TabIndex = 22
        Me.Button10.Tag = "2"
        Me.Button10.Text = "7.0"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(39, 2)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(36, 23)
        Me.Button11.TabIndex = 21
        Me.Button11.Tag = "1"
        Me.Button11.Text = "3.5"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(3, 2)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(36, 23)
        Me.Button12.TabIndex = 20
        Me.Button12.Tag = "0"
        Me.Button12.Text = "1.8"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(111, 24)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(36, 23)
        Me.Button5.TabIndex = 19
        Me.Button5.Tag = "7"
        Me.Button5.Text = "24"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(75, 24)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(36, 23)
        Me.Button6.TabIndex = 18
        Me.Button6.Tag = "6"
        Me.Button6.Text = "21"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(39, 24)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(36, 23)
        Me.Button7.TabIndex = 17
        Me.Button7.Tag = "5"
        Me.Button7.Text = "18"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(3, 24)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(36, 23)
        Me.Button8.TabIndex = 16
        Me.Button8.Tag = "4"
        Me.Button8.Text = "14"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(111, 46)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(36, 23)
        Me.Button4.TabIndex = 15
        Me.Button4.Tag = "11"
        Me.Button4.Text = "432"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(75, 46)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(36, 23)
        Me.Button3.TabIndex = 14
        Me.Button3.Tag = "10"
        Me.Button3.Text = "144"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(39, 46)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(36, 23)
        Me.Button2.TabIndex = 13
        Me.Button2.Tag = "9"
        Me.Button2.Text = "50"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(3, 46)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(36, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Tag = "8"
        Me.Button1.Text = "28"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cbCATEnable
        '
        Me.cbCATEnable.AutoSize = True
        Me.cbCATEnable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCATEnable.Location = New System.Drawing.Point(92, 15)
        Me.cbCATEnable.Name = "cbCATEnable"
        Me.cbCATEnable.Size = New System.Drawing.Size(58, 18)
        Me.cbCATEnable.TabIndex = 14
        Me.cbCATEnable.Text = "Enable"
        Me.cbCATEnable.UseVisualStyleBackColor = True
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.Location = New System.Drawing.Point(79, 38)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(72, 16)
        Me.lblMode.TabIndex = 13
        Me.lblMode.Text = "DATA-USB"
        Me.ToolTip1.SetToolTip(Me.lblMode, "Double click to change mode")
        Me.lblMode.Visible = False
        '
        'lblFreq
        '
        Me.lblFreq.AutoSize = True
        Me.lblFreq.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFreq.Location = New System.Drawing.Point(4, 39)
        Me.lblFreq.Name = "lblFreq"
        Me.lblFreq.Size = New System.Drawing.Size(0, 16)
        Me.lblFreq.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.lblFreq, "Double click for Manual Frequency")
        Me.lblFreq.Visible = False
        '
        'gbSolar
        '
        Me.gbSolar.Controls.Add(Me.lblSolarDate)
        Me.gbSolar.Controls.Add(Me.lblKindex)
        Me.gbSolar.Controls.Add(Me.lblAIndex)
        Me.gbSolar.Controls.Add(Me.lblFlux)
        Me.gbSolar.Controls.Add(Me.Label15)
        Me.gbSolar.Controls.Add(Me.Label2)
        Me.gbSolar.Controls.Add(Me.Label1)
        Me.gbSolar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gbSolar.Location = New System.Drawing.Point(6, 3)
        Me.gbSolar.Name = "gbSolar"
        Me.gbSolar.Size = New System.Drawing.Size(156, 62)
        Me.gbSolar.TabIndex = 2
        Me.gbSolar.TabStop = False
        Me.gbSolar.Text = "Solar Forecast"
        '
        'lblSolarDate
        '
        Me.lblSolarDate.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSolarDate.Location = New System.Drawing.Point(8, 44)
        Me.lblSolarDate.Name = "lblSolarDate"
        Me.lblSolarDate.Size = New System.Drawing.Size(142, 13)
        Me.lblSolarDate.TabIndex = 6
        Me.lblSolarDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKindex
        '
        Me.lblKindex.AutoSize = True
        Me.lblKindex.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblKindex.Location = New System.Drawing.Point(123, 30)
        Me.lblKindex.Name = "lblKindex"
        Me.lblKindex.Size = New System.Drawing.Size(0, 14)
        Me.lblKindex.TabIndex = 5
        '
        'lblAIndex
        '
        Me.lblAIndex.AutoSize = True
        Me.lblAIndex.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblAIndex.Location = New System.Drawing.Point(63, 30)
        Me.lblAIndex.Name = "lblAIndex"
        Me.lblAIndex.Size = New System.Drawing.Size(0, 14)
        Me.lblAIndex.TabIndex = 4
        '
        'lblFlux
        '
        Me.lblFlux.AutoSize = True
        Me.lblFlux.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblFlux.Location = New System.Drawing.Point(15, 30)
        Me.lblFlux.Name = "lblFlux"
        Me.lblFlux.Size = New System.Drawing.Size(0, 14)
        Me.lblFlux.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label15.Location = New System.Drawing.Point(107, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 14)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "K-Index"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label2.Location = New System.Drawing.Point(48, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "A-Index"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Flux"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 24
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263155!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.263157!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ContextMenuStrip = Me.ContextMenuStrip3
        Me.TableLayoutPanel2.Controls.Add(Me.lblContestMode, 22, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbocounty, 21, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCounty, 21, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbostate, 20, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblState, 20, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rbdx, 15, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rbus, 13, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbocountry, 13, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboband, 11, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblBand, 11, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.edrstrcv, 9, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblRstRcv, 9, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.edrsnt, 7, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblRstSnt, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.edname, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblName, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.edcall, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCallSign, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblComments, 10, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.edcomments, 10, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lbl070, 8, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ed070, 8, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblEPC, 6, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.edepc, 6, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblVP, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.edvp, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTenTen, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.edtenten, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblGrid, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.edgrid, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btnlog, 19, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClear, 20, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblGeo, 13, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtExSent, 21, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtExRcvd, 22, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblExSent, 21, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblExRcvd, 22, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(687, 94)
        Me.TableLayoutPanel2.TabIndex = 0
        Me.TableLayoutPanel2.TabStop = True
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetLabelPropertiesToolStripMenuItem, Me.SetTextboxPropertiesToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(191, 48)
        '
        'SetLabelPropertiesToolStripMenuItem
        '
        Me.SetLabelPropertiesToolStripMenuItem.Name = "SetLabelPropertiesToolStripMenuItem"
        Me.SetLabelPropertiesToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.SetLabelPropertiesToolStripMenuItem.Text = "Set Label Properties"
        '
        'SetTextboxPropertiesToolStripMenuItem
        '
        Me.SetTextboxPropertiesToolStripMenuItem.Name = "SetTextboxPropertiesToolStripMenuItem"
        Me.SetTextboxPropertiesToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.SetTextboxPropertiesToolStripMenuItem.Text = "Set Textbox Properties"
        '
        'lblContestMode
        '
        Me.lblContestMode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContestMode.AutoSize = True
        Me.lblContestMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblContestMode.ForeColor = System.Drawing.Color.Red
        Me.lblContestMode.Location = New System.Drawing.Point(624, 0)
        Me.lblContestMode.Name = "lblContestMode"
        Me.lblContestMode.Size = New System.Drawing.Size(54, 26)
        Me.lblContestMode.TabIndex = 53
        Me.lblContestMode.Text = "Contest"
        Me.lblContestMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblContestMode.Visible = False
        '
        'cbocounty
        '
        Me.cbocounty.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cbocounty, 2)
        Me.cbocounty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbocounty.FormattingEnabled = True
        Me.cbocounty.Location = New System.Drawing.Point(564, 29)
        Me.cbocounty.Name = "cbocounty"
        Me.cbocounty.Size = New System.Drawing.Size(114, 21)
        Me.cbocounty.TabIndex = 7
        '
        'lblCounty
        '
        Me.lblCounty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCounty.AutoSize = True
        Me.lblCounty.Location = New System.Drawing.Point(564, 13)
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Size = New System.Drawing.Size(40, 13)
        Me.lblCounty.TabIndex = 49
        Me.lblCounty.Text = "County"
        '
        'cbostate
        '
        Me.cbostate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbostate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbostate.FormattingEnabled = True
        Me.cbostate.Location = New System.Drawing.Point(499, 29)
        Me.cbostate.Name = "cbostate"
        Me.cbostate.Size = New System.Drawing.Size(59, 21)
        Me.cbostate.TabIndex = 6
        '
        'lblState
        '
        Me.lblState.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(499, 13)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(59, 13)
        Me.lblState.TabIndex = 47
        Me.lblState.Text = "State"
        '
        'rbdx
        '
        Me.rbdx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbdx.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.rbdx, 2)
        Me.rbdx.Location = New System.Drawing.Point(363, 6)
        Me.rbdx.Name = "rbdx"
        Me.rbdx.Size = New System.Drawing.Size(42, 17)
        Me.rbdx.TabIndex = 46
        Me.rbdx.Text = "DX"
        Me.rbdx.UseVisualStyleBackColor = True
        '
        'rbus
        '
        Me.rbus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbus.AutoSize = True
        Me.rbus.Checked = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.rbus, 2)
        Me.rbus.Location = New System.Drawing.Point(315, 6)
        Me.rbus.Name = "rbus"
        Me.rbus.Size = New System.Drawing.Size(42, 17)
        Me.rbus.TabIndex = 45
        Me.rbus.TabStop = True
        Me.rbus.Text = "US"
        Me.rbus.UseVisualStyleBackColor = True
        '
        'cbocountry
        '
        Me.cbocountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cbocountry, 7)
        Me.cbocountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbocountry.FormattingEnabled = True
        Me.cbocountry.Location = New System.Drawing.Point(315, 29)
        Me.cbocountry.Name = "cbocountry"
        Me.cbocountry.Size = New System.Drawing.Size(178, 21)
        Me.cbocountry.TabIndex = 5
        '
        'cboband
        '
        Me.cboband.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboband, 2)
        Me.cboband.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboband.FormattingEnabled = True
        Me.cboband.Items.AddRange(New Object() {"160M", "80M", "40M", "30M", "20M", "17M", "15M", "12M", "10M", "6M", "2M", "70cm"})
        Me.cboband.Location = New System.Drawing.Point(267, 29)
        Me.cboband.Name = "cboband"
        Me.cboband.Size = New System.Drawing.Size(42, 21)
        Me.cboband.TabIndex = 4
        '
        'lblBand
        '
        Me.lblBand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBand.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblBand, 2)
        Me.lblBand.Location = New System.Drawing.Point(267, 13)
        Me.lblBand.Name = "lblBand"
        Me.lblBand.Size = New System.Drawing.Size(42, 13)
        Me.lblBand.TabIndex = 42
        Me.lblBand.Text = "Band"
        '
        'edrstrcv
        '
        Me.edrstrcv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.edrstrcv, 2)
        Me.edrstrcv.Location = New System.Drawing.Point(219, 29)
        Me.edrstrcv.Name = "edrstrcv"
        Me.edrstrcv.Size = New System.Drawing.Size(42, 20)
        Me.edrstrcv.TabIndex = 3
        '
        'lblRstRcv
        '
        Me.lblRstRcv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRstRcv.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblRstRcv, 2)
        Me.lblRstRcv.Location = New System.Drawing.Point(219, 0)
        Me.lblRstRcv.Name = "lblRstRcv"
        Me.lblRstRcv.Size = New System.Drawing.Size(42, 26)
        Me.lblRstRcv.TabIndex = 40
        Me.lblRstRcv.Text = "RptRcv"
        '
        'edrsnt
        '
        Me.edrsnt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.edrsnt, 2)
        Me.edrsnt.Location = New System.Drawing.Point(171, 29)
        Me.edrsnt.Name = "edrsnt"
        Me.edrsnt.Size = New System.Drawing.Size(42, 20)
        Me.edrsnt.TabIndex = 2
        '
        'lblRstSnt
        '
        Me.lblRstSnt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRstSnt.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblRstSnt, 2)
        Me.lblRstSnt.Location = New System.Drawing.Point(171, 13)
        Me.lblRstSnt.Name = "lblRstSnt"
        Me.lblRstSnt.Size = New System.Drawing.Size(42, 13)
        Me.lblRstSnt.TabIndex = 38
        Me.lblRstSnt.Text = "RptSnt"
        '
        'edname
        '
        Me.edname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.edname, 4)
        Me.edname.Location = New System.Drawing.Point(75, 29)
        Me.edname.Name = "edname"
        Me.edname.Size = New System.Drawing.Size(90, 20)
        Me.edname.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblName, 3)
        Me.lblName.Location = New System.Drawing.Point(75, 13)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(66, 13)
        Me.lblName.TabIndex = 36
        Me.lblName.Text = "Name"
        '
        'edcall
        '
        Me.edcall.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.edcall, 3)
        Me.edcall.Location = New System.Drawing.Point(3, 29)
        Me.edcall.Name = "edcall"
        Me.edcall.Size = New System.Drawing.Size(66, 20)
        Me.edcall.TabIndex = 0
        '
        'lblCallSign
        '
        Me.lblCallSign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCallSign.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblCallSign, 3)
        Me.lblCallSign.Location = New System.Drawing.Point(3, 13)
        Me.lblCallSign.Name = "lblCallSign"
        Me.lblCallSign.Size = New System.Drawing.Size(66, 13)
        Me.lblCallSign.TabIndex = 34
        Me.lblCallSign.Text = "Call Sign"
        '
        'lblComments
        '
        Me.lblComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComments.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblComments, 3)
        Me.lblComments.Location = New System.Drawing.Point(243, 53)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(66, 13)
        Me.lblComments.TabIndex = 33
        Me.lblComments.Text = "Comments"
        '
        'edcomments
        '
        Me.edcomments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.edcomments, 9)
        Me.edcomments.Location = New System.Drawing.Point(243, 69)
        Me.edcomments.Name = "edcomments"
        Me.edcomments.Size = New System.Drawing.Size(210, 20)
        Me.edcomments.TabIndex = 13
        '
        'lbl070
        '
        Me.lbl070.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl070.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lbl070, 2)
        Me.lbl070.Location = New System.Drawing.Point(195, 53)
        Me.lbl070.Name = "lbl070"
        Me.lbl070.Size = New System.Drawing.Size(42, 13)
        Me.lbl070.TabIndex = 31
        Me.lbl070.Text = "070"
        '
        'ed070
        '
        Me.ed070.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.ed070, 2)
        Me.ed070.Location = New System.Drawing.Point(195, 69)
        Me.ed070.Name = "ed070"
        Me.ed070.Size = New System.Drawing.Size(42, 20)
        Me.ed070.TabIndex = 12
        '
        'lblEPC
        '
        Me.lblEPC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEPC.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblEPC, 2)
        Me.lblEPC.Location = New System.Drawing.Point(147, 53)
        Me.lblEPC.Name = "lblEPC"
        Me.lblEPC.Size = New System.Drawing.Size(42, 13)
        Me.lblEPC.TabIndex = 29
        Me.lblEPC.Text = "EPC"
        '
        'edepc
        '
        Me.edepc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.edepc, 2)
        Me.edepc.Location = New System.Drawing.Point(147, 69)
        Me.edepc.Name = "edepc"
        Me.edepc.Size = New System.Drawing.Size(42, 20)
        Me.edepc.TabIndex = 11
        '
        'lblVP
        '
        Me.lblVP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVP.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblVP, 2)
        Me.lblVP.Location = New System.Drawing.Point(99, 53)
        Me.lblVP.Name = "lblVP"
        Me.lblVP.Size = New System.Drawing.Size(42, 13)
        Me.lblVP.TabIndex = 27
        Me.lblVP.Text = "VP"
        '
        'edvp
        '
        Me.edvp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.edvp, 2)
        Me.edvp.Location = New System.Drawing.Point(99, 69)
        Me.edvp.Name = "edvp"
        Me.edvp.Size = New System.Drawing.Size(42, 20)
        Me.edvp.TabIndex = 10
        '
        'lblTenTen
        '
        Me.lblTenTen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTenTen.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblTenTen, 2)
        Me.lblTenTen.Location = New System.Drawing.Point(51, 53)
        Me.lblTenTen.Name = "lblTenTen"
        Me.lblTenTen.Size = New System.Drawing.Size(42, 13)
        Me.lblTenTen.TabIndex = 25
        Me.lblTenTen.Text = "TenX"
        '
        'edtenten
        '
        Me.edtenten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edtenten.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel2.SetColumnSpan(Me.edtenten, 2)
        Me.edtenten.Location = New System.Drawing.Point(51, 69)
        Me.edtenten.Name = "edtenten"
        Me.edtenten.Size = New System.Drawing.Size(42, 20)
        Me.edtenten.TabIndex = 9
        '
        'lblGrid
        '
        Me.lblGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGrid.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblGrid, 2)
        Me.lblGrid.Location = New System.Drawing.Point(3, 53)
        Me.lblGrid.Name = "lblGrid"
        Me.lblGrid.Size = New System.Drawing.Size(42, 13)
        Me.lblGrid.TabIndex = 21
        Me.lblGrid.Text = "Grid"
        '
        'edgrid
        '
        Me.edgrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.edgrid, 2)
        Me.edgrid.Location = New System.Drawing.Point(3, 69)
        Me.edgrid.Name = "edgrid"
        Me.edgrid.Size = New System.Drawing.Size(42, 20)
        Me.edgrid.TabIndex = 8
        '
        'btnlog
        '
        Me.btnlog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnlog.Location = New System.Drawing.Point(459, 69)
        Me.btnlog.Name = "btnlog"
        Me.btnlog.Size = New System.Drawing.Size(34, 23)
        Me.btnlog.TabIndex = 14
        Me.btnlog.Text = "Log"
        Me.btnlog.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(499, 69)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(45, 23)
        Me.btnClear.TabIndex = 15
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'lblGeo
        '
        Me.lblGeo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGeo.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblGeo, 6)
        Me.lblGeo.Location = New System.Drawing.Point(315, 53)
        Me.lblGeo.Name = "lblGeo"
        Me.lblGeo.Size = New System.Drawing.Size(138, 13)
        Me.lblGeo.TabIndex = 51
        '
        'txtExSent
        '
        Me.txtExSent.Location = New System.Drawing.Point(564, 69)
        Me.txtExSent.Name = "txtExSent"
        Me.txtExSent.Size = New System.Drawing.Size(54, 20)
        Me.txtExSent.TabIndex = 54
        Me.txtExSent.Visible = False
        '
        'txtExRcvd
        '
        Me.txtExRcvd.Location = New System.Drawing.Point(624, 69)
        Me.txtExRcvd.Name = "txtExRcvd"
        Me.txtExRcvd.Size = New System.Drawing.Size(54, 20)
        Me.txtExRcvd.TabIndex = 55
        Me.txtExRcvd.Visible = False
        '
        'lblExSent
        '
        Me.lblExSent.AutoSize = True
        Me.lblExSent.Location = New System.Drawing.Point(564, 53)
        Me.lblExSent.Name = "lblExSent"
        Me.lblExSent.Size = New System.Drawing.Size(44, 13)
        Me.lblExSent.TabIndex = 56
        Me.lblExSent.Text = "Ex Sent"
        Me.lblExSent.Visible = False
        '
        'lblExRcvd
        '
        Me.lblExRcvd.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblExRcvd, 2)
        Me.lblExRcvd.Location = New System.Drawing.Point(624, 53)
        Me.lblExRcvd.Name = "lblExRcvd"
        Me.lblExRcvd.Size = New System.Drawing.Size(48, 13)
        Me.lblExRcvd.TabIndex = 57
        Me.lblExRcvd.Text = "Ex Rcvd"
        Me.lblExRcvd.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "ADIF Files|*.adi|CSV Files|*.csv|All Files|*.*"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.NotifyIcon1.Text = "PSK Express"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RestoreToolStripMenuItem, Me.ExitToolStripMenuItem1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(114, 48)
        '
        'RestoreToolStripMenuItem
        '
        Me.RestoreToolStripMenuItem.Name = "RestoreToolStripMenuItem"
        Me.RestoreToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.RestoreToolStripMenuItem.Text = "Restore"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(113, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(881, 642)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlToolBar)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(890, 680)
        Me.Name = "Form1"
        Me.Text = " "
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlToolBar.ResumeLayout(False)
        Me.pnlToolBar.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlWaterfall.ResumeLayout(False)
        CType(Me.mmv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mml, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.LogPopup.ResumeLayout(False)
        Me.Panelbtn.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.pnlAutoCQ.ResumeLayout(False)
        Me.mnuTXBufferPopup.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.udTiming, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.axAFCErr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbOrigian.ResumeLayout(False)
        Me.gbMacros.ResumeLayout(False)
        Me.gbradio.ResumeLayout(False)
        Me.gbradio.PerformLayout()
        CType(Me.MM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panelbutton.ResumeLayout(False)
        Me.gbSolar.ResumeLayout(False)
        Me.gbSolar.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
