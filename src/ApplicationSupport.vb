''' <summary>
''' Holds program-wide state and the data shapes shared across the program, plus one text cleaner
''' for XML. clean4XML works in three passes: a regex drops every character above 126, then each
''' control character from 1 to 31 is removed one at a time, and finally the two angle brackets are
''' replaced with words. The myIndexObject and myIndices fields are shared by every caller and stay
''' Nothing until some code assigns them. The classes are plain property bags: a request, extraction
''' results, and an index built as a tree of headers, entries and locations.
''' </summary>
Public Module ApplicationSupport

    ''' <summary>
    ''' Any code in the program can read or replace this one shared Index, so a change made by one
    ''' caller is seen by all the others.
    ''' </summary>
    Public myIndexObject As Index
    Public myIndices As LinkedList(Of indexEntry)

    ''' <summary>
    ''' Removes DEL, characters beyond ASCII and ASCII control characters 1 to 31, and spells out
    ''' angle brackets so the text can be placed inside XML. Passing Nothing throws.
    ''' </summary>
    Public Function clean4XML(ByVal string2Clean As String) As String

        ' Each control character is built as a one-character string so that it can be passed
        ' straight to Contains and Replace below.
        Dim SOH As String = Char.ConvertFromUtf32(1)
        Dim STX As String = Char.ConvertFromUtf32(2)
        Dim ETX As String = Char.ConvertFromUtf32(3)
        Dim EOT As String = Char.ConvertFromUtf32(4)
        Dim ENQ As String = Char.ConvertFromUtf32(5)
        Dim ACK As String = Char.ConvertFromUtf32(6)
        Dim BEL As String = Char.ConvertFromUtf32(7)
        Dim BS As String = Char.ConvertFromUtf32(8)
        Dim HT As String = Char.ConvertFromUtf32(9)
        Dim LF As String = Char.ConvertFromUtf32(10)
        Dim VT As String = Char.ConvertFromUtf32(11)
        Dim FF As String = Char.ConvertFromUtf32(12)
        Dim CR As String = Char.ConvertFromUtf32(13)
        Dim SO As String = Char.ConvertFromUtf32(14)
        Dim SI As String = Char.ConvertFromUtf32(15)
        Dim DLE As String = Char.ConvertFromUtf32(16)
        Dim DC1 As String = Char.ConvertFromUtf32(17)
        Dim DC2 As String = Char.ConvertFromUtf32(18)
        Dim DC3 As String = Char.ConvertFromUtf32(19)
        Dim DC4 As String = Char.ConvertFromUtf32(20)
        Dim NAK As String = Char.ConvertFromUtf32(21)
        Dim SYN As String = Char.ConvertFromUtf32(22)
        Dim ETB As String = Char.ConvertFromUtf32(23)
        Dim can As String = Char.ConvertFromUtf32(24)
        Dim em As String = Char.ConvertFromUtf32(25)
        Dim [sub] As String = Char.ConvertFromUtf32(26)
        Dim ESC As String = Char.ConvertFromUtf32(27)
        Dim IS_FS As String = Char.ConvertFromUtf32(28)
        Dim IS_GS As String = Char.ConvertFromUtf32(29)
        Dim IS_RS As String = Char.ConvertFromUtf32(30)
        Dim IS_US As String = Char.ConvertFromUtf32(31)

        ' DEL and what lies beyond ASCII go here; control characters 1 to 31 are handled below.
        string2Clean = Text.RegularExpressions.Regex.Replace(string2Clean, "[^\x00-\x7e]", "")

        ' The Contains test only skips work, because Replace on its own would return the same
        ' string. Tabs, line feeds and carriage returns are deleted rather than turned into
        ' spaces, so "a" & vbCrLf & "b" comes out as "ab".
        If string2Clean.Contains(SOH) Then string2Clean = string2Clean.Replace(SOH, "")
        If string2Clean.Contains(STX) Then string2Clean = string2Clean.Replace(STX, "")
        If string2Clean.Contains(ETX) Then string2Clean = string2Clean.Replace(ETX, "")
        If string2Clean.Contains(EOT) Then string2Clean = string2Clean.Replace(EOT, "")
        If string2Clean.Contains(ENQ) Then string2Clean = string2Clean.Replace(ENQ, "")
        If string2Clean.Contains(ACK) Then string2Clean = string2Clean.Replace(ACK, "")
        If string2Clean.Contains(BEL) Then string2Clean = string2Clean.Replace(BEL, "")
        If string2Clean.Contains(BS) Then string2Clean = string2Clean.Replace(BS, "")
        If string2Clean.Contains(HT) Then string2Clean = string2Clean.Replace(HT, "")
        If string2Clean.Contains(LF) Then string2Clean = string2Clean.Replace(LF, "")
        If string2Clean.Contains(VT) Then string2Clean = string2Clean.Replace(VT, "")
        If string2Clean.Contains(FF) Then string2Clean = string2Clean.Replace(FF, "")
        If string2Clean.Contains(CR) Then string2Clean = string2Clean.Replace(CR, "")
        If string2Clean.Contains(SO) Then string2Clean = string2Clean.Replace(SO, "")
        If string2Clean.Contains(SI) Then string2Clean = string2Clean.Replace(SI, "")
        If string2Clean.Contains(DLE) Then string2Clean = string2Clean.Replace(DLE, "")
        If string2Clean.Contains(DC1) Then string2Clean = string2Clean.Replace(DC1, "")
        If string2Clean.Contains(DC2) Then string2Clean = string2Clean.Replace(DC2, "")
        If string2Clean.Contains(DC3) Then string2Clean = string2Clean.Replace(DC3, "")
        If string2Clean.Contains(DC4) Then string2Clean = string2Clean.Replace(DC4, "")
        If string2Clean.Contains(NAK) Then string2Clean = string2Clean.Replace(NAK, "")
        ' SYN (22) is the only control character that is kept as something: it becomes an
        ' asterisk, so "x" & ChrW(22) & "y" gives "x*y".
        If string2Clean.Contains(SYN) Then string2Clean = string2Clean.Replace(SYN, "*")
        If string2Clean.Contains(ETB) Then string2Clean = string2Clean.Replace(ETB, "")
        If string2Clean.Contains(can) Then string2Clean = string2Clean.Replace(can, "")
        If string2Clean.Contains(em) Then string2Clean = string2Clean.Replace(em, "")
        If string2Clean.Contains([sub]) Then string2Clean = string2Clean.Replace([sub], "")
        If string2Clean.Contains(ESC) Then string2Clean = string2Clean.Replace(ESC, "")
        If string2Clean.Contains(IS_FS) Then string2Clean = string2Clean.Replace(IS_FS, "")
        If string2Clean.Contains(IS_GS) Then string2Clean = string2Clean.Replace(IS_GS, "")
        If string2Clean.Contains(IS_RS) Then string2Clean = string2Clean.Replace(IS_RS, "")
        If string2Clean.Contains(IS_US) Then string2Clean = string2Clean.Replace(IS_US, "")

        ' The words go in with no spaces around them, so "a<b" becomes "aless thanb". The
        ' replacement words contain no brackets, so doing ">" before "<" gives the same result as
        ' the other order.
        If string2Clean.Contains(ChrW(62)) Then string2Clean = string2Clean.Replace(ChrW(62), "greater than")
        If string2Clean.Contains(ChrW(60)) Then string2Clean = string2Clean.Replace(ChrW(60), "less than")

        Return string2Clean

    End Function

    ''' <summary>
    ''' The two lists are created empty by New, so callers can call Add on them without first
    ''' creating a list.
    ''' </summary>
    Public Class aldaVikRequest

        Public Property Text2Extract As String

        Public Property PhrasesRequested As Integer

        Public Property GoPhrases As New List(Of String)

        Public Property StopWords As New List(Of String)

    End Class


    Public Class ExtractionResult
        Public Property KeyWordPhrase As String

        Public Property Score As Double

        Public Property Highlight As String

    End Class

    ''' <summary>
    ''' Results keeps the order in which results were added and accepts the same object more than
    ''' once.
    ''' </summary>
    Public Class ExtractionResults
        Public Property Results As New List(Of ExtractionResult)

        ''' <summary>
        ''' This appends to _Results, the field behind the Results property, so a list assigned
        ''' through the Results setter is the one that grows.
        ''' </summary>
        Public Sub AddResult(ByVal result2Add As ExtractionResult)
            _Results.Add(result2Add)
        End Sub
    End Class

    ''' <summary>
    ''' IndexLocations holds integers here, while IndexEntryObject holds its locations as strings.
    ''' </summary>
    Public Class indexEntry

        Public Property Index2Print As String

        Public Property IndexFromKeyPhrase As String

        Public Property IndexLocations As New List(Of Integer)

    End Class


    Public Class IndexEntryObject

        Public Property IndexPhrase As String

        Public Property IndexLocations As New List(Of String)

    End Class


    ''' <summary>
    ''' Groups the entries under one HeaderLetter, which forms the middle level of the Index tree.
    ''' </summary>
    Public Class IndexHeader

        Public Property HeaderLetter As String

        Public Property IndexEntries As New List(Of IndexEntryObject)

    End Class


    ''' <summary>
    ''' An Index holds a list of IndexHeader objects, each of those holds IndexEntryObject items,
    ''' and each item holds its location strings.
    ''' </summary>
    Public Class Index

        Public Property DocumentName As String

        Public Property DocumentLocation As String

        Public Property Index As New List(Of IndexHeader)

    End Class

End Module
