' Stand-in for the Krypton Toolkit (not the real library): the controls the add-in's forms use,
' as the WinForms controls they correspond to (KryptonButton is a Button, KryptonLabel a Label,
' KryptonPanel a Panel, ...). Palette and state values are kept (see KryptonPalette.vb). Real
' behaviour: Text and Values.Text are one value, a drop button opens its menu, a colour button
' lets the user pick a colour, ButtonSpecAny buttons beside a combo box are clickable buttons,
' KryptonTextBox and KryptonComboBox wrap an inner TextBox/ComboBox, the grid sorts through SortCompare.
' Where Mono's controls lack a .NET behaviour the forms rely on, the class here supplies it: a group
' box's panel fills it, a button's text that does not fit is still drawn, a right click on a grid
' cell opens its column's menu, a check box cell shows a number put into it as ticked or not.
Imports System.ComponentModel

Namespace ComponentFactory.Krypton.Toolkit

    Public Class KryptonForm
        Inherits Form
        ''' <summary>Second part of the caption (version); kept only.</summary>
        Public Property TextExtra As String
    End Class

    Public Class KryptonPanel
        Inherits Panel
        Implements ISupportInitialize
        Public ReadOnly Property StateCommon As New PaletteBack
        Public ReadOnly Property StateNormal As New PaletteBack

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The client panel of a KryptonGroupBox or KryptonHeaderGroup.</summary>
    Public Class KryptonGroupPanel
        Inherits KryptonPanel
    End Class

    Public Class KryptonButton
        Inherits Button
        Public ReadOnly Property Values As ContentValues
        Public ReadOnly Property StateCommon As New PaletteState
        Public ReadOnly Property StateNormal As New PaletteState
        Public ReadOnly Property StatePressed As New PaletteState
        Public ReadOnly Property StateTracking As New PaletteState
        Public Property ButtonStyle As ButtonStyle
        Private m_OwnText As Boolean

        Public Sub New()
            Values = New ContentValues(Me)
        End Sub

        Public Overrides Property Text As String
            Get
                Return If(m_OwnText, "", MyBase.Text)
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
            End Set
        End Property

        ''' <summary>Mono's button draws no text that does not fit on one line within its 4-pixel border;
        ''' such a text is drawn here, clipped at the edges, as Krypton draws it.</summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
            Dim needed As Size = TextRenderer.MeasureText(Text, Font, Size.Empty, flags)
            m_OwnText = needed.Width > ClientSize.Width - Padding.Horizontal - 8 OrElse needed.Height > ClientSize.Height - Padding.Vertical - 8
            MyBase.OnPaint(e)
            If m_OwnText Then TextRenderer.DrawText(e.Graphics, MyBase.Text, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText), flags)
            m_OwnText = False
        End Sub
    End Class

    ''' <summary>A button that opens its ContextMenuStrip or KryptonContextMenu below itself when clicked.</summary>
    Public Class KryptonDropButton
        Inherits KryptonButton
        Public Property KryptonContextMenu As KryptonContextMenu
        Public Property Splitter As Boolean = True

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If ContextMenuStrip IsNot Nothing Then
                ContextMenuStrip.Show(Me, New Point(0, Height))
            ElseIf KryptonContextMenu IsNot Nothing Then
                KryptonContextMenu.Show(Me, PointToScreen(New Point(0, Height)))
            End If
        End Sub
    End Class

    ''' <summary>A button that lets the user pick a colour (ColorDialog) and raises SelectedColorChanged.</summary>
    Public Class KryptonColorButton
        Inherits KryptonButton
        Private m_Color As Color = Color.Empty
        Public Event SelectedColorChanged(ByVal sender As Object, ByVal e As ColorEventArgs)
        Public ReadOnly Property Strings As New ColorStrings
        Public Property Splitter As Boolean = True

        Public Property SelectedColor As Color
            Get
                Return m_Color
            End Get
            Set(ByVal value As Color)
                If value = m_Color Then Return
                m_Color = value
                RaiseEvent SelectedColorChanged(Me, New ColorEventArgs(value))
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Using dlg As New ColorDialog With {.Color = m_Color, .FullOpen = True}
                If dlg.ShowDialog(FindForm()) = DialogResult.OK Then SelectedColor = dlg.Color
            End Using
        End Sub
    End Class

    Public Class KryptonCheckBox
        Inherits CheckBox
        Public ReadOnly Property Values As ContentValues
        Public Property LabelStyle As LabelStyle

        Public Sub New()
            Values = New ContentValues(Me)
            AutoSize = True
        End Sub
    End Class

    Public Class KryptonRadioButton
        Inherits RadioButton
        Public ReadOnly Property Values As ContentValues

        Public Sub New()
            Values = New ContentValues(Me)
            AutoSize = True
        End Sub
    End Class

    Public Class KryptonLabel
        Inherits Label
        Public ReadOnly Property Values As ContentValues
        Public ReadOnly Property StateCommon As New PaletteState
        Public ReadOnly Property StateNormal As New PaletteState

        Public Sub New()
            Values = New ContentValues(Me)
            AutoSize = True
        End Sub
    End Class

    ''' <summary>A label that wraps its text within MaximumSize.</summary>
    Public Class KryptonWrapLabel
        Inherits Label

        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    ''' <summary>A LinkLabel: clicking the text raises LinkClicked.</summary>
    Public Class KryptonLinkLabel
        Inherits LinkLabel
        Public ReadOnly Property Values As ContentValues
        Public ReadOnly Property OverrideFocus As New PaletteState

        Public Sub New()
            Values = New ContentValues(Me)
            AutoSize = True
        End Sub
    End Class

    ''' <summary>A GroupBox whose caption is Values.Heading; its controls go into .Panel.</summary>
    Public Class KryptonGroupBox
        Inherits GroupBox
        Implements ISupportInitialize
        Public ReadOnly Property Panel As New KryptonGroupPanel With {.Dock = DockStyle.Fill}
        Public ReadOnly Property Values As ContentValues
        Public ReadOnly Property StateCommon As New PaletteState
        Public ReadOnly Property StateNormal As New PaletteState
        Public Property CaptionStyle As LabelStyle
        Public Property PaletteMode As PaletteMode

        Public Sub New()
            Values = New ContentValues(Me)
            Controls.Add(Panel)
        End Sub

        ''' <summary>The panel fills the box at every size, also one set while layout is suspended
        ''' (Mono does not lay the docked panel out again after ResumeLayout(False)).</summary>
        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            If Panel IsNot Nothing Then Panel.Bounds = DisplayRectangle
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A panel with a heading above and a second heading below its client .Panel.</summary>
    Public Class KryptonHeaderGroup
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize
        Private ReadOnly m_Primary As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
        Private ReadOnly m_Secondary As New Label With {.Dock = DockStyle.Bottom, .Height = 20, .TextAlign = ContentAlignment.MiddleLeft}
        Public ReadOnly Property Panel As New KryptonGroupPanel With {.Dock = DockStyle.Fill}
        Public ReadOnly Property ValuesPrimary As ContentValues
        Public ReadOnly Property ValuesSecondary As ContentValues
        Public ReadOnly Property StateCommon As New PaletteState
        Public Property HeaderStylePrimary As HeaderStyle

        Public Sub New()
            ValuesPrimary = New ContentValues(m_Primary)
            ValuesSecondary = New ContentValues(m_Secondary)
            Controls.Add(Panel)
            Controls.Add(m_Primary)
            Controls.Add(m_Secondary)
        End Sub

        Public Property HeaderVisibleSecondary As Boolean
            Get
                Return m_Secondary.Visible
            End Get
            Set(ByVal value As Boolean)
                m_Secondary.Visible = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A panel around an inner TextBox (.TextBox); Text, Focus and Validated are the inner box's.</summary>
    Public Class KryptonTextBox
        Inherits Panel
        Public ReadOnly Property TextBox As New System.Windows.Forms.TextBox With {.Dock = DockStyle.Fill}
        Public ReadOnly Property StateActive As New PaletteState
        Public Property AlwaysActive As Boolean = True
        Public Property UseMnemonic As Boolean = True
        Public Shadows Event Validated As EventHandler

        Public Sub New()
            Controls.Add(TextBox)
            AddHandler TextBox.Validated, Sub(s, e) RaiseEvent Validated(Me, e)
        End Sub

        Public Overrides Property Text As String
            Get
                Return If(TextBox Is Nothing, MyBase.Text, TextBox.Text)
            End Get
            Set(ByVal value As String)
                If TextBox Is Nothing Then MyBase.Text = value Else TextBox.Text = value
            End Set
        End Property

        Public Shadows Function Focus() As Boolean
            Return TextBox.Focus()
        End Function
    End Class

    ''' <summary>A panel around an inner ComboBox (.ComboBox) with the ButtonSpecs as buttons on its right.</summary>
    Public Class KryptonComboBox
        Inherits Panel
        Implements ISupportInitialize
        Public ReadOnly Property ComboBox As New System.Windows.Forms.ComboBox With {.Dock = DockStyle.Fill}
        Public ReadOnly Property ButtonSpecs As ButtonSpecCollection
        Public Property AllowButtonSpecToolTips As Boolean
        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            Controls.Add(ComboBox)
            ButtonSpecs = New ButtonSpecCollection(Me)
            AddHandler ComboBox.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedIndexChanged(Me, e)
        End Sub

        Public Overrides Property Text As String
            Get
                Return If(ComboBox Is Nothing, MyBase.Text, ComboBox.Text)
            End Get
            Set(ByVal value As String)
                If ComboBox Is Nothing Then MyBase.Text = value Else ComboBox.Text = value
            End Set
        End Property

        Public ReadOnly Property Items As System.Windows.Forms.ComboBox.ObjectCollection
            Get
                Return ComboBox.Items
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return ComboBox.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                ComboBox.SelectedIndex = value
            End Set
        End Property

        Public Property DropDownStyle As ComboBoxStyle
            Get
                Return ComboBox.DropDownStyle
            End Get
            Set(ByVal value As ComboBoxStyle)
                ComboBox.DropDownStyle = value
            End Set
        End Property

        Public Property DropDownWidth As Integer
            Get
                Return ComboBox.DropDownWidth
            End Get
            Set(ByVal value As Integer)
                ComboBox.DropDownWidth = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A small extra button of a control; shown as a real Button that raises Click.</summary>
    Public Class ButtonSpecAny
        Inherits Component
        Friend ReadOnly Button As New KryptonButton With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink,
                                                   .MinimumSize = New Size(20, 0), .Dock = DockStyle.Right}
        Private m_UniqueName As String
        Public Event Click As EventHandler
        Public Property Tag As Object
        Public Property ToolTipBody As String
        Public Property ToolTipImage As Image
        Public Property ToolTipStyle As LabelStyle
        Public Property ContextMenuStrip As ContextMenuStrip
        Public Property KryptonContextMenu As KryptonContextMenu

        Public Sub New()
            AddHandler Button.Click, Sub(s, e) RaiseEvent Click(Me, e)
        End Sub

        Public Property Text As String
            Get
                Return Button.Text
            End Get
            Set(ByVal value As String)
                Button.Text = value
            End Set
        End Property

        Public Property UniqueName As String
            Get
                Return m_UniqueName
            End Get
            Set(ByVal value As String)
                m_UniqueName = value
                Button.Name = value
            End Set
        End Property
    End Class

    ''' <summary>ButtonSpecs of a control; a spec added to a combo box shows as a button at its right.</summary>
    Public Class ButtonSpecCollection
        Inherits ObjectModel.Collection(Of ButtonSpecAny)
        Private ReadOnly m_Owner As Control

        Friend Sub New(ByVal owner As Control)
            m_Owner = owner
        End Sub

        Public Sub AddRange(ByVal specs As ButtonSpecAny())
            For Each spec As ButtonSpecAny In specs
                Add(spec)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ButtonSpecAny)
            MyBase.InsertItem(index, item)
            If m_Owner IsNot Nothing Then m_Owner.Controls.Add(item.Button)
        End Sub
    End Class

    Public Class KryptonNumericUpDown
        Inherits NumericUpDown
        Public Property AllowButtonSpecToolTips As Boolean
    End Class

    ''' <summary>A DataGridView that sorts as WinForms does: rows are compared through SortCompare
    ''' (RowIndex1/2 are the positions before sorting), which Mono's grid does not raise.</summary>
    Public Class KryptonDataGridView
        Inherits DataGridView
        Public ReadOnly Property StateCommon As New PaletteState
        Public Property HideOuterBorders As Boolean
        Public Property PaletteMode As PaletteMode
        Private m_Menu As ContextMenuStrip

        ''' <summary>The grid's own menu. A right click on a cell opens its column's menu where the column
        ''' has one, as on .NET (Mono's grid always opens its own).</summary>
        Public Shadows Property ContextMenuStrip As ContextMenuStrip
            Get
                Return m_Menu
            End Get
            Set(ByVal value As ContextMenuStrip)
                m_Menu = value
                MyBase.ContextMenuStrip = value
            End Set
        End Property

        ''' <summary>The menu is put in place before the mouse-down is handled: its handlers may pump
        ''' messages, in which Mono already opens the menu on the button's release.</summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Right Then
                Dim hit As HitTestInfo = HitTest(e.X, e.Y)
                Dim menu As ContextMenuStrip = If(hit.Type = DataGridViewHitTestType.Cell, Columns(hit.ColumnIndex).ContextMenuStrip, Nothing)
                MyBase.ContextMenuStrip = If(menu, m_Menu)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Public Overrides Sub Sort(ByVal column As DataGridViewColumn, ByVal direction As ListSortDirection)
            MyBase.Sort(column, direction)
            Dim sign As Integer = If(direction = ListSortDirection.Ascending, 1, -1)
            Dim order As List(Of Integer) = Enumerable.Range(0, Rows.Count).ToList()
            order.Sort(Function(a, b)
                           If a = b Then Return 0
                           Dim e As New DataGridViewSortCompareEventArgs(column, Rows(a).Cells(column.Index).Value, Rows(b).Cells(column.Index).Value, a, b)
                           OnSortCompare(e)
                           Return If(e.Handled, sign * e.SortResult, a - b)
                       End Function)
            Dim sorted As DataGridViewRow() = order.Select(Function(i) Rows(i)).ToArray()
            Rows.Clear()
            Rows.AddRange(sorted)
        End Sub
    End Class

    Public Class KryptonDataGridViewCheckBoxColumn
        Inherits DataGridViewCheckBoxColumn

        Public Sub New()
            CellTemplate = New KryptonDataGridViewCheckBoxCell
        End Sub
    End Class

    ''' <summary>A check box cell that keeps a number put into it as the Boolean it stands for: .NET draws
    ''' a non-zero number ticked, Mono's cell draws Boolean values only.</summary>
    Friend Class KryptonDataGridViewCheckBoxCell
        Inherits DataGridViewCheckBoxCell

        Protected Overrides Function SetValue(ByVal rowIndex As Integer, ByVal value As Object) As Boolean
            If TypeOf value Is Integer Then value = CBool(value)
            Return MyBase.SetValue(rowIndex, value)
        End Function
    End Class

End Namespace
