' Stand-in for Microsoft Word's interop (Microsoft.Office.Interop.Word): the constants that
' TDocxG passes, with Word's values.

Namespace Microsoft.Office.Interop.Word

    Public Enum WdInformation
        wdActiveEndPageNumber = 3
    End Enum

    Public Enum WdGoToItem
        wdGoToPage = 1
    End Enum

    Public Enum WdGoToDirection
        wdGoToFirst = 1
    End Enum

    Public Enum WdCollapseDirection
        wdCollapseEnd = 0
        wdCollapseStart = 1
    End Enum

    Public Enum WdBreakType
        wdPageBreak = 7
    End Enum

    Public Enum WdSaveOptions
        wdDoNotSaveChanges = 0
        wdSaveChanges = -1
        wdPromptToSaveChanges = -2
    End Enum

End Namespace
