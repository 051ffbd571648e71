<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCommonOptions
    Inherits System.Windows.Forms.UserControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucCommonOptions))
        Me.grpLanguage = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox
        Me.picUS = New System.Windows.Forms.PictureBox
        Me.rbEnglish = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton
        Me.rbGerman = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton
        Me.picDE = New System.Windows.Forms.PictureBox
        Me.grpProto = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox
        Me.cbDoProto = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox
        Me.btnLOGDelete = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnLOGClipboard = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnLOGNotepad = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnLOGExplorer = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnAddIns = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.lblLOGPath = New System.Windows.Forms.LinkLabel
        Me.grpOptics = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox
        Me.lblBackgroundGradient = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblTaskpanesTheme = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblGeneralTheme = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.txtTest = New ComponentFactory.Krypton.Toolkit.KryptonTextBox
        Me.clrbtnTextboxes = New ComponentFactory.Krypton.Toolkit.KryptonColorButton
        Me.cbShowQuickInfos = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox
        Me.clGradients = New ComponentFactory.Krypton.Toolkit.KryptonComboBox
        Me.btnPrevGradient = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.btnCurrAngle = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.btnNextGradient = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.clTaskPal = New ComponentFactory.Krypton.Toolkit.KryptonComboBox
        Me.btnPrevTaskPal = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.btnNextTaskPal = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.clPaletteMode = New ComponentFactory.Krypton.Toolkit.KryptonComboBox
        Me.btnPrevPal = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.btnNextPal = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.grpLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpLanguage.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLanguage.Panel.SuspendLayout()
        Me.grpLanguage.SuspendLayout()
        CType(Me.picUS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpProto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpProto.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProto.Panel.SuspendLayout()
        Me.grpProto.SuspendLayout()
        CType(Me.grpOptics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpOptics.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOptics.Panel.SuspendLayout()
        Me.grpOptics.SuspendLayout()
        CType(Me.clGradients, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.clTaskPal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.clPaletteMode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpLanguage
        '
        Me.grpLanguage.AccessibleDescription = Nothing
        Me.grpLanguage.AccessibleName = Nothing
        resources.ApplyResources(Me.grpLanguage, "grpLanguage")
        Me.grpLanguage.BackgroundImage = Nothing
        Me.grpLanguage.CaptionStyle = CType(10, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.grpLanguage.Font = Nothing
        Me.grpLanguage.Name = "grpLanguage"
        '
        'grpLanguage.Panel
        '
        Me.grpLanguage.Panel.AccessibleDescription = Nothing
        Me.grpLanguage.Panel.AccessibleName = Nothing
        resources.ApplyResources(Me.grpLanguage.Panel, "grpLanguage.Panel")
        Me.grpLanguage.Panel.BackgroundImage = Nothing
        Me.grpLanguage.Panel.Controls.Add(Me.picUS)
        Me.grpLanguage.Panel.Controls.Add(Me.rbEnglish)
        Me.grpLanguage.Panel.Controls.Add(Me.rbGerman)
        Me.grpLanguage.Panel.Controls.Add(Me.picDE)
        Me.grpLanguage.Panel.Font = Nothing
        Me.ttForm.SetToolTip(Me.grpLanguage.Panel, resources.GetString("grpLanguage.Panel.ToolTip"))
        Me.grpLanguage.StateNormal.Back.Color2 = System.Drawing.Color.White
        Me.grpLanguage.StateNormal.Back.ColorAngle = -90.0!
        Me.grpLanguage.StateNormal.Back.ColorStyle = CType(1, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.ttForm.SetToolTip(Me.grpLanguage, resources.GetString("grpLanguage.ToolTip"))
        Me.grpLanguage.Values.Description = resources.GetString("grpLanguage.Values.Description")
        Me.grpLanguage.Values.Heading = resources.GetString("grpLanguage.Values.Heading")
        Me.grpLanguage.Values.ImageTransparentColor = CType(resources.GetObject("grpLanguage.Values.ImageTransparentColor"), System.Drawing.Color)
        '
        'picUS
        '
        Me.picUS.AccessibleDescription = Nothing
        Me.picUS.AccessibleName = Nothing
        resources.ApplyResources(Me.picUS, "picUS")
        Me.picUS.BackColor = System.Drawing.Color.Transparent
        Me.picUS.BackgroundImage = Nothing
        Me.picUS.Font = Nothing
        Me.picUS.ImageLocation = Nothing
        Me.picUS.Name = "picUS"
        Me.picUS.TabStop = False
        Me.ttForm.SetToolTip(Me.picUS, resources.GetString("picUS.ToolTip"))
        '
        'rbEnglish
        '
        Me.rbEnglish.AccessibleDescription = Nothing
        Me.rbEnglish.AccessibleName = Nothing
        resources.ApplyResources(Me.rbEnglish, "rbEnglish")
        Me.rbEnglish.BackgroundImage = Nothing
        Me.rbEnglish.Font = Nothing
        Me.rbEnglish.Name = "rbEnglish"
        Me.ttForm.SetToolTip(Me.rbEnglish, resources.GetString("rbEnglish.ToolTip"))
        Me.rbEnglish.Values.ExtraText = resources.GetString("rbEnglish.Values.ExtraText")
        Me.rbEnglish.Values.ImageTransparentColor = CType(resources.GetObject("rbEnglish.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.rbEnglish.Values.Text = resources.GetString("rbEnglish.Values.Text")
        '
        'rbGerman
        '
        Me.rbGerman.AccessibleDescription = Nothing
        Me.rbGerman.AccessibleName = Nothing
        resources.ApplyResources(Me.rbGerman, "rbGerman")
        Me.rbGerman.BackgroundImage = Nothing
        Me.rbGerman.Font = Nothing
        Me.rbGerman.Name = "rbGerman"
        Me.ttForm.SetToolTip(Me.rbGerman, resources.GetString("rbGerman.ToolTip"))
        Me.rbGerman.Values.ExtraText = resources.GetString("rbGerman.Values.ExtraText")
        Me.rbGerman.Values.ImageTransparentColor = CType(resources.GetObject("rbGerman.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.rbGerman.Values.Text = resources.GetString("rbGerman.Values.Text")
        '
        'picDE
        '
        Me.picDE.AccessibleDescription = Nothing
        Me.picDE.AccessibleName = Nothing
        resources.ApplyResources(Me.picDE, "picDE")
        Me.picDE.BackColor = System.Drawing.Color.Transparent
        Me.picDE.BackgroundImage = Nothing
        Me.picDE.Font = Nothing
        Me.picDE.ImageLocation = Nothing
        Me.picDE.Name = "picDE"
        Me.picDE.TabStop = False
        Me.ttForm.SetToolTip(Me.picDE, resources.GetString("picDE.ToolTip"))
        '
        'grpProto
        '
        Me.grpProto.AccessibleDescription = Nothing
        Me.grpProto.AccessibleName = Nothing
        resources.ApplyResources(Me.grpProto, "grpProto")
        Me.grpProto.BackgroundImage = Nothing
        Me.grpProto.CaptionStyle = CType(10, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.grpProto.Font = Nothing
        Me.grpProto.Name = "grpProto"
        '
        'grpProto.Panel
        '
        Me.grpProto.Panel.AccessibleDescription = Nothing
        Me.grpProto.Panel.AccessibleName = Nothing
        resources.ApplyResources(Me.grpProto.Panel, "grpProto.Panel")
        Me.grpProto.Panel.BackgroundImage = Nothing
        Me.grpProto.Panel.Controls.Add(Me.cbDoProto)
        Me.grpProto.Panel.Controls.Add(Me.btnLOGDelete)
        Me.grpProto.Panel.Controls.Add(Me.btnLOGClipboard)
        Me.grpProto.Panel.Controls.Add(Me.btnLOGNotepad)
        Me.grpProto.Panel.Controls.Add(Me.btnLOGExplorer)
        Me.grpProto.Panel.Controls.Add(Me.btnAddIns)
        Me.grpProto.Panel.Controls.Add(Me.lblLOGPath)
        Me.grpProto.Panel.Font = Nothing
        Me.ttForm.SetToolTip(Me.grpProto.Panel, resources.GetString("grpProto.Panel.ToolTip"))
        Me.grpProto.StateNormal.Back.Color2 = System.Drawing.Color.White
        Me.grpProto.StateNormal.Back.ColorAngle = -90.0!
        Me.grpProto.StateNormal.Back.ColorStyle = CType(1, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.grpProto.Tag = "Fehlerbehandlung|Error handling"
        Me.ttForm.SetToolTip(Me.grpProto, resources.GetString("grpProto.ToolTip"))
        Me.grpProto.Values.Description = resources.GetString("grpProto.Values.Description")
        Me.grpProto.Values.Heading = resources.GetString("grpProto.Values.Heading")
        Me.grpProto.Values.ImageTransparentColor = CType(resources.GetObject("grpProto.Values.ImageTransparentColor"), System.Drawing.Color)
        '
        'cbDoProto
        '
        Me.cbDoProto.AccessibleDescription = Nothing
        Me.cbDoProto.AccessibleName = Nothing
        resources.ApplyResources(Me.cbDoProto, "cbDoProto")
        Me.cbDoProto.BackgroundImage = Nothing
        Me.cbDoProto.Font = Nothing
        Me.cbDoProto.LabelStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.cbDoProto.Name = "cbDoProto"
        Me.cbDoProto.Tag = "Fehler und Hinweise in Protokoll schreiben||Write errors and hints to LOG file|"
        Me.ttForm.SetToolTip(Me.cbDoProto, resources.GetString("cbDoProto.ToolTip"))
        Me.cbDoProto.Values.ExtraText = resources.GetString("cbDoProto.Values.ExtraText")
        Me.cbDoProto.Values.ImageTransparentColor = CType(resources.GetObject("cbDoProto.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.cbDoProto.Values.Text = resources.GetString("cbDoProto.Values.Text")
        '
        'btnLOGDelete
        '
        Me.btnLOGDelete.AccessibleDescription = Nothing
        Me.btnLOGDelete.AccessibleName = Nothing
        resources.ApplyResources(Me.btnLOGDelete, "btnLOGDelete")
        Me.btnLOGDelete.BackgroundImage = Nothing
        Me.btnLOGDelete.Font = Nothing
        Me.btnLOGDelete.Name = "btnLOGDelete"
        Me.btnLOGDelete.Tag = "|LOG-Datei löschen...||Delete LOG file..."
        Me.ttForm.SetToolTip(Me.btnLOGDelete, resources.GetString("btnLOGDelete.ToolTip"))
        Me.btnLOGDelete.Values.ExtraText = resources.GetString("btnLOGDelete.Values.ExtraText")
        Me.btnLOGDelete.Values.Image = CType(resources.GetObject("btnLOGDelete.Values.Image"), System.Drawing.Image)
        Me.btnLOGDelete.Values.ImageTransparentColor = CType(resources.GetObject("btnLOGDelete.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.btnLOGDelete.Values.Text = resources.GetString("btnLOGDelete.Values.Text")
        '
        'btnLOGClipboard
        '
        Me.btnLOGClipboard.AccessibleDescription = Nothing
        Me.btnLOGClipboard.AccessibleName = Nothing
        resources.ApplyResources(Me.btnLOGClipboard, "btnLOGClipboard")
        Me.btnLOGClipboard.BackgroundImage = Nothing
        Me.btnLOGClipboard.Font = Nothing
        Me.btnLOGClipboard.Name = "btnLOGClipboard"
        Me.btnLOGClipboard.Tag = "|LOG in die Zwischenablage kopieren||Copy LOG file contents to clipboard"
        Me.ttForm.SetToolTip(Me.btnLOGClipboard, resources.GetString("btnLOGClipboard.ToolTip"))
        Me.btnLOGClipboard.Values.ExtraText = resources.GetString("btnLOGClipboard.Values.ExtraText")
        Me.btnLOGClipboard.Values.Image = CType(resources.GetObject("btnLOGClipboard.Values.Image"), System.Drawing.Image)
        Me.btnLOGClipboard.Values.ImageTransparentColor = CType(resources.GetObject("btnLOGClipboard.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.btnLOGClipboard.Values.Text = resources.GetString("btnLOGClipboard.Values.Text")
        '
        'btnLOGNotepad
        '
        Me.btnLOGNotepad.AccessibleDescription = Nothing
        Me.btnLOGNotepad.AccessibleName = Nothing
        resources.ApplyResources(Me.btnLOGNotepad, "btnLOGNotepad")
        Me.btnLOGNotepad.BackgroundImage = Nothing
        Me.btnLOGNotepad.Font = Nothing
        Me.btnLOGNotepad.Name = "btnLOGNotepad"
        Me.btnLOGNotepad.Tag = "|LOG mit Notepad öffnen||Open LOG file with Notepad"
        Me.ttForm.SetToolTip(Me.btnLOGNotepad, resources.GetString("btnLOGNotepad.ToolTip"))
        Me.btnLOGNotepad.Values.ExtraText = resources.GetString("btnLOGNotepad.Values.ExtraText")
        Me.btnLOGNotepad.Values.Image = CType(resources.GetObject("btnLOGNotepad.Values.Image"), System.Drawing.Image)
        Me.btnLOGNotepad.Values.ImageTransparentColor = CType(resources.GetObject("btnLOGNotepad.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.btnLOGNotepad.Values.Text = resources.GetString("btnLOGNotepad.Values.Text")
        '
        'btnLOGExplorer
        '
        Me.btnLOGExplorer.AccessibleDescription = Nothing
        Me.btnLOGExplorer.AccessibleName = Nothing
        resources.ApplyResources(Me.btnLOGExplorer, "btnLOGExplorer")
        Me.btnLOGExplorer.BackgroundImage = Nothing
        Me.btnLOGExplorer.Font = Nothing
        Me.btnLOGExplorer.Name = "btnLOGExplorer"
        Me.btnLOGExplorer.Tag = "|Verzeichnis mit LOG im Explorer öffnen...||Open folder with LOG in Explorer..."
        Me.ttForm.SetToolTip(Me.btnLOGExplorer, resources.GetString("btnLOGExplorer.ToolTip"))
        Me.btnLOGExplorer.Values.ExtraText = resources.GetString("btnLOGExplorer.Values.ExtraText")
        Me.btnLOGExplorer.Values.Image = CType(resources.GetObject("btnLOGExplorer.Values.Image"), System.Drawing.Image)
        Me.btnLOGExplorer.Values.ImageTransparentColor = CType(resources.GetObject("btnLOGExplorer.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.btnLOGExplorer.Values.Text = resources.GetString("btnLOGExplorer.Values.Text")
        '
        'btnAddIns
        '
        Me.btnAddIns.AccessibleDescription = Nothing
        Me.btnAddIns.AccessibleName = Nothing
        resources.ApplyResources(Me.btnAddIns, "btnAddIns")
        Me.btnAddIns.BackgroundImage = Nothing
        Me.btnAddIns.Font = Nothing
        Me.btnAddIns.Name = "btnAddIns"
        Me.btnAddIns.Tag = "|Liste installierter Add-Ins für Support anzeigen||Display list of installed add i" & _
            "ns for support"
        Me.ttForm.SetToolTip(Me.btnAddIns, resources.GetString("btnAddIns.ToolTip"))
        Me.btnAddIns.Values.ExtraText = resources.GetString("btnAddIns.Values.ExtraText")
        Me.btnAddIns.Values.ImageTransparentColor = CType(resources.GetObject("btnAddIns.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.btnAddIns.Values.Text = resources.GetString("btnAddIns.Values.Text")
        '
        'lblLOGPath
        '
        Me.lblLOGPath.AccessibleDescription = Nothing
        Me.lblLOGPath.AccessibleName = Nothing
        resources.ApplyResources(Me.lblLOGPath, "lblLOGPath")
        Me.lblLOGPath.BackColor = System.Drawing.Color.Transparent
        Me.lblLOGPath.Name = "lblLOGPath"
        Me.lblLOGPath.TabStop = True
        Me.ttForm.SetToolTip(Me.lblLOGPath, resources.GetString("lblLOGPath.ToolTip"))
        '
        'grpOptics
        '
        Me.grpOptics.AccessibleDescription = Nothing
        Me.grpOptics.AccessibleName = Nothing
        resources.ApplyResources(Me.grpOptics, "grpOptics")
        Me.grpOptics.BackgroundImage = Nothing
        Me.grpOptics.CaptionStyle = CType(10, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.grpOptics.Font = Nothing
        Me.grpOptics.Name = "grpOptics"
        '
        'grpOptics.Panel
        '
        Me.grpOptics.Panel.AccessibleDescription = Nothing
        Me.grpOptics.Panel.AccessibleName = Nothing
        resources.ApplyResources(Me.grpOptics.Panel, "grpOptics.Panel")
        Me.grpOptics.Panel.BackgroundImage = Nothing
        Me.grpOptics.Panel.Controls.Add(Me.lblBackgroundGradient)
        Me.grpOptics.Panel.Controls.Add(Me.lblTaskpanesTheme)
        Me.grpOptics.Panel.Controls.Add(Me.lblGeneralTheme)
        Me.grpOptics.Panel.Controls.Add(Me.txtTest)
        Me.grpOptics.Panel.Controls.Add(Me.clrbtnTextboxes)
        Me.grpOptics.Panel.Controls.Add(Me.cbShowQuickInfos)
        Me.grpOptics.Panel.Controls.Add(Me.clGradients)
        Me.grpOptics.Panel.Controls.Add(Me.clTaskPal)
        Me.grpOptics.Panel.Controls.Add(Me.clPaletteMode)
        Me.grpOptics.Panel.Font = Nothing
        Me.ttForm.SetToolTip(Me.grpOptics.Panel, resources.GetString("grpOptics.Panel.ToolTip"))
        Me.grpOptics.StateNormal.Back.Color2 = System.Drawing.Color.White
        Me.grpOptics.StateNormal.Back.ColorAngle = -90.0!
        Me.grpOptics.StateNormal.Back.ColorStyle = CType(1, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.grpOptics.Tag = "Anzeige|Display"
        Me.ttForm.SetToolTip(Me.grpOptics, resources.GetString("grpOptics.ToolTip"))
        Me.grpOptics.Values.Description = resources.GetString("grpOptics.Values.Description")
        Me.grpOptics.Values.Heading = resources.GetString("grpOptics.Values.Heading")
        Me.grpOptics.Values.ImageTransparentColor = CType(resources.GetObject("grpOptics.Values.ImageTransparentColor"), System.Drawing.Color)
        '
        'lblBackgroundGradient
        '
        Me.lblBackgroundGradient.AccessibleDescription = Nothing
        Me.lblBackgroundGradient.AccessibleName = Nothing
        resources.ApplyResources(Me.lblBackgroundGradient, "lblBackgroundGradient")
        Me.lblBackgroundGradient.BackgroundImage = Nothing
        Me.lblBackgroundGradient.Font = Nothing
        Me.lblBackgroundGradient.Name = "lblBackgroundGradient"
        Me.lblBackgroundGradient.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.lblBackgroundGradient.Tag = "Hintergrund:|Hintergrund/Farbverlauf für Dialoge|Background:|Background/Gradient " & _
            "for dialogs"
        Me.ttForm.SetToolTip(Me.lblBackgroundGradient, resources.GetString("lblBackgroundGradient.ToolTip"))
        Me.lblBackgroundGradient.Values.ExtraText = resources.GetString("lblBackgroundGradient.Values.ExtraText")
        Me.lblBackgroundGradient.Values.ImageTransparentColor = CType(resources.GetObject("lblBackgroundGradient.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.lblBackgroundGradient.Values.Text = resources.GetString("lblBackgroundGradient.Values.Text")
        '
        'lblTaskpanesTheme
        '
        Me.lblTaskpanesTheme.AccessibleDescription = Nothing
        Me.lblTaskpanesTheme.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTaskpanesTheme, "lblTaskpanesTheme")
        Me.lblTaskpanesTheme.BackgroundImage = Nothing
        Me.lblTaskpanesTheme.Font = Nothing
        Me.lblTaskpanesTheme.Name = "lblTaskpanesTheme"
        Me.lblTaskpanesTheme.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.lblTaskpanesTheme.Tag = "Aufgabenbereiche:|Optik für Aufgabenbereiche und Optionsgruppen|Taskpanes:|Theme f" & _
            "or taskpanes and optiongroups"
        Me.ttForm.SetToolTip(Me.lblTaskpanesTheme, resources.GetString("lblTaskpanesTheme.ToolTip"))
        Me.lblTaskpanesTheme.Values.ExtraText = resources.GetString("lblTaskpanesTheme.Values.ExtraText")
        Me.lblTaskpanesTheme.Values.ImageTransparentColor = CType(resources.GetObject("lblTaskpanesTheme.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.lblTaskpanesTheme.Values.Text = resources.GetString("lblTaskpanesTheme.Values.Text")
        '
        'lblGeneralTheme
        '
        Me.lblGeneralTheme.AccessibleDescription = Nothing
        Me.lblGeneralTheme.AccessibleName = Nothing
        resources.ApplyResources(Me.lblGeneralTheme, "lblGeneralTheme")
        Me.lblGeneralTheme.BackgroundImage = Nothing
        Me.lblGeneralTheme.Font = Nothing
        Me.lblGeneralTheme.Name = "lblGeneralTheme"
        Me.lblGeneralTheme.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Far
        Me.lblGeneralTheme.Tag = "Generelle Optik:|Generelle Optik für Dialoge|General Theme|General theme for dialog" & _
            "s"
        Me.ttForm.SetToolTip(Me.lblGeneralTheme, resources.GetString("lblGeneralTheme.ToolTip"))
        Me.lblGeneralTheme.Values.ExtraText = resources.GetString("lblGeneralTheme.Values.ExtraText")
        Me.lblGeneralTheme.Values.ImageTransparentColor = CType(resources.GetObject("lblGeneralTheme.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.lblGeneralTheme.Values.Text = resources.GetString("lblGeneralTheme.Values.Text")
        '
        'txtTest
        '
        Me.txtTest.AccessibleDescription = Nothing
        Me.txtTest.AccessibleName = Nothing
        Me.txtTest.AlwaysActive = False
        resources.ApplyResources(Me.txtTest, "txtTest")
        Me.txtTest.BackgroundImage = Nothing
        Me.txtTest.Font = Nothing
        Me.txtTest.Name = "txtTest"
        Me.txtTest.StateActive.Back.Color1 = System.Drawing.Color.Moccasin
        Me.txtTest.Tag = "Testtext...||Test text...|"
        Me.ttForm.SetToolTip(Me.txtTest, resources.GetString("txtTest.ToolTip"))
        '
        'clrbtnTextboxes
        '
        Me.clrbtnTextboxes.AccessibleDescription = Nothing
        Me.clrbtnTextboxes.AccessibleName = Nothing
        resources.ApplyResources(Me.clrbtnTextboxes, "clrbtnTextboxes")
        Me.clrbtnTextboxes.BackgroundImage = Nothing
        Me.clrbtnTextboxes.ButtonStyle = CType(12, ComponentFactory.Krypton.Toolkit.ButtonStyle)
        Me.clrbtnTextboxes.Font = Nothing
        Me.clrbtnTextboxes.Name = "clrbtnTextboxes"
        Me.clrbtnTextboxes.SelectedColor = System.Drawing.Color.Moccasin
        Me.clrbtnTextboxes.Splitter = False
        Me.clrbtnTextboxes.Strings.MoreColors = resources.GetString("clrbtnTextboxes.Strings.MoreColors")
        Me.clrbtnTextboxes.Strings.NoColor = resources.GetString("clrbtnTextboxes.Strings.NoColor")
        Me.clrbtnTextboxes.Strings.RecentColors = resources.GetString("clrbtnTextboxes.Strings.RecentColors")
        Me.clrbtnTextboxes.Strings.StandardColors = resources.GetString("clrbtnTextboxes.Strings.StandardColors")
        Me.clrbtnTextboxes.Strings.ThemeColors = resources.GetString("clrbtnTextboxes.Strings.ThemeColors")
        Me.clrbtnTextboxes.Tag = "Hintergrund Textfelder|Hintergrund/Hervorhebung für aktivierte Textfelder|Backgroun" & _
            "d fields|Color for highlighting fields"
        Me.ttForm.SetToolTip(Me.clrbtnTextboxes, resources.GetString("clrbtnTextboxes.ToolTip"))
        Me.clrbtnTextboxes.Values.ExtraText = resources.GetString("clrbtnTextboxes.Values.ExtraText")
        Me.clrbtnTextboxes.Values.ImageTransparentColor = CType(resources.GetObject("clrbtnTextboxes.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.clrbtnTextboxes.Values.Text = resources.GetString("clrbtnTextboxes.Values.Text")
        '
        'cbShowQuickInfos
        '
        Me.cbShowQuickInfos.AccessibleDescription = Nothing
        Me.cbShowQuickInfos.AccessibleName = Nothing
        resources.ApplyResources(Me.cbShowQuickInfos, "cbShowQuickInfos")
        Me.cbShowQuickInfos.BackgroundImage = Nothing
        Me.cbShowQuickInfos.Font = Nothing
        Me.cbShowQuickInfos.LabelStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.cbShowQuickInfos.Name = "cbShowQuickInfos"
        Me.cbShowQuickInfos.Tag = "QuickInfos anzeigen|Sollen überall QuickInfos angezeigt werden?|Show QuickInfos|S" & _
            "hould QuickInfos beeing displayed?"
        Me.ttForm.SetToolTip(Me.cbShowQuickInfos, resources.GetString("cbShowQuickInfos.ToolTip"))
        Me.cbShowQuickInfos.Values.ExtraText = resources.GetString("cbShowQuickInfos.Values.ExtraText")
        Me.cbShowQuickInfos.Values.ImageTransparentColor = CType(resources.GetObject("cbShowQuickInfos.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.cbShowQuickInfos.Values.Text = resources.GetString("cbShowQuickInfos.Values.Text")
        '
        'clGradients
        '
        Me.clGradients.AccessibleDescription = Nothing
        Me.clGradients.AccessibleName = Nothing
        Me.clGradients.AllowButtonSpecToolTips = True
        resources.ApplyResources(Me.clGradients, "clGradients")
        Me.clGradients.BackgroundImage = Nothing
        Me.clGradients.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.btnPrevGradient, Me.btnCurrAngle, Me.btnNextGradient})
        Me.clGradients.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clGradients.DropDownWidth = 140
        Me.clGradients.Font = Nothing
        Me.clGradients.Items.AddRange(New Object() {resources.GetString("clGradients.Items"), resources.GetString("clGradients.Items1"), resources.GetString("clGradients.Items2"), resources.GetString("clGradients.Items3"), resources.GetString("clGradients.Items4"), resources.GetString("clGradients.Items5")})
        Me.clGradients.Name = "clGradients"
        Me.clGradients.Tag = "|Hintergrund/Farbverlauf für Dialoge||Background/Gradient for dialogs"
        Me.ttForm.SetToolTip(Me.clGradients, resources.GetString("clGradients.ToolTip"))
        '
        'btnPrevGradient
        '
        resources.ApplyResources(Me.btnPrevGradient, "btnPrevGradient")
        Me.btnPrevGradient.ContextMenuStrip = Nothing
        Me.btnPrevGradient.KryptonContextMenu = Nothing
        Me.btnPrevGradient.ToolTipImage = Nothing
        Me.btnPrevGradient.ToolTipStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.btnPrevGradient.UniqueName = "btnPrevGradient"
        '
        'btnCurrAngle
        '
        resources.ApplyResources(Me.btnCurrAngle, "btnCurrAngle")
        Me.btnCurrAngle.ContextMenuStrip = Nothing
        Me.btnCurrAngle.KryptonContextMenu = Nothing
        Me.btnCurrAngle.ToolTipImage = Nothing
        Me.btnCurrAngle.UniqueName = "EA0F22A221494A56EA0F22A221494A56"
        '
        'btnNextGradient
        '
        resources.ApplyResources(Me.btnNextGradient, "btnNextGradient")
        Me.btnNextGradient.ContextMenuStrip = Nothing
        Me.btnNextGradient.KryptonContextMenu = Nothing
        Me.btnNextGradient.ToolTipImage = Nothing
        Me.btnNextGradient.ToolTipStyle = CType(0, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.btnNextGradient.UniqueName = "btnNextGradient"
        '
        'clTaskPal
        '
        Me.clTaskPal.AccessibleDescription = Nothing
        Me.clTaskPal.AccessibleName = Nothing
        resources.ApplyResources(Me.clTaskPal, "clTaskPal")
        Me.clTaskPal.BackgroundImage = Nothing
        Me.clTaskPal.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.btnPrevTaskPal, Me.btnNextTaskPal})
        Me.clTaskPal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clTaskPal.DropDownWidth = 140
        Me.clTaskPal.Font = Nothing
        Me.clTaskPal.Items.AddRange(New Object() {resources.GetString("clTaskPal.Items"), resources.GetString("clTaskPal.Items1"), resources.GetString("clTaskPal.Items2"), resources.GetString("clTaskPal.Items3"), resources.GetString("clTaskPal.Items4"), resources.GetString("clTaskPal.Items5"), resources.GetString("clTaskPal.Items6"), resources.GetString("clTaskPal.Items7"), resources.GetString("clTaskPal.Items8"), resources.GetString("clTaskPal.Items9"), resources.GetString("clTaskPal.Items10"), resources.GetString("clTaskPal.Items11")})
        Me.clTaskPal.Name = "clTaskPal"
        Me.clTaskPal.Tag = "|Optik für Aufgabenbereiche und Optionsgruppen||Theme for taskpanes and optiongroup" & _
            "s"
        Me.ttForm.SetToolTip(Me.clTaskPal, resources.GetString("clTaskPal.ToolTip"))
        '
        'btnPrevTaskPal
        '
        resources.ApplyResources(Me.btnPrevTaskPal, "btnPrevTaskPal")
        Me.btnPrevTaskPal.ContextMenuStrip = Nothing
        Me.btnPrevTaskPal.KryptonContextMenu = Nothing
        Me.btnPrevTaskPal.ToolTipImage = Nothing
        Me.btnPrevTaskPal.UniqueName = "btnPrevTaskPal"
        '
        'btnNextTaskPal
        '
        resources.ApplyResources(Me.btnNextTaskPal, "btnNextTaskPal")
        Me.btnNextTaskPal.ContextMenuStrip = Nothing
        Me.btnNextTaskPal.KryptonContextMenu = Nothing
        Me.btnNextTaskPal.ToolTipImage = Nothing
        Me.btnNextTaskPal.UniqueName = "btnNextTaskPal"
        '
        'clPaletteMode
        '
        Me.clPaletteMode.AccessibleDescription = Nothing
        Me.clPaletteMode.AccessibleName = Nothing
        resources.ApplyResources(Me.clPaletteMode, "clPaletteMode")
        Me.clPaletteMode.BackgroundImage = Nothing
        Me.clPaletteMode.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.btnPrevPal, Me.btnNextPal})
        Me.clPaletteMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clPaletteMode.DropDownWidth = 140
        Me.clPaletteMode.Font = Nothing
        Me.clPaletteMode.Items.AddRange(New Object() {resources.GetString("clPaletteMode.Items"), resources.GetString("clPaletteMode.Items1"), resources.GetString("clPaletteMode.Items2"), resources.GetString("clPaletteMode.Items3"), resources.GetString("clPaletteMode.Items4"), resources.GetString("clPaletteMode.Items5"), resources.GetString("clPaletteMode.Items6"), resources.GetString("clPaletteMode.Items7"), resources.GetString("clPaletteMode.Items8"), resources.GetString("clPaletteMode.Items9"), resources.GetString("clPaletteMode.Items10")})
        Me.clPaletteMode.Name = "clPaletteMode"
        Me.clPaletteMode.Tag = "|Generelle Optik für Dialoge||General theme for dialogs"
        Me.ttForm.SetToolTip(Me.clPaletteMode, resources.GetString("clPaletteMode.ToolTip"))
        '
        'btnPrevPal
        '
        resources.ApplyResources(Me.btnPrevPal, "btnPrevPal")
        Me.btnPrevPal.ContextMenuStrip = Nothing
        Me.btnPrevPal.KryptonContextMenu = Nothing
        Me.btnPrevPal.ToolTipImage = Nothing
        Me.btnPrevPal.UniqueName = "btnPrevPal"
        '
        'btnNextPal
        '
        resources.ApplyResources(Me.btnNextPal, "btnNextPal")
        Me.btnNextPal.ContextMenuStrip = Nothing
        Me.btnNextPal.KryptonContextMenu = Nothing
        Me.btnNextPal.ToolTipImage = Nothing
        Me.btnNextPal.UniqueName = "btnNextPal"
        '
        'ucCommonOptions
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.grpLanguage)
        Me.Controls.Add(Me.grpOptics)
        Me.Controls.Add(Me.grpProto)
        Me.Font = Nothing
        Me.Name = "ucCommonOptions"
        Me.ttForm.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.grpLanguage.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLanguage.Panel.ResumeLayout(False)
        Me.grpLanguage.Panel.PerformLayout()
        CType(Me.grpLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLanguage.ResumeLayout(False)
        CType(Me.picUS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpProto.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProto.Panel.ResumeLayout(False)
        Me.grpProto.Panel.PerformLayout()
        CType(Me.grpProto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProto.ResumeLayout(False)
        CType(Me.grpOptics.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOptics.Panel.ResumeLayout(False)
        Me.grpOptics.Panel.PerformLayout()
        CType(Me.grpOptics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOptics.ResumeLayout(False)
        CType(Me.clGradients, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.clTaskPal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.clPaletteMode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpLanguage As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents picUS As System.Windows.Forms.PictureBox
    Friend WithEvents rbEnglish As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rbGerman As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents picDE As System.Windows.Forms.PictureBox
    Friend WithEvents grpProto As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents cbDoProto As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents btnLOGDelete As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnLOGClipboard As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnLOGNotepad As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnLOGExplorer As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnAddIns As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lblLOGPath As System.Windows.Forms.LinkLabel
    Friend WithEvents ttForm As System.Windows.Forms.ToolTip
    Friend WithEvents grpOptics As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents txtTest As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents clrbtnTextboxes As ComponentFactory.Krypton.Toolkit.KryptonColorButton
    Friend WithEvents cbShowQuickInfos As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents clGradients As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents btnPrevGradient As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents btnCurrAngle As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents btnNextGradient As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents clTaskPal As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents btnPrevTaskPal As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents btnNextTaskPal As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents clPaletteMode As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents btnPrevPal As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents btnNextPal As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents lblBackgroundGradient As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblTaskpanesTheme As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblGeneralTheme As ComponentFactory.Krypton.Toolkit.KryptonLabel
End Class
