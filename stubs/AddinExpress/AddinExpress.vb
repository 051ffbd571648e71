' Stand-in for Add-in Express for Office (namespace AddinExpress.MSO): the add-in module base class,
' the ribbon and command-bar components the designer code sets up, ADXOutlookAppEvents and the enums.
' Written from the add-in's calls. What the framework does for the host is done here for real: the
' host calls OnConnection/OnStartupComplete, GetCustomUI (the ribbon XML built from the module's
' ribbon components, after OnRibbonBeforeLoad), OnRibbonClick(id), OnBeginShutdown/OnDisconnection.
' On Outlook 12 and older the module's command-bar popups go into the explorer's "Menu Bar".
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Outlook = Microsoft.Office.Interop.Outlook

Namespace AddinExpress.MSO

    Public Enum ADXOfficeHostApp
        ohaOutlook = 1
    End Enum

    ''' <summary>Bitness of the host process: 0 is 32 bit.</summary>
    Public Enum ADXHostBitness
        Bits32 = 0
        Bits64 = 1
    End Enum

    <Flags> Public Enum ADXRibbons
        msrOutlookExplorer = 1
    End Enum

    Public Enum ADXRibbonXControlSize
        RibbonControlSizeRegular = 0
        RibbonControlSizeLarge = 1
    End Enum

    Public Enum ADXRibbonXBoxStyle
        Horizontal = 0
        Vertical = 1
    End Enum

    ''' <summary>The button styles, with the values of Office's MsoButtonStyle.</summary>
    Public Enum ADXMsoButtonStyle
        adxMsoButtonIconAndCaption = 3
    End Enum

    ''' <summary>Outlook window item types a command-bar control shows for (bit flags).</summary>
    <Flags> Public Enum ADXOlExplorerItemTypes
        Mail = 1
        Appointment = 2
    End Enum

    <Flags> Public Enum ADXOlInspectorItemTypes
        Mail = 1
        Appointment = 2
    End Enum

    Public Interface IRibbonControl
        ReadOnly Property Id As String
    End Interface

    Public Class ADXRibbonBeforeLoadEventArgs
        Inherits EventArgs
        ''' <summary>The ribbon XML the host will load; a handler may change it.</summary>
        Public Property Xml As String
    End Class

    Public Class ADXAddinModule
        Inherits Component

        Public Const RibbonNamespace As String = "http://schemas.microsoft.com/office/2009/07/customui"
        Private mAddIn As COMAddIn

        Public Event AddinInitialize As EventHandler
        Public Event AddinStartupComplete As EventHandler
        Public Event AddinBeginShutdown As EventHandler
        Public Event AddinFinalize As EventHandler
        Public Event OnRibbonBeforeLoad(ByVal sender As Object, ByVal e As ADXRibbonBeforeLoadEventArgs)

        Public Property AddinName As String
        ''' <summary>The namespace URI that the "shared" prefix of Shared ribbon controls stands for.</summary>
        Public Property [Namespace] As String
        Public Property SupportedApps As ADXOfficeHostApp
        Public ReadOnly Property HostApplication As Object

        Public ReadOnly Property HostBitness As ADXHostBitness
            Get
                Return If(IntPtr.Size = 8, ADXHostBitness.Bits64, ADXHostBitness.Bits32)
            End Get
        End Property

        Public Overridable Function GetContainer() As IContainer
            Return Container
        End Function

        ''' <summary>There is no COM registry here: a host finds the module by its ProgId attribute.</summary>
        Public Shared Sub ADXRegister(ByVal t As Type)
        End Sub

        ''' <summary>
        ''' Empty as well, whereas Add-in Express's unregistration removes the add-in's registration
        ''' entries.
        ''' </summary>
        Public Shared Sub ADXUnregister(ByVal t As Type)
        End Sub

        ''' <summary>Removes the command-bar controls the module put into the host's command bars.</summary>
        Public Overridable Sub UninstallControls()
            For Each ctrl As ADXCommandBarControl In Parts(Of ADXOlExplorerMainMenu)().SelectMany(Function(m) m.Controls)
                ctrl.Uninstall()
            Next
        End Sub

        Private Function Parts(Of T)() As IEnumerable(Of T)
            Dim c As IContainer = GetContainer()
            If c Is Nothing Then Return Enumerable.Empty(Of T)()
            Return c.Components.OfType(Of T)()
        End Function

        Private ReadOnly Property App As Outlook._Application
            Get
                Return TryCast(HostApplication, Outlook._Application)
            End Get
        End Property

#Region "Called by the host"
        ''' <summary>The host loads the add-in: registers it in COMAddIns, connects the application
        ''' events, raises AddinInitialize.</summary>
        Public Sub OnConnection(ByVal application As Object)
            _HostApplication = application
            If App IsNot Nothing Then
                Dim pa As ProgIdAttribute = Attribute.GetCustomAttribute(Me.GetType(), GetType(ProgIdAttribute))
                Dim progId As String = If(pa Is Nothing, Me.GetType().FullName, pa.Value)
                mAddIn = App.COMAddIns.FirstOrDefault(Function(a) a.ProgId = progId)
                If mAddIn Is Nothing Then
                    mAddIn = New COMAddIn With {.ProgId = progId, .Guid = "{" & UCase(Me.GetType().GUID.ToString()) & "}"}
                    App.COMAddIns.Add(mAddIn)
                End If
                mAddIn.Description = AddinName
                mAddIn.Connect = True
                mAddIn.Object = Me
                For Each ev As ADXOutlookAppEvents In Parts(Of ADXOutlookAppEvents)()
                    ev.ConnectTo(App)
                Next
            End If
            RaiseEvent AddinInitialize(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The host has started: on Outlook 12 and older the command-bar popups go into the
        ''' explorer's command bar (hidden until Visible is set), then AddinStartupComplete.</summary>
        Public Sub OnStartupComplete()
            If App IsNot Nothing AndAlso Val(App.Version) <= 12 Then
                For Each menu As ADXOlExplorerMainMenu In Parts(Of ADXOlExplorerMainMenu)()
                    Dim bar As CommandBar = App.ActiveExplorer().CommandBars(menu.CommandBarName)
                    If bar Is Nothing Then Continue For
                    For Each ctrl As ADXCommandBarControl In menu.Controls
                        ctrl.Install(bar.Controls)
                    Next
                Next
            End If
            RaiseEvent AddinStartupComplete(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The ribbon XML (customUI 2009/07) from the module's ribbon tabs, after
        ''' OnRibbonBeforeLoad. Shared controls carry idQ="shared:Id".</summary>
        Public Function GetCustomUI() As String
            Dim ui As XNamespace = RibbonNamespace
            Dim tabs As New XElement(ui + "tabs", Parts(Of ADXRibbonTab)().Select(Function(t) t.ToXml(ui)))
            Dim root As New XElement(ui + "customUI", New XAttribute(XNamespace.Xmlns + "shared", [Namespace]),
                                     New XElement(ui + "ribbon", tabs))
            Dim e As New ADXRibbonBeforeLoadEventArgs With {.Xml = root.ToString()}
            RaiseEvent OnRibbonBeforeLoad(Me, e)
            Return e.Xml
        End Function

        ''' <summary>The ribbon's onAction callback: raises OnClick of the button with that id.</summary>
        Public Sub OnRibbonClick(ByVal controlId As String)
            Dim btn As ADXRibbonButton = Parts(Of ADXRibbonButton)().FirstOrDefault(Function(b) b.Id = controlId)
            If btn Is Nothing Then Throw New ArgumentException("Kein Ribbon-Button mit der Id " & controlId)
            btn.RaiseOnClick()
        End Sub

        Public Sub OnBeginShutdown()
            RaiseEvent AddinBeginShutdown(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The host unloads the add-in: removes its controls, disconnects the application
        ''' events, raises AddinFinalize.</summary>
        Public Sub OnDisconnection()
            UninstallControls()
            For Each ev As ADXOutlookAppEvents In Parts(Of ADXOutlookAppEvents)()
                ev.ConnectTo(Nothing)
            Next
            If mAddIn IsNot Nothing Then
                mAddIn.Connect = False
                mAddIn.Object = Nothing
            End If
            RaiseEvent AddinFinalize(Me, EventArgs.Empty)
            _HostApplication = Nothing
        End Sub
#End Region
    End Class

#Region "Ribbon"
    ''' <summary>Base of the ribbon components; the XML element is named after the class
    ''' (ADXRibbonTab -> tab, ADXRibbonGroup -> group, ...).</summary>
    Public MustInherit Class ADXRibbonControl
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Id As String
        Public Property Caption As String
        ''' <summary>
        ''' Not read when building the XML, so every tab goes into the one ribbon the host shows;
        ''' Add-in Express places a control only on the ribbons this flag set lists.
        ''' </summary>
        Public Property Ribbons As ADXRibbons
        Public Property [Shared] As Boolean
        Public Property ImageTransparentColor As Color
        Public ReadOnly Property Controls As New List(Of ADXRibbonControl)

        Friend Overridable Function ToXml(ByVal ui As XNamespace) As XElement
            Dim x As New XElement(ui + LCase(Me.GetType().Name.Substring("ADXRibbon".Length)))
            If [Shared] Then x.SetAttributeValue("idQ", "shared:" & Id) Else x.SetAttributeValue("id", Id)
            x.SetAttributeValue("label", Caption)
            For Each c As ADXRibbonControl In Controls
                x.Add(c.ToXml(ui))
            Next
            Return x
        End Function
    End Class

    Public Class ADXRibbonTab
        Inherits ADXRibbonControl
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonGroup
        Inherits ADXRibbonControl
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonSeparator
        Inherits ADXRibbonControl
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonBox
        Inherits ADXRibbonControl
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property BoxStyle As ADXRibbonXBoxStyle

        Friend Overrides Function ToXml(ByVal ui As XNamespace) As XElement
            Dim x As XElement = MyBase.ToXml(ui)
            x.SetAttributeValue("boxStyle", LCase(BoxStyle.ToString()))
            Return x
        End Function
    End Class

    Public Class ADXRibbonButton
        Inherits ADXRibbonControl
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property ImageMso As String
        Public Property ScreenTip As String
        Public Property SuperTip As String
        Public Property Size As ADXRibbonXControlSize

        Public Event OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean)

        Friend Overrides Function ToXml(ByVal ui As XNamespace) As XElement
            Dim x As XElement = MyBase.ToXml(ui)
            x.SetAttributeValue("imageMso", ImageMso)
            x.SetAttributeValue("size", If(Size = ADXRibbonXControlSize.RibbonControlSizeLarge, "large", "normal"))
            x.SetAttributeValue("screentip", ScreenTip)
            x.SetAttributeValue("supertip", SuperTip)
            x.SetAttributeValue("onAction", "OnRibbonClick")
            Return x
        End Function

        Friend Sub RaiseOnClick()
            RaiseEvent OnClick(Me, New RibbonControl With {.Id = Id}, False)
        End Sub

        Private Class RibbonControl
            Implements IRibbonControl
            Public Property Id As String Implements IRibbonControl.Id
        End Class
    End Class
#End Region

#Region "Command bars (Outlook 12 and older)"
    Public Class ADXOlExplorerMainMenu
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>The explorer command bar the controls go into ("Menu Bar").</summary>
        Public Property CommandBarName As String
        Public Property CommandBarTag As String
        ''' <summary>
        ''' Temporary and UpdateCounter are not read here: OnDisconnection deletes every installed
        ''' control regardless, while Add-in Express keeps non-temporary controls between sessions
        ''' and re-creates them when UpdateCounter changes.
        ''' </summary>
        Public Property Temporary As Boolean
        Public Property UpdateCounter As Integer
        Public Property UseForRibbon As Boolean
        Public ReadOnly Property Controls As New List(Of ADXCommandBarControl)
    End Class

    Public MustInherit Class ADXCommandBarControl
        Inherits Component
        Private mVisible As Boolean
        ''' <summary>The Office control made from this component in the host's command bar.</summary>
        Protected OfficeControl As CommandBarControl

        Public Sub New(ByVal container As IContainer, ByVal visible As Boolean)
            container.Add(Me)
            mVisible = visible
        End Sub

        Public Property Caption As String
        Public Property ControlTag As String
        Public Property TooltipText As String
        Public Property BeforeID As Integer
        Public Property BeginGroup As Boolean
        Public Property Temporary As Boolean
        Public Property UpdateCounter As Integer
        Public Property ImageTransparentColor As Color
        ''' <summary>
        ''' OlExplorerItemTypes and OlInspectorItemTypes are stored but never read, so the control
        ''' shows whatever item type is selected; Add-in Express shows it only for the listed item
        ''' types.
        ''' </summary>
        Public Property OlExplorerItemTypes As ADXOlExplorerItemTypes
        Public Property OlInspectorItemTypes As ADXOlInspectorItemTypes

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                If OfficeControl IsNot Nothing Then OfficeControl.Visible = value
            End Set
        End Property

        Friend Overridable Sub Install(ByVal target As CommandBarControls)
            ' The control is always added at the end of target because BeforeID is not passed to
            ' Add; Add-in Express inserts it before the control with that ID.
            OfficeControl = target.Add(Type:=If(TypeOf Me Is ADXCommandBarPopup, MsoControlType.msoControlPopup, MsoControlType.msoControlButton))
            OfficeControl.Caption = Caption
            OfficeControl.Tag = ControlTag
            OfficeControl.TooltipText = TooltipText
            OfficeControl.BeginGroup = BeginGroup
            OfficeControl.Visible = mVisible
        End Sub

        Friend Sub Uninstall()
            If OfficeControl IsNot Nothing Then OfficeControl.Delete()
            OfficeControl = Nothing
        End Sub
    End Class

    ''' <summary>A popup menu; it stays hidden until Visible is set to True.</summary>
    Public Class ADXCommandBarPopup
        Inherits ADXCommandBarControl
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container, False)
        End Sub

        Public ReadOnly Property Controls As New List(Of ADXCommandBarControl)

        Friend Overrides Sub Install(ByVal target As CommandBarControls)
            MyBase.Install(target)
            For Each ctrl As ADXCommandBarControl In Controls
                ctrl.Install(DirectCast(OfficeControl, CommandBarPopup).Controls)
            Next
        End Sub
    End Class

    Public Class ADXCommandBarButton
        Inherits ADXCommandBarControl
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container, True)
        End Sub

        Public Property FaceID As Integer
        Public Property Style As ADXMsoButtonStyle

        Public Event Click(ByVal sender As Object)

        Friend Overrides Sub Install(ByVal target As CommandBarControls)
            MyBase.Install(target)
            Dim btn As CommandBarButton = DirectCast(OfficeControl, CommandBarButton)
            btn.FaceId = FaceID
            btn.Style = CType(Style, MsoButtonStyle)
            AddHandler btn.Click, AddressOf OfficeButton_Click
        End Sub

        Private Sub OfficeButton_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
            RaiseEvent Click(Me)
        End Sub
    End Class
#End Region

    ''' <summary>Outlook application events; ReminderFire is raised for each reminder Outlook fires.</summary>
    Public Class ADXOutlookAppEvents
        Inherits Component
        Private WithEvents mReminders As Outlook.Reminders

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Event ReminderFire(ByVal sender As Object, ByVal reminderObj As Object)

        Friend Sub ConnectTo(ByVal app As Outlook._Application)
            mReminders = If(app Is Nothing, Nothing, app.Reminders)
        End Sub

        Private Sub mReminders_ReminderFire(ByVal ReminderObject As Outlook.Reminder) Handles mReminders.ReminderFire
            RaiseEvent ReminderFire(Me, ReminderObject)
        End Sub
    End Class

End Namespace
