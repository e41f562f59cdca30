' Stand-in for the Dbi.WinControl control suite: the shared enumerations that the designers set.
' Only the values the program uses are defined; the controls accept them as plain appearance
' settings.

Namespace Dbi

    Public Enum enumBorderType
        Flat
        Sunken
        UltraFlat
        Round
        Solid
    End Enum

    Public Enum enumFillType
        Solid
        Gradient
    End Enum

    Public Enum enumArrowType
        Standard
        Large1
    End Enum

    Public Enum enumTodayFormat
        Bold
    End Enum

End Namespace

Namespace Dbi.WinControl

    Public Enum enumVisualStyle
        Grade
    End Enum

End Namespace
