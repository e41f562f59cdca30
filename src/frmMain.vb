' Builds a keyword index for a Word document in three steps that the enabled buttons keep in
' order: choose a .docx, process its pages, then merge. Processing has WDPager load the document
' and split it into pages. Each page's text is cleaned and sent to a key-phrase extraction web
' service, and the returned phrases are gathered into Indices, one entry per distinct display text
' with the page numbers it came from. Those entries fill an editable two-column concordance list
' whose rows can be searched, added, edited and deleted. Merging writes the list as a two-column
' Word table next to the document and drives Word to auto-mark those entries and append an index.
' Each page response, including a Nothing response, adds a row to an activity log dataset that is
' rewritten to an XML file straight away.
Imports System.ComponentModel

Imports Microsoft.Office.Interop
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Imports System.ServiceModel
Imports System.Xml

Imports System.Text.RegularExpressions ' access to regex class

Imports System.IO

Imports Dbi.WinControl.List
Imports Dbi.WinControl.Tabs
Imports Dbi.WinControl.Meter
Imports Dbi.WinControl

Imports Color = System.Drawing.Color
Imports Font = System.Drawing.Font

''' <summary>
''' Main window; its fields carry state between the select, process and merge steps, so a handler
''' for a later step relies on what an earlier one stored.
''' </summary>
Public Class frmMain
    Private myDocument As Microsoft.Office.Interop.Word.Document
    ''' <summary>
    ''' File name with extension, set when a file is chosen; ProcessPages subtracts its length from
    ''' the local path to find the folder.
    ''' </summary>
    Public myDocumentName As String
    ''' <summary>
    ''' Name without extension, used to build the concordance file name in ButtonMerge_Click.
    ''' </summary>
    Public myDocumentNameWOXtension As String

    ''' <summary>
    ''' Declared WithEvents so that each new WDPager assigned in ButtonProcessPages_Click gets the
    ''' Handles handlers below attached, and setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents myDocumentPager As WDPager

    ''' <summary>
    ''' Set by the pager's load-complete handler and polled by the wait loop in
    ''' ButtonProcessPages_Click; reset to False before every load.
    ''' </summary>
    Private _documentLoaded As Boolean = False
    ''' <summary>
    ''' Full path of the chosen file; its LocalPath feeds the activity log text, the index location
    ''' and the Word merge.
    ''' </summary>
    Private myDocumentURI As System.Uri

    Public contentStartPage As Integer

    ''' <summary>
    ''' The rich text box the context menu was opened on, stored by ContextMenuRTB_Opening; every
    ''' menu item handler acts on this box rather than on a fixed control.
    ''' </summary>
    Public rtbHost4ContextMenu As RichTextBox 'host richtext box for context menu
    ''' <summary>
    ''' Set by the pager's error handler; together with _documentLoaded it ends the wait loop.
    ''' </summary>
    Public myDocumentPagerErrorEncountered As Boolean

    Public myActivityLogDataSet As New dsActivity
    ''' <summary>
    ''' Replaced in frmMain_Load by the dataset's own ActivityLog table, so rows added here belong
    ''' to myActivityLogDataSet and are included when the dataset is written to XML.
    ''' </summary>
    Public myActivityLogTable As New dsActivity.ActivityLogDataTable

    Private myDefaultDirectory As String
    Private logFileDirectory As DirectoryInfo
    Private logFileXMLFiles() As FileInfo
    ''' <summary>
    ''' Full path of the activity log XML file, rewritten after every page response.
    ''' </summary>
    Public activityLogXMLFile As String

    ''' <summary>
    ''' True after a right click on a list item; DbiListConcordance_BeforeCellEdit refuses edits
    ''' while it is set, and a left click or AddToolStripMenuItem_Click clears it.
    ''' </summary>
    Private itemRightClick As Boolean = False
    Private text2Find As String = ""

    Private column1StartWidth As Integer
    Private textboxFindColumn1StartWidth As Integer
    ''' <summary>
    ''' Starting left edge of the column-2 find label, captured on first draw;
    ''' DbiListConcordance_UserDrawnColumnHeader shrinks the column-1 find box by how far the label
    ''' has moved left of it.
    ''' </summary>
    Private labelFindColumn2StartLeft As Integer

    ''' <summary>
    ''' One entry per distinct Index2Print text, each holding the page numbers it was found on;
    ''' cleared at the start of every processing run and read when the concordance list is built.
    ''' </summary>
    Private Indices As New List(Of indexEntry)

#Region "Form Controls"
    ''' <summary>
    ''' Supplies the menu colours used by the renderer set in frmMain_Load.
    ''' </summary>
    Public Class NewColorTable
        Inherits ProfessionalColorTable

        Public Overrides ReadOnly Property MenuBorder As Color
            Get
                Return Color.DarkBlue
            End Get
        End Property

        Public Overrides ReadOnly Property MenuStripGradientBegin As Color
            Get
                ' You could set this to return a custom color 
                Return Color.White
            End Get

        End Property

        Public Overrides ReadOnly Property MenuStripGradientEnd As Color
            Get
                ' You could set this to return a custom color 
                Return Color.White
            End Get
        End Property

        ''' <summary>
        ''' The three image-margin colours are the same, so the margin draws as a solid dark blue
        ''' band rather than a gradient.
        ''' </summary>
        Public Overrides ReadOnly Property ImageMarginGradientBegin As Color
            Get
                Return Color.DarkBlue
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientMiddle As Color
            Get
                Return Color.DarkBlue
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientEnd As Color
            Get
                Return Color.DarkBlue
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripBorder As Color
            Get
                ' You could set this to return a custom color 
                Return Color.DarkBlue
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripDropDownBackground As Color
            Get
                ' You could set this to return a custom color
                Return Color.White
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Startup runs its first-use steps in order before the log is loaded; each modal dialog must
    ''' close before the next step runs, and the text "Not Set" is the marker for a setting that has
    ''' never been filled in.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load

        MenuStrip1.Renderer = New ToolStripProfessionalRenderer(New NewColorTable())

        'set keyphrase density from my.settings.lastuseddensity
        Me.NumericUpDownKeyPhraseDensity.Value = My.Settings.LastUsedKeyPhraseDensity

        'if license agreement has not yet been read by user under existing or initial implementation launch the agreement
        If My.Settings.LicenseAgreement = False Then
            Dim myAgreement As New frmLicenseAgreement
            myAgreement.ShowDialog()
        End If
        'if TDIG application ID has not yet been generated, generate a GUIDC using unique identifier and prefixed with TDIG
        If My.Settings.TDIGApplicationID = "Not Set" Then
            Dim myGUIDC As System.Guid = System.Guid.NewGuid
            ' The ID is the fixed prefix followed by the GUID's default 36-character hyphenated
            ' text, so it is 40 characters long; it is generated only once, as later launches no
            ' longer see "Not Set".
            My.Settings.TDIGApplicationID = "TDIG" & myGUIDC.ToString
        End If

        'if no aldaVik subscription has been recorded yet, prompt the user to set one up
        If My.Settings.aldaVikSubscriptionID = "Not Set" Then
            MessageBox.Show("Welcome to The Document Index Generator.  In order to get started you will need an aldaVik subscription.  To obtain and record your aldaVik subscription please click the link in the System Dialogue and follow the prompts.", "The Document Index Generator aldaVik Set Up")
            Dim systemDialogue As New frmSystem
            systemDialogue.ShowDialog()
        End If

        myDefaultDirectory = My.Application.Info.DirectoryPath

        'confirm system directory exists before loading the activity log.
        'if activity log data file has not yet been created, initialize the file with the activity log table name
        Try
            ' The SystemData folder under the application directory holds the log; it is created
            ' when absent so GetDirectoryInfo and WriteXml below have somewhere to work.
            If Not My.Computer.FileSystem.DirectoryExists(myDefaultDirectory & "\SystemData") Then
                My.Computer.FileSystem.CreateDirectory(myDefaultDirectory & "\SystemData")
            End If

            logFileDirectory = My.Computer.FileSystem.GetDirectoryInfo(myDefaultDirectory & "\SystemData")
            logFileXMLFiles = logFileDirectory.GetFiles("ActivityLog.xml")
            activityLogXMLFile = logFileDirectory.FullName & "\ActivityLog.xml"
            ' On first run no log file exists, so the empty dataset is written out first and
            ' ReadXml then has a file to read.
            If logFileXMLFiles.Count = 0 Then

                Me.myActivityLogDataSet.WriteXml(activityLogXMLFile)

            End If

            'load the activity log
            Me.myActivityLogDataSet.ReadXml(activityLogXMLFile)
            ' Points the field at the table inside the loaded dataset, which is what makes later
            ' rows persist when the dataset is written.
            Me.myActivityLogTable = Me.myActivityLogDataSet.Tables("ActivityLog")

            LabelSelectedDocument.Text = ""
            ' Processing stays off until a document has been chosen in
            ' OpenFileDialogDocument2Index_FileOk.
            ButtonProcessPages.Enabled = False
            Me.OpenFileDialogDocument2Index.Filter = "Word Documents|*.docx|All files|*.*"

        Catch ex As Exception
            ' Any failure creating, writing or reading the log is only reported here; the form
            ' still opens.
            MessageBox.Show("Error encountered loading Activity Log. " & vbCrLf & vbCrLf & ex.Message, "The Document Index Generator Error")
        End Try
    End Sub
