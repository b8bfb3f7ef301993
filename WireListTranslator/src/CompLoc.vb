''' <summary>
''' Dialog that edits the output units, board datum and board vertex coordinates held in DBA, and
''' remembers its screen position between openings. On load it restores the position saved at close.
''' OK and Cancel both copy the radio buttons, datum text boxes and vertex grid into DBA, then close
''' with the matching dialog result. A status label is recomputed whenever the unit choice changes,
''' and it shows different text while the pointer is over Cancel.
''' </summary>
Public Class CompLoc

    ''' <summary>
    ''' Saving the position here lets the next Load put the dialog back in the same place.
    ''' </summary>
    Private Sub CompLoc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CompLocTop = Me.Top
        CompLocLeft = Me.Left
    End Sub

    Private Sub CompLoc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If XACT Then Me.Icon = Splash.Icon
        ' A zero in either saved coordinate counts as no saved position, so the default placement
        ' is kept.
        If CompLocTop = 0 Or CompLocLeft = 0 Then
        Else
            Me.Top = CompLocTop
            Me.Left = CompLocLeft
            T.Left = -1000
        End If
    End Sub

    Private Sub CancelBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBton.Click
        UpdateVals()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OKBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBton.Click
        UpdateVals()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub UpdateVals()
        Dim I As Integer
        If OUInch.Checked Then DBA.OutputUnits = "Inch"
        If OUMil.Checked Then DBA.OutputUnits = "Mil"
        If OUCM.Checked Then DBA.OutputUnits = "CM"
        If OUMM.Checked Then DBA.OutputUnits = "MM"
        DBA.BoardDatum.x = BDX.Text
        DBA.BoardDatum.y = BDY.Text
        For I = 0 To UBound(DBA.BoardVertex) - 1
            DBA.BoardVertex(I).x = VList.Item(0, I).Value.ToString
            DBA.BoardVertex(I).y = VList.Item(1, I).Value.ToString
        Next
        ' Refreshes the label so it matches the units just committed.
        UpdateLabel(False)
    End Sub


    Private Sub UpdateLabel(ByVal OverNo As Boolean)
        Dim T As Boolean
        ' OverNo is True only while the pointer is over Cancel, and it shows the origin hint
        ' instead of the unit comparison.
        If OverNo Then
            L5.Text = "Use (0.0000, 0.0000)"
            Exit Sub
        End If
        ' T starts True and is cleared when the input unit text, compared case-insensitively,
        ' matches the checked output unit. For example, IU.Text "mm" with OUMM checked gives "Use
        ' Input Units", while "mm" with OUInch checked gives "Convert Input Units".
        T = True
        If UCase(IU.Text) = "INCH" And OUInch.Checked Then T = False
        If UCase(IU.Text) = "MIL" And OUMil.Checked Then T = False
        If UCase(IU.Text) = "CM" And OUCM.Checked Then T = False
        If UCase(IU.Text) = "MM" And OUMM.Checked Then T = False
        If T Then
            L5.Text = "Convert Input Units"
        Else
            L5.Text = "Use Input Units"
        End If
    End Sub

    Private Sub OUInch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUInch.CheckedChanged
        UpdateLabel(False)
    End Sub

    Private Sub OUMil_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUMil.CheckedChanged
        UpdateLabel(False)
    End Sub

    Private Sub OUCM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUCM.CheckedChanged
        UpdateLabel(False)
    End Sub

    Private Sub OUMM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUMM.CheckedChanged
        UpdateLabel(False)
    End Sub

    Private Sub CancelBton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBton.MouseEnter
        UpdateLabel(True)
    End Sub

    Private Sub CancelBton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBton.MouseLeave
        ' Brings back the unit-comparison text once the pointer leaves Cancel.
        UpdateLabel(False)
    End Sub
End Class
