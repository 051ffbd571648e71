' Stand-in for the Krypton Toolkit (not the real library): KryptonContextMenu and its items.
' Show raises Opening (CancelEventArgs), then shows the items in a real ContextMenuStrip
' (.ContextMenuStrip), so a user or a test can click them: check boxes toggle and keep Checked,
' separators show as lines (vertical ones start a new column), check buttons raise their Click.
' Clicking a check box, or a check button without AutoClose, leaves the menu open.
Imports System.ComponentModel

Namespace ComponentFactory.Krypton.Toolkit

    Public Class KryptonContextMenu
        Inherits Component
        Public ReadOnly Property Items As New KryptonContextMenuCollection
        ''' <summary>The strip that shows the items while the menu is open.</summary>
        Public ReadOnly Property ContextMenuStrip As ContextMenuStrip = New MenuStrip With {.ShowCheckMargin = True}
        Public Event Opening As CancelEventHandler

        ''' <summary>Opens the menu at a screen point (a drop button opens it below itself).</summary>
        Public Sub Show(ByVal caller As Object, ByVal screenPt As Point)
            Dim e As New CancelEventArgs
            RaiseEvent Opening(Me, e)
            If e.Cancel Then Return
            ContextMenuStrip.Items.Clear()
            For Each item As KryptonContextMenuItemBase In Items
                item.AddTo(ContextMenuStrip.Items)
            Next
            ContextMenuStrip.Show(screenPt)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then ContextMenuStrip.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>Stays open when the click that closes it came from an item marked KeepOpen; a vertical
        ''' separator starts a new column to the right of the entries before it.</summary>
        Private Class MenuStrip
            Inherits ContextMenuStrip
            Friend KeepOpen As Boolean
            Private m_Arranging As Boolean

            Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
                If m_Arranging Then Return
                m_Arranging = True
                MyBase.OnLayout(e)
                ' The entries come stacked in one column; each column after a break moves up beside the last.
                Dim w As Integer = 0, col As Integer = 0, shift As Integer = -1, bottom As Integer = 0
                For Each item As ToolStripItem In Items
                    If item.Available Then w = Math.Max(w, item.Width)
                Next
                For Each item As ToolStripItem In Items
                    If TypeOf item.Tag Is KryptonContextMenuSeparator AndAlso Not DirectCast(item.Tag, KryptonContextMenuSeparator).Horizontal Then
                        col += 1 : shift = -1
                    ElseIf item.Available AndAlso item.Owner Is Me Then
                        If shift < 0 Then shift = item.Bounds.Y - Padding.Top
                        SetItemLocation(item, New Point(item.Bounds.X + col * w, item.Bounds.Y - shift))
                        bottom = Math.Max(bottom, item.Bounds.Bottom)
                    End If
                Next
                If col > 0 Then Size = New Size(Width + col * w, bottom + Padding.Bottom)
                m_Arranging = False
            End Sub

            Protected Overrides Sub OnClosing(ByVal e As ToolStripDropDownClosingEventArgs)
                If KeepOpen AndAlso e.CloseReason = ToolStripDropDownCloseReason.ItemClicked Then e.Cancel = True
                KeepOpen = False
                MyBase.OnClosing(e)
            End Sub
        End Class

        ''' <summary>A menu entry; KeepOpen entries (check boxes, buttons without AutoClose) keep the menu open.</summary>
        Friend Class MenuItem
            Inherits ToolStripMenuItem
            Friend KeepOpen As Boolean

            Friend Sub New(ByVal text As String, Optional ByVal image As Image = Nothing)
                MyBase.New(text, image)
            End Sub

            Protected Overrides Sub OnClick(ByVal e As EventArgs)
                If KeepOpen AndAlso TypeOf Owner Is MenuStrip Then DirectCast(Owner, MenuStrip).KeepOpen = True
                MyBase.OnClick(e)
            End Sub

            ' After a mouse click (Click has run) Mono's entry hides its menu here.
            Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
                If Not KeepOpen Then MyBase.OnMouseUp(e)
            End Sub
        End Class
    End Class

    Public MustInherit Class KryptonContextMenuItemBase
        Inherits Component
        Public Property Tag As Object
        ''' <summary>Adds the strip entries that show this item.</summary>
        Friend MustOverride Sub AddTo(ByVal items As ToolStripItemCollection)
    End Class

    Public Class KryptonContextMenuCollection
        Inherits ObjectModel.Collection(Of KryptonContextMenuItemBase)

        Public Sub AddRange(ByVal items As KryptonContextMenuItemBase())
            For Each item As KryptonContextMenuItemBase In items
                Add(item)
            Next
        End Sub
    End Class

    ''' <summary>A group of items shown one after another.</summary>
    Public Class KryptonContextMenuItems
        Inherits KryptonContextMenuItemBase
        Public ReadOnly Property Items As New KryptonContextMenuCollection

        Friend Overrides Sub AddTo(ByVal items As ToolStripItemCollection)
            For Each item As KryptonContextMenuItemBase In Me.Items
                item.AddTo(items)
            Next
        End Sub
    End Class

    Public Class KryptonContextMenuItem
        Inherits KryptonContextMenuItemBase
        Public Property Text As String

        Friend Overrides Sub AddTo(ByVal items As ToolStripItemCollection)
            items.Add(New KryptonContextMenu.MenuItem(Text) With {.Tag = Me})
        End Sub
    End Class

    ''' <summary>A separator line; Horizontal = False starts a new column instead.</summary>
    Public Class KryptonContextMenuSeparator
        Inherits KryptonContextMenuItemBase
        Public Property Horizontal As Boolean = True

        Friend Overrides Sub AddTo(ByVal items As ToolStripItemCollection)
            items.Add(New ToolStripSeparator With {.Tag = Me, .Available = Horizontal})
        End Sub
    End Class

    Public Class KryptonContextMenuCheckBox
        Inherits KryptonContextMenuItemBase
        Private m_Checked As Boolean
        Private m_Item As KryptonContextMenu.MenuItem
        Public Property Text As String
        Public Property ExtraText As String
        Public Property Image As Image

        Public Property Checked As Boolean
            Get
                Return m_Checked
            End Get
            Set(ByVal value As Boolean)
                m_Checked = value
                If m_Item IsNot Nothing Then m_Item.Checked = value
            End Set
        End Property

        Friend Overrides Sub AddTo(ByVal items As ToolStripItemCollection)
            m_Item = New KryptonContextMenu.MenuItem(Text, Image) With {.Tag = Me, .KeepOpen = True, .CheckOnClick = True, .Checked = m_Checked,
                                                              .ImageScaling = ToolStripItemImageScaling.None}
            AddHandler m_Item.CheckedChanged, Sub(s, e) m_Checked = DirectCast(s, ToolStripMenuItem).Checked
            items.Add(m_Item)
        End Sub
    End Class

    Public Class KryptonContextMenuCheckButton
        Inherits KryptonContextMenuItemBase
        Public Property Text As String
        Public Property ButtonStyle As ButtonStyle
        ''' <summary>True: clicking the button closes the menu.</summary>
        Public Property AutoClose As Boolean
        Public Event Click As EventHandler

        Friend Overrides Sub AddTo(ByVal items As ToolStripItemCollection)
            Dim mi As New KryptonContextMenu.MenuItem(Text) With {.Tag = Me, .KeepOpen = Not AutoClose}
            AddHandler mi.Click, Sub(s, e) RaiseEvent Click(Me, e)
            items.Add(mi)
        End Sub
    End Class

End Namespace
