''' <summary>
''' A message window that shows a long block of text in a rich text box, colours its marked parts,
''' and reports user actions back to its owner by writing strings into two TextBoxes handed in
''' through SetCMD and SetGotoLineNumber. Both must be set before the user can close the form or
''' click the text and buttons, because every handler writes into them without a null check. The
''' Mode string picks the context menu, the button images, what a left click does and how ColorLines
''' reads the text, so it should be set before SetMsgTxt is called. Closing only hides the form, so
''' one instance is reused.
''' </summary>
Public Class MsgMain
    Public CMD As TextBox
    ''' <summary>
    ''' Computed once, when the object is built, from the size the form has at that moment; for
    ''' example Width 300 and ClientSize.Width 284 give 8. RS relies on these values and does not
    ''' recompute them.
    ''' </summary>
    Public BorderWidth As Integer = (Me.Width - Me.ClientSize.Width) / 2
    ''' <summary>
    ''' With Height 300, ClientSize.Height 262 and BorderWidth 8, this gives 300 - 262 - 16 = 22.
    ''' </summary>
    Public TitlebarHeight As Integer = Me.Height - Me.ClientSize.Height - (2 * BorderWidth)
    Public unload As Boolean = False
    Public GotoLineNumber As TextBox
    Public Mode As String = ""
    Public AreErrors As Boolean = False
    ''' <summary>
    ''' True while ColorLines moves the selection, so MsgTxt_SelectionChanged leaves that selection
    ''' in place.
    ''' </summary>
    Private Coloring As Boolean = False

    Public Sub SetCMD(ByRef tb As TextBox)
        CMD = tb
    End Sub

    Public Sub TopOfText()
        MsgTxt.SelectionStart = 0
        MsgTxt.SelectionLength = 0
    End Sub
    Public Sub SetTT(ByVal TT As String)
        ToolTip.SetToolTip(MsgTxt, TT)
    End Sub
    Public Function SetGotoLineNumber(ByVal TextBox As TextBox) As Boolean
        GotoLineNumber = TextBox
    End Function
    Public Function AddMsgText(ByVal tl As String) As Boolean
        MsgTxt.Text = tl
    End Function
    Public Function ErrorTxt() As Boolean
        If MsgTxt.Text = "" Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Mode is read first to set up the menu and the images, then the text is replaced and
    ''' coloured, and the returned string is the coloured box's text. In "ICM"/"OCM" DoCode gets the
    ''' active image, and in "ILM"/"OLM" DoDetail does.
    ''' </summary>
    Public Function SetMsgTxt(ByVal titl As String, ByVal msg As String) As String

        Select Case Mode
            Case "ICM", "OCM"
                DoDetail.Image = IL1.Images("Errors")
                DoCode.Image = IL1.Images("ErrorsActive")
                MsgTxt.ContextMenuStrip = OPmenu
            Case "ILM", "OLM"
                DoDetail.Image = IL1.Images("ErrorsActive")
                DoCode.Image = IL1.Images("Errors")
                MsgTxt.ContextMenuStrip = OPmenu
            Case "SM"
                MsgTxt.ContextMenuStrip = OPmenu
            Case Else
                MsgTxt.ContextMenuStrip = NullMenu
        End Select

        MsgTxt.Clear()
        MsgTxt.Text = msg
        Me.Text = titl
        ColorLines()
  
    
        Return MsgTxt.Text

    End Function
    ''' <summary>
    ''' Centres the mouse pointer on the OK button and gives it focus; the button's Top and Left are
    ''' used as client coordinates, and PointToScreen turns them into screen coordinates.
    ''' </summary>
    Public Sub FocusOK()
        Dim p As New Point

        With OKBton
            Dim y As Integer = .Top + (.Height / 2)
            Dim x As Integer = .Left + (.Width / 2)
            p.X = x
            p.Y = y
            Cursor.Position = Me.PointToScreen(p)

            .Select()
        End With
    End Sub
    ''' <summary>
    ''' Each assignment replaces the previous value, so the owner sees all four only if it reacts to
    ''' every change of CMD.Text. Cancelling the close and hiding keeps the form alive for the next
    ''' message.
    ''' </summary>
    Private Sub MsgMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' so main keep track of screen locations through CMD argument
        CMD.Text = "LMLEFT=" & Format(Me.Left, "")
        CMD.Text = "LMTOP=" & Format(Me.Top, "")
        CMD.Text = "LMWIDTH=" & Format(Me.Width, "")
        CMD.Text = "LMHEIGHT=" & Format(Me.Height, "")
        e.Cancel = True

        Me.Hide()
    End Sub
    Private Sub MsgMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        RS()
    End Sub

    Private Sub MsgMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        RS()
    End Sub
    Private Sub RS()
        ' Example: Width 400, MsgTxt.Left 10 and BorderWidth 8 give 400 - 20 - 16 = 364.
        MsgTxt.Width = Me.Width - (MsgTxt.Left * 2) - (BorderWidth * 2)
        MsgTxt.Height = Me.Height - (MsgTxt.Top * 2) - (BorderWidth * 2) - TitlebarHeight - OKBton.Height
        OKBton.Left = MsgTxt.Width / 2 - OKBton.Width / 2 + MsgTxt.Left
        ' The button sits 5 pixels under the text box, centred on the box's width.
        OKBton.Top = MsgTxt.Top + MsgTxt.Height + 5
        T.Left = -1000

    End Sub

    Private Sub OKBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBton.Click
        Me.Close()

    End Sub

    Private Sub MsgTxt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MsgTxt.MouseClick
 
        ' Any runtime error in this handler jumps to L1, so the click ends without sending
        ' anything.
        On Error GoTo L1
        Dim pos As Integer
        Dim i, j, Lend, errcodestart As Integer
        Dim vs As String
        Dim ec As String
        errcodestart = 0
        ' Len + 1 makes a word that runs to the end of the text take every remaining character.
        Lend = Len(MsgTxt.Text) + 1
        ec = ""
        vs = ""

        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        'selected text
        Select Case Mode
            Case "ILM", "OLM", "SM"
                Exit Sub
            Case "ICM", "OCM"
                ' GetCharIndexFromPosition is 0-based while Mid is 1-based, so Mid(text, pos, 1)
                ' reads the character just before the clicked one. Position 0 leaves nothing
                ' before it and ends the handler.
                pos = MsgTxt.GetCharIndexFromPosition(e.Location)
                If pos = 0 Then
                    Exit Sub
                End If
                ' Example: in "E12 E34", a click on '3' gives pos 5; Mid at 5 is 'E' and Mid at 4
                ' is a space, so errcodestart is 5. The forward scan finds no separator, so Lend
                ' stays 8 and ec becomes "E34".
                For j = pos To 0 Step -1

                    vs = Mid(MsgTxt.Text, j, 1)

                    If vs = " " Or vs = vbCr Or vs = vbLf Then
                        errcodestart = j + 1
                        Exit For
                    End If
                Next
 
                For i = pos + 1 To Len(MsgTxt.Text)

                    vs = Mid(MsgTxt.Text, i, 1)

                    If vs = " " Or vs = vbCr Or vs = vbLf Then
                        Lend = i
                        Exit For
                    End If
                Next

                ec = Mid(MsgTxt.Text, errcodestart, Lend - errcodestart)
                GotoLineNumber.Text = ""
                ' Clearing first makes the text change even when the same value is sent twice in a
                ' row.
                GotoLineNumber.Text = "EC " & ec
            Case Else


        End Select
L1:

    End Sub

    Private Sub MsgTxt_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MsgTxt.MouseDoubleClick

        ' A double-click has just placed the caret, so the caret's line is the clicked line.
        Dim s As Integer = MsgTxt.GetFirstCharIndexOfCurrentLine()
        Dim l As Integer = MsgTxt.GetLineFromCharIndex(s)
        If l >= MsgTxt.Lines.Length Then Exit Sub
        Dim sl As String = MsgTxt.Lines(l)
        Dim p As Integer = InStr(sl, "- Line ")
        If p = 0 Then p = InStr(sl, "* Line ")
        If p = 0 Then p = InStr(sl, "! Line ")

        If p > 0 Then
            sl = sl.Replace(" ", "*")
            GotoLineNumber.Text = ""
            GotoLineNumber.Text = Mid(sl, 1, 2) & Format(Val(Mid(sl, p + 7, Len(sl) - p - 6)), "")
        End If

    End Sub

    Private Sub MsgTxt_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsgTxt.SelectionChanged
        'prevent selections in msgtx
        If Not Coloring Then MsgTxt.SelectionLength = 0
    End Sub

    Private Sub MsgTxt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsgTxt.TextChanged
    End Sub

    Private Sub DoDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoDetail.Click
        GotoLineNumber.Text = ""
        GotoLineNumber.Text = "DETAIL"

    End Sub

    Private Sub DoCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoCode.Click
        GotoLineNumber.Text = ""
        GotoLineNumber.Text = "CODE"
    End Sub

    Private Sub DoStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoStats.Click
        GotoLineNumber.Text = ""
        GotoLineNumber.Text = "STATS"
    End Sub

    Public Sub ColorLines()

        Coloring = True ' prevent recursion
        Dim thisline As String
        Dim pos As Integer
        Dim thischar As String
        Dim vx As Boolean = False
        Dim numLines As Integer = 0
        Dim starstart As Integer
        Dim bangstart As Integer
        Dim straystart As Integer = 0
        Dim lng As Integer
        Dim i As Integer
        Dim s As String
        Dim l As String
        Dim linecount As Integer
        Dim MyLines() As String

        ' In line modes the fourth character of each line decides the colour of the whole line:
        ' '!' gives red and '*' gives green. Other lines keep their colour.
        If Mode = "ILM" Or Mode = "OLM" Then
            MyLines = MsgTxt.Lines()
            numLines = MyLines.Length
            For i = 0 To numLines - 1
                s = Mid(MyLines(i), 4, 1)
                If s = "!" Then
                    thisline = MyLines(i)
                    MsgTxt.Select(MsgTxt.GetFirstCharIndexFromLine(i), thisline.Length)
                    MsgTxt.SelectionColor = System.Drawing.Color.Red
                ElseIf s = "*" Then
                    thisline = MyLines(i)
                    MsgTxt.Select(MsgTxt.GetFirstCharIndexFromLine(i), thisline.Length)
                    MsgTxt.SelectionColor = System.Drawing.Color.Green
                Else
                    Continue For
                End If

              
            Next

        Else
            MsgTxt.SelectionStart = 0
            ' Here linecount is a 0-based character position. Each pass finds the nearer of the
            ' next '*' or '!' from that position and colours the run from the marker up to the
            ' next space, CR or LF.
            For linecount = 1 To MsgTxt.Text.Length - 1
                If linecount > MsgTxt.Text.Length - 1 Then Exit For
                starstart = MsgTxt.Text.IndexOf("*", linecount)
                bangstart = MsgTxt.Text.IndexOf("!", linecount)
                If starstart = -1 And bangstart = -1 Then
                    straystart = -1
                ElseIf starstart = -1 Then
                    straystart = bangstart
                    s = "!"
                ElseIf bangstart = -1 Then
                    straystart = starstart
                    s = "*"
                ElseIf starstart < bangstart Then
                    straystart = starstart
                    s = "*"
                ElseIf bangstart < starstart Then
                    straystart = bangstart
                    s = "!"
                Else
                    straystart = -1
                End If

                If straystart <> -1 Then


                    For i = straystart + 1 To Len(MsgTxt.Text) - 1
                        thischar = Mid(MsgTxt.Text, i, 1)
                        If thischar = " " Or thischar = vbCr Or thischar = vbLf Then
                            ' straystart is 0-based and i is 1-based, so lng covers the marker up
                            ' to the character before the separator. Example: in "ab *x1 c" the
                            ' '*' is at 3, the space is found at i = 7, and lng 3 selects "*x1".
                            lng = i - straystart - 1

              
                            'Now, select and color it:
                            MsgTxt.SelectionStart = straystart
                            MsgTxt.SelectionLength = lng

           
                            'Add the next character to the temp variable
                            thischar = MsgTxt.SelectedText
                            If s = "*" Then MsgTxt.SelectionColor = Color.Green Else If s = "!" Then MsgTxt.SelectionColor = Color.Red Else MsgTxt.SelectionColor = Color.Black

                            ' After Next adds one, the search resumes at the separator that ended
                            ' the coloured run.
                            linecount = i - 1
                            Exit For
                        End If
                    Next i


                End If
            Next linecount
        End If
        ' Collapses the selection used for colouring, before Coloring is cleared, so the text
        ' shows no highlighted run.
        MsgTxt.SelectionStart = 0
        MsgTxt.SelectionLength = 0
        Coloring = False

    End Sub

End Class
