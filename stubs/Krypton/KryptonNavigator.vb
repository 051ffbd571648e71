' Stand-in for the Krypton Navigator (not the real library): KryptonNavigator as a TabControl
' that shows its visible KryptonPages as tabs. Selecting a page raises Selecting
' (KryptonPageCancelEventArgs: Item, Index, Cancel); a page that is not visible is never selected
' (setting SelectedPage to a hidden page keeps the current one, hiding the selected page selects a
' visible one). Bar/Button/ToolTips/StateNormal values are only kept.
Imports System.ComponentModel
Imports ComponentFactory.Krypton.Toolkit

Namespace ComponentFactory.Krypton.Navigator

    ''' <summary>
    ''' In this stub the navigator is built on TabControl and its pages on TabPage, so it also has
    ''' TabControl's TabPages, SelectedTab and events. Krypton's own KryptonNavigator and
    ''' KryptonPage are separate controls that derive from neither of these.
    ''' </summary>
    Public Class KryptonNavigator
        Inherits TabControl
        Implements ISupportInitialize
        Private m_Syncing As Boolean
        Private m_Leaving As KryptonPage ' while Selecting runs, Krypton still shows the page being left as SelectedPage
        Public ReadOnly Property Pages As KryptonPageCollection
        Public ReadOnly Property Bar As New NavigatorBar
        Public ReadOnly Property Button As New NavigatorButton
        Public ReadOnly Property ToolTips As New NavigatorToolTips
        Public ReadOnly Property StateNormal As New PaletteState
        Public Property AllowPageReorder As Boolean
        Public Property AllowTabFocus As Boolean
        Public Property UseMnemonic As Boolean
        Public Shadows Event Selecting As EventHandler(Of KryptonPageCancelEventArgs)

        Public Sub New()
            Pages = New KryptonPageCollection(Me)
        End Sub

        Public Property SelectedPage As KryptonPage
            Get
                If m_Leaving IsNot Nothing Then Return m_Leaving
                ' Mono can keep a stale index after the tabs were cleared.
                If MyBase.SelectedIndex < 0 OrElse MyBase.SelectedIndex >= TabPages.Count Then Return Nothing
                Return TryCast(SelectedTab, KryptonPage)
            End Get
            Set(ByVal value As KryptonPage)
                If value Is Nothing OrElse Not value.Visible OrElse Not TabPages.Contains(value) Then Return
                SelectedTab = value
            End Set
        End Property

        ''' <summary>Index of the selected page in Pages (hidden pages count too).</summary>
        Public Shadows Property SelectedIndex As Integer
            Get
                Return Pages.IndexOf(SelectedPage)
            End Get
            Set(ByVal value As Integer)
                If value >= 0 And value < Pages.Count Then SelectedPage = Pages(value)
            End Set
        End Property

        Protected Overrides Sub OnDeselecting(ByVal e As TabControlCancelEventArgs)
            MyBase.OnDeselecting(e)
            If Not m_Syncing AndAlso Not e.Cancel Then m_Leaving = TryCast(e.TabPage, KryptonPage)
        End Sub

        Protected Overrides Sub OnSelecting(ByVal e As TabControlCancelEventArgs)
            If Not m_Syncing AndAlso e.Action = TabControlAction.Selecting AndAlso TypeOf e.TabPage Is KryptonPage Then
                Dim pe As New KryptonPageCancelEventArgs(DirectCast(e.TabPage, KryptonPage), Pages.IndexOf(DirectCast(e.TabPage, KryptonPage)))
                RaiseEvent Selecting(Me, pe)
                e.Cancel = pe.Cancel
            End If
            m_Leaving = Nothing
            MyBase.OnSelecting(e)
        End Sub

        ''' <summary>Shows the visible pages as tabs, keeping the selection on a visible page.</summary>
        Friend Sub SyncPages()
            Dim sel As KryptonPage = SelectedPage
            m_Syncing = True
            TabPages.Clear()
            For Each p As KryptonPage In Pages
                If p.Visible Then TabPages.Add(p)
            Next
            If sel IsNot Nothing AndAlso TabPages.Contains(sel) Then
                SelectedTab = sel
            ElseIf TabPages.Count > 0 Then
                SelectedTab = TabPages(0)
            End If
            m_Syncing = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A page of the navigator; Visible = False removes its tab.</summary>
    Public Class KryptonPage
        Inherits TabPage
        Implements ISupportInitialize
        Private m_Visible As Boolean = True
        Friend Owner As KryptonNavigator
        Public Property AutoHiddenSlideSize As Size
        Public Property Flags As Integer
        Public Property LastVisibleSet As Boolean = True
        Public Property ToolTipTitle As String
        Public Property UniqueName As String

        Public Shadows Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                m_Visible = value
                LastVisibleSet = value
                If Owner IsNot Nothing Then Owner.SyncPages()
            End Set
        End Property

        Public Property ToolTipBody As String
            Get
                Return ToolTipText
            End Get
            Set(ByVal value As String)
                ToolTipText = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class KryptonPageCollection
        Inherits ObjectModel.Collection(Of KryptonPage)
        Private ReadOnly m_Owner As KryptonNavigator

        Friend Sub New(ByVal owner As KryptonNavigator)
            m_Owner = owner
        End Sub

        Public Sub AddRange(ByVal pages As KryptonPage())
            For Each p As KryptonPage In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As KryptonPage)
            MyBase.InsertItem(index, item)
            item.Owner = m_Owner
            m_Owner.SyncPages()
        End Sub
    End Class

    Public Class KryptonPageCancelEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Item As KryptonPage
        Public ReadOnly Property Index As Integer

        Public Sub New(ByVal page As KryptonPage, ByVal index As Integer)
            Item = page
            Me.Index = index
        End Sub
    End Class

    Public Class NavigatorBar
        Public Property TabBorderStyle As TabBorderStyle
    End Class

    Public Class NavigatorButton
        Public ReadOnly Property ButtonSpecs As New ButtonSpecCollection(Nothing)
        Public Property ButtonDisplayLogic As ButtonDisplayLogic
        Public Property CloseButtonDisplay As ButtonDisplay
        Public Property ContextButtonDisplay As ButtonDisplay
    End Class

    Public Class NavigatorToolTips
        Public Property AllowButtonSpecToolTips As Boolean
    End Class

End Namespace