#End Region

#Region "Document Pager Events"
    Private Sub myDocumentLoaded(sender As System.Object, e As System.EventArgs) Handles myDocumentPager.LoadDocumentComplete
        _documentLoaded = True
    End Sub

    Private Sub myDocumentPagerComplete(sender As Object, e As WDPager.ProcessCompleteEventArgs) Handles myDocumentPager.ProcessComplete
    End Sub

    ''' <summary>
    ''' Setting the flag ends the wait loop in ButtonProcessPages_Click even when the document never
    ''' finishes loading.
    ''' </summary>
    Private Sub myDocumentPagerError(sender As Object, e As WDPager.ProcessErrorEventArgs) Handles myDocumentPager.ProcessError
        myDocumentPagerErrorEncountered = True
        MessageBox.Show("Error encountered ... " & e.Exception2Report.Message)

    End Sub
#End Region

#Region "Document Selection and Processing"
    ''' <summary>
    ''' Only opens the dialog; the chosen file is handled in OpenFileDialogDocument2Index_FileOk,
    ''' which runs only when the user confirms a file.
    ''' </summary>
    Private Sub ButtonSelectDocument_Click(sender As Object, e As EventArgs) Handles ButtonSelectDocument.Click

        'get most recently used open directory path if it exists and set openFileDialog to project directory if path not yet set
        If My.Settings.LastUsedOpenDirectory = "Not Set" Then
            My.Settings.LastUsedOpenDirectory = myDefaultDirectory
        End If
        Me.OpenFileDialogDocument2Index.InitialDirectory = My.Settings.LastUsedOpenDirectory
        Me.OpenFileDialogDocument2Index.ShowDialog()

    End Sub

    Private Sub OpenFileDialogDocument2Index_FileOk(sender As Object, e As CancelEventArgs) Handles OpenFileDialogDocument2Index.FileOk
        myDocumentURI = New System.Uri(Me.OpenFileDialogDocument2Index.FileName)
        LabelSelectedDocument.Text = myDocumentURI.OriginalString
        myDocumentName = Me.OpenFileDialogDocument2Index.SafeFileName
        myDocumentNameWOXtension = IO.Path.GetFileNameWithoutExtension(OpenFileDialogDocument2Index.FileName)

        'update most recently used open directory path in app settings
        My.Settings.LastUsedOpenDirectory = Me.OpenFileDialogDocument2Index.FileName.Substring(0, Me.OpenFileDialogDocument2Index.FileName.Length - Me.OpenFileDialogDocument2Index.SafeFileName.Length())

        Me.NumericUpDownKeyPhraseDensity.Enabled = True
        Me.ButtonProcessPages.Enabled = True

        ' Clears all output from any earlier run, so results from a previous document are never
        ' shown beside the new one.
        DbiListConcordance.Items.Clear()
        Me.TextBoxFindColumn1.Enabled = False
        Me.TextBoxFindColumn2.Enabled = False
        Me.RichTextBoxPagedDocument.Text = ""
        Me.RichTextBoxKeyPhrases.Text = ""
        Me.RichTextBoxErrors.Text = ""

        ' Merge stays off until the newly chosen document has been processed.
        ButtonMerge.Enabled = False
        LabelMergeStatus.Visible = False


    End Sub

    ''' <summary>
    ''' Runs the whole processing step on the UI thread: load the document, split it into pages,
    ''' send each page to the service, then build the concordance list. The cursor and status label
    ''' are set and Refresh is called by hand, because the form does not repaint on its own while
    ''' this runs.
    ''' </summary>
    Private Sub ButtonProcessPages_Click(sender As Object, e As EventArgs) Handles ButtonProcessPages.Click

        Me.DbiListConcordance.Items.Clear()
        Me.RichTextBoxPagedDocument.Text = ""
        Me.RichTextBoxKeyPhrases.Text = ""
        Me.RichTextBoxErrors.Text = ""

        ' The density in use is remembered as the default for the next launch.
        My.Settings.LastUsedKeyPhraseDensity = Me.NumericUpDownKeyPhraseDensity.Value

        ' Indices is emptied so entries from a previously processed document do not carry over.
        Indices.Clear()

        Me.Cursor = Cursors.WaitCursor

        LabelStatus.Visible = True
        LabelStatus.Text = "Loading Document ..."
        Me.Refresh()


        ' The form's synchronization context is saved here so it can be put back after the service
        ' calls.
        Dim myUIContext As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Try

            ' A new pager is made for each run; assigning the WithEvents field wires its load,
            ' complete and error events to the handlers above.
            Me.myDocumentPager = New WDPager(myDocumentURI)

            ' Both flags are reset before loading, because the loop below ends as soon as either
            ' is True.
            myDocumentPagerErrorEncountered = False
            _documentLoaded = False

            Me.myDocumentPager.LoadDocument()

            ' Waits without processing window messages until the load-complete or error handler
            ' has set its flag; the loop ends only once one of them has run.
            Do While (Not _documentLoaded And Not myDocumentPagerErrorEncountered)
            Loop

            Dim paging As List(Of WDPager.documentPage)

            LabelStatus.Text = "Paging Document ..."
            Me.Refresh()

            ' The pager is given the status label and returns one documentPage per page, each with
            ' its text and page number.
            paging = Me.myDocumentPager.ProcessPages(LabelStatus)

            Me.LabelStatus.Text = "Processing " & paging.Count.ToString & " pages ..."
            Me.Refresh()
            LabelStatus.Visible = True

            ' The bar runs from 0 to the page count; ProcessPages sets its value to each page's
            ' position in the list.
            Me.ProgressBar1.Maximum = paging.Count
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Visible = True
            Me.Refresh()

            ' Under Mono a blocking WCF call now and then never returns while the Windows Forms
            ' synchronization context is current: the HTTP stack posts its continuations to this
            ' thread, which is waiting for them. The pages are sent with none; it is put back
            ' afterwards.
            Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
            ProcessPages(paging)

            ' Dropping the pager also detaches its event handlers.
            myDocumentPager = Nothing

        Catch ex As Exception

            MessageBox.Show("Error Encountered: " & ex.Message, "Document Index Generator Error", MessageBoxButtons.OK)

        End Try
        ' Sits after the Try block, so the saved context is restored whether processing succeeded
        ' or its error was caught.
        Threading.SynchronizationContext.SetSynchronizationContext(myUIContext)

        'once all pages have been processed hide the status label
        Me.LabelStatus.Visible = False
        Me.Refresh()

        ' Searching is enabled only after processing, once the list has rows to look through.
        Me.TextBoxFindColumn1.Enabled = True
        Me.TextBoxFindColumn2.Enabled = True

        TabControlOutput.SelectedIndex = 0
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sends each page to the extraction service, turns the returned key phrases into index entries
    ''' with page numbers, logs each response, then fills the concordance list from Indices. A
    ''' failure on one page is recorded in errorString and the loop moves on, so one bad page does
    ''' not stop the rest.
    ''' </summary>
    Private Sub ProcessPages(pages2Process As List(Of WDPager.documentPage))

        Dim myKeyPhraseCount As Integer = 0
        Dim errorString As String = ""
        Dim myPageText As String = ""
        Dim myPageNumber As Integer
        Dim myPageNumberString As String = ""

        Me.Refresh()

        If pages2Process IsNot Nothing Then  ' if there is text to process for index then

            ' One service client is created per run and reused for every page.
            Dim myAldaVikService As aldavikService.DBIXServiceClient = New aldavikService.DBIXServiceClient

            'loop through document for keyword density
            Dim myPage As WDPager.documentPage
            For Each myPage In pages2Process

                ' IndexOf gives the page's position in the list, from 0 for the first page up to
                ' the count minus one for the last.
                ProgressBar1.Value = pages2Process.IndexOf(myPage)
                Me.Refresh()

                ' Pages whose text is Nothing are skipped entirely: no request, no log row and no
                ' heading in the output boxes.
                If myPage.PageText IsNot Nothing Then 'only use pages having text
                    ' Characters that XML cannot hold are removed or replaced before the text is
                    ' placed in the service request.
                    myPageText = clean4XML(myPage.PageText)
                    myPageText = clean4XML2(myPageText)

                    myPageNumber = myPage.PageNumber

                    ' Page numbers below 1 are shown and logged as "0", but the raw number is
                    ' still what goes into IndexLocations.
                    If myPageNumber < 1 Then
                        myPageNumberString = 0
                    Else
                        myPageNumberString = myPageNumber.ToString
                    End If

                    'publish page by page text to rich text box
                    Me.RichTextBoxPagedDocument.Text = Me.RichTextBoxPagedDocument.Text & vbLf & myPageText.Trim & vbLf & vbLf & "------------------------------ Page: " & myPageNumberString & " ------------------------------" & vbLf & vbLf

                    Me.RichTextBoxKeyPhrases.Text = Me.RichTextBoxKeyPhrases.Text & vbLf & " ------------------ Page " & myPageNumberString & " -------------------------" & vbLf

                    ' pass the text to aldavik service                        
                    Dim GetExtractionRequest = New aldavikService.GetExtractionRequest
                    ' The request carries the application ID and subscription from settings, the
                    ' cleaned page text and how many phrases to return.
                    Dim myExtractionRequest = New aldavikService.ExtractionRequest

                    'set application ID for aldaVik
                    myExtractionRequest.ApplicationID = My.Settings.TDIGApplicationID

                    'set document to be xtracted
                    myExtractionRequest.XTractionDocument = myPageText
                    ' CInt rounds the density control's decimal value; this is the number of
                    ' phrases requested for each page.
                    myExtractionRequest.NumberOfPhrasesToReturn = CInt(Me.NumericUpDownKeyPhraseDensity.Value)

                    myExtractionRequest.SubscriptionID = My.Settings.aldaVikSubscriptionID

                    GetExtractionRequest.XtractionRequest = myExtractionRequest

                    'submit extraction to aldavik service
                    Try
                        ' Any exception from the call or from reading its result is caught for
                        ' this page below.
                        Dim myGetExtractionResponse As aldavikService.GetExtractionResponse = myAldaVikService.GetExtraction(GetExtractionRequest)


                        ' A Nothing response still gets a log row but adds no phrases.
                        If myGetExtractionResponse IsNot Nothing Then

                            Dim myKeyPhrases() As aldavikService.KeyPhrase = myGetExtractionResponse.GetExtractionResult.KeyPhrases
                            Dim mykeyPhrase As aldavikService.KeyPhrase

                            For Each mykeyPhrase In myKeyPhrases

                                Me.RichTextBoxKeyPhrases.Text = Me.RichTextBoxKeyPhrases.Text & vbLf & mykeyPhrase.Phrase
                                myKeyPhraseCount += 1

                                'create index entry for each key phrase and highlight properly for the document
                                Dim myIndexEntry As New indexEntry
                                ' The trimmed phrase is what is searched for in the highlight
                                ' below; Index2Print, not this value, decides which entries count
                                ' as duplicates.
                                myIndexEntry.IndexFromKeyPhrase = mykeyPhrase.Phrase.Trim

                                'if highlight is not empty then use highlight text as save to index location otherwise use key phrase text save to index location
                                If mykeyPhrase.Highlight.Length > 0 Then

                                    ' The display text takes its capitals from the highlight when
                                    ' the phrase appears there. For example, phrase "data model"
                                    ' with highlight "the Data Model is" matches at position 4
                                    ' ignoring case, so Substring(4, 10) gives "Data Model"; with
                                    ' no match the display text is "data model" in lower case.
                                    Dim myIndex2Print As Integer = -1

                                    'For this index entry display grab the highlighted text for print    
                                    myIndex2Print = mykeyPhrase.Highlight.ToUpper.IndexOf(myIndexEntry.IndexFromKeyPhrase.ToUpper)

                                    If myIndex2Print > -1 Then ' if the find is in the highlight text then
                                        myIndexEntry.Index2Print = mykeyPhrase.Highlight.Substring(myIndex2Print, myIndexEntry.IndexFromKeyPhrase.Length) 'then the text from the highlight text is where the upper case lower case should get pulled from
                                    Else
                                        myIndexEntry.Index2Print = myIndexEntry.IndexFromKeyPhrase.ToLower ' otherwise the display should be the same as the indexFromKeyphrase, lower case
                                    End If

                                Else
                                    myIndexEntry.Index2Print = myIndexEntry.IndexFromKeyPhrase.ToLower 'if highlight is empty the display should be the same as the indexFromKeyphrase, lower case()    

                                End If

                                'if index does not exist yet in collection add
                                Dim myMatchingIndices = From allIndices In Indices Select allIndices Where allIndices.Index2Print = myIndexEntry.Index2Print
                                ' Matching is an exact, case-sensitive comparison of Index2Print,
                                ' so "Data Model" and "data model" become two separate entries; a
                                ' match only gains another page number.
                                If myMatchingIndices.Count = 0 Then
                                    Indices.Add(myIndexEntry)
                                    ' The page number is added once for each returned phrase, so a
                                    ' phrase returned twice on one page gets that page twice.
                                    myIndexEntry.IndexLocations.Add(myPageNumber)
                                Else
                                    Dim myIndexOnFile As indexEntry = myMatchingIndices.ElementAtOrDefault(0)
                                    myIndexOnFile.IndexLocations.Add(myPageNumber)
                                End If

                            Next
                            Dim myNewActivityLogRow As DataRow
                            ' One log row is added per page response, holding that page's phrase
                            ' count.
                            myNewActivityLogRow = myActivityLogTable.NewRow
                            myNewActivityLogRow("activityDateTime") = DateTime.Now
                            myNewActivityLogRow("activityDescription") = "Document: " & myDocumentURI.LocalPath & " Page-" & myPageNumberString & " returned " & myKeyPhraseCount.ToString & " key phrases"
                            myNewActivityLogRow("aldaVikRequest") = True
                            Me.myActivityLogTable.AddActivityLogRow(myNewActivityLogRow)

                            ' AcceptChanges and then rewriting the whole file keep the log on disk
                            ' current after every page, so rows already written survive a failure
                            ' on a later page.
                            Me.myActivityLogTable.AcceptChanges()
                            'write activity log to activitylogFile
                            Me.myActivityLogDataSet.WriteXml(activityLogXMLFile)

                            Me.RichTextBoxKeyPhrases.Text = Me.RichTextBoxKeyPhrases.Text & vbLf & vbLf & "KeyPhrase count: " & myKeyPhraseCount.ToString & vbLf & vbLf

                            ' The count restarts at zero for the next page.
                            myKeyPhraseCount = 0

                        Else 'capture activity on aldaVik request activity log

                            Dim myNewActivityLogRow As DataRow
                            myNewActivityLogRow = myActivityLogTable.NewRow
                            myNewActivityLogRow("activityDateTime") = DateTime.Now
                            myNewActivityLogRow("activityDescription") = "Document: " & myDocumentURI.LocalPath & " Page-" & myPageNumberString & " Extraction response was nothing"
                            myNewActivityLogRow("aldaVikRequest") = True
                            Me.myActivityLogTable.AddActivityLogRow(myNewActivityLogRow)

                            Me.myActivityLogTable.AcceptChanges()
                            'write activity log to activitylogFile
                            Me.myActivityLogDataSet.WriteXml(activityLogXMLFile)

                        End If

                    Catch ex As Exception

                        ' Error text is gathered for all pages and shown once after the loop.
                        errorString = errorString & "Page: " & myPageNumber.ToString & " Error Reported: " & ex.Message & vbCrLf & vbCrLf
                        ' Phrases counted before the failure do not carry into the next page.
                        myKeyPhraseCount = 0

                    End Try

                End If

            Next

            ' capture errors

            If errorString.Length > 0 Then

                Me.RichTextBoxErrors.Text = RichTextBoxErrors.Text & errorString
                Me.RichTextBoxErrors.ForeColor = Color.Red

                ' Switches to the errors tab only when at least one page failed.
                TabControlOutput.SelectedIndex = 3

            End If

            myAldaVikService = Nothing
        End If

        myIndexObject = New Index
        myIndexObject.DocumentName = myDocumentName
        ' The folder is the local path minus the file name and its separator. For example
        ' "D:\Work\Report.docx" is 19 characters and "Report.docx" 11, so Substring(0, 19 - 11 -
        ' 1) gives "D:\Work".
        myIndexObject.DocumentLocation = myDocumentURI.LocalPath.Substring(0, myDocumentURI.LocalPath.Length - myDocumentName.Length - 1)

        ' The list is built after all pages, so each entry appears once however many pages it came
        ' from.
        If Indices.Count > 0 Then

            Me.LabelStatus.Text = "Building Concordance List ..."
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Maximum = Indices.Count
            Me.Refresh()

            For Each myIndex2Add In Indices

                Me.ProgressBar1.Value += 1

                ' Entries without a page number get no list row.
                If myIndex2Add.IndexLocations.Count > 0 Then ' only add request if there are locations for the index to be placed
                    Dim myDbiNodeItem As New dbiNodeItem
                    ' The text holds the two column values separated by a semicolon, so both the
                    ' text to find and the index text start out as the display text; the user can
                    ' then edit the second column.
                    myDbiNodeItem.Text = myIndex2Add.Index2Print & ";" & myIndex2Add.Index2Print

                    Me.DbiListConcordance.Items.Add(myDbiNodeItem)
                End If
            Next

        End If

        ' The count reported is of distinct entries in Indices, not of key phrases returned.
        MessageBox.Show(Me, "Complete! " & Indices.Count.ToString & " entries generated to Concordance List.", "The Document Index Generator")

        Me.LabelStatus.Visible = False

        Me.ProgressBar1.Visible = False
        ' Processing is turned off until another document is chosen; the next step is the merge.
        Me.ButtonProcessPages.Enabled = False
        Me.ButtonMerge.Enabled = True

    End Sub

    ''' <summary>
    ''' Prepares page text for the service: character 2 becomes "*", characters 3 to 5 become
    ''' spaces, angle brackets become the words "greater than" and "less than" with no spaces added,
    ''' and characters 1, 0x1E and 0x1F are dropped. For example "a&lt;b" becomes "aless thanb". Any
    ''' other character outside the XML range, such as bell or backspace, is then removed by
    ''' clean4XML2.
    ''' </summary>
    Public Function clean4XML(ByVal string2Clean As String) As String

        Dim startOfHeadingMnemonic As String = Chr(1) ' indicates start of heading
        Dim startOfTextMnemonic As String = Chr(2) ' indicates start of text
        Dim endOfTextMnemonic As String = Chr(3) ' indicates end of text
        Dim endOfTransmissionMnemonic As String = Chr(4) ' indicates end of transmission
        Dim enquiryMnemonic As String = Chr(5) ' indicates who are you? 
        Dim acknowledgeMnemonic As String = Chr(6)
        Dim bellMnemonic As String = Chr(7) 'audible bell function
        Dim backspaceMnemonic As String = Chr(8) ' current position moved back 1 character

        ' Each Contains test only skips a Replace that would change nothing; the result is the
        ' same either way.
        If string2Clean.Contains(startOfTextMnemonic) Then
            string2Clean = string2Clean.Replace(startOfTextMnemonic, "*")
        End If

        If string2Clean.Contains(endOfTextMnemonic) Then
            string2Clean = string2Clean.Replace(endOfTextMnemonic, " ")
        End If

        If string2Clean.Contains(endOfTransmissionMnemonic) Then
            string2Clean = string2Clean.Replace(endOfTransmissionMnemonic, " ")
        End If

        If string2Clean.Contains(enquiryMnemonic) Then
            string2Clean = string2Clean.Replace(enquiryMnemonic, " ")
        End If

        If string2Clean.Contains(">") Then
            string2Clean = string2Clean.Replace(">", "greater than")
        End If

        If string2Clean.Contains("<") Then
            string2Clean = string2Clean.Replace("<", "less than")
        End If

        ' HexToString turns each "0x" hex text into the single character it names.
        Dim startOfHeadingHex As String = HexToString("0x01")
        Dim recordSeparatorHex As String = HexToString("0x1E")
        Dim unitSeparatorHex As String = HexToString("0x1F")
        string2Clean = string2Clean.Replace(startOfHeadingHex, "")
        string2Clean = string2Clean.Replace(recordSeparatorHex, "")
        string2Clean = string2Clean.Replace(unitSeparatorHex, "")

        string2Clean = clean4XML2(string2Clean)

        Return string2Clean

    End Function

    ''' <summary>
    ''' Removes, rather than replaces, every character outside the listed ranges (tab, LF, CR and
    ''' the printable ranges, characters above the basic plane as surrogate pairs) and every
    ''' unpaired surrogate, so the returned text can be shorter than the input. Callers only pass
    ''' text that is not Nothing.
    ''' </summary>
    Public Function clean4XML2(ByVal string2Clean As String)

        'Xml character range
        Dim pattern As String = "[^\x09\x0A\x0D\x20-\uD7FF\uE000-\uFFFD\uD800-\uDFFF]|[\uD800-\uDBFF](?![\uDC00-\uDFFF])|(?<![\uD800-\uDBFF])[\uDC00-\uDFFF]"

        'Remove invalid Xml characters
        Return Regex.Replace(string2Clean, pattern, "")

    End Function

    ''' <summary>
    ''' Turns "0x"-prefixed hex text into one character per pair of digits, starting after the
    ''' prefix at index 2. For "0x1E" the loop runs once with i = 2, reads "1E", converts it from
    ''' base 16 to 30 and appends Chr(30). The input needs an even number of hex digits after the
    ''' prefix; a non-hex pair makes Convert.ToByte throw.
    ''' </summary>
    Public Function HexToString(hex As String) As String
        Dim ret As New System.Text.StringBuilder(hex.Length \ 2)

        For i = 2 To hex.Length - 1 Step 2
            ret.Append(Chr(Convert.ToByte(hex.Substring(i, 2), 16)))
        Next

        Return ret.ToString()

    End Function

#End Region

#Region "Context Menu"
    ''' <summary>
    ''' The menu is shared by the output boxes, so the box is looked up from SourceControl each time
    ''' it opens; the cast requires the menu to be attached only to RichTextBox controls.
    ''' </summary>
    Private Sub ContextMenuRTB_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuRTB.Opening
        'This event is specifically to determine when the context menu should be 
        'enabled or disabled (enabled = items are available to the user, disabled = 
        'items are present but not available for the user to beable to select from.)

        ' The items below act on the box that was right-clicked.
        rtbHost4ContextMenu = CType(ContextMenuRTB.SourceControl, RichTextBox)

        'Enable and disable menu items as needed.
        ToolStripMenuItemFormat.Enabled = rtbHost4ContextMenu.SelectionLength > 0

        ' Paste is offered only when the clipboard holds text.
        PasteToolStripMenuItem.Enabled = My.Computer.Clipboard.ContainsText

        CutToolStripMenuItem.Enabled = rtbHost4ContextMenu.SelectionLength > 0
        CopyToolStripMenuItem.Enabled = rtbHost4ContextMenu.SelectionLength > 0

        UnDoToolStripMenuItem.Enabled = rtbHost4ContextMenu.CanUndo
        SelectAllToolStripMenuItem.Enabled = rtbHost4ContextMenu.Text.Length > 0

    End Sub

    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click
        If rtbHost4ContextMenu.SelectedText.Length > 0 Then
            My.Computer.Clipboard.SetText(rtbHost4ContextMenu.SelectedText)
            rtbHost4ContextMenu.Text.Replace(rtbHost4ContextMenu.SelectedText, "")
            ' Assigning an empty string to SelectedText is what removes the cut text from the box.
            rtbHost4ContextMenu.SelectedText = ""
        End If

    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        If rtbHost4ContextMenu.SelectedText.Length > 0 Then
            My.Computer.Clipboard.SetText(rtbHost4ContextMenu.SelectedText)
        End If
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click

        If rtbHost4ContextMenu.SelectedText.Length > 0 Then
            rtbHost4ContextMenu.Text.Replace(rtbHost4ContextMenu.SelectedText, "")
        End If

        ' Assigning SelectedText replaces the current selection with the clipboard text, or
        ' inserts it at the caret when nothing is selected.
        rtbHost4ContextMenu.SelectedText = My.Computer.Clipboard.GetText()

    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        rtbHost4ContextMenu.SelectAll()
    End Sub

    Private Sub UnDoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnDoToolStripMenuItem.Click
        rtbHost4ContextMenu.Undo()
    End Sub

    Private Sub UnderlineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnderlineToolStripMenuItem.Click
        If rtbHost4ContextMenu.SelectedText.Length > 0 Then
            Dim newFontStyle As FontStyle
            If rtbHost4ContextMenu.SelectionFont.Underline Then
                ' FontStyle is a set of flags (Bold 1, Italic 2, Underline 4), so subtracting a
                ' flag that is present clears it and adding one that is absent sets it. For
                ' example Bold plus Underline is 5; taking away Underline leaves 1, Bold alone.
                ' The Bold and Italic handlers below toggle their own flag the same way.
                newFontStyle = rtbHost4ContextMenu.SelectionFont.Style - FontStyle.Underline
            Else
                newFontStyle = rtbHost4ContextMenu.SelectionFont.Style + FontStyle.Underline
            End If
            rtbHost4ContextMenu.SelectionFont = New Font(rtbHost4ContextMenu.SelectionFont, newFontStyle)
        End If
    End Sub

    Private Sub BoldToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BoldToolStripMenuItem.Click
        If rtbHost4ContextMenu.SelectedText.Length > 0 Then
            Dim newFontStyle As FontStyle
            If rtbHost4ContextMenu.SelectionFont.Bold Then
                newFontStyle = rtbHost4ContextMenu.SelectionFont.Style - FontStyle.Bold
            Else
                newFontStyle = rtbHost4ContextMenu.SelectionFont.Style + FontStyle.Bold
            End If
            rtbHost4ContextMenu.SelectionFont = New Font(rtbHost4ContextMenu.SelectionFont, newFontStyle)
        End If
    End Sub

    Private Sub ItalicToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ItalicToolStripMenuItem.Click
        If rtbHost4ContextMenu.SelectedText.Length > 0 Then
            Dim newFontStyle As FontStyle
            If rtbHost4ContextMenu.SelectionFont.Italic Then
                newFontStyle = rtbHost4ContextMenu.SelectionFont.Style - FontStyle.Italic
            Else
                newFontStyle = rtbHost4ContextMenu.SelectionFont.Style + FontStyle.Italic
            End If
            rtbHost4ContextMenu.SelectionFont = New Font(rtbHost4ContextMenu.SelectionFont, newFontStyle)
        End If
    End Sub


#End Region

#Region "Navigation"

    Private Sub PictureBoxaldaVik_Click(sender As Object, e As EventArgs) Handles PictureBoxaldaVik.Click

        Process.Start("http://keyphrases.example/")

    End Sub

    ''' <summary>
    ''' Uses the form's default instance, whereas frmMain_Load opens a new frmSystem.
    ''' </summary>
    Private Sub SetUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetUpToolStripMenuItem.Click

        'load system dialogue form
        My.Forms.frmSystem.ShowDialog()

    End Sub

    Private Sub ActivityLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivityLogToolStripMenuItem.Click
        'load activity log form
        Dim myActivityLog As New frmActivityLog
        myActivityLog.ShowDialog()

    End Sub

    Private Sub AboutDocumentIndexGeneratorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutDocumentIndexGeneratorToolStripMenuItem.Click
        Dim myAboutForm As Form = New AboutTDIG
        myAboutForm.ShowDialog()
    End Sub

    Private Sub OnlineHelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnlineHelpToolStripMenuItem.Click
        Process.Start("www.onlinehelp.example")
    End Sub

