<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEMPlaner
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlMain As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents regMain As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents pgPlaner As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents pgOptions As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents pbStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnLicense As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ttForm As System.Windows.Forms.ToolTip
    Friend WithEvents btnInfo As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnHelp As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnDone As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents dgvGames As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents ucCommOptions As TaltaNor.ucCommonOptions
    Friend WithEvents btnInsToCal As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lblDisplay As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblPlayers As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cmsDisplay As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsGrp_8F As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGroups As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGrp_A As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGrp_B As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGrp_C As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGrp_D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGrp_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGrp_4F As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGrp_2F As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGrp_1F As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dbtnDisplay As ComponentFactory.Krypton.Toolkit.KryptonDropButton
    Friend WithEvents cmsDispAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dbtnPlayers As ComponentFactory.Krypton.Toolkit.KryptonDropButton
    Friend WithEvents cmsPlayers As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsSelect As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSelectNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSelectRevert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDispGamesDone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDispSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsDispOpenGames As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents kcmsPlayers As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KryptonContextMenuItem1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuCheckBox1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckBox
    Friend WithEvents KryptonContextMenuCheckBox8 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckBox
    Friend WithEvents btnSendUpdate As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnDelFromCal As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnSwitchUpdateMode As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmsDates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpUpdates As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents rbAutoUpdate As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents rbManuUpdate As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents cbAutoUpdateCal As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents btnForceUpdate As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents lblLastUpdate As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblLastUpdateTXT As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cbConfirmUpdates As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents grpCalender As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents lblCalFolderPath As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents lblUpdateHint As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents grpMisc As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents cbSounds As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents clReminder As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents cbReminder As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents clDispAs As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents lbDispAsTXT As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cbPrivate As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents tbVolumne As System.Windows.Forms.TrackBar
    Friend WithEvents btnPlaySound As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lblVolumneTXT As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnStopSound As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents cmsAllForPlayersX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgvSelected As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents dgvGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvImg1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents dgvPlayers1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvPlayers2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvImg2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents dgvDateTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvTV As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents btnDiagram As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents tmrCountDown As System.Windows.Forms.Timer
    Friend WithEvents lblCD As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnProxy As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnUpdateFromDisk As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents spnTimeZone As ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown
    Friend WithEvents cbTimeZone As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents lblTimeZone As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents cbSendMail As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents txtSendMailAdr As ComponentFactory.Krypton.Toolkit.KryptonTextBox

    Private Startup As Boolean
    Private DispOpenGames As Boolean
    Private DispGamesDone As Boolean
    Private strMatchGroup As String
    Private strMatchPlayers As String
    Private strMatchGames As String
    Private dtMatchDate As DateTime
    Private arrSelected() As Boolean
    Private arrUpdated() As Boolean
    Private MatchUpdate As Boolean
    Private MustSave As Boolean
    Private TimesChanged As Boolean
    Private OrgVol As Integer
    Private CurrVol As Integer
    Private Const cstrCategories As String = "EM 2012"
    Private Const cstrMileage As String = "STPEMPlaner2012"
    Private tz As System.TimeZone
    Private dtUTC As DateTime
    Private dtLocal As DateTime
    Private objCalFolder As Redemption.RDOFolder
End Class
