<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgBoxEx
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm
#Region "Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMsgBoxEx))
Me.pnlMain = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
Me.picInfo = New System.Windows.Forms.PictureBox()
Me.picIcon = New System.Windows.Forms.PictureBox()
Me.btn3 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
Me.cbDontShow = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
Me.btn4 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
Me.btn1 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
Me.lblPrompt = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
Me.btn2 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
Me.ilIcons = New System.Windows.Forms.ImageList(Me.components)
Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
Me.tmrAutoClose = New System.Windows.Forms.Timer(Me.components)
CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
Me.pnlMain.SuspendLayout()
CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout
'
'pnlMain
'
resources.ApplyResources(Me.pnlMain, "pnlMain")
Me.pnlMain.Controls.Add(Me.picInfo)
Me.pnlMain.Controls.Add(Me.picIcon)
Me.pnlMain.Controls.Add(Me.btn3)
Me.pnlMain.Controls.Add(Me.cbDontShow)
Me.pnlMain.Controls.Add(Me.btn4)
Me.pnlMain.Controls.Add(Me.btn1)
Me.pnlMain.Controls.Add(Me.lblPrompt)
Me.pnlMain.Controls.Add(Me.btn2)
Me.pnlMain.Name = "pnlMain"
Me.pnlMain.StateNormal.Color2 = System.Drawing.Color.White
Me.pnlMain.StateNormal.ColorAngle = -90!
Me.pnlMain.StateNormal.ColorStyle = CType(13, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
'
'picInfo
'
Me.picInfo.BackColor = System.Drawing.Color.Transparent
Me.picInfo.Cursor = System.Windows.Forms.Cursors.Hand
Me.picInfo.ErrorImage = Nothing
resources.ApplyResources(Me.picInfo, "picInfo")
Me.picInfo.InitialImage = Nothing
Me.picInfo.Name = "picInfo"
Me.picInfo.TabStop = false
Me.ttForm.SetToolTip(Me.picInfo, resources.GetString("picInfo.ToolTip"))
'
'picIcon
'
Me.picIcon.BackColor = System.Drawing.Color.Transparent
Me.picIcon.ErrorImage = Nothing
resources.ApplyResources(Me.picIcon, "picIcon")
Me.picIcon.InitialImage = Nothing
Me.picIcon.Name = "picIcon"
Me.picIcon.TabStop = false
'
'btn3
'
Me.btn3.DialogResult = System.Windows.Forms.DialogResult.Cancel
resources.ApplyResources(Me.btn3, "btn3")
Me.btn3.Name = "btn3"
Me.btn3.StateCommon.Content.ShortText.Prefix = ComponentFactory.Krypton.Toolkit.PaletteTextHotkeyPrefix.None
Me.btn3.Values.Text = resources.GetString("btn3.Values.Text")
'
'cbDontShow
'
Me.cbDontShow.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalControl
resources.ApplyResources(Me.cbDontShow, "cbDontShow")
Me.cbDontShow.Name = "cbDontShow"
Me.cbDontShow.Values.Text = resources.GetString("cbDontShow.Values.Text")
'
'btn4
'
Me.btn4.DialogResult = System.Windows.Forms.DialogResult.Cancel
resources.ApplyResources(Me.btn4, "btn4")
Me.btn4.Name = "btn4"
Me.btn4.StateCommon.Content.ShortText.Prefix = ComponentFactory.Krypton.Toolkit.PaletteTextHotkeyPrefix.None
Me.btn4.Values.Text = resources.GetString("btn4.Values.Text")
'
'btn1
'
Me.btn1.DialogResult = System.Windows.Forms.DialogResult.Cancel
resources.ApplyResources(Me.btn1, "btn1")
Me.btn1.Name = "btn1"
Me.btn1.StateCommon.Content.ShortText.Prefix = ComponentFactory.Krypton.Toolkit.PaletteTextHotkeyPrefix.None
Me.btn1.Values.Text = resources.GetString("btn1.Values.Text")
'
'lblPrompt
'
resources.ApplyResources(Me.lblPrompt, "lblPrompt")
Me.lblPrompt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21,Byte),Integer), CType(CType(66,Byte),Integer), CType(CType(139,Byte),Integer))
Me.lblPrompt.MaximumSize = New System.Drawing.Size(500, 0)
Me.lblPrompt.MinimumSize = New System.Drawing.Size(450, 0)
Me.lblPrompt.Name = "lblPrompt"
Me.lblPrompt.UseMnemonic = false
'
'btn2
'
Me.btn2.DialogResult = System.Windows.Forms.DialogResult.Cancel
resources.ApplyResources(Me.btn2, "btn2")
Me.btn2.Name = "btn2"
Me.btn2.StateCommon.Content.ShortText.Prefix = ComponentFactory.Krypton.Toolkit.PaletteTextHotkeyPrefix.None
Me.btn2.Values.Text = resources.GetString("btn2.Values.Text")
'
'ilIcons
'
Me.ilIcons.ImageStream = CType(resources.GetObject("ilIcons.ImageStream"),System.Windows.Forms.ImageListStreamer)
Me.ilIcons.TransparentColor = System.Drawing.Color.Transparent
Me.ilIcons.Images.SetKeyName(0, "Info")
Me.ilIcons.Images.SetKeyName(1, "Question")
Me.ilIcons.Images.SetKeyName(2, "Exclamation")
Me.ilIcons.Images.SetKeyName(3, "Critical")
'
'tmrAutoClose
'
'
'frmMsgBoxEx
'
Me.AcceptButton = Me.btn1
resources.ApplyResources(Me, "$this")
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.CancelButton = Me.btn4
Me.ControlBox = false
Me.Controls.Add(Me.pnlMain)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.MaximizeBox = false
Me.MinimizeBox = false
Me.Name = "frmMsgBoxEx"
CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit
Me.pnlMain.ResumeLayout(false)
Me.pnlMain.PerformLayout
CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit
CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit
Me.ResumeLayout(false)
Me.PerformLayout

End Sub
    Friend WithEvents pnlMain As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents ilIcons As System.Windows.Forms.ImageList
    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents ttForm As System.Windows.Forms.ToolTip
    Friend WithEvents btn3 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btn2 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btn4 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btn1 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents cbDontShow As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents lblPrompt As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents tmrAutoClose As System.Windows.Forms.Timer
#End Region
End Class