#End Region

#Region "Concordance List Stuff"

    Private Sub LicenseAgreementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LicenseAgreementToolStripMenuItem.Click
        Dim myLicenseAgreement As New frmLicenseAgreement
        myLicenseAgreement.ShowDialog()
    End Sub

    ''' <summary>
    ''' A right-clicked item cannot be edited. Otherwise column 1 can be edited, with its editor
    ''' widened to the list width minus column 0's width and 18. Column 0 can be edited only on
    ''' items whose Cargo is set, which in this class means rows made by AddToolStripMenuItem_Click;
    ''' generated rows keep their text to find.
    ''' </summary>
    Private Sub DbiListConcordance_BeforeCellEdit(sender As Object, e As BeforeCellEditEventArgs) Handles DbiListConcordance.BeforeCellEdit

        'prevent right click from allowing code to perform the edit
        If Me.itemRightClick Then
            e.AllowEdit = False
        Else
            If e.ColumnIndex = 1 Then
                e.Width = DbiListConcordance.Width - DbiListConcordance.Columns(0).Width - 18
            Else
                If e.NodeItem.Cargo = Nothing Then
                    e.AllowEdit = False
                End If
            End If
        End If

    End Sub

    Private Sub DbiListConcordance_NodeClick(sender As Object, e As NodeClickEventArgs) Handles DbiListConcordance.NodeClick

        Me.text2Find = ""

        ' Right-clicking an item selects it and opens the item menu at the mouse, so Delete acts
        ' on that item; any other button clears the right-click flag so editing is allowed again.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If Not e.NodeItem Is Nothing Then
                Me.itemRightClick = True
                e.NodeItem.Selected = True
                ContextMenuStripListItem.Show(MousePosition)
            End If
        Else
            Me.itemRightClick = False
        End If

    End Sub
    Private Sub DbiListConcordance_AfterCellEdit(sender As Object, e As AfterCellEditEventArgs) Handles DbiListConcordance.AfterCellEdit

        ' Once the text to find is entered, an empty index text is filled with the same value and
        ' its editor opened. For example a new row given "widget" in column 0 gets "widget" in
        ' column 1, ready to be changed.
        If e.ColumnIndex = 0 Then
            If e.NodeItem.GetCellText(1) = "" Then
                e.NodeItem.SetCellText(1, e.NodeItem.GetCellText(0))
                DbiListConcordance.EditCell(e.NodeItem, 1)
            End If
        End If

    End Sub
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If MessageBox.Show("Delete selected item?", "Confirm Delete Action", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            ' Removes the first selected item, which the right click in
            ' DbiListConcordance_NodeClick selected.
            DbiListConcordance.Items.Remove(Me.DbiListConcordance.SelectedItems(0))
        End If
    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        ' The lone semicolon gives a row with two empty cells.
        Dim myItem As New dbiNodeItem(";")

        ' Marks the row as user-added, which is what lets DbiListConcordance_BeforeCellEdit allow
        ' edits to its column 0.
        myItem.Cargo = "Added"

        DbiListConcordance.Items.Add(myItem)
        ' The menu was opened by a right click, which set the flag; clearing it first keeps
        ' BeforeCellEdit from refusing the edit started on the next line.
        Me.itemRightClick = False

        DbiListConcordance.EditCell(myItem, DbiListConcordance.Columns(0), True)

    End Sub

#End Region

#Region "Merging properties"
    ''' <summary>
    ''' Writes the concordance list to a Word file beside the document, then has Word mark every
    ''' entry and add an index at the end of a new document based on the original. On success Word
    ''' is left open and visible with the result.
    ''' </summary>
    Private Sub ButtonMerge_Click(sender As Object, e As EventArgs) Handles ButtonMerge.Click

        If MessageBox.Show("Do you wish to continue with Merging of Concordance Table with document?", "Confirm Merge Action", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

            ' The concordance file sits next to the document, named from the document's name
            ' without its extension. For example, "C:\Docs\Book.docx" gives "C:\Docs\BookCnCdnc.docx".
            Dim myFileName = Path.Combine(Path.GetDirectoryName(Me.myDocumentURI.LocalPath), myDocumentNameWOXtension & "CnCdnc.docx")

            Me.Cursor = Cursors.WaitCursor
            Me.LabelMergeStatus.Text = "Creating Concordance File ..."

            If writeConcordanceFile(myFileName) Then

                Me.LabelMergeStatus.Text = "Merging Concordance File with Document ..."
                LabelMergeStatus.Visible = True
                Me.Refresh()

                ' Word is started through COM late binding and cast to the interop type.
                Dim word As Microsoft.Office.Interop.Word.Application = CType(CreateObject("Word.Application"), Microsoft.Office.Interop.Word.Application)
                Dim docMerge As Microsoft.Office.Interop.Word.Document
                Dim docIndex As Microsoft.Office.Interop.Word.Index

                Dim docRnge As Microsoft.Office.Interop.Word.Range
                Dim collapseDirection As Object

                Try
                    Dim documents As Microsoft.Office.Interop.Word.Documents = word.Documents

                    Dim objectFileName As Object = Me.myDocumentURI.LocalPath
                    Dim objectMissing As Object = System.Reflection.Missing.Value
                    ' Documents.Add uses the original file as the template for a new document, so
                    ' the marks and the index go into a new, unsaved document and the file on disk
                    ' is left as it was.
                    docMerge = documents.Add(objectFileName, objectMissing, objectMissing, objectMissing)

                    ' AutoMarkEntries reads the two-column table in the concordance file and marks
                    ' each occurrence of the column-1 text with an index entry holding the
                    ' column-2 text.
                    docMerge.Indexes.AutoMarkEntries(myFileName)

                    Me.LabelMergeStatus.Text = "Adding index to the end of the document ..."
                    Me.Refresh()

                    ' Collapsing the whole content range to its end gives an empty range at the
                    ' very end of the document, where the page break goes.
                    docRnge = docMerge.Content
                    collapseDirection = Microsoft.Office.Interop.Word.WdCollapseDirection.wdCollapseEnd
                    docRnge.Collapse(collapseDirection)
                    docRnge.Select()

                    docRnge.InsertBreak(Microsoft.Office.Interop.Word.WdBreakType.wdPageBreak)

                    ' The content is fetched and collapsed again because the break moved the end;
                    ' the index is placed after the break, on its own page.
                    docRnge = docMerge.Content
                    docRnge.Collapse(collapseDirection)

                    ' The third argument right-aligns page numbers; the other options keep Word's
                    ' defaults.
                    docIndex = docMerge.Indexes.Add(docRnge, objectMissing, True, objectMissing, objectMissing, objectMissing, objectMissing, objectMissing)
                    ' Update fills the index from the entries AutoMarkEntries marked.
                    docIndex.Update()

                    Me.LabelMergeStatus.Text = "Complete!"
                    Me.Refresh()

                    ' Word is handed to the user, and the buttons are reset so the next step is
                    ' choosing a document.
                    word.Visible = True
                    Me.ButtonSelectDocument.Enabled = True
                    Me.NumericUpDownKeyPhraseDensity.Enabled = False
                    Me.ButtonProcessPages.Enabled = False
                    Me.ButtonMerge.Enabled = False

                Catch ex As Exception

                    ' Word is quit without saving, and the merge stays available to try again.
                    word.Quit(Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
                    MessageBox.Show("Error Encountered: " & ex.Message, "Document Index Generator Error", MessageBoxButtons.OK)

                End Try

            Else

                ' writeConcordanceFile has already shown its specific error before this message
                ' appears.
                MessageBox.Show("Unable to write Concordance File.  Please contact Northwind Software support (support@northwind.example)", "Error creating concordance file.")

            End If

            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Builds a .docx whose body is one two-column table with a row per list item: column 0 holds
    ''' the text Word searches for and column 1 the index text. Returns True only after the document
    ''' is saved and closed; any exception is shown and gives False.
    ''' </summary>
    Private Function writeConcordanceFile(myFileName As String) As Boolean

        Dim success As Boolean = False

        Try
            Dim wordprocessingDocument As WordprocessingDocument =
                WordprocessingDocument.Create(myFileName, WordprocessingDocumentType.Document)

            ' Add a new main document part. 
            wordprocessingDocument.AddMainDocumentPart()

            ' Create the document structure and add some text.
            wordprocessingDocument.MainDocumentPart.Document = New Document(
                New Body())

            Dim body As Body = wordprocessingDocument.MainDocumentPart.Document.Body

            Dim concordanceTable As New Table
            Dim tableProperties As New TableProperties
            Dim tableStyle As New TableStyle With {.Val = "TableGrid"}

            ' Set the table width.
            Dim tableWidth As New TableWidth With {.Width = "5000",
                .Type = TableWidthUnitValues.Pct}

            ' Percentage widths are in fiftieths of a percent, so 5000 makes the table span the
            ' full text width, 100%.
            tableProperties.Append(tableStyle)
            tableProperties.Append(tableWidth)

            ' Append the TableProperties object to the empty table.
            concordanceTable.AppendChild(Of TableProperties)(tableProperties)

            ' Create a table grid with 2 columns.
            Dim tg As New TableGrid(New GridColumn(), New GridColumn())

            ' Append the TableGrid object to the empty table.
            concordanceTable.AppendChild(Of TableGrid)(tg)

            ' iterate through concorance dbiList and using each node build concordance table.
            Dim myItem As dbiNodeItem
            ' Rows follow the list's current order, which sorting from the find boxes may have
            ' changed.
            For Each myItem In Me.DbiListConcordance.Items

                ' Create a row
                Dim tr As TableRow = New TableRow()

                ' Create a cell with a paragraph containing a run containing text.
                Dim tc1 As New TableCell(New Paragraph(New Run(New Text(myItem.GetCellText(0)))))

                ' The second cell, from GetCellText(1), is the text Word places in the index.
                Dim tc2 As New TableCell(New Paragraph(New Run(New Text(myItem.GetCellText(1)))))

                ' Append the cells to the row.
                tr.Append(tc1)
                tr.Append(tc2)

                ' Append the row to the table.
                concordanceTable.AppendChild(Of TableRow)(tr)

            Next myItem

            body.AppendChild(Of Table)(concordanceTable)

            ' Saving and then closing releases the file, which Word opens during the merge.
            wordprocessingDocument.MainDocumentPart.Document.Save()

            ' Close the handle explicitly.
            wordprocessingDocument.Close()
            success = True

        Catch ex As Exception
            MessageBox.Show(Me, "An error occurred processing the concordance file ... " & vbCrLf & vbCrLf & ex.Message, 0)
            success = False
        End Try

        Return success

    End Function
#End Region

#Region "Tab Control Content Event Handlers"

    Private Sub TabControlOutput_TabChange(sender As Object, e As Dbi.WinControl.Tabs.TabChangeEventArgs) Handles TabControlOutput.TabChange


    End Sub

#End Region

#Region "List Index Based Retrieval"

    ''' <summary>
    ''' Returns the first item whose upper-cased column text sorts before "Z" and at or after the
    ''' upper-cased search text; with the list sorted ascending by that column this is the first
    ''' entry not before the typed text. For example, with "apple", "banana" and "cherry" and "b"
    ''' typed, "BANANA" &gt;= "B" picks banana. "ZEBRA" sorts after "Z" and is passed over, so
    ''' typing "ze" there returns Nothing.
    ''' </summary>
    Private Function FindItem(column2LookIn As Integer, value2Find As Object) As dbiNodeItem

        Dim myDbiNodeItem As dbiNodeItem = Nothing
        For Each item As dbiNodeItem In Me.DbiListConcordance.Items
            If item.GetCellText(column2LookIn).ToUpper < "Z" Then
                If item.GetCellText(column2LookIn).ToUpper >= value2Find.ToString.ToUpper Then
                    myDbiNodeItem = item
                    Exit For
                End If
            End If
        Next

        Return myDbiNodeItem

    End Function

    Private Sub DbiListConcordance_UserDrawnColumnHeader(sender As Object, e As UserDrawnColumnHeaderEventArgs) Handles DbiListConcordance.UserDrawnColumnHeader

        ' Keeps the column-2 find label and box lined up just to the right of column 0 as it is
        ' resized.
        If e.ColumnIndex = 1 Then
            Me.LabelFindColumn2.Left = Me.DbiListConcordance.Left + Me.DbiListConcordance.Columns(0).Width + 3
            Me.TextBoxFindColumn2.Left = Me.LabelFindColumn2.Left + Me.LabelFindColumn2.Width + 3

            If Me.LabelFindColumn2.Left < labelFindColumn2StartLeft Then
                ' When the label has moved left of its starting point, the column-1 find box
                ' shrinks by the same distance from 550. For example a start of 600 and a new left
                ' of 560 gives a width of 510.
                Me.TextBoxFindColumn1.Width = 550 - (labelFindColumn2StartLeft - Me.LabelFindColumn2.Left)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Captures the starting layout once the list first draws, so later header redraws can measure
    ''' how far the label has moved.
    ''' </summary>
    Private Sub DbiListConcordance_FirstDraw(sender As Object, e As EventArgs) Handles DbiListConcordance.FirstDraw
        column1StartWidth = Me.DbiListConcordance.Columns(0).Width
        textboxFindColumn1StartWidth = Me.TextBoxFindColumn1.Width
        labelFindColumn2StartLeft = Me.LabelFindColumn2.Left

    End Sub

    ''' <summary>
    ''' Sorting ascending on entry is what FindItem's first-match scan depends on.
    ''' </summary>
    Private Sub TextBoxFindColumn1_Enter(sender As Object, e As EventArgs) Handles TextBoxFindColumn1.Enter
        Me.DbiListConcordance.SortDirection = enumSortDirection.Ascending
        Me.DbiListConcordance.Sort(0)

    End Sub
    Private Sub TextBoxFindColumn1_Leave(sender As Object, e As EventArgs) Handles TextBoxFindColumn1.Leave
        ' Clearing the box raises TextChanged, but the empty text skips the search.
        Me.TextBoxFindColumn1.Text = ""
    End Sub

    Private Sub TextBoxFindColumn1_TextChanged(sender As Object, e As EventArgs) Handles TextBoxFindColumn1.TextChanged
        If Me.TextBoxFindColumn1.Text.Trim.Length > 0 AndAlso Me.DbiListConcordance.Items.Count > 0 Then
            Dim myItem As dbiNodeItem = FindItem(0, Me.TextBoxFindColumn1.Text)

            ' With no match the search beeps and falls back to the last item, so a non-empty
            ' search over a non-empty list still selects a row and scrolls it into view.
            If myItem Is Nothing Then
                Beep()

                myItem = Me.DbiListConcordance.Items(DbiListConcordance.Items.Count - 1)
            End If


            Me.DbiListConcordance.SelectedItems.Clear()
            myItem.Selected = True
            Me.DbiListConcordance.EnsureVisible(myItem)
        End If

    End Sub

    ''' <summary>
    ''' Same as for column 1, but sorting by column 1 for FindItem's scan of that column.
    ''' </summary>
    Private Sub TextBoxFindColumn2_Enter(sender As Object, e As EventArgs) Handles TextBoxFindColumn2.Enter
        Me.DbiListConcordance.SortDirection = enumSortDirection.Ascending
        Me.DbiListConcordance.Sort(1)

    End Sub
    Private Sub TextBoxFindColumn2_Leave(sender As Object, e As EventArgs) Handles TextBoxFindColumn2.Leave
        Me.TextBoxFindColumn2.Text = ""
    End Sub

    Private Sub TextBoxFindColumn2_TextChanged(sender As Object, e As EventArgs) Handles TextBoxFindColumn2.TextChanged
        If Me.TextBoxFindColumn2.Text.Trim.Length > 0 AndAlso Me.DbiListConcordance.Items.Count > 0 Then
            Dim myItem As dbiNodeItem = FindItem(1, Me.TextBoxFindColumn2.Text)

            If myItem Is Nothing Then ' adding sound effect to flag not item not found
                Beep()

                myItem = Me.DbiListConcordance.Items(DbiListConcordance.Items.Count - 1)
            End If

            Me.DbiListConcordance.SelectedItems.Clear()
            myItem.Selected = True
            Me.DbiListConcordance.EnsureVisible(myItem)
        End If
    End Sub


#End Region


End Class
