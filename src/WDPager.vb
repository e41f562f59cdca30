' Opens a Word document read-only through Office interop and splits its text into one record per
' page. LoadDocument starts Word, opens and repaginates the file, then starts a one-shot timer
' whose Elapsed handler raises LoadDocumentComplete. ProcessPages needs LoadDocument to have run
' first, because it reads the document field that only LoadDocument sets. ProcessPages walks each
' section, cuts its text at page starts found with GoTo, and appends a documentPage per page to
' the shared list. Both methods finish through OnProcessComplete or OnProcessError, which close
' the document without saving and quit Word before raising their public event.
Imports System.IO
Imports System.Windows.Forms

Public Class WDPager
    Private _document2PageLocation As Uri
    ''' <summary>
    ''' ProcessPages appends to this list and nothing here clears it, so calling ProcessPages again
    ''' adds pages after the earlier ones.
    ''' </summary>
    Private _pages As New List(Of documentPage)
    ''' <summary>
    ''' AutoReset False makes the timer fire once for each call to Start.
    ''' </summary>
    Friend WithEvents _loadDocumentTimer As New System.Timers.Timer(1000) With {.AutoReset = False}
    Private _myWordInstance As Microsoft.Office.Interop.Word.Application
    Private _myWordDocument As Microsoft.Office.Interop.Word.Document

#Region "Events"

#Region "Timer"
    ''' <summary>
    ''' No SynchronizingObject is set, so Elapsed, and with it LoadDocumentComplete, is raised on a
    ''' thread-pool thread.
    ''' </summary>
    Private Sub timerComplete(sender As Object, e As System.EventArgs) Handles _loadDocumentTimer.Elapsed
        OnLoadDocumentComplete(New EventArgs())
    End Sub
#End Region

    Public Event ProcessError As ProcessErrorEventHandler

    Public Event LoadDocumentComplete As LoadDocumentCompleteEventHandler

    Public Event ProcessComplete As ProcessCompleteEventHandler

#End Region

#Region "Properties"
    Public Property Pages As List(Of documentPage)
        Get
            Return _pages
        End Get
        Set(value As List(Of documentPage))
            _pages = value
        End Set
    End Property

    Public Property DocumentToPageLocation As Uri
        Get
            Return _document2PageLocation
        End Get
        Set(value As Uri)
            _document2PageLocation = value
        End Set
    End Property

#End Region

    Public Sub New(documentLocation As Uri)
        _document2PageLocation = documentLocation
    End Sub
    Public Sub LoadDocument()
        Try
            If File.Exists(_document2PageLocation.OriginalString) Then
                _myWordInstance = New Microsoft.Office.Interop.Word.Application
                ' The third positional argument of Documents.Open is ReadOnly, so the file is
                ' opened read-only.
                _myWordDocument = _myWordInstance.Documents.Open(_document2PageLocation.OriginalString, , True)
                _myWordDocument.Activate()
                ' Repagination brings the page layout up to date before the page count and page
                ' positions are read.
                _myWordDocument.Repaginate()

                If _myWordDocument Is Nothing Then
                    Return
                End If
                ' LoadDocumentComplete is signalled once by the timer, about one second after the
                ' document has been opened.
                _loadDocumentTimer.Start()
            Else
                ' The Catch below turns this exception, like any other, into a ProcessError event
                ' instead of letting it reach the caller.
                Throw New Exception("File does not exist ... " & _document2PageLocation.AbsolutePath)
            End If


        Catch ex As Exception
            ' OnProcessError closes the document and quits Word before handlers are told of the
            ' error.
            Dim pea As New ProcessErrorEventArgs
            pea.Exception2Report = ex
            OnProcessError(pea)
            _myWordInstance = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' The label gets one progress message per page and is refreshed at once so it repaints during
    ''' the loop. Returns the accumulated page list, or Nothing after an error has been raised.
    ''' </summary>
    Public Function ProcessPages(lbl2Update As Label) As List(Of documentPage)
        Dim mySection As Microsoft.Office.Interop.Word.Section
        Dim firstPage = 1
        Dim startCharPos As Integer
        Dim stopCharPos As Integer
        Dim numSections As Integer
        Dim numPages As Integer

        numSections = _myWordDocument.Sections.Count
        Dim curPage As Integer = firstPage
        Try
            _myWordDocument.Repaginate()
            numPages = _myWordDocument.BuiltInDocumentProperties("Number of Pages").value

            For Each mySection In _myWordDocument.Sections
                Dim startPage = curPage
                ' The page on which the section's range ends, minus one. If section 1 ends on page
                ' 3, endPage is 2, so pages 1 and 2 are cut here and curPage reaches 3 for the
                ' next section.
                Dim endPage = mySection.Range.Information(Microsoft.Office.Interop.Word.WdInformation.wdActiveEndPageNumber) - 1
                ' The last section gets its final page back: ending on page 5 gives endPage 5, not
                ' 4.
                If mySection.Index = numSections Then endPage += 1
                Dim start = startPage
                ' The first page of each section starts at the section's first character. Later
                ' pages take their start from the GoTo at the end of the loop.
                startCharPos = mySection.Range.Start
                While start <= endPage
                    Dim dp As New documentPage
                    dp.PageNumber = curPage
                    lbl2Update.Text = "Paging Document ... Section:" & mySection.Index.ToString & " Page:" & curPage.ToString
                    lbl2Update.Refresh()
                    ' The final page of the section runs to the section's end. Any other page
                    ' stops where page start + 1 begins.
                    If start = endPage Then
                        stopCharPos = mySection.Range.End
                    Else
                        stopCharPos = mySection.Range.GoTo(What:=Microsoft.Office.Interop.Word.WdGoToItem.wdGoToPage, _
                              Which:=Microsoft.Office.Interop.Word.WdGoToDirection.wdGoToFirst, _
                              Count:=start + 1).Start
                    End If

                    Dim rng2Update As Microsoft.Office.Interop.Word.Range = mySection.Range
                    ' PageText is the text between the two character positions found for this
                    ' page.
                    rng2Update.SetRange(startCharPos, stopCharPos)
                    dp.PageText = rng2Update.Text

                    start += 1
                    curPage += 1

                    _pages.Add(dp)

                    ' The start of the next page is looked up only when another page of this
                    ' section remains.
                    If start <= endPage Then
                        startCharPos = mySection.Range.GoTo(What:=Microsoft.Office.Interop.Word.WdGoToItem.wdGoToPage, _
                                 Which:=Microsoft.Office.Interop.Word.WdGoToDirection.wdGoToFirst, _
                                 Count:=start).Start
                    End If

                End While
                ' Paging stops once the running page number passes Word's reported page count.
                If curPage > numPages Then Exit For
            Next
            Dim pce As New ProcessCompleteEventArgs
            ' Counts every page in the list, including any added by earlier calls.
            pce.PagesInDocument = _pages.Count
            OnProcessComplete(pce)
            Return _pages
        Catch ex As Exception
            Dim pea As New ProcessErrorEventArgs
            pea.Exception2Report = ex
            OnProcessError(pea)
            _myWordInstance = Nothing
            Return Nothing
        End Try
    End Function

    Protected Overridable Sub OnLoadDocumentComplete(e As EventArgs)
        RaiseEvent LoadDocumentComplete(Me, e)
    End Sub

    ''' <summary>
    ''' The document is closed without saving and Word is quit before ProcessError is raised.
    ''' </summary>
    Protected Overridable Sub OnProcessError(e As ProcessErrorEventArgs)
        If _myWordDocument IsNot Nothing Then
            Dim saveChanges As Microsoft.Office.Interop.Word.WdSaveOptions = Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges
            _myWordDocument.Close(saveChanges)
        End If
        If _myWordInstance IsNot Nothing Then
            _myWordInstance.Quit()
        End If
        RaiseEvent ProcessError(Me, e)
    End Sub

    ''' <summary>
    ''' Cleans up the same way as OnProcessError, then raises ProcessComplete with the page count.
    ''' </summary>
    Protected Overridable Sub OnProcessComplete(e As ProcessCompleteEventArgs)
        If _myWordDocument IsNot Nothing Then
            Dim saveChanges As Microsoft.Office.Interop.Word.WdSaveOptions = Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges
            _myWordDocument.Close(saveChanges)
        End If
        If _myWordInstance IsNot Nothing Then
            _myWordInstance.Quit()
        End If
        RaiseEvent ProcessComplete(Me, e)
    End Sub

Public Delegate Sub ProcessCompleteEventHandler(ByVal sender As Object, ByVal e As ProcessCompleteEventArgs)

    Public Delegate Sub ProcessErrorEventHandler(ByVal sender As Object, ByVal e As ProcessErrorEventArgs)

    Public Delegate Sub LoadDocumentCompleteEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Holds one page's number and text. IndexKeys starts empty and is not filled by WDPager.
    ''' </summary>
    Public Class documentPage
        Private _pageNumber As Integer
        Private _pageText As String
        Private _indexKeys As New List(Of String)

        Public Property PageNumber As Integer
            Get
                Return _pageNumber
            End Get
            Set(value As Integer)
                _pageNumber = value
            End Set
        End Property

        Public Property PageText As String
            Get
                Return _pageText
            End Get
            Set(value As String)
                _pageText = value
            End Set
        End Property
        Public Property IndexKeys As List(Of String)
            Get
                Return _indexKeys
            End Get
            Set(value As List(Of String))
                _indexKeys = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Carries the exception caught in LoadDocument or ProcessPages to ProcessError handlers.
    ''' </summary>
    Public Class ProcessErrorEventArgs
        Inherits EventArgs

        Private _exception2Report As Exception
        Property Exception2Report As Exception
            Get
                Return _exception2Report
            End Get
            Set(value As Exception)
                _exception2Report = value
            End Set
        End Property
    End Class

    Public Class ProcessCompleteEventArgs
        Inherits EventArgs

        Private _pagesInDocument As Integer = 0
        Public Property PagesInDocument As Integer
            Get
                Return _pagesInDocument
            End Get
            Set(value As Integer)
                _pagesInDocument = value
            End Set
        End Property
    End Class

End Class
