' Edits the Config form's list of default part values. SST's selected tab decides whether TB1 or
' TB2 is shown and whether the select-all and unselect-all buttons work. A grid edit saves the
' cell's text in InVal when it starts. When it ends, that text is compared with the new text, a
' changed value goes into the matching field of DBA.DefValues, and DefaultsChanged is set.
Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With SST at index 2, only TB2 shows and both select buttons are disabled. Every other index
    ''' shows TB1 with them enabled.
    ''' </summary>
    Private Sub UpdateTB()
        If SST.SelectedIndex = 2 Then
            TB1.Visible = False
            TB2.Visible = True
            SelectAll.Enabled = False
            UnselectAll.Enabled = False
        Else
            TB1.Visible = True
            TB2.Visible = False
            SelectAll.Enabled = True
            UnselectAll.Enabled = True
        End If
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DefaultList_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DefaultList.CellBeginEdit
        ' CellEndEdit compares against this saved text.
        InVal = CStr(DefaultList.CurrentCell.Value)
    End Sub

    Private Sub DefaultList_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DefaultList.CellContentClick

    End Sub

    Private Sub DefaultList_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DefaultList.CellEndEdit
        Dim r As Integer
        Dim c As Integer

        ' An edit that leaves the text unchanged exits here without touching DefValues or
        ' DefaultsChanged.
        If InVal = CStr(DefaultList.CurrentCell.Value) Then Exit Sub
        r = DefaultList.CurrentCell.RowIndex
        c = DefaultList.CurrentCell.ColumnIndex
        ' The row index picks the DefValues entry, so grid rows must line up with DefValues. The
        ' column picks the field; for example, row 3, column 2 sets DefValues(3).Package. Column 0
        ' stores nothing but still sets DefaultsChanged.
        Select Case c
            Case 1
                DBA.DefValues(r).Part = CStr(DefaultList.CurrentCell.Value)
            Case 2
                DBA.DefValues(r).Package = CStr(DefaultList.CurrentCell.Value)
            Case 3
                DBA.DefValues(r).Library = CStr(DefaultList.CurrentCell.Value)
            Case 4
                DBA.DefValues(r).Value = CStr(DefaultList.CurrentCell.Value)
            Case 5
                DBA.DefValues(r).Type = CStr(DefaultList.CurrentCell.Value)
            Case 6
                DBA.DefValues(r).Direction = CStr(DefaultList.CurrentCell.Value)
        End Select
        DefaultsChanged = True
    End Sub

    Private Sub TB1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TB1.MouseDown
        T.Select()
    End Sub

    Private Sub TB2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TB2.MouseDown
        T.Select()
    End Sub

    ''' <summary>
    ''' Pairs a PictureBox with a CheckBox.
    ''' </summary>
    Public Structure CL
        Dim Pic As PictureBox
        Dim Chk As CheckBox
    End Structure


End Class
