' Stand-in for the Krypton Toolkit and Krypton Navigator (not the real library): the enums the
' add-in's forms name. Only the members the code names; designer code also sets plain numbers
' (CType(26, PaletteColorStyle) ...), which are kept as they are.
Namespace ComponentFactory.Krypton.Toolkit

    ''' <summary>Global theme of KryptonManager; ucCommonOptions.clPaletteMode lists them in this order.</summary>
    Public Enum PaletteModeManager
        ProfessionalSystem = 0
        ProfessionalOffice2003 = 1
        Office2007Blue = 2
        Office2007Silver = 3
        Office2007Black = 4
        Office2010Blue = 5
        Office2010Silver = 6
        Office2010Black = 7
        SparkleBlue = 8
        SparkleOrange = 9
        SparklePurple = 10
        Custom = 11
    End Enum

    ''' <summary>Theme of one control; Global follows KryptonManager (ucCommonOptions.clTaskPal order).</summary>
    Public Enum PaletteMode
        [Global] = 0
        ProfessionalSystem = 1
        ProfessionalOffice2003 = 2
        Office2007Blue = 3
        Office2007Silver = 4
        Office2007Black = 5
        Office2010Blue = 6
        Office2010Silver = 7
        Office2010Black = 8
        SparkleBlue = 9
        SparkleOrange = 10
        SparklePurple = 11
        Custom = 12
    End Enum

    Public Enum ButtonStyle
        NavigatorMini = 17
    End Enum

    Public Enum LabelStyle
        NormalControl = 0
    End Enum

    Public Enum HeaderStyle
        Form = 6
    End Enum

    Public Enum PaletteColorStyle
        OfficeOrange = 27
    End Enum

    Public Enum PaletteBackStyle
        GridBackgroundSheet = 40
    End Enum

    <Flags()> Public Enum PaletteDrawBorders
        None = 0
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
    End Enum

    Public Enum InheritBool
        Inherit = -1
        [False] = 0
    End Enum

    Public Enum PaletteRelativeAlign
        Center = 1
        Far = 2
    End Enum

    Public Enum PaletteTextHotkeyPrefix
        None = 0
    End Enum

    Public Enum TabBorderStyle
        SquareEqualSmall = 0
    End Enum

End Namespace

Namespace ComponentFactory.Krypton.Navigator

    Public Enum ButtonDisplay
        Hide = 0
    End Enum

    Public Enum ButtonDisplayLogic
        None = 0
    End Enum

End Namespace
