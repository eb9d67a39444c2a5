<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAwards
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAwards))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProcessDigital = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnu25bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu50bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu75bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu100bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu200bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu300bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu400bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu500bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu600bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu700bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu800bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu900bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1000bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1100bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1200bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1300bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1400bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1500bar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPSKEndorse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRTTYEndorse = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnProcessToFile = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.BindingNavigator1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 25)
        Me.Panel1.TabIndex = 0
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.BindingSource = Me.BindingSource1
        Me.BindingNavigator1.CountItem = Me.BindingNavigatorCountItem
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.mnuProcessDigital, Me.btnProcessToFile})
        Me.BindingNavigator1.Location = New System.Drawing.Point(0, 0)
        Me.BindingNavigator1.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.BindingNavigator1.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.BindingNavigator1.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.BindingNavigator1.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Me.BindingNavigatorPositionItem
        Me.BindingNavigator1.Size = New System.Drawing.Size(480, 25)
        Me.BindingNavigator1.TabIndex = 0
        Me.BindingNavigator1.Text = "BindingNavigator1"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(36, 22)
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total number of items"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = "Move first"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMovePreviousItem.Text = "Move previous"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 21)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Current position"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Move next"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveLastItem.Text = "Move last"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'mnuProcessDigital
        '
        Me.mnuProcessDigital.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuProcessDigital.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu25bar, Me.mnu50bar, Me.mnu75bar, Me.mnu100bar, Me.mnu200bar, Me.mnu300bar, Me.mnu400bar, Me.mnu500bar, Me.mnu600bar, Me.mnu700bar, Me.mnu800bar, Me.mnu900bar, Me.mnu1000bar, Me.mnu1100bar, Me.mnu1200bar, Me.mnu1300bar, Me.mnu1400bar, Me.mnu1500bar, Me.mnuPSKEndorse, Me.mnuRTTYEndorse})
        Me.mnuProcessDigital.Image = CType(resources.GetObject("mnuProcessDigital.Image"), System.Drawing.Image)
        Me.mnuProcessDigital.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuProcessDigital.Name = "mnuProcessDigital"
        Me.mnuProcessDigital.Size = New System.Drawing.Size(123, 22)
        Me.mnuProcessDigital.Text = "Process Digital Award"
        Me.mnuProcessDigital.Visible = False
        '
        'mnu25bar
        '
        Me.mnu25bar.Name = "mnu25bar"
        Me.mnu25bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu25bar.Tag = "25"
        Me.mnu25bar.Text = "Basic 25"
        '
        'mnu50bar
        '
        Me.mnu50bar.Name = "mnu50bar"
        Me.mnu50bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu50bar.Tag = "50"
        Me.mnu50bar.Text = "50 Bar"
        '
        'mnu75bar
        '
        Me.mnu75bar.Name = "mnu75bar"
        Me.mnu75bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu75bar.Tag = "75"
        Me.mnu75bar.Text = "75 Bar"
        '
        'mnu100bar
        '
        Me.mnu100bar.Name = "mnu100bar"
        Me.mnu100bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu100bar.Tag = "100"
        Me.mnu100bar.Text = "100 Bar"
        '
        'mnu200bar
        '
        Me.mnu200bar.Name = "mnu200bar"
        Me.mnu200bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu200bar.Tag = "200"
        Me.mnu200bar.Text = "200 Bar"
        '
        'mnu300bar
        '
        Me.mnu300bar.Name = "mnu300bar"
        Me.mnu300bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu300bar.Tag = "300"
        Me.mnu300bar.Text = "300 Bar"
        '
        'mnu400bar
        '
        Me.mnu400bar.Name = "mnu400bar"
        Me.mnu400bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu400bar.Tag = "400"
        Me.mnu400bar.Text = "400 Bar"
        '
        'mnu500bar
        '
        Me.mnu500bar.Name = "mnu500bar"
        Me.mnu500bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu500bar.Tag = "500"
        Me.mnu500bar.Text = "500 Bar"
        '
        'mnu600bar
        '
        Me.mnu600bar.Name = "mnu600bar"
        Me.mnu600bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu600bar.Tag = "600"
        Me.mnu600bar.Text = "600 Bar"
        '
        'mnu700bar
        '
        Me.mnu700bar.Name = "mnu700bar"
        Me.mnu700bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu700bar.Tag = "700"
        Me.mnu700bar.Text = "700 Bar"
        '
        'mnu800bar
        '
        Me.mnu800bar.Name = "mnu800bar"
        Me.mnu800bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu800bar.Tag = "800"
        Me.mnu800bar.Text = "800 Bar"
        '
        'mnu900bar
        '
        Me.mnu900bar.Name = "mnu900bar"
        Me.mnu900bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu900bar.Tag = "900"
        Me.mnu900bar.Text = "900 Bar"
        '
        'mnu1000bar
        '
        Me.mnu1000bar.Name = "mnu1000bar"
        Me.mnu1000bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu1000bar.Tag = "1000"
        Me.mnu1000bar.Text = "1000 Bar"
        '
        'mnu1100bar
        '
        Me.mnu1100bar.Name = "mnu1100bar"
        Me.mnu1100bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu1100bar.Tag = "1100"
        Me.mnu1100bar.Text = "1100 Bar"
        '
        'mnu1200bar
        '
        Me.mnu1200bar.Name = "mnu1200bar"
        Me.mnu1200bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu1200bar.Tag = "1200"
        Me.mnu1200bar.Text = "1200 Bar"
        '
        'mnu1300bar
        '
        Me.mnu1300bar.Name = "mnu1300bar"
        Me.mnu1300bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu1300bar.Tag = "1300"
        Me.mnu1300bar.Text = "1300 Bar"
        '
        'mnu1400bar
        '
        Me.mnu1400bar.Name = "mnu1400bar"
        Me.mnu1400bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu1400bar.Tag = "1400"
        Me.mnu1400bar.Text = "1400 Bar"
        '
        'mnu1500bar
        '
        Me.mnu1500bar.Name = "mnu1500bar"
        Me.mnu1500bar.Size = New System.Drawing.Size(165, 22)
        Me.mnu1500bar.Tag = "1500"
        Me.mnu1500bar.Text = "1500 Bar"
        '
        'mnuPSKEndorse
        '
        Me.mnuPSKEndorse.Enabled = False
        Me.mnuPSKEndorse.Name = "mnuPSKEndorse"
        Me.mnuPSKEndorse.Size = New System.Drawing.Size(165, 22)
        Me.mnuPSKEndorse.Text = "PSK Endorsement"
        '
        'mnuRTTYEndorse
        '
        Me.mnuRTTYEndorse.Enabled = False
        Me.mnuRTTYEndorse.Name = "mnuRTTYEndorse"
        Me.mnuRTTYEndorse.Size = New System.Drawing.Size(165, 22)
        Me.mnuRTTYEndorse.Text = "RTTY Endorsement"
        '
        'btnProcessToFile
        '
        Me.btnProcessToFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnProcessToFile.Image = CType(resources.GetObject("btnProcessToFile.Image"), System.Drawing.Image)
        Me.btnProcessToFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProcessToFile.Name = "btnProcessToFile"
        Me.btnProcessToFile.Size = New System.Drawing.Size(75, 22)
        Me.btnProcessToFile.Text = "Export to File"
        Me.btnProcessToFile.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 25)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(480, 430)
        Me.Panel2.TabIndex = 1
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(480, 430)
        Me.DataGridView1.TabIndex = 2
        '
        'frmAwards
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 455)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmAwards"
        Me.Text = "frmAwards"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents mnuProcessDigital As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnu25bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu50bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu100bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu75bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu200bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu300bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu400bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu500bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu600bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu700bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu800bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu900bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1000bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPSKEndorse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRTTYEndorse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnProcessToFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnu1100bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1200bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1300bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1400bar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1500bar As System.Windows.Forms.ToolStripMenuItem
End Class
