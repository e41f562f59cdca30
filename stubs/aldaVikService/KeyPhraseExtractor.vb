' Stands in for the aldaVik key-phrase web service: this is the part that finds the key phrases.

''' <summary>
''' Finds the key phrases of a text. Candidate phrases are the runs of words between stop words
''' and punctuation, within one sentence. A word's frequency is how often it occurs in the
''' candidates, and its degree is the total number of words of the candidates it occurs in. A
''' word scores degree / frequency and a phrase scores the sum of its words' scores, so words that
''' keep company with other words in longer phrases score higher than words that stand alone.
''' </summary>
Public Module KeyPhraseExtractor

    Public Class KeyPhrase
        Public Phrase As String
        Public Score As Double
        Public Highlight As String
    End Class

    ' Kept short on purpose: the common English function words only.
    Private ReadOnly stopWords As New HashSet(Of String)((
        "a about after all also an and any are as at be been being but by can could did do does " &
        "for from had has have he her his how i if in into is it its may more most my no not of " &
        "on or other our she should so some such than that the their them then there these they " &
        "this those to too us was we were what when where which while who why will with would " &
        "you your").Split(" "c))

    ' A sentence ends at . ! or ? (and any closing quote or bracket) followed by white space, or
    ' at a line break: headings and list items carry no full stop.
    Private ReadOnly sentenceBreak As New Regex("(?<=[.!?][""'\u201D\u2019)\]]*)\s+|[\r\n\f\v\u2028\u2029]+")

    ' A word is letters and digits, joined inside by apostrophes or hyphens (don't, well-known).
    Private ReadOnly wordPattern As New Regex("[\p{L}\p{M}\p{N}]+(?:['\u2019\-][\p{L}\p{M}\p{N}]+)*")

    Private ReadOnly whiteSpace As New Regex("\s+")

    ''' <summary>
    ''' Returns at most maximumCount key phrases of text, best first; phrases with equal scores
    ''' keep the order in which they first occur. Empty text, or a count below 1, gives none.
    ''' </summary>
    Public Function Extract(text As String, maximumCount As Integer) As List(Of KeyPhrase)

        Dim myCandidates As New List(Of String())
        Dim myHighlights As New List(Of String)

        If String.IsNullOrWhiteSpace(text) OrElse maximumCount < 1 Then
            Return New List(Of KeyPhrase)
        End If

        For Each mySentence As String In sentenceBreak.Split(text)
            Dim myHighlight As String = whiteSpace.Replace(mySentence, " ").Trim
            Dim myRun As New List(Of String)
            Dim myPreviousEnd As Integer = 0

            For Each myWord As Match In wordPattern.Matches(mySentence)
                ' Anything but white space between two words is punctuation and ends the run.
                If mySentence.Substring(myPreviousEnd, myWord.Index - myPreviousEnd).Trim.Length > 0 Then
                    AddCandidate(myRun, myHighlight, myCandidates, myHighlights)
                End If
                myPreviousEnd = myWord.Index + myWord.Length

                Dim myLowerWord As String = myWord.Value.ToLowerInvariant
                If stopWords.Contains(myLowerWord) OrElse Not myLowerWord.Any(AddressOf Char.IsLetter) Then
                    ' Stop words and bare numbers end the run and are not part of any phrase.
                    AddCandidate(myRun, myHighlight, myCandidates, myHighlights)
                Else
                    myRun.Add(myLowerWord)
                End If
            Next
            AddCandidate(myRun, myHighlight, myCandidates, myHighlights)
        Next

        ' Word frequency and degree, counted over every occurrence of every candidate.
        Dim myFrequency As New Dictionary(Of String, Integer)
        Dim myDegree As New Dictionary(Of String, Integer)
        For Each myCandidate As String() In myCandidates
            For Each myWord As String In myCandidate
                AddTo(myFrequency, myWord, 1)
                AddTo(myDegree, myWord, myCandidate.Length)
            Next
        Next

        ' One key phrase per distinct candidate, highlighted by the sentence of its first occurrence.
        Dim myPhrases As New List(Of KeyPhrase)
        Dim mySeen As New HashSet(Of String)
        For i As Integer = 0 To myCandidates.Count - 1
            Dim myPhraseText As String = String.Join(" ", myCandidates(i))
            If mySeen.Add(myPhraseText) Then
                Dim myKeyPhrase As New KeyPhrase
                myKeyPhrase.Phrase = myPhraseText
                myKeyPhrase.Highlight = myHighlights(i)
                myKeyPhrase.Score = myCandidates(i).Sum(Function(w) CDbl(myDegree(w)) / myFrequency(w))
                myPhrases.Add(myKeyPhrase)
            End If
        Next

        ' OrderByDescending is stable, so equal scores stay in order of first occurrence.
        Return myPhrases.OrderByDescending(Function(p) p.Score).Take(maximumCount).ToList

    End Function

    Private Sub AddCandidate(run As List(Of String), highlight As String, candidates As List(Of String()), highlights As List(Of String))
        If run.Count > 0 Then
            candidates.Add(run.ToArray)
            highlights.Add(highlight)
            run.Clear()
        End If
    End Sub

    Private Sub AddTo(counts As Dictionary(Of String, Integer), key As String, amount As Integer)
        Dim myCount As Integer = 0
        counts.TryGetValue(key, myCount)
        counts(key) = myCount + amount
    End Sub

End Module
