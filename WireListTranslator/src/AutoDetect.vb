' Shows a dialog listing the file formats detected for the open file and lets the user pick one.
' The list comes from Cases.DTList, whose last element is not shown, so an upper bound of zero
' means nothing was detected. Load clears the eight option controls, fills one per entry, and
' moves the cursor to the default button. OK copies the chosen format into InMode. The window
' position is saved on closing and restored on the next load.
Option Strict On

Public Class AutoDetect

    Private Sub AutoDetect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Saved here so the next load can reopen the dialog in the same place.
        AutoDetectTop = Top
        AutoDetectLeft = Left

    End Sub

    Private Sub AutoDetect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Every option starts blank, unchecked and disabled, so only slots filled below are active
        ' when the list is shorter than eight.
        Fmat0.Text = ""
        Fmat0.Checked = False
        Fmat0.Enabled = False

        Fmat1.Text = ""
        Fmat1.Checked = False
        Fmat1.Enabled = False

        Fmat2.Text = ""
        Fmat2.Checked = False
        Fmat2.Enabled = False

        Fmat3.Text = ""
        Fmat3.Checked = False
        Fmat3.Enabled = False

        Fmat4.Text = ""
        Fmat4.Checked = False
        Fmat4.Enabled = False

        Fmat5.Text = ""
        Fmat5.Checked = False
        Fmat5.Enabled = False

        Fmat6.Text = ""
        Fmat6.Checked = False
        Fmat6.Enabled = False

        Fmat7.Text = ""
        Fmat7.Checked = False
        Fmat7.Enabled = False

        ' For example, UBound 3 fills slots 0 to 2 with entries 0 to 2. Entries past index 7 have
        ' no control and are not shown.
        If UBound(Cases.DTList) = 0 Then
            Label1.Text = "File Format not identified."
        Else
            Label1.Text = ""
            For i As Integer = 0 To UBound(Cases.DTList) - 1
                Select Case i
                    Case 0
                        Fmat0.Text = Cases.DTList(i).fmat & " (" & Cases.DTList(i).subfmat & ")"
                        Fmat0.Enabled = True
                    Case 1
                        Fmat1.Text = Cases.DTList(i).fmat & " (" & Cases.DTList(i).subfmat & ")"
                        Fmat1.Enabled = True
                    Case 2
                        Fmat2.Text = Cases.DTList(i).fmat & " (" & Cases.DTList(i).subfmat & ")"
                        Fmat2.Enabled = True
                    Case 3
                        Fmat3.Text = Cases.DTList(i).fmat & " (" & Cases.DTList(i).subfmat & ")"
                        Fmat3.Enabled = True
                    Case 4
                        Fmat4.Text = Cases.DTList(i).fmat & " (" & Cases.DTList(i).subfmat & ")"
                        Fmat4.Enabled = True
                    Case 5
                        Fmat5.Text = Cases.DTList(i).fmat & " (" & Cases.DTList(i).subfmat & ")"
                        Fmat5.Enabled = True
                    Case 6
                        Fmat6.Text = Cases.DTList(i).fmat & " (" & Cases.DTList(i).subfmat & ")"
                        Fmat6.Enabled = True
                    Case 7
                        Fmat7.Text = Cases.DTList(i).fmat & " (" & Cases.DTList(i).subfmat & ")"
                        Fmat7.Enabled = True
                End Select
            Next
            ' Preselects the first detected format so that OK always has a choice.
            If UBound(Cases.DTList) > 0 Then Fmat0.Checked = True
        End If

        FN.Text = System.IO.Path.GetFileName(Cases._Main.FOpen.FileName)

        ' With no formats found, the focus and cursor go to Cancel, because OK would have nothing
        ' to apply.
        Dim b As Button
        If UBound(Cases.DTList) = 0 Then
            b = Cancel_Button
        Else
            b = OK_Button
        End If
        Dim pl As New Point
        pl.Y = CInt(b.Top + (b.Height / 2))
        pl.X = CInt(b.Left + (b.Width / 2))
        b.Select()



        ' A zero in either coordinate is treated as no saved position, so the form keeps its
        ' default placement.
        If AutoDetectLeft = 0 Or AutoDetectTop = 0 Then
        Else
            Top = AutoDetectTop
            Left = AutoDetectLeft
        End If
        ' The point is converted to screen coordinates only after Top and Left are set, so the
        ' cursor lands on the button at its final location.
        Cursor.Position = PointToScreen(pl)

    End Sub

    Private Sub OK_Bton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Later checks overwrite earlier ones, so the highest checked index wins. If nothing is
        ' checked, InMode keeps its previous value.
        If Fmat0.Checked = True Then InMode = Cases.DTList(0).fmat
        If Fmat1.Checked = True Then InMode = Cases.DTList(1).fmat
        If Fmat2.Checked = True Then InMode = Cases.DTList(2).fmat
        If Fmat3.Checked = True Then InMode = Cases.DTList(3).fmat
        If Fmat4.Checked = True Then InMode = Cases.DTList(4).fmat
        If Fmat5.Checked = True Then InMode = Cases.DTList(5).fmat
        If Fmat6.Checked = True Then InMode = Cases.DTList(6).fmat
        If Fmat7.Checked = True Then InMode = Cases.DTList(7).fmat
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Bton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class
