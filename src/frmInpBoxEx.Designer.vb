<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInpBoxEx
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Am Form zum Überschreiben der Auflistung vorhandener Komponenten
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Mit diesem kann sie modifiziert werden. Das Bearbeiten mit dem 
    'Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInpBoxEx))
        Me.pnlMain = New ComponentFactory.Krypton.Toolkit.KryptonPanel
        Me.cbCheckbox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox
        Me.picInfo = New System.Windows.Forms.PictureBox
        Me.lblPrompt = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
        Me.txtInput = New ComponentFactory.Krypton.Toolkit.KryptonTextBox
        Me.btnOK = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.btnCancel = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.ilIcons = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.AccessibleDescription = Nothing
        Me.pnlMain.AccessibleName = Nothing
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.BackgroundImage = Nothing
        Me.pnlMain.Controls.Add(Me.cbCheckbox)
        Me.pnlMain.Controls.Add(Me.picInfo)
        Me.pnlMain.Controls.Add(Me.lblPrompt)
        Me.pnlMain.Controls.Add(Me.txtInput)
        Me.pnlMain.Controls.Add(Me.btnOK)
        Me.pnlMain.Controls.Add(Me.picIcon)
        Me.pnlMain.Controls.Add(Me.btnCancel)
        Me.pnlMain.Font = Nothing
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.StateNormal.Color2 = System.Drawing.Color.White
        Me.pnlMain.StateNormal.ColorAngle = -90.0!
        Me.pnlMain.StateNormal.ColorStyle = CType(13, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.ttForm.SetToolTip(Me.pnlMain, resources.GetString("pnlMain.ToolTip"))
        '
        'cbCheckbox
        '
        Me.cbCheckbox.AccessibleDescription = Nothing
        Me.cbCheckbox.AccessibleName = Nothing
        resources.ApplyResources(Me.cbCheckbox, "cbCheckbox")
        Me.cbCheckbox.BackgroundImage = Nothing
        Me.cbCheckbox.Font = Nothing
        Me.cbCheckbox.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalControl
        Me.cbCheckbox.Name = "cbCheckbox"
        Me.ttForm.SetToolTip(Me.cbCheckbox, resources.GetString("cbCheckbox.ToolTip"))
        Me.cbCheckbox.Values.ExtraText = resources.GetString("cbCheckbox.Values.ExtraText")
        Me.cbCheckbox.Values.ImageTransparentColor = CType(resources.GetObject("cbCheckbox.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.cbCheckbox.Values.Text = resources.GetString("cbCheckbox.Values.Text")
        '
        'picInfo
        '
        Me.picInfo.AccessibleDescription = Nothing
        Me.picInfo.AccessibleName = Nothing
        resources.ApplyResources(Me.picInfo, "picInfo")
        Me.picInfo.BackColor = System.Drawing.Color.Transparent
        Me.picInfo.BackgroundImage = Nothing
        Me.picInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picInfo.ErrorImage = Nothing
        Me.picInfo.Font = Nothing
        Me.picInfo.ImageLocation = Nothing
        Me.picInfo.InitialImage = Nothing
        Me.picInfo.Name = "picInfo"
        Me.picInfo.TabStop = False
        Me.ttForm.SetToolTip(Me.picInfo, resources.GetString("picInfo.ToolTip"))
        '
        'lblPrompt
        '
        Me.lblPrompt.AccessibleDescription = Nothing
        Me.lblPrompt.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPrompt, "lblPrompt")
        Me.lblPrompt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lblPrompt.MaximumSize = New System.Drawing.Size(500, 0)
        Me.lblPrompt.MinimumSize = New System.Drawing.Size(300, 0)
        Me.lblPrompt.Name = "lblPrompt"
        Me.ttForm.SetToolTip(Me.lblPrompt, resources.GetString("lblPrompt.ToolTip"))
        '
        'txtInput
        '
        Me.txtInput.AccessibleDescription = Nothing
        Me.txtInput.AccessibleName = Nothing
        resources.ApplyResources(Me.txtInput, "txtInput")
        Me.txtInput.BackgroundImage = Nothing
        Me.txtInput.Font = Nothing
        Me.txtInput.Name = "txtInput"
        Me.ttForm.SetToolTip(Me.txtInput, resources.GetString("txtInput.ToolTip"))
        Me.txtInput.UseMnemonic = False
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = Nothing
        Me.btnOK.AccessibleName = Nothing
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackgroundImage = Nothing
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Font = Nothing
        Me.btnOK.Name = "btnOK"
        Me.ttForm.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        Me.btnOK.Values.ExtraText = resources.GetString("btnOK.Values.ExtraText")
        Me.btnOK.Values.ImageTransparentColor = CType(resources.GetObject("btnOK.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.btnOK.Values.Text = resources.GetString("btnOK.Values.Text")
        '
        'picIcon
        '
        Me.picIcon.AccessibleDescription = Nothing
        Me.picIcon.AccessibleName = Nothing
        resources.ApplyResources(Me.picIcon, "picIcon")
        Me.picIcon.BackColor = System.Drawing.Color.Transparent
        Me.picIcon.BackgroundImage = Nothing
        Me.picIcon.ErrorImage = Nothing
        Me.picIcon.Font = Nothing
        Me.picIcon.ImageLocation = Nothing
        Me.picIcon.InitialImage = Nothing
        Me.picIcon.Name = "picIcon"
        Me.picIcon.TabStop = False
        Me.ttForm.SetToolTip(Me.picIcon, resources.GetString("picIcon.ToolTip"))
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = Nothing
        Me.btnCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackgroundImage = Nothing
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.ttForm.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        Me.btnCancel.Values.ExtraText = resources.GetString("btnCancel.Values.ExtraText")
        Me.btnCancel.Values.ImageTransparentColor = CType(resources.GetObject("btnCancel.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.btnCancel.Values.Text = resources.GetString("btnCancel.Values.Text")
        '
        'ilIcons
        '
        Me.ilIcons.ImageStream = CType(resources.GetObject("ilIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ilIcons.Images.SetKeyName(0, "Info")
        Me.ilIcons.Images.SetKeyName(1, "Question")
        Me.ilIcons.Images.SetKeyName(2, "Exclamation")
        Me.ilIcons.Images.SetKeyName(3, "Critical")
        '
        'frmInpBoxEx
        '
        Me.AcceptButton = Me.btnOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.btnCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMain)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInpBoxEx"
        Me.ShowInTaskbar = False
        Me.ttForm.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlMain As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents btnCancel As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents btnOK As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents txtInput As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents lblPrompt As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents cbCheckbox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ttForm As System.Windows.Forms.ToolTip
    Friend WithEvents ilIcons As System.Windows.Forms.ImageList
End Class
