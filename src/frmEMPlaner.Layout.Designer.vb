Partial Class frmEMPlaner
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEMPlaner))
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlMain = New ComponentFactory.Krypton.Toolkit.KryptonPanel
        Me.lblCD = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.pbStatus = New System.Windows.Forms.ProgressBar
        Me.lblStatus = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.btnSwitchUpdateMode = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnLicense = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnInfo = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnHelp = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.btnDone = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.regMain = New ComponentFactory.Krypton.Navigator.KryptonNavigator
        Me.pgPlaner = New ComponentFactory.Krypton.Navigator.KryptonPage
        Me.btnDiagram = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.lblUpdateHint = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.btnDelFromCal = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnSendUpdate = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.dbtnPlayers = New ComponentFactory.Krypton.Toolkit.KryptonDropButton
        Me.kcmsPlayers = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu
        Me.KryptonContextMenuItems1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
        Me.dbtnDisplay = New ComponentFactory.Krypton.Toolkit.KryptonDropButton
        Me.cmsDisplay = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsDispAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsGroups = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsGrp_All = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsGrp_A = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsGrp_B = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsGrp_C = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsGrp_D = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsDates = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsAllForPlayersX = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsGrp_8F = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsGrp_4F = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsGrp_2F = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsGrp_1F = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsDispSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmsDispGamesDone = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsDispOpenGames = New System.Windows.Forms.ToolStripMenuItem
        Me.lblPlayers = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblDisplay = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.btnInsToCal = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.dgvGames = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView
        Me.dgvSelected = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
        Me.dgvGroup = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvImg1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.dgvPlayers1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsPlayers = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.dgvResults = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvPlayers2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvImg2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.dgvDateTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvTV = New System.Windows.Forms.DataGridViewImageColumn
        Me.cmsSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsSelectNone = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsSelectRevert = New System.Windows.Forms.ToolStripMenuItem
        Me.pgOptions = New ComponentFactory.Krypton.Navigator.KryptonPage
        Me.grpMisc = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox
        Me.lblTimeZone = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.btnStopSound = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.spnTimeZone = New ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown
        Me.lblVolumneTXT = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.cbTimeZone = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox
        Me.tbVolumne = New System.Windows.Forms.TrackBar
        Me.btnPlaySound = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.cbSounds = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox
        Me.grpCalender = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox
        Me.txtSendMailAdr = New ComponentFactory.Krypton.Toolkit.KryptonTextBox
        Me.cbSendMail = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox
        Me.clReminder = New ComponentFactory.Krypton.Toolkit.KryptonComboBox
        Me.cbReminder = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox
        Me.cbPrivate = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox
        Me.clDispAs = New ComponentFactory.Krypton.Toolkit.KryptonComboBox
        Me.lbDispAsTXT = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblCalFolderPath = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
        Me.grpUpdates = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox
        Me.btnUpdateFromDisk = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnProxy = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.cbConfirmUpdates = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox
        Me.lblLastUpdate = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblLastUpdateTXT = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.rbManuUpdate = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton
        Me.btnForceUpdate = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.cbAutoUpdateCal = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox
        Me.rbAutoUpdate = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.KryptonContextMenuItem1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
        Me.KryptonContextMenuCheckBox1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckBox
        Me.KryptonContextMenuCheckBox8 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckBox
        Me.tmrCountDown = New System.Windows.Forms.Timer(Me.components)
        Me.ucCommOptions = New TaltaNor.ucCommonOptions
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.regMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.regMain.SuspendLayout()
        CType(Me.pgPlaner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgPlaner.SuspendLayout()
        Me.cmsDisplay.SuspendLayout()
        CType(Me.dgvGames, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSelect.SuspendLayout()
        CType(Me.pgOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgOptions.SuspendLayout()
        CType(Me.grpMisc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpMisc.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMisc.Panel.SuspendLayout()
        Me.grpMisc.SuspendLayout()
        CType(Me.tbVolumne, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCalender, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCalender.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCalender.Panel.SuspendLayout()
        Me.grpCalender.SuspendLayout()
        CType(Me.clReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.clDispAs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpUpdates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpUpdates.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUpdates.Panel.SuspendLayout()
        Me.grpUpdates.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lblCD)
        Me.pnlMain.Controls.Add(Me.pbStatus)
        Me.pnlMain.Controls.Add(Me.lblStatus)
        Me.pnlMain.Controls.Add(Me.btnSwitchUpdateMode)
        Me.pnlMain.Controls.Add(Me.btnLicense)
        Me.pnlMain.Controls.Add(Me.btnInfo)
        Me.pnlMain.Controls.Add(Me.btnHelp)
        Me.pnlMain.Controls.Add(Me.picLogo)
        Me.pnlMain.Controls.Add(Me.btnDone)
        Me.pnlMain.Controls.Add(Me.regMain)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(894, 572)
        Me.pnlMain.StateNormal.Color2 = System.Drawing.Color.White
        Me.pnlMain.StateNormal.ColorAngle = -135.0!
        Me.pnlMain.StateNormal.ColorStyle = CType(26, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.pnlMain.TabIndex = 0
        '
        'lblCD
        '
        Me.lblCD.AutoSize = False
        Me.lblCD.Location = New System.Drawing.Point(571, 0)
        Me.lblCD.Name = "lblCD"
        Me.lblCD.Size = New System.Drawing.Size(308, 16)
        Me.lblCD.StateNormal.ShortText.Color1 = System.Drawing.Color.Red
        Me.lblCD.StateNormal.ShortText.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCD.TabIndex = 133
        Me.lblCD.Values.Text = "Noch 99 Tag(e), 59 Minute(n) und 59 Sekunde(n)..."
        '
        'pbStatus
        '
        Me.pbStatus.Location = New System.Drawing.Point(375, 550)
        Me.pbStatus.Name = "pbStatus"
        Me.pbStatus.Size = New System.Drawing.Size(235, 10)
        Me.pbStatus.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbStatus.TabIndex = 132
        Me.pbStatus.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(375, 528)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(61, 16)
        Me.lblStatus.StateNormal.ShortText.Color1 = System.Drawing.Color.Red
        Me.lblStatus.StateNormal.ShortText.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.TabIndex = 131
        Me.lblStatus.Values.Text = "lblStatus"
        '
        'btnSwitchUpdateMode
        '
        Me.btnSwitchUpdateMode.Location = New System.Drawing.Point(666, 530)
        Me.btnSwitchUpdateMode.Name = "btnSwitchUpdateMode"
        Me.btnSwitchUpdateMode.Size = New System.Drawing.Size(109, 30)
        Me.btnSwitchUpdateMode.TabIndex = 1
        Me.ttForm.SetToolTip(Me.btnSwitchUpdateMode, "Nur für Tests: Add-In zwischen Update-/Normal-Modus umschalten")
        Me.btnSwitchUpdateMode.Values.Text = "Update-Modus"
        '
        'btnLicense
        '
        Me.btnLicense.ButtonStyle = CType(7, ComponentFactory.Krypton.Toolkit.ButtonStyle)
        Me.btnLicense.Location = New System.Drawing.Point(279, 534)
        Me.btnLicense.Name = "btnLicense"
        Me.btnLicense.Size = New System.Drawing.Size(77, 26)
        Me.btnLicense.StateNormal.Content.Image.ImageColorMap = System.Drawing.Color.Magenta
        Me.btnLicense.StateNormal.Content.Image.ImageColorTo = System.Drawing.Color.Transparent
        Me.btnLicense.StatePressed.Content.Image.ImageColorMap = System.Drawing.Color.Magenta
        Me.btnLicense.StatePressed.Content.Image.ImageColorTo = System.Drawing.Color.Transparent
        Me.btnLicense.StateTracking.Content.Image.ImageColorMap = System.Drawing.Color.Magenta
        Me.btnLicense.StateTracking.Content.Image.ImageColorTo = System.Drawing.Color.Transparent
        Me.btnLicense.TabIndex = 130
        Me.ttForm.SetToolTip(Me.btnLicense, "Lizenzen verwalten...")
        Me.btnLicense.UseMnemonic = False
        Me.btnLicense.Values.Image = CType(resources.GetObject("btnLicense.Values.Image"), System.Drawing.Image)
        Me.btnLicense.Values.Text = "Lizenz"
        '
        'btnInfo
        '
        Me.btnInfo.ButtonStyle = CType(7, ComponentFactory.Krypton.Toolkit.ButtonStyle)
        Me.btnInfo.Location = New System.Drawing.Point(211, 534)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(62, 26)
        Me.btnInfo.StateNormal.Content.Image.ImageColorMap = System.Drawing.Color.Magenta
        Me.btnInfo.StateNormal.Content.Image.ImageColorTo = System.Drawing.Color.Transparent
        Me.btnInfo.StatePressed.Content.Image.ImageColorMap = System.Drawing.Color.Magenta
        Me.btnInfo.StatePressed.Content.Image.ImageColorTo = System.Drawing.Color.Transparent
        Me.btnInfo.StateTracking.Content.Image.ImageColorMap = System.Drawing.Color.Magenta
        Me.btnInfo.StateTracking.Content.Image.ImageColorTo = System.Drawing.Color.Transparent
        Me.btnInfo.TabIndex = 129
        Me.ttForm.SetToolTip(Me.btnInfo, "Klicken Sie hier, um Infos zum Add-In anzuzeigen...")
        Me.btnInfo.UseMnemonic = False
        Me.btnInfo.Values.Image = CType(resources.GetObject("btnInfo.Values.Image"), System.Drawing.Image)
        Me.btnInfo.Values.Text = "Info"
        '
        'btnHelp
        '
        Me.btnHelp.ButtonStyle = CType(7, ComponentFactory.Krypton.Toolkit.ButtonStyle)
        Me.btnHelp.Location = New System.Drawing.Point(145, 534)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(60, 26)
        Me.btnHelp.TabIndex = 128
        Me.ttForm.SetToolTip(Me.btnHelp, "Klicken Sie hier, um Hilfe zum Add-In anzuzeigen...")
        Me.btnHelp.UseMnemonic = False
        Me.btnHelp.Values.Image = CType(resources.GetObject("btnHelp.Values.Image"), System.Drawing.Image)
        Me.btnHelp.Values.Text = "Hilfe"
        '
        'picLogo
        '
        Me.picLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.picLogo.Location = New System.Drawing.Point(13, 528)
        Me.picLogo.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(122, 32)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLogo.TabIndex = 127
        Me.picLogo.TabStop = False
        Me.picLogo.Tag = ""
        Me.ttForm.SetToolTip(Me.picLogo, "Klicken Sie hier, um uns im Internet zu besuchen...")
        '
        'btnDone
        '
        Me.btnDone.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDone.Location = New System.Drawing.Point(782, 530)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(100, 30)
        Me.btnDone.TabIndex = 126
        Me.ttForm.SetToolTip(Me.btnDone, "Zurück zu Outlook")
        Me.btnDone.UseMnemonic = False
        Me.btnDone.Values.Text = "Schließen"
        '
        'regMain
        '
        Me.regMain.AllowPageReorder = False
        Me.regMain.AllowTabFocus = False
        Me.regMain.Bar.TabBorderStyle = CType(18, ComponentFactory.Krypton.Toolkit.TabBorderStyle)
        Me.regMain.Button.ButtonDisplayLogic = ComponentFactory.Krypton.Navigator.ButtonDisplayLogic.None
        Me.regMain.Button.CloseButtonDisplay = ComponentFactory.Krypton.Navigator.ButtonDisplay.Hide
        Me.regMain.Button.ContextButtonDisplay = ComponentFactory.Krypton.Navigator.ButtonDisplay.Hide
        Me.regMain.Location = New System.Drawing.Point(12, 12)
        Me.regMain.Name = "regMain"
        Me.regMain.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.pgPlaner, Me.pgOptions})
        Me.regMain.SelectedIndex = 0
        Me.regMain.Size = New System.Drawing.Size(870, 512)
        Me.regMain.StateNormal.Panel.Color1 = System.Drawing.Color.Transparent
        Me.regMain.StateNormal.Panel.Color2 = System.Drawing.Color.Transparent
        Me.regMain.TabIndex = 0
        Me.regMain.Text = "regMain"
        Me.regMain.ToolTips.AllowButtonSpecToolTips = True
        Me.regMain.UseMnemonic = False
        '
        'pgPlaner
        '
        Me.pgPlaner.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.pgPlaner.Controls.Add(Me.btnDiagram)
        Me.pgPlaner.Controls.Add(Me.lblUpdateHint)
        Me.pgPlaner.Controls.Add(Me.btnDelFromCal)
        Me.pgPlaner.Controls.Add(Me.btnSendUpdate)
        Me.pgPlaner.Controls.Add(Me.dbtnPlayers)
        Me.pgPlaner.Controls.Add(Me.dbtnDisplay)
        Me.pgPlaner.Controls.Add(Me.lblPlayers)
        Me.pgPlaner.Controls.Add(Me.lblDisplay)
        Me.pgPlaner.Controls.Add(Me.btnInsToCal)
        Me.pgPlaner.Controls.Add(Me.dgvGames)
        Me.pgPlaner.Flags = 65534
        Me.pgPlaner.LastVisibleSet = True
        Me.pgPlaner.MinimumSize = New System.Drawing.Size(50, 50)
        Me.pgPlaner.Name = "pgPlaner"
        Me.pgPlaner.Padding = New System.Windows.Forms.Padding(8)
        Me.pgPlaner.Size = New System.Drawing.Size(868, 481)
        Me.pgPlaner.Text = "EM-Planer"
        Me.pgPlaner.ToolTipTitle = "Page ToolTip"
        Me.pgPlaner.UniqueName = "4612F2599FE244BABA9DE72DF41D2D56"
        '
        'btnDiagram
        '
        Me.btnDiagram.Location = New System.Drawing.Point(757, 18)
        Me.btnDiagram.Name = "btnDiagram"
        Me.btnDiagram.Size = New System.Drawing.Size(100, 25)
        Me.btnDiagram.TabIndex = 139
        Me.ttForm.SetToolTip(Me.btnDiagram, "Aktuellen Stand als Diagramm anzeigen")
        Me.btnDiagram.Values.Image = CType(resources.GetObject("btnDiagram.Values.Image"), System.Drawing.Image)
        Me.btnDiagram.Values.Text = "Diagramm"
        '
        'lblUpdateHint
        '
        Me.lblUpdateHint.Location = New System.Drawing.Point(19, 334)
        Me.lblUpdateHint.Name = "lblUpdateHint"
        Me.lblUpdateHint.Size = New System.Drawing.Size(209, 20)
        Me.lblUpdateHint.TabIndex = 138
        Me.lblUpdateHint.Values.Image = CType(resources.GetObject("lblUpdateHint.Values.Image"), System.Drawing.Image)
        Me.lblUpdateHint.Values.Text = "Es liegen aktualisierte Daten vor..."
        '
        'btnDelFromCal
        '
        Me.btnDelFromCal.AutoSize = True
        Me.btnDelFromCal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDelFromCal.ButtonStyle = CType(11, ComponentFactory.Krypton.Toolkit.ButtonStyle)
        Me.btnDelFromCal.Location = New System.Drawing.Point(456, 373)
        Me.btnDelFromCal.Name = "btnDelFromCal"
        Me.btnDelFromCal.Size = New System.Drawing.Size(153, 44)
        Me.btnDelFromCal.StateCommon.Content.Padding = New System.Windows.Forms.Padding(5)
        Me.btnDelFromCal.StateCommon.Content.ShortText.Color1 = System.Drawing.Color.Navy
        Me.btnDelFromCal.TabIndex = 137
        Me.ttForm.SetToolTip(Me.btnDelFromCal, "Termine der markierten Spiele aus Kalender löschen")
        Me.btnDelFromCal.UseMnemonic = False
        Me.btnDelFromCal.Values.Image = CType(resources.GetObject("btnDelFromCal.Values.Image"), System.Drawing.Image)
        Me.btnDelFromCal.Values.Text = " Markierte Spiele aus " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Kalender entfernen"
        '
        'btnSendUpdate
        '
        Me.btnSendUpdate.AutoSize = True
        Me.btnSendUpdate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSendUpdate.ButtonStyle = CType(11, ComponentFactory.Krypton.Toolkit.ButtonStyle)
        Me.btnSendUpdate.Location = New System.Drawing.Point(19, 374)
        Me.btnSendUpdate.Name = "btnSendUpdate"
        Me.btnSendUpdate.Size = New System.Drawing.Size(157, 44)
        Me.btnSendUpdate.StateCommon.Content.Padding = New System.Windows.Forms.Padding(5)
        Me.btnSendUpdate.StateCommon.Content.ShortText.Color1 = System.Drawing.Color.Navy
        Me.btnSendUpdate.TabIndex = 134
        Me.ttForm.SetToolTip(Me.btnSendUpdate, "Datei mit Updates auf Server übertragen")
        Me.btnSendUpdate.UseMnemonic = False
        Me.btnSendUpdate.Values.Image = CType(resources.GetObject("btnSendUpdate.Values.Image"), System.Drawing.Image)
        Me.btnSendUpdate.Values.Text = " Update auf FTP-Srever" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " bereitstellen"
        '
        'dbtnPlayers
        '
        Me.dbtnPlayers.KryptonContextMenu = Me.kcmsPlayers
        Me.dbtnPlayers.Location = New System.Drawing.Point(390, 18)
        Me.dbtnPlayers.Name = "dbtnPlayers"
        Me.dbtnPlayers.Size = New System.Drawing.Size(190, 25)
        Me.dbtnPlayers.Splitter = False
        Me.dbtnPlayers.TabIndex = 133
        Me.dbtnPlayers.Values.Text = "<Alle>"
        '
        'kcmsPlayers
        '
        Me.kcmsPlayers.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems1})
        '
        'dbtnDisplay
        '
        Me.dbtnDisplay.ContextMenuStrip = Me.cmsDisplay
        Me.dbtnDisplay.Location = New System.Drawing.Point(101, 18)
        Me.dbtnDisplay.Name = "dbtnDisplay"
        Me.dbtnDisplay.Size = New System.Drawing.Size(190, 25)
        Me.dbtnDisplay.Splitter = False
        Me.dbtnDisplay.TabIndex = 132
        Me.dbtnDisplay.Values.Text = "<Alles>"
        '
        'cmsDisplay
        '
        Me.cmsDisplay.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cmsDisplay.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsDispAll, Me.cmsGroups, Me.cmsDates, Me.cmsAllForPlayersX, Me.cmsGrp_8F, Me.cmsGrp_4F, Me.cmsGrp_2F, Me.cmsGrp_1F, Me.cmsDispSep1, Me.cmsDispGamesDone, Me.cmsDispOpenGames})
        Me.cmsDisplay.Name = "cmsDisplay"
        Me.cmsDisplay.ShowCheckMargin = True
        Me.cmsDisplay.ShowImageMargin = False
        Me.cmsDisplay.Size = New System.Drawing.Size(281, 230)
        '
        'cmsDispAll
        '
        Me.cmsDispAll.Name = "cmsDispAll"
        Me.cmsDispAll.Size = New System.Drawing.Size(280, 22)
        Me.cmsDispAll.Text = "<Alles>"
        '
        'cmsGroups
        '
        Me.cmsGroups.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsGrp_All, Me.cmsGrp_A, Me.cmsGrp_B, Me.cmsGrp_C, Me.cmsGrp_D})
        Me.cmsGroups.Name = "cmsGroups"
        Me.cmsGroups.Size = New System.Drawing.Size(280, 22)
        Me.cmsGroups.Text = "Gruppen"
        '
        'cmsGrp_All
        '
        Me.cmsGrp_All.Name = "cmsGrp_All"
        Me.cmsGrp_All.Size = New System.Drawing.Size(110, 22)
        Me.cmsGrp_All.Text = "<Alle>"
        '
        'cmsGrp_A
        '
        Me.cmsGrp_A.Name = "cmsGrp_A"
        Me.cmsGrp_A.Size = New System.Drawing.Size(110, 22)
        Me.cmsGrp_A.Text = "A"
        '
        'cmsGrp_B
        '
        Me.cmsGrp_B.Name = "cmsGrp_B"
        Me.cmsGrp_B.Size = New System.Drawing.Size(110, 22)
        Me.cmsGrp_B.Text = "B"
        '
        'cmsGrp_C
        '
        Me.cmsGrp_C.Name = "cmsGrp_C"
        Me.cmsGrp_C.Size = New System.Drawing.Size(110, 22)
        Me.cmsGrp_C.Text = "C"
        '
        'cmsGrp_D
        '
        Me.cmsGrp_D.Name = "cmsGrp_D"
        Me.cmsGrp_D.Size = New System.Drawing.Size(110, 22)
        Me.cmsGrp_D.Text = "D"
        '
        'cmsDates
        '
        Me.cmsDates.Name = "cmsDates"
        Me.cmsDates.Size = New System.Drawing.Size(280, 22)
        Me.cmsDates.Text = "Spiele am"
        '
        'cmsAllForPlayersX
        '
        Me.cmsAllForPlayersX.Name = "cmsAllForPlayersX"
        Me.cmsAllForPlayersX.Size = New System.Drawing.Size(280, 22)
        Me.cmsAllForPlayersX.Text = "Alle denkbaren Spiele von"
        '
        'cmsGrp_8F
        '
        Me.cmsGrp_8F.Enabled = False
        Me.cmsGrp_8F.Name = "cmsGrp_8F"
        Me.cmsGrp_8F.Size = New System.Drawing.Size(280, 22)
        Me.cmsGrp_8F.Text = "Achtelfinale"
        '
        'cmsGrp_4F
        '
        Me.cmsGrp_4F.Name = "cmsGrp_4F"
        Me.cmsGrp_4F.Size = New System.Drawing.Size(280, 22)
        Me.cmsGrp_4F.Text = "Viertelfinale"
        '
        'cmsGrp_2F
        '
        Me.cmsGrp_2F.Name = "cmsGrp_2F"
        Me.cmsGrp_2F.Size = New System.Drawing.Size(280, 22)
        Me.cmsGrp_2F.Text = "Halbfinale"
        '
        'cmsGrp_1F
        '
        Me.cmsGrp_1F.Name = "cmsGrp_1F"
        Me.cmsGrp_1F.Size = New System.Drawing.Size(280, 22)
        Me.cmsGrp_1F.Text = "Finale"
        '
        'cmsDispSep1
        '
        Me.cmsDispSep1.Name = "cmsDispSep1"
        Me.cmsDispSep1.Size = New System.Drawing.Size(277, 6)
        '
        'cmsDispGamesDone
        '
        Me.cmsDispGamesDone.CheckOnClick = True
        Me.cmsDispGamesDone.Name = "cmsDispGamesDone"
        Me.cmsDispGamesDone.Size = New System.Drawing.Size(280, 22)
        Me.cmsDispGamesDone.Text = "Ausgetragene Spiele anzeigen"
        '
        'cmsDispOpenGames
        '
        Me.cmsDispOpenGames.CheckOnClick = True
        Me.cmsDispOpenGames.Name = "cmsDispOpenGames"
        Me.cmsDispOpenGames.Size = New System.Drawing.Size(280, 22)
        Me.cmsDispOpenGames.Text = "Spiele mit offenen Paarungen anzeigen"
        '
        'lblPlayers
        '
        Me.lblPlayers.Location = New System.Drawing.Point(334, 23)
        Me.lblPlayers.Name = "lblPlayers"
        Me.lblPlayers.Size = New System.Drawing.Size(50, 20)
        Me.lblPlayers.TabIndex = 130
        Me.lblPlayers.Values.Text = "Länder:"
        '
        'lblDisplay
        '
        Me.lblDisplay.Location = New System.Drawing.Point(31, 23)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(64, 20)
        Me.lblDisplay.TabIndex = 128
        Me.lblDisplay.Values.Text = "Anzeigen:"
        '
        'btnInsToCal
        '
        Me.btnInsToCal.AutoSize = True
        Me.btnInsToCal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnInsToCal.ButtonStyle = CType(11, ComponentFactory.Krypton.Toolkit.ButtonStyle)
        Me.btnInsToCal.Location = New System.Drawing.Point(661, 374)
        Me.btnInsToCal.Name = "btnInsToCal"
        Me.btnInsToCal.Size = New System.Drawing.Size(196, 44)
        Me.btnInsToCal.StateCommon.Content.Image.ImageH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.btnInsToCal.StateCommon.Content.Padding = New System.Windows.Forms.Padding(5)
        Me.btnInsToCal.StateCommon.Content.ShortText.Color1 = System.Drawing.Color.Navy
        Me.btnInsToCal.TabIndex = 127
        Me.ttForm.SetToolTip(Me.btnInsToCal, "Termine der markierten Spiele in Kalender eintragen, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "vorhandene" & _
                " Termine werden automatisch aktualisiert")
        Me.btnInsToCal.UseMnemonic = False
        Me.btnInsToCal.Values.Image = CType(resources.GetObject("btnInsToCal.Values.Image"), System.Drawing.Image)
        Me.btnInsToCal.Values.Text = " Markierte Spiele in Kalender " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " eintragen oder aktualisieren" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'dgvGames
        '
        Me.dgvGames.AllowUserToAddRows = False
        Me.dgvGames.AllowUserToDeleteRows = False
        Me.dgvGames.AllowUserToResizeColumns = False
        Me.dgvGames.AllowUserToResizeRows = False
        Me.dgvGames.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgvGames.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvSelected, Me.dgvGroup, Me.dgvImg1, Me.dgvPlayers1, Me.dgvResults, Me.dgvPlayers2, Me.dgvImg2, Me.dgvDateTime, Me.dgvTV})
        Me.dgvGames.ContextMenuStrip = Me.cmsSelect
        Me.dgvGames.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvGames.HideOuterBorders = True
        Me.dgvGames.Location = New System.Drawing.Point(11, 63)
        Me.dgvGames.Name = "dgvGames"
        Me.dgvGames.ReadOnly = True
        Me.dgvGames.RowHeadersVisible = False
        Me.dgvGames.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvGames.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGames.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvGames.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGames.ShowEditingIcon = False
        Me.dgvGames.Size = New System.Drawing.Size(846, 265)
        Me.dgvGames.StateCommon.Background.Color1 = System.Drawing.Color.Transparent
        Me.dgvGames.StateCommon.Background.Color2 = System.Drawing.Color.Transparent
        Me.dgvGames.StateCommon.BackStyle = CType(40, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.dgvGames.TabIndex = 1
        '
        'dgvSelected
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.NullValue = False
        Me.dgvSelected.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgvSelected.FalseValue = Nothing
        Me.dgvSelected.Frozen = True
        Me.dgvSelected.HeaderText = ""
        Me.dgvSelected.IndeterminateValue = Nothing
        Me.dgvSelected.Name = "dgvSelected"
        Me.dgvSelected.ReadOnly = True
        Me.dgvSelected.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelected.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dgvSelected.ToolTipText = "Markieren Sie die Spiele, die in den Kalender eingetragen werden sollen"
        Me.dgvSelected.TrueValue = Nothing
        Me.dgvSelected.Width = 30
        '
        'dgvGroup
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvGroup.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgvGroup.Frozen = True
        Me.dgvGroup.HeaderText = "Gruppe"
        Me.dgvGroup.Name = "dgvGroup"
        Me.dgvGroup.ReadOnly = True
        Me.dgvGroup.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGroup.ToolTipText = "Spielgruppe"
        Me.dgvGroup.Width = 90
        '
        'dgvImg1
        '
        Me.dgvImg1.Frozen = True
        Me.dgvImg1.HeaderText = ""
        Me.dgvImg1.Name = "dgvImg1"
        Me.dgvImg1.ReadOnly = True
        Me.dgvImg1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvImg1.ToolTipText = "Flagge Mannschaft 1"
        Me.dgvImg1.Width = 30
        '
        'dgvPlayers1
        '
        Me.dgvPlayers1.ContextMenuStrip = Me.cmsPlayers
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dgvPlayers1.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgvPlayers1.Frozen = True
        Me.dgvPlayers1.HeaderText = "Mannschaft"
        Me.dgvPlayers1.Name = "dgvPlayers1"
        Me.dgvPlayers1.ReadOnly = True
        Me.dgvPlayers1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPlayers1.ToolTipText = "Mannschaft 1"
        Me.dgvPlayers1.Width = 130
        '
        'cmsPlayers
        '
        Me.cmsPlayers.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cmsPlayers.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.cmsPlayers.Name = "cmsPlayers"
        Me.cmsPlayers.ShowCheckMargin = True
        Me.cmsPlayers.Size = New System.Drawing.Size(83, 4)
        '
        'dgvResults
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvResults.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgvResults.HeaderText = "Ergebnis"
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.ReadOnly = True
        Me.dgvResults.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvResults.ToolTipText = "Das Ergebnis wird mit den automatischen Updates bereitgestellt"
        Me.dgvResults.Width = 60
        '
        'dgvPlayers2
        '
        Me.dgvPlayers2.ContextMenuStrip = Me.cmsPlayers
        Me.dgvPlayers2.HeaderText = "Mannschaft"
        Me.dgvPlayers2.Name = "dgvPlayers2"
        Me.dgvPlayers2.ReadOnly = True
        Me.dgvPlayers2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPlayers2.ToolTipText = "Mannschaft 2"
        Me.dgvPlayers2.Width = 130
        '
        'dgvImg2
        '
        Me.dgvImg2.HeaderText = ""
        Me.dgvImg2.Name = "dgvImg2"
        Me.dgvImg2.ReadOnly = True
        Me.dgvImg2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvImg2.ToolTipText = "Flagge Mannschaft 2"
        Me.dgvImg2.Width = 30
        '
        'dgvDateTime
        '
        Me.dgvDateTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvDateTime.HeaderText = "Spiel am/um"
        Me.dgvDateTime.Name = "dgvDateTime"
        Me.dgvDateTime.ReadOnly = True
        Me.dgvDateTime.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDateTime.ToolTipText = "Datum und Zeit des Anpfiffs, Austragungsort"
        '
        'dgvTV
        '
        Me.dgvTV.HeaderText = "TV"
        Me.dgvTV.Name = "dgvTV"
        Me.dgvTV.ReadOnly = True
        Me.dgvTV.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTV.ToolTipText = "Fernsehsender, der das Spiel live überträgt"
        Me.dgvTV.Width = 30
        '
        'cmsSelect
        '
        Me.cmsSelect.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cmsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsSelectAll, Me.cmsSelectNone, Me.cmsSelectRevert})
        Me.cmsSelect.Name = "cmsSelect"
        Me.cmsSelect.ShowImageMargin = False
        Me.cmsSelect.Size = New System.Drawing.Size(152, 70)
        '
        'cmsSelectAll
        '
        Me.cmsSelectAll.Name = "cmsSelectAll"
        Me.cmsSelectAll.Size = New System.Drawing.Size(151, 22)
        Me.cmsSelectAll.Text = "Alle auswählen"
        '
        'cmsSelectNone
        '
        Me.cmsSelectNone.Name = "cmsSelectNone"
        Me.cmsSelectNone.Size = New System.Drawing.Size(151, 22)
        Me.cmsSelectNone.Text = "Keine auswählen"
        '
        'cmsSelectRevert
        '
        Me.cmsSelectRevert.Name = "cmsSelectRevert"
        Me.cmsSelectRevert.Size = New System.Drawing.Size(151, 22)
        Me.cmsSelectRevert.Text = "Auswahl umkehren"
        '
        'pgOptions
        '
        Me.pgOptions.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.pgOptions.Controls.Add(Me.grpMisc)
        Me.pgOptions.Controls.Add(Me.grpCalender)
        Me.pgOptions.Controls.Add(Me.grpUpdates)
        Me.pgOptions.Controls.Add(Me.ucCommOptions)
        Me.pgOptions.Flags = 65534
        Me.pgOptions.LastVisibleSet = True
        Me.pgOptions.MinimumSize = New System.Drawing.Size(50, 50)
        Me.pgOptions.Name = "pgOptions"
        Me.pgOptions.Padding = New System.Windows.Forms.Padding(16)
        Me.pgOptions.Size = New System.Drawing.Size(868, 481)
        Me.pgOptions.Text = "Optionen"
        Me.pgOptions.ToolTipTitle = "Page ToolTip"
        Me.pgOptions.UniqueName = "5D8D27C2B2784474A59C7D2347B251A0"
        '
        'grpMisc
        '
        Me.grpMisc.CaptionStyle = CType(10, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.grpMisc.Location = New System.Drawing.Point(576, 277)
        Me.grpMisc.Name = "grpMisc"
        '
        'grpMisc.Panel
        '
        Me.grpMisc.Panel.Controls.Add(Me.lblTimeZone)
        Me.grpMisc.Panel.Controls.Add(Me.btnStopSound)
        Me.grpMisc.Panel.Controls.Add(Me.spnTimeZone)
        Me.grpMisc.Panel.Controls.Add(Me.lblVolumneTXT)
        Me.grpMisc.Panel.Controls.Add(Me.cbTimeZone)
        Me.grpMisc.Panel.Controls.Add(Me.tbVolumne)
        Me.grpMisc.Panel.Controls.Add(Me.btnPlaySound)
        Me.grpMisc.Panel.Controls.Add(Me.cbSounds)
        Me.grpMisc.Size = New System.Drawing.Size(276, 184)
        Me.grpMisc.StateCommon.Back.Color2 = System.Drawing.Color.White
        Me.grpMisc.StateCommon.Back.ColorAngle = -90.0!
        Me.grpMisc.StateCommon.Back.ColorStyle = CType(1, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.grpMisc.TabIndex = 5
        Me.grpMisc.Text = "Sonstiges"
        Me.grpMisc.Values.Heading = "Sonstiges"
        '
        'lblTimeZone
        '
        Me.lblTimeZone.Location = New System.Drawing.Point(104, 123)
        Me.lblTimeZone.Name = "lblTimeZone"
        Me.lblTimeZone.Size = New System.Drawing.Size(32, 20)
        Me.lblTimeZone.TabIndex = 141
        Me.lblTimeZone.Values.Text = "Min"
        '
        'btnStopSound
        '
        Me.btnStopSound.AutoSize = True
        Me.btnStopSound.Location = New System.Drawing.Point(210, 3)
        Me.btnStopSound.Name = "btnStopSound"
        Me.btnStopSound.Size = New System.Drawing.Size(22, 22)
        Me.btnStopSound.TabIndex = 3
        Me.ttForm.SetToolTip(Me.btnStopSound, "Sound stoppen")
        Me.btnStopSound.Values.Image = CType(resources.GetObject("btnStopSound.Values.Image"), System.Drawing.Image)
        Me.btnStopSound.Values.Text = ""
        '
        'spnTimeZone
        '
        Me.spnTimeZone.AllowButtonSpecToolTips = True
        Me.spnTimeZone.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.spnTimeZone.Location = New System.Drawing.Point(37, 121)
        Me.spnTimeZone.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.spnTimeZone.Minimum = New Decimal(New Integer() {1440, 0, 0, -2147483648})
        Me.spnTimeZone.Name = "spnTimeZone"
        Me.spnTimeZone.Size = New System.Drawing.Size(61, 22)
        Me.spnTimeZone.TabIndex = 140
        '
        'lblVolumneTXT
        '
        Me.lblVolumneTXT.Location = New System.Drawing.Point(37, 25)
        Me.lblVolumneTXT.Name = "lblVolumneTXT"
        Me.lblVolumneTXT.Size = New System.Drawing.Size(69, 20)
        Me.lblVolumneTXT.TabIndex = 2
        Me.lblVolumneTXT.Values.Text = "Lautstärke:"
        '
        'cbTimeZone
        '
        Me.cbTimeZone.LabelStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.cbTimeZone.Location = New System.Drawing.Point(15, 95)
        Me.cbTimeZone.Name = "cbTimeZone"
        Me.cbTimeZone.Size = New System.Drawing.Size(128, 20)
        Me.cbTimeZone.TabIndex = 139
        Me.cbTimeZone.Text = "Zeitzonenkorrektur"
        Me.ttForm.SetToolTip(Me.cbTimeZone, "Aktivieren Sie diese Option und stellen Sie die erforderliche Korrektur ein, wenn" & _
                " die automatische Umrechnung fehlschlägt")
        Me.cbTimeZone.Values.Text = "Zeitzonenkorrektur"
        '
        'tbVolumne
        '
        Me.tbVolumne.AutoSize = False
        Me.tbVolumne.BackColor = System.Drawing.SystemColors.Control
        Me.tbVolumne.LargeChange = 10
        Me.tbVolumne.Location = New System.Drawing.Point(37, 51)
        Me.tbVolumne.Maximum = 100
        Me.tbVolumne.Name = "tbVolumne"
        Me.tbVolumne.Size = New System.Drawing.Size(223, 33)
        Me.tbVolumne.TabIndex = 1
        Me.tbVolumne.TickFrequency = 10
        Me.tbVolumne.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.ttForm.SetToolTip(Me.tbVolumne, "Lautsärke einstellen")
        Me.tbVolumne.Value = 100
        '
        'btnPlaySound
        '
        Me.btnPlaySound.AutoSize = True
        Me.btnPlaySound.Location = New System.Drawing.Point(238, 3)
        Me.btnPlaySound.Name = "btnPlaySound"
        Me.btnPlaySound.Size = New System.Drawing.Size(22, 22)
        Me.btnPlaySound.TabIndex = 2
        Me.ttForm.SetToolTip(Me.btnPlaySound, "Sound abspielen")
        Me.btnPlaySound.Values.Image = CType(resources.GetObject("btnPlaySound.Values.Image"), System.Drawing.Image)
        Me.btnPlaySound.Values.Text = ""
        '
        'cbSounds
        '
        Me.cbSounds.LabelStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.cbSounds.Location = New System.Drawing.Point(16, 3)
        Me.cbSounds.Name = "cbSounds"
        Me.cbSounds.Size = New System.Drawing.Size(119, 20)
        Me.cbSounds.TabIndex = 0
        Me.cbSounds.Text = "Sounds abspielen"
        Me.ttForm.SetToolTip(Me.cbSounds, "Deaktivieren Sie dieses Option, wenn das Add-In keine zusätzlichen Sounds abspiel" & _
                "en soll")
        Me.cbSounds.Values.Text = "Sounds abspielen"
        '
        'grpCalender
        '
        Me.grpCalender.CaptionStyle = CType(10, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.grpCalender.Location = New System.Drawing.Point(20, 277)
        Me.grpCalender.Margin = New System.Windows.Forms.Padding(4, 10, 4, 4)
        Me.grpCalender.Name = "grpCalender"
        '
        'grpCalender.Panel
        '
        Me.grpCalender.Panel.Controls.Add(Me.txtSendMailAdr)
        Me.grpCalender.Panel.Controls.Add(Me.cbSendMail)
        Me.grpCalender.Panel.Controls.Add(Me.clReminder)
        Me.grpCalender.Panel.Controls.Add(Me.cbReminder)
        Me.grpCalender.Panel.Controls.Add(Me.cbPrivate)
        Me.grpCalender.Panel.Controls.Add(Me.clDispAs)
        Me.grpCalender.Panel.Controls.Add(Me.lbDispAsTXT)
        Me.grpCalender.Panel.Controls.Add(Me.lblCalFolderPath)
        Me.grpCalender.Size = New System.Drawing.Size(540, 184)
        Me.grpCalender.StateCommon.Back.Color2 = System.Drawing.Color.White
        Me.grpCalender.StateCommon.Back.ColorAngle = -90.0!
        Me.grpCalender.StateCommon.Back.ColorStyle = CType(1, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.grpCalender.TabIndex = 4
        Me.grpCalender.Text = "Spieltermine eintragen in Kalender"
        Me.grpCalender.Values.Heading = "Spieltermine eintragen in Kalender"
        '
        'txtSendMailAdr
        '
        Me.txtSendMailAdr.Location = New System.Drawing.Point(216, 120)
        Me.txtSendMailAdr.Name = "txtSendMailAdr"
        Me.txtSendMailAdr.Size = New System.Drawing.Size(307, 20)
        Me.txtSendMailAdr.TabIndex = 141
        '
        'cbSendMail
        '
        Me.cbSendMail.Checked = True
        Me.cbSendMail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbSendMail.LabelStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.cbSendMail.Location = New System.Drawing.Point(9, 121)
        Me.cbSendMail.Name = "cbSendMail"
        Me.cbSendMail.Size = New System.Drawing.Size(201, 20)
        Me.cbSendMail.TabIndex = 139
        Me.cbSendMail.Text = "Erinnerungsnachricht senden an:"
        Me.ttForm.SetToolTip(Me.cbSendMail, "Wenn aktiviert, wird mit der Erinnerung auch eine Nachricht z.B.  auf ein mit dem" & _
                " Handy synchronisiertes Konto gesendet")
        Me.cbSendMail.Values.Text = "Erinnerungsnachricht senden an:"
        '
        'clReminder
        '
        Me.clReminder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clReminder.DropDownWidth = 136
        Me.clReminder.Items.AddRange(New Object() {"5 Minuten vorher", "10 Minuten vorher", "20 Minuten vorher", "30 Minuten vorher", "1 Stunde vorher", "2 Stunden vorher", "4 Stunden vorher", "8 Stunden vorher", "1 Tag vorher", "2 Tage vorher", "3 Tage vorher"})
        Me.clReminder.Location = New System.Drawing.Point(156, 93)
        Me.clReminder.Name = "clReminder"
        Me.clReminder.Size = New System.Drawing.Size(136, 21)
        Me.clReminder.TabIndex = 138
        Me.clReminder.Text = "10 Minuten vorher"
        Me.ttForm.SetToolTip(Me.clReminder, "Legen Sie fest, zu welcher Zeit vor Spielbeginn die Erinnerung angezeigt werden s" & _
                "oll")
        '
        'cbReminder
        '
        Me.cbReminder.Checked = True
        Me.cbReminder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbReminder.LabelStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.cbReminder.Location = New System.Drawing.Point(9, 94)
        Me.cbReminder.Name = "cbReminder"
        Me.cbReminder.Size = New System.Drawing.Size(141, 20)
        Me.cbReminder.TabIndex = 137
        Me.cbReminder.Text = "Erinnerung einrichten"
        Me.ttForm.SetToolTip(Me.cbReminder, "Aktivieren Sie diese Option, wenn Sie an die Spieltermine erinnert werden möchten" & _
                "")
        Me.cbReminder.Values.Text = "Erinnerung einrichten"
        '
        'cbPrivate
        '
        Me.cbPrivate.LabelStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.cbPrivate.Location = New System.Drawing.Point(9, 51)
        Me.cbPrivate.Name = "cbPrivate"
        Me.cbPrivate.Size = New System.Drawing.Size(204, 20)
        Me.cbPrivate.TabIndex = 3
        Me.cbPrivate.Text = "Termine als 'Privat' kennzeichnen"
        Me.ttForm.SetToolTip(Me.cbPrivate, "Aktivieren Sie diese Option, wenn die Termine im Kalender als 'Privat' gekennzeic" & _
                "hnet werden sollen")
        Me.cbPrivate.Values.Text = "Termine als 'Privat' kennzeichnen"
        '
        'clDispAs
        '
        Me.clDispAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clDispAs.DropDownWidth = 130
        Me.clDispAs.Items.AddRange(New Object() {"Frei", "Mit Vorbehalt", "Gebucht", "Abwesend"})
        Me.clDispAs.Location = New System.Drawing.Point(417, 51)
        Me.clDispAs.Name = "clDispAs"
        Me.clDispAs.Size = New System.Drawing.Size(109, 21)
        Me.clDispAs.TabIndex = 2
        Me.clDispAs.Text = "Frei"
        Me.ttForm.SetToolTip(Me.clDispAs, "Legen Sie fest, wie die Spieltermine im Kalender angezeigt werden sollen")
        '
        'lbDispAsTXT
        '
        Me.lbDispAsTXT.Location = New System.Drawing.Point(329, 51)
        Me.lbDispAsTXT.Name = "lbDispAsTXT"
        Me.lbDispAsTXT.Size = New System.Drawing.Size(82, 20)
        Me.lbDispAsTXT.TabIndex = 1
        Me.ttForm.SetToolTip(Me.lbDispAsTXT, "Legen Sie fest, wie die Spieltermine im Kalender angezeigt werden sollen")
        Me.lbDispAsTXT.Values.Text = "Anzeigen als:"
        '
        'lblCalFolderPath
        '
        Me.lblCalFolderPath.AutoSize = False
        Me.lblCalFolderPath.Location = New System.Drawing.Point(9, 9)
        Me.lblCalFolderPath.Name = "lblCalFolderPath"
        Me.lblCalFolderPath.OverrideFocus.DrawFocus = ComponentFactory.Krypton.Toolkit.InheritBool.[False]
        Me.lblCalFolderPath.Size = New System.Drawing.Size(517, 34)
        Me.lblCalFolderPath.TabIndex = 0
        Me.ttForm.SetToolTip(Me.lblCalFolderPath, "Klicken Sie hier, um den Kalender zu wählen, in den die Spieltermine eingetragen " & _
                "werden sollen")
        Me.lblCalFolderPath.Values.Image = CType(resources.GetObject("lblCalFolderPath.Values.Image"), System.Drawing.Image)
        Me.lblCalFolderPath.Values.Text = " \\Outlook\Standard-Kalender"
        '
        'grpUpdates
        '
        Me.grpUpdates.CaptionStyle = CType(10, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.grpUpdates.Location = New System.Drawing.Point(576, 19)
        Me.grpUpdates.Margin = New System.Windows.Forms.Padding(4, 8, 8, 8)
        Me.grpUpdates.Name = "grpUpdates"
        '
        'grpUpdates.Panel
        '
        Me.grpUpdates.Panel.Controls.Add(Me.btnUpdateFromDisk)
        Me.grpUpdates.Panel.Controls.Add(Me.btnProxy)
        Me.grpUpdates.Panel.Controls.Add(Me.cbConfirmUpdates)
        Me.grpUpdates.Panel.Controls.Add(Me.lblLastUpdate)
        Me.grpUpdates.Panel.Controls.Add(Me.lblLastUpdateTXT)
        Me.grpUpdates.Panel.Controls.Add(Me.rbManuUpdate)
        Me.grpUpdates.Panel.Controls.Add(Me.btnForceUpdate)
        Me.grpUpdates.Panel.Controls.Add(Me.cbAutoUpdateCal)
        Me.grpUpdates.Panel.Controls.Add(Me.rbAutoUpdate)
        Me.grpUpdates.Panel.Controls.Add(Me.ShapeContainer1)
        Me.grpUpdates.Size = New System.Drawing.Size(276, 248)
        Me.grpUpdates.StateCommon.Back.Color2 = System.Drawing.Color.White
        Me.grpUpdates.StateCommon.Back.ColorAngle = -90.0!
        Me.grpUpdates.StateCommon.Back.ColorStyle = CType(1, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.grpUpdates.TabIndex = 3
        Me.grpUpdates.Text = "Aktualisieren"
        Me.grpUpdates.Values.Heading = "Aktualisieren"
        '
        'btnUpdateFromDisk
        '
        Me.btnUpdateFromDisk.AutoSize = True
        Me.btnUpdateFromDisk.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUpdateFromDisk.Location = New System.Drawing.Point(153, 60)
        Me.btnUpdateFromDisk.Margin = New System.Windows.Forms.Padding(16, 3, 16, 3)
        Me.btnUpdateFromDisk.Name = "btnUpdateFromDisk"
        Me.btnUpdateFromDisk.Size = New System.Drawing.Size(71, 24)
        Me.btnUpdateFromDisk.TabIndex = 8
        Me.ttForm.SetToolTip(Me.btnUpdateFromDisk, "Update aus einer zuvor heruntergeladenen Datei einlesen")
        Me.btnUpdateFromDisk.Values.Text = "Aus Datei..."
        '
        'btnProxy
        '
        Me.btnProxy.AutoSize = True
        Me.btnProxy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnProxy.Location = New System.Drawing.Point(37, 60)
        Me.btnProxy.Margin = New System.Windows.Forms.Padding(16, 3, 16, 3)
        Me.btnProxy.Name = "btnProxy"
        Me.btnProxy.Size = New System.Drawing.Size(49, 24)
        Me.btnProxy.TabIndex = 7
        Me.ttForm.SetToolTip(Me.btnProxy, "Daten für Zugriff per Proxy-Server hinterlegen")
        Me.btnProxy.Values.Text = "Proxy..."
        '
        'cbConfirmUpdates
        '
        Me.cbConfirmUpdates.LabelStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.cbConfirmUpdates.Location = New System.Drawing.Point(16, 130)
        Me.cbConfirmUpdates.Name = "cbConfirmUpdates"
        Me.cbConfirmUpdates.Size = New System.Drawing.Size(139, 20)
        Me.cbConfirmUpdates.TabIndex = 6
        Me.cbConfirmUpdates.Text = "Meldungen anzeigen"
        Me.ttForm.SetToolTip(Me.cbConfirmUpdates, "Wenn aktiviert, erhalten Sie Hinweismeldungen über den aktuellen Status der Daten")
        Me.cbConfirmUpdates.Values.Text = "Meldungen anzeigen"
        '
        'lblLastUpdate
        '
        Me.lblLastUpdate.Location = New System.Drawing.Point(37, 195)
        Me.lblLastUpdate.Name = "lblLastUpdate"
        Me.lblLastUpdate.Size = New System.Drawing.Size(135, 20)
        Me.lblLastUpdate.StateCommon.ShortText.Color1 = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblLastUpdate.TabIndex = 5
        Me.lblLastUpdate.Values.Image = CType(resources.GetObject("lblLastUpdate.Values.Image"), System.Drawing.Image)
        Me.lblLastUpdate.Values.Text = "01.01.1980 00:00:00"
        '
        'lblLastUpdateTXT
        '
        Me.lblLastUpdateTXT.Location = New System.Drawing.Point(13, 170)
        Me.lblLastUpdateTXT.Name = "lblLastUpdateTXT"
        Me.lblLastUpdateTXT.Size = New System.Drawing.Size(127, 20)
        Me.lblLastUpdateTXT.TabIndex = 4
        Me.lblLastUpdateTXT.Values.Text = "Letzte Aktualisierung:"
        '
        'rbManuUpdate
        '
        Me.rbManuUpdate.Location = New System.Drawing.Point(136, 4)
        Me.rbManuUpdate.Name = "rbManuUpdate"
        Me.rbManuUpdate.Size = New System.Drawing.Size(66, 20)
        Me.rbManuUpdate.TabIndex = 2
        Me.ttForm.SetToolTip(Me.rbManuUpdate, "Aktualisierungen werden manuell per Klick auf die Schaltfläche durchgeführt")
        Me.rbManuUpdate.Values.Text = "Manuell"
        '
        'btnForceUpdate
        '
        Me.btnForceUpdate.AutoSize = True
        Me.btnForceUpdate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnForceUpdate.Location = New System.Drawing.Point(153, 30)
        Me.btnForceUpdate.Margin = New System.Windows.Forms.Padding(16, 3, 16, 3)
        Me.btnForceUpdate.Name = "btnForceUpdate"
        Me.btnForceUpdate.Size = New System.Drawing.Size(107, 24)
        Me.btnForceUpdate.TabIndex = 2
        Me.ttForm.SetToolTip(Me.btnForceUpdate, "Erneut im Internet nach aktualisierten Daten suchen und integrieren")
        Me.btnForceUpdate.Values.Text = "Jetzt aktualisieren"
        '
        'cbAutoUpdateCal
        '
        Me.cbAutoUpdateCal.LabelStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.cbAutoUpdateCal.Location = New System.Drawing.Point(16, 104)
        Me.cbAutoUpdateCal.Name = "cbAutoUpdateCal"
        Me.cbAutoUpdateCal.Size = New System.Drawing.Size(143, 20)
        Me.cbAutoUpdateCal.TabIndex = 1
        Me.cbAutoUpdateCal.Text = "Kalender aktualisieren"
        Me.ttForm.SetToolTip(Me.cbAutoUpdateCal, "Wenn aktiviert, werden vorhandene Termine im Kalender automatisch aktualisiert")
        Me.cbAutoUpdateCal.Values.Text = "Kalender aktualisieren"
        '
        'rbAutoUpdate
        '
        Me.rbAutoUpdate.Location = New System.Drawing.Point(16, 3)
        Me.rbAutoUpdate.Name = "rbAutoUpdate"
        Me.rbAutoUpdate.Size = New System.Drawing.Size(91, 20)
        Me.rbAutoUpdate.TabIndex = 0
        Me.ttForm.SetToolTip(Me.rbAutoUpdate, "Aktualisierungen werden automatisch im Internet gesucht, heruntergeladen und inte" & _
                "griert")
        Me.rbAutoUpdate.Values.Text = "Automatisch"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(272, 220)
        Me.ShapeContainer1.TabIndex = 3
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.Color.Gray
        Me.LineShape1.BorderWidth = 2
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 13
        Me.LineShape1.X2 = 255
        Me.LineShape1.Y1 = 160
        Me.LineShape1.Y2 = 160
        '
        'KryptonContextMenuItem1
        '
        Me.KryptonContextMenuItem1.Text = "Menu Item"
        '
        'KryptonContextMenuCheckBox1
        '
        Me.KryptonContextMenuCheckBox1.ExtraText = ""
        '
        'KryptonContextMenuCheckBox8
        '
        Me.KryptonContextMenuCheckBox8.ExtraText = ""
        '
        'tmrCountDown
        '
        Me.tmrCountDown.Enabled = True
        Me.tmrCountDown.Interval = 30000
        '
        'ucCommOptions
        '
        Me.ucCommOptions.AutoSize = True
        Me.ucCommOptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ucCommOptions.BackColor = System.Drawing.Color.Transparent
        Me.ucCommOptions.Location = New System.Drawing.Point(19, 19)
        Me.ucCommOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.ucCommOptions.Name = "ucCommOptions"
        Me.ucCommOptions.Size = New System.Drawing.Size(540, 248)
        Me.ucCommOptions.TabIndex = 0
        Me.ucCommOptions.theTaskpanes = Nothing
        '
        'frmEMPlaner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnDone
        Me.ClientSize = New System.Drawing.Size(894, 572)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEMPlaner"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DranoNia EM-Planer"
        Me.TextExtra = "vX.xx"
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.regMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.regMain.ResumeLayout(False)
        CType(Me.pgPlaner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgPlaner.ResumeLayout(False)
        Me.pgPlaner.PerformLayout()
        Me.cmsDisplay.ResumeLayout(False)
        CType(Me.dgvGames, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSelect.ResumeLayout(False)
        CType(Me.pgOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pgOptions.ResumeLayout(False)
        Me.pgOptions.PerformLayout()
        CType(Me.grpMisc.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMisc.Panel.ResumeLayout(False)
        Me.grpMisc.Panel.PerformLayout()
        CType(Me.grpMisc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMisc.ResumeLayout(False)
        CType(Me.tbVolumne, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpCalender.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCalender.Panel.ResumeLayout(False)
        Me.grpCalender.Panel.PerformLayout()
        CType(Me.grpCalender, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCalender.ResumeLayout(False)
        CType(Me.clReminder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.clDispAs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpUpdates.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUpdates.Panel.ResumeLayout(False)
        Me.grpUpdates.Panel.PerformLayout()
        CType(Me.grpUpdates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUpdates.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
