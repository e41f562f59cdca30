' Stand-in for the Dbi.WinControl control suite: dbiMeter, a ProgressBar with the meter's
' appearance settings.

Namespace Dbi.WinControl.Meter

    Public Enum enumDisplayStyle
        Progress
    End Enum

    Public Enum enumTextType
        Percentage
    End Enum

    ''' <summary>A progress bar: Maximum, Value and Visible come from ProgressBar.</summary>
    Public Class dbiMeter
        Inherits ProgressBar

        Public Property BackColorFrom As Color
        Public Property BlockColor As Color
        Public Property BorderColor As Color
        Public Property BorderType As enumBorderType
        Public Property CenterBackColor As Color
        Public Property CenterBorderColor As Color
        Public Property ChangeColor As Color
        Public Property CircleBorderColor As Color
        Public Property DisplayStyle As enumDisplayStyle
        Public Property DisplayText As Boolean
        Public Property MaskColor As Color
        Public Property PathBackColor As Color
        Public Property PathBorderColor As Color
        Public Property TextType As enumTextType
    End Class

End Namespace
