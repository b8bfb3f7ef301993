Public Class MB
    ''' <summary>
    ''' This is half the difference between the outer and client widths. An outer width of 451 with
    ''' a client width of 435 gives 8.
    ''' </summary>
    Public BorderWidth As Integer = (Me.Width - ClientSize.Width) / 2
    Public TitlebarHeight As Integer = Me.Height - ClientSize.Height - 2 * BorderWidth

    ''' <summary>
    ''' A modal box closes with its DialogResult and is only hidden. Any other close by the user is
    ''' cancelled and the box hidden, so the instance survives for reuse.
    ''' </summary>
    Private Sub MB_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Modal Or e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub MB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With OK_Button
            Dim y As Integer = .Top + .Height / 2
            Dim x As Integer = .Left + .Width / 2
            Dim point As System.Drawing.Point = New Point
            point.X = x
            point.Y = y
            'This sets the mouse cursor ready for a click
            Cursor.Position = Me.PointToScreen(point)
            .Select()
        End With
    End Sub

    ''' <summary>
    ''' Focus is pushed back to OK so that Enter always confirms.
    ''' </summary>
    Private Sub MBtxt_GotFocus(sender As Object, e As EventArgs) Handles MBtxt.GotFocus
        OK_Button.Select()
    End Sub

    Private Sub MB_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        MBtxt.Top = 10
        MBtxt.Left = 10
        MBtxt.Width = Me.Width - 30
        MBtxt.Height = Me.Height - 90
        MBtxt.Width = Me.Width - MBtxt.Left * 2 - BorderWidth * 2 + 10
        MBtxt.Height = Me.Height - MBtxt.Top * 2 - BorderWidth * 2 - TitlebarHeight - OK_Button.Height
    End Sub

    Private Sub OK_Button_Click_1(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click_1(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
