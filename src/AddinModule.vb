' Adds an Outlook explorer ribbon tab, and on older Outlook a classic menu popup, that open the
' planner dialog frmEMPlaner, and mails reminders for matching appointments. AddinInitialize fills
' shared globals first: the application references, ProgID, a bitness suffix, and language and
' logging flags read from the VB settings store. Only then does it set up resources, licensing and
' the Redemption objects. AddinStartupComplete picks which menu to show, and AddinBeginShutdown
' resets and releases the COM objects that initialization and startup created. Most handlers use
' On Error Resume Next, so a failing step is skipped rather than reported.
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Outlook
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' Basis-Klasse für das Add-In "OlEMPlaner2012"
''' </summary>
<System.Runtime.InteropServices.Guid("E057FEFF-6199-4623-9C8B-43BC89EF2ED8"), System.Runtime.InteropServices.ProgId("TaltaNor.AddinModule")> _
Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region " Component Designer generated code "

    Public Sub New()
        ' Visual styles are enabled before any control is built, so the dialogs shown later get
        ' themed controls.
        System.Windows.Forms.Application.EnableVisualStyles()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Created at runtime in AddinStartupComplete, and only when another add-in's popup is found.
    ''' It is WithEvents so its clicks reach objMenuButton_Click, and it is released in
    ''' AddinBeginShutdown.
    ''' </summary>
    Friend WithEvents objMenuButton As Microsoft.Office.Core.CommandBarButton
    Friend WithEvents mbtnRunAddIn As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents adxPopupOBVATO As AddinExpress.MSO.ADXCommandBarPopup
    Friend WithEvents adxOBVATOMenu As AddinExpress.MSO.ADXOlExplorerMainMenu
    Friend WithEvents rbtnOptions As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbtnHelp As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbtnInfo As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents adxRibbonBox As AddinExpress.MSO.ADXRibbonBox
    Friend WithEvents rbtnRunAddIn As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents adxOBVATORibbonGroup As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents adxOBVATORibbonTab As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonSeparator1 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents adxOutlookEvents As AddinExpress.MSO.ADXOutlookAppEvents
    ''' <summary>
    ''' Owns every designer component. Disposing it removes the ribbon and menu controls together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.adxOBVATORibbonTab = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.adxOBVATORibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.rbtnRunAddIn = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator1 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.adxRibbonBox = New AddinExpress.MSO.ADXRibbonBox(Me.components)
        Me.rbtnInfo = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnHelp = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnOptions = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.adxOBVATOMenu = New AddinExpress.MSO.ADXOlExplorerMainMenu(Me.components)
        Me.adxPopupOBVATO = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.mbtnRunAddIn = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.adxOutlookEvents = New AddinExpress.MSO.ADXOutlookAppEvents(Me.components)
        '
        'adxOBVATORibbonTab
        '
        Me.adxOBVATORibbonTab.Caption = "DranoNia"
        Me.adxOBVATORibbonTab.Controls.Add(Me.adxOBVATORibbonGroup)
        Me.adxOBVATORibbonTab.Id = "DranoNia"
        Me.adxOBVATORibbonTab.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.adxOBVATORibbonTab.Shared = True
        '
        'adxOBVATORibbonGroup
        '
        Me.adxOBVATORibbonGroup.Caption = "EM 2012-Planer"
        Me.adxOBVATORibbonGroup.Controls.Add(Me.rbtnRunAddIn)
        Me.adxOBVATORibbonGroup.Controls.Add(Me.AdxRibbonSeparator1)
        Me.adxOBVATORibbonGroup.Controls.Add(Me.adxRibbonBox)
        Me.adxOBVATORibbonGroup.Id = "adxRibbonGroupEMPlaner"
        Me.adxOBVATORibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.adxOBVATORibbonGroup.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.adxOBVATORibbonGroup.Shared = True
        '
        'rbtnRunAddIn
        '
        Me.rbtnRunAddIn.Caption = "EM 2012-Planer aufrufen"
        Me.rbtnRunAddIn.Id = "rbtnRunAddIn"
        Me.rbtnRunAddIn.ImageMso = "CopyToPersonalCalendar"
        Me.rbtnRunAddIn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnRunAddIn.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.rbtnRunAddIn.ScreenTip = "EM-Termine eintragen"
        Me.rbtnRunAddIn.Size = AddinExpress.MSO.ADXRibbonXControlSize.RibbonControlSizeLarge
        Me.rbtnRunAddIn.SuperTip = "Es wird ein Dialog geöffnet, über den Sie festlegen können, welche Termine der EM" & _
            " 2012 in den Kalender eingetragen werden sollen..."
        '
        'AdxRibbonSeparator1
        '
        Me.AdxRibbonSeparator1.Id = "adxRibbonSeparator_75d6dc0cf5a146308e86e1b30e3f1ec1"
        Me.AdxRibbonSeparator1.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        '
        'adxRibbonBox
        '
        Me.adxRibbonBox.BoxStyle = AddinExpress.MSO.ADXRibbonXBoxStyle.Vertical
        Me.adxRibbonBox.Controls.Add(Me.rbtnInfo)
        Me.adxRibbonBox.Controls.Add(Me.rbtnHelp)
        Me.adxRibbonBox.Controls.Add(Me.rbtnOptions)
        Me.adxRibbonBox.Id = "adxRibbonBox_8432cdcd451067fc9809d8e0e38f5ed8"
        Me.adxRibbonBox.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        '
        'rbtnInfo
        '
        Me.rbtnInfo.Caption = "Info"
        Me.rbtnInfo.Id = "rbtnInfo"
        Me.rbtnInfo.ImageMso = "Info"
        Me.rbtnInfo.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnInfo.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.rbtnInfo.ScreenTip = "Infos zum Add-In anzeigen"
        '
        'rbtnHelp
        '
        Me.rbtnHelp.Caption = "Hilfe"
        Me.rbtnHelp.Id = "rbtnHelp"
        Me.rbtnHelp.ImageMso = "WorkflowPending"
        Me.rbtnHelp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnHelp.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.rbtnHelp.ScreenTip = "Hilfe zum Add-In anzeigen"
        '
        'rbtnOptions
        '
        Me.rbtnOptions.Caption = "Optionen"
        Me.rbtnOptions.Id = "rbtnOptions"
        Me.rbtnOptions.ImageMso = "PropertySheet"
        Me.rbtnOptions.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnOptions.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.rbtnOptions.ScreenTip = "Einstellungen des Add-Ins ändern"
        '
        'adxOBVATOMenu
        '
        Me.adxOBVATOMenu.CommandBarName = "Menu Bar"
        Me.adxOBVATOMenu.CommandBarTag = "91968e80-cddb-4315-bc5a-90a50c5dafda"
        Me.adxOBVATOMenu.Controls.Add(Me.adxPopupOBVATO)
        Me.adxOBVATOMenu.Temporary = True
        Me.adxOBVATOMenu.UpdateCounter = 17
        Me.adxOBVATOMenu.UseForRibbon = True
        '
        'adxPopupOBVATO
        '
        Me.adxPopupOBVATO.BeforeID = 30010
        Me.adxPopupOBVATO.Caption = "DranoNia"
        Me.adxPopupOBVATO.Controls.Add(Me.mbtnRunAddIn)
        Me.adxPopupOBVATO.ControlTag = "aaaaaaaa-bbbb-cccc-dddd-eeeeeeeeeeee"
        Me.adxPopupOBVATO.OlExplorerItemTypes = CType(3, AddinExpress.MSO.ADXOlExplorerItemTypes)
        Me.adxPopupOBVATO.OlInspectorItemTypes = CType(514, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.adxPopupOBVATO.Temporary = True
        Me.adxPopupOBVATO.TooltipText = "DranoNia Add-Ins aufrufen..."
        Me.adxPopupOBVATO.UpdateCounter = 23
        '
        'mbtnRunAddIn
        '
        Me.mbtnRunAddIn.BeginGroup = True
        Me.mbtnRunAddIn.Caption = "EM 2012-Planer..."
        Me.mbtnRunAddIn.ControlTag = "b796b2f5-f4d0-47b9-9d15-b6a6178a8606"
        Me.mbtnRunAddIn.FaceID = 4214
        Me.mbtnRunAddIn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.mbtnRunAddIn.OlExplorerItemTypes = CType(3, AddinExpress.MSO.ADXOlExplorerItemTypes)
        Me.mbtnRunAddIn.OlInspectorItemTypes = CType(514, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.mbtnRunAddIn.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.mbtnRunAddIn.Temporary = True
        Me.mbtnRunAddIn.TooltipText = "Termine der EM-Spiele in Kalender eintragen"
        Me.mbtnRunAddIn.UpdateCounter = 48
        '
        'AddinModule
        '
        Me.AddinName = "DranoNia Publishing · EM-Planer 2012"
        Me.Namespace = "DranoNiaAddIns"
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook

    End Sub

#End Region

#Region "Add-in Express embedded code"
#Region " Add-in Express automatic code "
    ' Required by Add-in Express - do not modify
    ' the methods within this region

    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        ' Created on demand, so a caller gets a container even if InitializeComponent has not run
        ' yet.
        If components Is Nothing Then
            components = New System.ComponentModel.Container
        End If
        Return components
    End Function

    ''' <summary>
    ''' Called by COM registration, which hands the type to Add-in Express to write the add-in's
    ''' registry entries. AddinUnregister does the reverse.
    ''' </summary>
    <System.Runtime.InteropServices.ComRegisterFunctionAttribute()> _
    Public Shared Sub AddinRegister(ByVal t As System.Type)
        AddinExpress.MSO.ADXAddinModule.ADXRegister(t)
    End Sub

    <System.Runtime.InteropServices.ComUnregisterFunctionAttribute()> _
    Public Shared Sub AddinUnregister(ByVal t As System.Type)
        AddinExpress.MSO.ADXAddinModule.ADXUnregister(t)
    End Sub

    Public Overrides Sub UninstallControls()
        MyBase.UninstallControls()
    End Sub

#End Region

    Public ReadOnly Property OutlookApp() As Microsoft.Office.Interop.Outlook._Application
        Get
            ' The cast holds because SupportedApps limits the host to Outlook.
            Return DirectCast(Me.HostApplication, _Application)
        End Get
    End Property

    Private Sub AddinModule_AddinInitialize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AddinInitialize
        On Error Resume Next

        gobjApplication = Me.OutlookApp
        gobjOutlook = Me.OutlookApp
        gstrProgID = GetProgID()
        ' A HostBitness of 0 gives "/32"; any other value gives "/64".
        gstrOffBitness = IIf(Me.HostBitness = CType(0, AddinExpress.MSO.ADXHostBitness), "/32", "/64")

        Dim strValue As String = AppDataPath()

        ' GetSetting reads the current user's VB settings under DranoNia\OlEMPlaner2012. Val turns
        ' "1" into 1 and any non-numeric text into 0.
        strValue = GetSetting(appName:="DranoNia", section:="OlEMPlaner2012", key:="CurrLang", [Default]:="0")
        CurrLang = Val(strValue)

        strValue = GetSetting(appName:="DranoNia", section:="OlEMPlaner2012", key:="DoProto", [Default]:="0")
        ' Only the exact text "1" turns DoProto on. "true" or "yes" leave it off.
        DoProto = (strValue = "1")

        GetTitleText()

        GlobalResources.InitGlobalResources()

        modKrypton.InitKryptonStuff()
        modLicense.InitLICChecker()

        GetTitleText()

        ' InitRDOs receives the add-in's base directory and is the last step, after licensing is
        ' set up.
        Call InitRDOs(AppDomain.CurrentDomain.BaseDirectory, Nothing)
    End Sub

    Private Sub AddinModule_AddinStartupComplete(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AddinStartupComplete
        Dim cbMenu As Microsoft.Office.Core.CommandBar = Nothing
        Dim ctrlPopup As Microsoft.Office.Core.CommandBarControl = Nothing
        Dim cbPopup As Microsoft.Office.Core.CommandBarPopup = Nothing

        On Error Resume Next
        ' Versions above 12 use the ribbon tab, so the legacy popup is hidden. Version 12 and
        ' below get the classic menu bar instead.
        If GetApplicationVersion() > 12 Then
            adxPopupOBVATO.Visible = False
        Else

            'get the new commandbar
            cbMenu = gobjOutlook.ActiveExplorer.CommandBars("Menu Bar")
            For Each ctrlPopup In cbMenu.Controls
                ' An "DranoNia" popup whose tag differs from this module's own ControlTag belongs
                ' to another add-in. Our button is added into it rather than creating a second
                ' popup.
                If (ctrlPopup.Caption = "DranoNia") And (ctrlPopup.Tag <> "aaaaaaaa-bbbb-cccc-dddd-eeeeeeeeeeee") Then
                    cbPopup = DirectCast(ctrlPopup, Microsoft.Office.Core.CommandBarPopup)
                    objMenuButton = DirectCast(cbPopup.Controls.Add(Type:=Microsoft.Office.Core.MsoControlType.msoControlButton), Microsoft.Office.Core.CommandBarButton)
                    With objMenuButton
                        .Caption = txtProgname & "..."
                        .Style = Microsoft.Office.Core.MsoButtonStyle.msoButtonIconAndCaption
                        .FaceId = 4214
                        .BeginGroup = False
                        .Tag = txtMailslotID
                        ' "!<ProgID>" routes the click to the COM add-in with this ProgID, even
                        ' though the button lives in another add-in's popup.
                        .OnAction = "!<" & gstrProgID & ">"
                    End With
                    Exit For
                End If
            Next
            ' Our own popup is shown only when no foreign "DranoNia" popup was found, or when
            ' adding the button failed.
            If objMenuButton Is Nothing Then
                adxPopupOBVATO.Visible = True
            End If

            ' Releases the runtime wrappers of the menu objects used in the scan. objMenuButton is
            ' kept because its Click event is still needed.
            If ctrlPopup IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ctrlPopup)
            If cbPopup IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(cbPopup)
            If cbMenu IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(cbMenu)
        End If

        GetTitleText()
    End Sub

    Private Sub AddinModule_AddinBeginShutdown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AddinBeginShutdown
        On Error Resume Next

        ' Licence checker and Redemption state are reset before their COM objects are released and
        ' the globals cleared.
        ResetLICChecker()
        ResetRDOs()

        If objMenuButton IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objMenuButton)
        If gobjRDOUtils IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(gobjRDOUtils)
        If gobjRDO IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(gobjRDO)

        gobjOutlook = Nothing
        gobjApplication = Nothing
        gobjAssy = Nothing
    End Sub

    Private Sub AddinModule_AddinFinalize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AddinFinalize
        On Error Resume Next

        ' Forces a collection so released COM wrappers are finalized before Outlook unloads the
        ' add-in.
        GC.Collect()
    End Sub

    Private Sub AddinModule_OnRibbonBeforeLoad(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXRibbonBeforeLoadEventArgs) Handles Me.OnRibbonBeforeLoad
        On Error Resume Next

        ' Shared ribbon controls use the "shared" namespace prefix. Rewriting it in both positions
        ' moves them into the OBVATO namespace, so a qualified id like shared:DranoNia becomes
        ' OBVATO:DranoNia.
        e.Xml = Replace(e.Xml, "shared:", "OBVATO:")
        e.Xml = Replace(e.Xml, ":shared", ":OBVATO")
    End Sub

    Private Sub rbtnRunAddIn_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnRunAddIn.OnClick
        ' The ribbon button reuses the menu handler, so both entry points run the same licence
        ' check and dialog.
        mbtnRunAddIn_Click(mbtnRunAddIn)
    End Sub

    Private Sub rbtnHelp_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnHelp.OnClick
        ShowHelp()
    End Sub

    Private Sub rbtnInfo_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnInfo.OnClick
        ShowInfo()
    End Sub

    Private Sub rbtnOptions_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnOptions.OnClick
        On Error Resume Next

        CheckLicenses()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The same planner form opens with its planner page hidden and the options page selected.
        ' It is disposed once the modal dialog closes.
        With New frmEMPlaner
            .pgPlaner.Visible = False
            .regMain.SelectedPage = .pgOptions
            .ShowDialog()
            .Dispose()
        End With

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub objMenuButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles objMenuButton.Click
        On Error Resume Next

        ' A click on the button in the other add-in's popup runs the same handler as the ribbon
        ' and menu buttons.
        mbtnRunAddIn_Click(mbtnRunAddIn)
    End Sub

    Private Sub mbtnRunAddIn_Click(ByVal sender As Object) Handles mbtnRunAddIn.Click
        On Error Resume Next

        CheckLicenses()
        ' DoEvents lets Outlook handle pending messages, so the wait cursor shows before the form
        ' starts loading.
        DoEvents()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        DoEvents()

        With New frmEMPlaner
            .ShowDialog()
            .Dispose()
        End With

        DoEvents()
        Windows.Forms.Cursor.Current = Cursors.Default
        DoEvents()
    End Sub

    ''' <summary>
    ''' Every reminder is logged. Only those whose caption contains "EM-Spiel" may be mailed, and
    ''' only when both an address and the SendMail option are set.
    ''' </summary>
    Private Sub adxOutlookEvents_ReminderFire(ByVal sender As Object, ByVal reminderObj As Object) Handles adxOutlookEvents.ReminderFire
        On Error Resume Next

        Dim rdoMailItem As Redemption.RDOMail
        With CType(reminderObj, Outlook.Reminder)
            WriteLOG("! Reminder: " & .Caption)
            ' InStr returns the match position, and 0 (no match) counts as False, so "Anstoß
            ' EM-Spiel" matches but "Meeting" does not.
            If InStr(.Caption, "EM-Spiel") Then
                Dim strTo As String = GetSetting(appName:="DranoNia", section:="OlEMPlaner2012", key:="SendMailAdr", [Default]:="")

                ' An empty address skips the mail entirely, so the reminder stays as a normal
                ' Outlook reminder.
                If strTo = "" Then GoTo Done
                ' The planner's option "SendMail" (cbSendMail) must be on as well.
                If GetSetting(appName:="DranoNia", section:="OlEMPlaner2012", key:="SendMail", [Default]:="0") <> "1" Then GoTo Done

                WriteLOG("ReminderMail for " & .Caption & " to: " & strTo)
                Err.Clear()
                ' Err is cleared first, so the later Err.Number test reflects only creating,
                ' filling and sending the mail. With Resume Next, a failure in any of those steps
                ' leaves a nonzero number.
                rdoMailItem = gobjRDO.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderOutbox).Items.Add(Outlook.OlItemType.olMailItem)

                rdoMailItem.To = strTo
                rdoMailItem.Subject = "Erinnerung an " & .Caption
                rdoMailItem.Body = vbCrLf & "Erinnerungsmail von " & txtTitel & "..."
                rdoMailItem.Send()

                ' The reminder is dismissed once the mail is sent, so it does not also pop up in
                ' Outlook. If the mail could not be sent, the reminder shows.
                If Err.Number = 0 Then .Dismiss()
            End If
            DoEvents()
        End With
Done:
        ' Reached both after the mail path and through GoTo Done when the address or option is
        ' missing.
        DoEvents()

    End Sub
#End Region
End Class
