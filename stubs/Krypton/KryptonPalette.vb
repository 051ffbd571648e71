' Stand-in for the Krypton Toolkit (not the real library): the palette/state objects, the Values
' objects and KryptonManager. Drawing Office themes is a renderer's job; here every palette and
' state value the forms set (StateCommon.Back.Color1, Border.DrawBorders, ...) is only kept, so it
' reads back as set. Values.Text/Heading are the owning control's Text (one value).
Imports System.ComponentModel

Namespace ComponentFactory.Krypton.Toolkit

    ''' <summary>Holds the global theme; the value is shared by all KryptonManager instances.</summary>
    Public Class KryptonManager
        Inherits Component
        Private Shared s_Mode As PaletteModeManager = PaletteModeManager.Office2007Blue

        Public Property GlobalPaletteMode As PaletteModeManager
            Get
                Return s_Mode
            End Get
            Set(ByVal value As PaletteModeManager)
                s_Mode = value
            End Set
        End Property
    End Class

    Public Class PaletteBack
        Public Property Color1 As Color
        Public Property Color2 As Color
        Public Property ColorStyle As PaletteColorStyle
        Public Property ColorAngle As Single
    End Class

    Public Class PaletteBorder
        Public Property Draw As InheritBool = InheritBool.Inherit
        Public Property DrawBorders As PaletteDrawBorders
    End Class

    Public Class PaletteText
        Public Property Color1 As Color
        Public Property Font As Font
        Public Property Prefix As PaletteTextHotkeyPrefix
        Public Property TextH As PaletteRelativeAlign
    End Class

    Public Class PaletteImage
        Public Property ImageColorMap As Color
        Public Property ImageColorTo As Color
        Public Property ImageH As PaletteRelativeAlign
    End Class

    Public Class PaletteContent
        Public Property Color1 As Color
        Public Property Padding As Padding
        Public ReadOnly Property ShortText As New PaletteText
        Public ReadOnly Property Image As New PaletteImage
    End Class

    ''' <summary>Back, border and content of one state.</summary>
    Public Class PaletteTriple
        Public ReadOnly Property Back As New PaletteBack
        Public ReadOnly Property Border As New PaletteBorder
        Public ReadOnly Property Content As New PaletteContent
    End Class

    ''' <summary>One state object shared by all controls (StateCommon, StateNormal, OverrideFocus ...).</summary>
    Public Class PaletteState
        Inherits PaletteTriple
        Public ReadOnly Property ShortText As New PaletteText
        Public ReadOnly Property HeaderPrimary As New PaletteTriple
        Public ReadOnly Property DataCell As New PaletteTriple
        Public ReadOnly Property Background As New PaletteBack
        Public ReadOnly Property Panel As New PaletteBack
        Public Property BackStyle As PaletteBackStyle
        Public Property DrawFocus As InheritBool = InheritBool.Inherit
    End Class

    ''' <summary>Values of a control: Text and Heading are the owner's Text; an image shows on buttons.</summary>
    Public Class ContentValues
        Private ReadOnly m_Owner As Control
        Private m_Image As Image

        Friend Sub New(ByVal owner As Control)
            m_Owner = owner
        End Sub

        Public Property Text As String
            Get
                Return m_Owner.Text
            End Get
            Set(ByVal value As String)
                m_Owner.Text = value
            End Set
        End Property

        Public Property Heading As String
            Get
                Return m_Owner.Text
            End Get
            Set(ByVal value As String)
                m_Owner.Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return m_Image
            End Get
            Set(ByVal value As Image)
                m_Image = value
                If TypeOf m_Owner Is ButtonBase Then
                    DirectCast(m_Owner, ButtonBase).Image = value
                    DirectCast(m_Owner, ButtonBase).TextImageRelation = TextImageRelation.ImageBeforeText
                End If
            End Set
        End Property

        Public Property ExtraText As String
        Public Property Description As String
        Public Property ImageTransparentColor As Color
    End Class

    ''' <summary>Texts of the colour button's menu.</summary>
    Public Class ColorStrings
        Public Property MoreColors As String
        Public Property NoColor As String
        Public Property RecentColors As String
        Public Property StandardColors As String
        Public Property ThemeColors As String
    End Class

    Public Class ColorEventArgs
        Inherits EventArgs
        Public ReadOnly Property Color As Color

        Public Sub New(ByVal color As Color)
            Me.Color = color
        End Sub
    End Class

End Namespace
