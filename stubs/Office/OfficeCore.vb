' Stand-in for the Office object model (office.dll, namespace Microsoft.Office.Core): the classic
' command bars of an Outlook explorer (CommandBars, CommandBar, CommandBarControls, CommandBarControl,
' CommandBarPopup, CommandBarButton with its Click event), the COM add-in list (COMAddIns, COMAddIn)
' and the enums the add-in names, with Office's numeric values.
' Written from the add-in's calls; a host shows the controls and calls Execute when a user clicks one.

Namespace Microsoft.Office.Core

    Public Enum MsoControlType
        msoControlButton = 1
        msoControlPopup = 10
    End Enum

    Public Enum MsoButtonStyle
        msoButtonIconAndCaption = 3
    End Enum

    ''' <summary>The command bars of one window, by name ("Menu Bar" is always there).</summary>
    Public Class CommandBars
        Private ReadOnly mBars As New List(Of CommandBar) From {New CommandBar With {.Name = "Menu Bar"}}

        Default Public ReadOnly Property Item(ByVal index As Object) As CommandBar
            Get
                If TypeOf index Is String Then Return mBars.Find(Function(b) b.Name = CStr(index))
                Return mBars(CInt(index) - 1)
            End Get
        End Property
    End Class

    Public Class CommandBar
        Public Property Name As String
        Public ReadOnly Property Controls As New CommandBarControls
    End Class

    ''' <summary>The controls of a command bar or popup, in the order they were added.</summary>
    Public Class CommandBarControls
        Implements IEnumerable
        Private ReadOnly mItems As New List(Of CommandBarControl)

        ''' <summary>A new button (msoControlButton) or popup (msoControlPopup) at the end.</summary>
        Public Function Add(Optional ByVal [Type] As Object = MsoControlType.msoControlButton) As CommandBarControl
            Dim ctrl As CommandBarControl
            If CInt([Type]) = MsoControlType.msoControlPopup Then ctrl = New CommandBarPopup Else ctrl = New CommandBarButton
            ctrl.Parent = Me
            mItems.Add(ctrl)
            Return ctrl
        End Function

        Friend Sub Remove(ByVal ctrl As CommandBarControl)
            mItems.Remove(ctrl)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class CommandBarControl
        Friend Parent As CommandBarControls
        Public Property Caption As String = ""
        Public Property Tag As String = ""
        Public Property TooltipText As String = ""
        Public Property BeginGroup As Boolean
        Public Property Visible As Boolean = True

        ''' <summary>What a user's click does (the host calls it).</summary>
        Public Overridable Sub Execute()
        End Sub

        Public Sub Delete()
            If Parent IsNot Nothing Then Parent.Remove(Me)
            Parent = Nothing
        End Sub
    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl
        Public ReadOnly Property Controls As New CommandBarControls
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl
        Public Property Style As MsoButtonStyle
        Public Property FaceId As Integer
        Public Property OnAction As String = ""

        Public Event Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)

        ''' <summary>Raises Click, as Outlook does when the user clicks the button.</summary>
        Public Overrides Sub Execute()
            Dim cancelDefault As Boolean = False
            RaiseEvent Click(Me, cancelDefault)
        End Sub
    End Class

    ''' <summary>The COM add-ins the host has loaded (Application.COMAddIns).</summary>
    Public Class COMAddIns
        Inherits System.Collections.ObjectModel.Collection(Of COMAddIn)
    End Class

    Public Class COMAddIn
        Public Property Description As String
        Public Property ProgId As String
        Public Property Guid As String
        Public Property Connect As Boolean
        ''' <summary>The add-in's own object.</summary>
        Public Property [Object] As Object
    End Class

End Namespace
