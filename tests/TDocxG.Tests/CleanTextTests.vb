''' <summary>
''' Job 15: cleaning page text for XML, as the comments of the four functions say.
''' </summary>
Public Class CleanTextTests

    <Fact>
    Public Sub ApplicationSupportClean4XMLDropsControlCharactersButSYNAndSpellsOutBrackets()
        Assert.Equal("ab*cless thandgreater than", TDocxG.ApplicationSupport.clean4XML("a" & vbCrLf & "b" & ChrW(22) & "c<d>" & ChrW(7) & ChrW(31)))
        Assert.Throws(Of ArgumentNullException)(Function() TDocxG.ApplicationSupport.clean4XML(Nothing))
    End Sub

    <Fact>
    Public Sub FrmMainCleanFunctionsReplaceOrRemoveAsTheirCommentsSay()
        Using main As New TDocxG.frmMain
            ' Chr(2) becomes "*", Chr(3) to Chr(5) spaces, Chr(1), Chr(30) and Chr(31) go, and
            ' clean4XML2 then drops the rest that XML cannot hold, such as Chr(11).
            Assert.Equal("*x y zless thanwgreater than", main.clean4XML(ChrW(2) & "x" & ChrW(3) & "y" & ChrW(5) & "z<w>" & ChrW(1) & ChrW(30) & ChrW(31) & ChrW(11)))
            Assert.Equal("a" & vbTab & "b" & vbCrLf & "c", main.clean4XML2("a" & vbTab & ChrW(0) & "b" & vbCrLf & ChrW(&HFFFE) & "c"))
            Assert.Equal(ChrW(30) & "A", main.HexToString("0x1E41"))
        End Using
    End Sub

End Class
