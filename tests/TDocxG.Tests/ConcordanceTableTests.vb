Imports Dbi.WinControl

''' <summary>
''' Jobs 6 and 7: editing the concordance table and finding in its columns.
''' </summary>
Public Class ConcordanceTableTests
    Implements IDisposable

    Private ReadOnly main As TDocxG.frmMain = OpenMain()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' While a cell is being edited, the list holds a TextBox child; with no edit open this returns
    ''' Nothing, which lets a test assert that no editor opened.
    ''' </summary>
    Private Function Editor() As TextBox
        Return main.DbiListConcordance.Controls.OfType(Of TextBox)().SingleOrDefault()
    End Function

    ''' <summary>
    ''' Types the text into the open cell editor and presses Enter.
    ''' </summary>
    Private Sub TypeAndEnter(text As String)
        ' Fails with a null reference if no cell editor is open, so callers must open one first.
        Dim box = Editor()
        box.Text = text
        ' OnKeyDown is protected, so reflection calls it; Enter commits the cell, and DoEvents
        ' lets the list act on the commit.
        Invoke(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Application.DoEvents()
    End Sub

    Private Function Rows() As String()
        ' Each row becomes "column 0;column 1", which is the same shape Items.Add takes below.
        Return main.DbiListConcordance.Items.Cast(Of dbiNodeItem)().Select(Function(i) i.GetCellText(0) & ";" & i.GetCellText(1)).ToArray()
    End Function

    <Fact>
    Public Sub AddOpensTheNewRowsEditorsDeleteAsksAndGeneratedRowsKeepTheirMatchText()
        ' Added directly, this row plays the part of a generated row whose match text in column 0
        ' may not be edited.
        main.DbiListConcordance.Items.Add("neural network;neural network")
        Dim generated = main.DbiListConcordance.Items(0)

        ' Add opens the editor on column 0 of a new row; after Enter the column 1 editor opens
        ' already filled with column 0's text, which is read before it is overwritten.
        main.AddToolStripMenuItem.PerformClick()
        TypeAndEnter("gradient descent")
        Dim filledFromColumn0 = Editor().Text
        TypeAndEnter("Gradient Descent")
        Assert.Equal("gradient descent", filledFromColumn0)
        Assert.Equal({"neural network;neural network", "gradient descent;Gradient Descent"}, Rows())

        ' Column 0 of a generated row opens no editor, while column 1 of the same row does.
        main.DbiListConcordance.EditCell(generated, 0)
        Assert.Null(Editor())
        main.DbiListConcordance.EditCell(generated, 1)
        TypeAndEnter("Neural Networks")
        Assert.Equal("neural network;Neural Networks", Rows()(0))

        ' A right-click on the first row, then Delete, answered Yes.
        Dim said As New List(Of String)
        ' The handler is called directly with the right button so the row becomes the selection
        ' that Delete acts on.
        Invoke(main, "DbiListConcordance_NodeClick", main.DbiListConcordance, New List.NodeClickEventArgs(MouseButtons.Right, generated))
        ' The confirmation blocks inside the Delete click, so the Yes answer is armed first.
        AnswerMessageBox("Yes", said)
        main.DeleteToolStripMenuItem.PerformClick()
        Assert.Equal("Delete selected item?", said.Single())
        Assert.Equal({"gradient descent;Gradient Descent"}, Rows())
    End Sub

    <Fact>
    Public Sub FindSortsItsColumnSelectsTheFirstRowAtOrAfterTheTextAndFallsBackToTheLastRow()
        ' The four rows are out of order in both columns, so each sort shows a different order.
        For Each row In {"delta;d", "alpha;z", "charlie;a", "bravo;m"}
            main.DbiListConcordance.Items.Add(row)
        Next
        main.TextBoxFindColumn1.Enabled = True
        main.TextBoxFindColumn2.Enabled = True
        Dim selected = Function() main.DbiListConcordance.SelectedItems(0).GetCellText(0)

        ' Focusing the column 1 box sorts the list by column 0.
        main.TextBoxFindColumn1.Focus()
        Application.DoEvents()
        Assert.Equal({"alpha;z", "bravo;m", "charlie;a", "delta;d"}, Rows())
        ' Matching ignores case: "BR" selects bravo, the first row at or after it.
        main.TextBoxFindColumn1.Text = "BR"
        Assert.Equal("bravo", selected())
        ' Every column 0 value sorts before "e", so no row is at or after it and the last row,
        ' delta, is selected, as it is for "x".
        main.TextBoxFindColumn1.Text = "e"
        Assert.Equal("delta", selected())
        main.TextBoxFindColumn1.Text = "x"
        Assert.Equal("delta", selected())

        ' Moving focus to the column 2 box clears the column 1 box and sorts by column 1: a, d, m,
        ' z.
        main.TextBoxFindColumn2.Focus()
        Application.DoEvents()
        Assert.Equal("", main.TextBoxFindColumn1.Text)
        Assert.Equal({"charlie;a", "delta;d", "bravo;m", "alpha;z"}, Rows())
        ' "m" is the first column 1 value at or after "e", so bravo is selected.
        main.TextBoxFindColumn2.Text = "e"
        Assert.Equal("bravo", selected())
        ' Rows at or after "Z" are never found, so the last row is selected.
        main.TextBoxFindColumn2.Text = "n"
        Assert.Equal("alpha", selected())
    End Sub

End Class
