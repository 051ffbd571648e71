' The example host: does Outlook's part for the add-in and no more. It creates the Outlook stand-in
' application ("--version 12" makes it Outlook 12), loads the add-in by its ProgId, starts it, shows
' its ribbon (or on Outlook 12 and older the explorer's "Menu Bar") for a user to click, fires due
' reminders every 30 seconds, and shuts the add-in down when the window closes.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Module Program

    <STAThread>
    Sub Main(ByVal args As String())
        Dim olApp As New Outlook.Application
        Dim i As Integer = Array.IndexOf(args, "--version")
        If i >= 0 AndAlso i + 1 < args.Length Then olApp.Version = Val(args(i + 1)) & ".0.0.0"

        Dim addin As ADXAddinModule = CreateObject("TaltaNor.AddinModule")
        addin.OnConnection(olApp)
        addin.OnStartupComplete()
        System.Windows.Forms.Application.Run(New HostWindow(olApp, addin))
    End Sub

    ''' <summary>Outlook creates a COM add-in by its ProgId. There is no COM here, so the class is
    ''' looked up by its ProgId attribute (or full name) in the assembly the ProgId names, else in
    ''' the loaded assemblies.</summary>
    Public Function CreateObject(ByVal progId As String) As Object
        Dim candidates As IEnumerable(Of Assembly) = AppDomain.CurrentDomain.GetAssemblies().Where(Function(a) Not a.IsDynamic)
        Try
            candidates = {Assembly.Load(progId.Split("."c)(0))}
        Catch ex As IO.FileNotFoundException
        End Try
        For Each asm As Assembly In candidates
            For Each t As Type In asm.GetExportedTypes()
                Dim pa As ProgIdAttribute = Attribute.GetCustomAttribute(t, GetType(ProgIdAttribute))
                If (pa IsNot Nothing AndAlso pa.Value = progId) OrElse t.FullName = progId Then Return Activator.CreateInstance(t)
            Next
        Next
        Throw New COMException("Die Klasse " & progId & " ist nicht registriert.")
    End Function

End Module

Public Class HostWindow
    Inherits Form
    Private ReadOnly mApp As Outlook.Application
    Private ReadOnly mAddin As ADXAddinModule
    Private WithEvents tmrReminders As New System.Windows.Forms.Timer With {.Interval = 30000}

    Public Sub New(ByVal app As Outlook.Application, ByVal addin As ADXAddinModule)
        mApp = app
        mAddin = addin
        Text = "Outlook " & app.Version & " (Stand-in)"
        Size = New Size(640, 220)
        If Val(app.Version) > 12 Then ShowRibbon() Else ShowMenuBar()
    End Sub

    ''' <summary>The ribbon from the add-in's XML, read namespace-aware: tabs, groups, buttons.</summary>
    Private Sub ShowRibbon()
        Dim ui As XNamespace = ADXAddinModule.RibbonNamespace
        Dim tabs As New TabControl With {.Dock = DockStyle.Fill}
        For Each tab As XElement In XDocument.Parse(mAddin.GetCustomUI()).Descendants(ui + "tab")
            Dim page As New TabPage(tab.@label) With {.Name = ControlId(tab)}
            Dim groups As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
            For Each grp As XElement In tab.Elements(ui + "group")
                Dim box As New GroupBox With {.Text = grp.@label, .Name = ControlId(grp), .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
                Dim buttons As New FlowLayoutPanel With {.Location = New Point(3, 16), .AutoSize = True}
                For Each btn As XElement In grp.Descendants(ui + "button")
                    Dim b As New Button With {.Text = btn.@label, .Name = ControlId(btn), .AutoSize = True}
                    AddHandler b.Click, Sub(s, e) mAddin.OnRibbonClick(CType(s, Button).Name)
                    buttons.Controls.Add(b)
                Next
                box.Controls.Add(buttons)
                groups.Controls.Add(box)
            Next
            page.Controls.Add(groups)
            tabs.TabPages.Add(page)
        Next
        Controls.Add(tabs)
    End Sub

    ''' <summary>id, or the local part of idQ whose prefix must be declared.</summary>
    Private Shared Function ControlId(ByVal x As XElement) As String
        If x.@id IsNot Nothing Then Return x.@id
        Dim parts As String() = x.@idQ.Split(":"c)
        If x.GetNamespaceOfPrefix(parts(0)) Is Nothing Then Throw New Xml.XmlException("Undeclared prefix in idQ: " & x.@idQ)
        Return parts(1)
    End Function

    ''' <summary>The explorer's "Menu Bar" with its visible popups and buttons.</summary>
    Private Sub ShowMenuBar()
        Dim strip As New MenuStrip With {.Text = "Menu Bar"}
        For Each ctrl As CommandBarControl In mApp.ActiveExplorer().CommandBars("Menu Bar").Controls
            If ctrl.Visible Then strip.Items.Add(MenuItem(ctrl))
        Next
        MainMenuStrip = strip
        Controls.Add(strip)
    End Sub

    Private Function MenuItem(ByVal ctrl As CommandBarControl) As ToolStripMenuItem
        Dim item As New ToolStripMenuItem(ctrl.Caption) With {.ToolTipText = ctrl.TooltipText}
        If TypeOf ctrl Is CommandBarPopup Then
            For Each c As CommandBarControl In DirectCast(ctrl, CommandBarPopup).Controls
                If Not c.Visible Then Continue For
                If c.BeginGroup AndAlso item.DropDownItems.Count > 0 Then item.DropDownItems.Add(New ToolStripSeparator)
                item.DropDownItems.Add(MenuItem(c))
            Next
        Else
            AddHandler item.Click, Sub() ctrl.Execute()
        End If
        Return item
    End Function

    Private Sub HostWindow_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        tmrReminders_Tick(Nothing, Nothing)
        tmrReminders.Start()
    End Sub

    Private Sub tmrReminders_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrReminders.Tick
        mApp.Reminders.FireDue()
    End Sub

    Private Sub HostWindow_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        tmrReminders.Stop()
        mAddin.OnBeginShutdown()
        mAddin.OnDisconnection()
    End Sub

End Class
