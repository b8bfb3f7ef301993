''' <summary>
''' Searches one of the main form's views, chosen by the selected tab of _Main.SST: tabs 0, 4 and 5
''' send a rich text box to a line-by-line search, and tabs 1 to 3 send a grid to a cell-by-cell
''' search. The Find Next button and the Enter key both run the same dispatch. The field x persists
''' between calls as the next row or line to examine, so each press resumes after the previous hit
''' and wraps to the top once the end is reached.
''' </summary>
Public Class Find
    ''' <summary>
    ''' Next row or line index to search, shared by every tab and not reset when the tab changes.
    ''' </summary>
    Public x As Integer = 0

    Private Sub Find_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub FindNext_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindNext_Button.Click
        FindIn()
    End Sub

    Private Sub FindIn()


        With _Main
        Select Case .SST.SelectedIndex
            Case 0
                FindInText(.InNet)
            Case 1
                FindInList(.PL)
            Case 2
                FindInList(.NL)
            Case 3
                FindInList(.XL)
            Case 4
                FindInText(.OutNet)
            Case 5
                FindInText(.OutPart)
        End Select
        End With

    End Sub

    Private Sub FindInList(ByVal Lst As DataGridView)

        ' Empty search text does nothing and leaves x unchanged.
        If FindThis.Text = Nothing Then
            Exit Sub
        End If

        Dim fi As String = FindThis.Text
        Dim bit As String = ""
        Dim j As Integer
        ' With MatchCase off, the query and each cell are upper-cased, so the comparison ignores
        ' case.
        If MatchCase.Checked = False Then
            fi = UCase(fi)
        End If
        For x = x To Lst.RowCount - 1
            For j = 0 To Lst.Columns.Count - 1
                If Lst.Rows(x).Cells(j).Value Is Nothing Then Continue For

                bit = Lst.Rows(x).Cells(j).Value.ToString
                If MatchCase.Checked = False Then
                    bit = UCase(bit)
                End If
                ' WholeWord compares the whole cell, not word boundaries: "R1" matches "R1" but
                ' not "R12".
                If ((WholeWord.Checked = True) And (bit = fi)) Or ((WholeWord.Checked = False) And (bit.Contains(fi))) Then
                    Lst.FirstDisplayedScrollingRowIndex = x
                    x = x + 1
                    Comment.Text = "Item Found in line " & Format(x)
                    Exit Sub
                End If
            Next
        Next
        Comment.Text = "End of file reached"
        ' Wrap so the next press starts again at the first row.
        x = 0
        Beep()

    End Sub

    Private Sub FindInText(ByVal Lst As RichTextBox)
        If FindThis.Text = Nothing Then Exit Sub

        ' The Found label restores the cursor on both the hit path and the end-of-file path.
        _Main.Cursor = Cursors.WaitCursor
        Dim pos As Integer = 0

        Dim fi As String = FindThis.Text
        Dim bit As String = ""
        If MatchCase.Checked = False Then fi = UCase(fi)
        For x = x To Lst.Lines.Count - 1
            If Lst.Lines(x) Is Nothing Then Continue For

            bit = Lst.Lines(x)
            If MatchCase.Checked = False Then bit = UCase(bit)
            If ((WholeWord.Checked = True) And (bit = fi)) Or ((WholeWord.Checked = False) And (bit.Contains(fi))) Then
                pos = Lst.GetFirstCharIndexFromLine(x)
                Lst.SelectionStart = pos
                Lst.ScrollToCaret()
                x = x + 1
                Comment.Text = "Item Found in line " & Format(x)
                GoTo Found
            End If
        Next
        Comment.Text = "End of file reached"
        x = 0
        Beep()
Found:
        _Main.Cursor = Cursors.Default
    End Sub


    Private Sub Close_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Close_Button.Click
        Me.Close()
    End Sub

    Private Sub FindThis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FindThis.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Stops the Enter key from also reaching the text box.
            e.SuppressKeyPress = True
            FindIn()
        End If
    End Sub

    Private Sub FindThis_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindThis.TextChanged

    End Sub
End Class
