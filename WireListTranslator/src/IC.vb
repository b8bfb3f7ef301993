''' <summary>
''' A dialog that finds and replaces chosen characters in net names, component names and part values
''' held in DBA.Nets and DBA.Parts. Load fills its boxes from the DBA settings and snapshots both
''' arrays into TmpNets and TmpParts, and every edit of a box or checkbox writes straight back to
''' DBA. Check only lists the names and values holding a listed character, while Replace changes
''' them in place and then calls LoadAll. Cancel copies the snapshots back and OK keeps the changes,
''' and both then shrink the snapshots. Closing hides the form unless it is modal.
''' </summary>
Public Class IC

    ''' <summary>
    ''' Closing is turned into Hide so the same instance, its settings and its position are reused
    ''' next time. A modal close already only hides it, and lets the main window back in.
    ''' </summary>
    Private Sub IC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The position is saved before the modal test, so both ways of closing keep it for the
        ' next Load.
        ICLeft = Left
        ICTop = Top
        If Modal Then Exit Sub
        e.Cancel = True
        Hide()
    End Sub

    Private Sub IC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' T sits off screen and takes focus whenever LstIC is entered, so the report box never
        ' keeps the caret.
        T.Left = -1000
        ' ICLeft is used as a Boolean, so zero means no saved position and the designer position
        ' stays; a saved left of exactly 0 is also treated that way.
        If ICLeft Then
            Left = ICLeft
            Top = ICTop
        End If
        NetNamesTB.Text = DBA.DRNNIC
        ComponentNamesTB.Text = DBA.DRCNIC
        ValueTB.Text = DBA.DRVNIC
        NetNamesCB.Checked = DBA.DRNN
        ComponentNamesCB.Checked = DBA.DRCN
        ValueCB.Checked = DBA.DRVN
        ReplaceWithNN.Text = DBA.DRWITHNN
        ReplaceWithCN.Text = DBA.DRWITHCN
        ReplaceWithVN.Text = DBA.DRWITHVN
        ' The snapshot is sized to the live array's upper bound so that CopyTo fits, and Cancel
        ' restores from it.
        ReDim DBA.TmpNets(UBound(DBA.Nets))
        DBA.Nets.CopyTo(DBA.TmpNets, 0)
        ReDim DBA.TmpParts(UBound(DBA.Parts))
        DBA.Parts.CopyTo(DBA.TmpParts, 0)
        ' The cursor goes to the centre of CheckBton; the halves are Doubles rounded into
        ' Integers, so Top 10 and Height 25 give 22.5, which becomes 22.
        Dim P As New Point
        With CheckBton
            P.Y = .Top + .Height / 2
            P.X = .Left + .Width / 2
        End With
        Cursor.Position = PointToScreen(P)
        CheckBton.Select()
    End Sub

    Private Sub NetNamesCB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetNamesCB.CheckedChanged
        ' Each option change is written through to DBA at once, before _Main.UpdateOptions runs.
        DBA.DRNN = NetNamesCB.Checked
        _Main.UpdateOptions()
    End Sub

    Private Sub ComponentNamesCB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComponentNamesCB.CheckedChanged
        DBA.DRCN = ComponentNamesCB.Checked
        _Main.UpdateOptions()
    End Sub

    Private Sub ValueCB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValueCB.CheckedChanged
        DBA.DRVN = ValueCB.Checked
        _Main.UpdateOptions()
    End Sub

    Private Sub NetNamesTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetNamesTB.TextChanged
        ' The illegal-character strings are stored as typed, and each of their characters is
        ' tested on its own by ChkIC and ReplaceIC.
        DBA.DRNNIC = NetNamesTB.Text
    End Sub

    Private Sub ComponentNamesTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComponentNamesTB.TextChanged
        DBA.DRCNIC = ComponentNamesTB.Text
    End Sub

    Private Sub ValueTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValueTB.TextChanged
        DBA.DRVNIC = ValueTB.Text
    End Sub

    Private Sub CancelBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBton.Click
        ' This writes the Load snapshot back over the live arrays, which undoes every Replace made
        ' since the form loaded.
        DBA.TmpParts.CopyTo(DBA.Parts, 0)
        DBA.TmpNets.CopyTo(DBA.Nets, 0)
        ' Once the snapshots have been used or dropped, they are cut down to a single element.
        ReDim DBA.TmpNets(0)
        ReDim DBA.TmpParts(0)
        ' LoadAll runs on every Cancel: a Check after a Replace may have emptied the box.
        LoadAll(False)
        LstIC.Text = ""
        Close()
    End Sub

    Private Sub OKBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBton.Click
        ' OK keeps the edited arrays and only drops the snapshots.
        ReDim DBA.TmpNets(0)
        ReDim DBA.TmpParts(0)
        Close()
    End Sub

    Private Sub CheckBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBton.Click
        ChkIC()
    End Sub

    ''' <summary>
    ''' ChkIC tests each character of the illegal string against each name with Contains and lists
    ''' the hits, separated by spaces. Nothing is changed. The loops stop one short of UBound, so
    ''' the last element of each array is not examined.
    ''' </summary>
    Sub ChkIC()
        Dim NN As String = ""
        Dim NNS As String = ""
        Dim CNS As String = ""
        Dim VNS As String = ""
        Dim TNL As String = ""
        Dim TCL As String = ""
        Dim TVL As String = ""
        LstIC.Text = ""
        If DBA.DRNN And DBA.DRNNIC <> "" Then
            For N = 0 To UBound(DBA.Nets) - 1
                ' NN holds the previous row's net, so consecutive rows of one net are reported
                ' once; for rows GND, GND, VCC, only GND and VCC are tested.
                If DBA.Nets(N).Net <> NN Then
                    NN = DBA.Nets(N).Net
                    For X = 0 To Len(DBA.DRNNIC) - 1
                        ' For example, with DRNNIC "-+" and net "A-B", this gives "- ", and the
                        ' report line becomes "-   Found in A-B".
                        If DBA.Nets(N).Net.Contains(DBA.DRNNIC.Chars(X)) Then NNS = NNS & DBA.DRNNIC.Chars(X) & " "
                    Next
                    If NNS <> "" Then TNL = TNL & NNS & "  Found in " & DBA.Nets(N).Net & vbCrLf
                    NNS = ""
                End If
            Next
        End If
        ' One pass over the parts serves both checks, and each flag is tested again inside it. An
        ' empty string with its flag set runs its inner loop zero times.
        If (DBA.DRCN And DBA.DRCNIC <> "") Or (DBA.DRVN And DBA.DRVNIC <> "") Then
            For P = 0 To UBound(DBA.Parts) - 1
                If DBA.DRCN Then
                    For X = 0 To Len(DBA.DRCNIC) - 1
                        If DBA.Parts(P).Component.Contains(DBA.DRCNIC.Chars(X)) Then CNS = CNS & DBA.DRCNIC.Chars(X) & " "
                    Next
                End If
                If DBA.DRVN Then
                    For X = 0 To Len(DBA.DRVNIC) - 1
                        If DBA.Parts(P).Value.Contains(DBA.DRVNIC.Chars(X)) Then VNS = VNS & DBA.DRVNIC.Chars(X) & " "
                    Next
                End If
                If CNS <> "" Then TCL = TCL & CNS & "  Found in " & DBA.Parts(P).Component & vbCrLf
                If VNS <> "" Then TVL = TVL & VNS & "  Found in " & DBA.Parts(P).Value & vbCrLf
                CNS = ""
                VNS = ""
            Next
        End If
        ' A section heading is written only when its list is non-empty, so LstIC stays empty when
        ' nothing is found.
        If TNL <> "" Then
            LstIC.Text &= "Illegal Net Name Characters" & vbCrLf
            LstIC.Text &= TNL & vbCrLf
        End If
        If TCL <> "" Then
            LstIC.Text &= "Illegal Component Name Characters" & vbCrLf
            LstIC.Text &= TCL & vbCrLf
        End If
        If TVL <> "" Then
            LstIC.Text &= "Illegal Value Characters" & vbCrLf
            LstIC.Text &= TVL & vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' ReplaceIC scans in the same way as ChkIC, but it replaces each illegal character that it
    ''' finds with the matching replacement string. It then reports old name, replacement and new
    ''' name, and reloads.
    ''' </summary>
    Sub ReplaceIC()
        Dim NN, BCN, BVN As String
        Dim NNS As String = ""
        Dim CNS As String = ""
        Dim VNS As String = ""
        Dim TNL As String = ""
        Dim TCL As String = ""
        Dim TVL As String = ""
        LstIC.Text = ""
        If DBA.DRNN And DBA.DRNNIC <> "" Then
            For N = 0 To UBound(DBA.Nets) - 1
                ' NN keeps the old name, so the later rows of the same net still match it and fall
                ' to the branch below. For rows "A-B", "A-B" with "-" replaced by "_", row 0
                ' becomes "A_B" and row 1 copies "A_B".
                If DBA.Nets(N).Net <> NN Then
                    NN = DBA.Nets(N).Net
                    For X = 0 To Len(DBA.DRNNIC) - 1
                        If DBA.Nets(N).Net.Contains(DBA.DRNNIC.Chars(X)) Then
                            NNS = NNS & DBA.DRNNIC.Chars(X) & " "
                            ' Later characters are tested on the already changed name, so a
                            ' replacement that holds a listed character is replaced again.
                            DBA.Nets(N).Net = DBA.Nets(N).Net.Replace(DBA.DRNNIC.Chars(X), DBA.DRWITHNN)
                        End If
                    Next
                    If NNS <> "" Then TNL = TNL & NNS & "  Replaced in " & NN & " with " & DBA.DRWITHNN & " -> " & DBA.Nets(N).Net & vbCrLf
                    NNS = ""
                ElseIf N > 0 Then
                    ' The later rows of a net take the new name of its first row.
                    DBA.Nets(N).Net = DBA.Nets(N - 1).Net
                End If
            Next
        End If
        If (DBA.DRCN And DBA.DRCNIC <> "") Or (DBA.DRVN And DBA.DRVNIC <> "") Then
            For P = 0 To UBound(DBA.Parts) - 1
                ' The old component and value are kept for the report line and for finding net
                ' rows by the old component name.
                BCN = DBA.Parts(P).Component
                BVN = DBA.Parts(P).Value
                If DBA.DRCN Then
                    For X = 0 To Len(DBA.DRCNIC) - 1
                        If DBA.Parts(P).Component.Contains(DBA.DRCNIC.Chars(X)) Then
                            CNS = CNS & DBA.DRCNIC.Chars(X) & " "
                            DBA.Parts(P).Component = DBA.Parts(P).Component.Replace(DBA.DRCNIC.Chars(X), DBA.DRWITHCN)
                        End If
                    Next
                End If
                If DBA.DRVN Then
                    For X = 0 To Len(DBA.DRVNIC) - 1
                        If DBA.Parts(P).Value.Contains(DBA.DRVNIC.Chars(X)) Then
                            VNS = VNS & DBA.DRVNIC.Chars(X) & " "
                            DBA.Parts(P).Value = DBA.Parts(P).Value.Replace(DBA.DRVNIC.Chars(X), DBA.DRWITHVN)
                        End If
                    Next
                End If
                ' The net rows of a renamed part follow it, so its pins stay joined.
                For N = 0 To UBound(DBA.Nets) - 1
                    ' CNS is non-empty only when this part's component name changed, and rows are
                    ' matched on the name from before the change.
                    If CNS <> "" And DBA.Nets(N).Component = BCN Then DBA.Nets(N).Component = DBA.Parts(P).Component
                Next
                If CNS <> "" Then TCL = TCL & CNS & "  Replaced in " & BCN & " with " & DBA.DRWITHCN & " -> " & DBA.Parts(P).Component & vbCrLf
                If VNS <> "" Then TVL = TVL & VNS & "  Replaced in " & BVN & " with " & DBA.DRWITHVN & " -> " & DBA.Parts(P).Value & vbCrLf
                CNS = ""
                VNS = ""
            Next

        End If
        If TNL <> "" Then
            LstIC.Text &= "Illegal Net Name Characters" & vbCrLf
            LstIC.Text &= TNL & vbCrLf
        End If
        If TCL <> "" Then
            LstIC.Text &= "Illegal Component Name Characters" & vbCrLf
            LstIC.Text &= TCL & vbCrLf
        End If
        If TVL <> "" Then
            LstIC.Text &= "Illegal Value Characters" & vbCrLf
            LstIC.Text &= TVL & vbCrLf
        End If
        ' A non-empty report means something was replaced, and only then is LoadAll(False) called.
        If LstIC.Text <> "" Then LoadAll(False)
    End Sub

    Private Sub ReplaceBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceBton.Click
        ReplaceIC()
    End Sub

    Private Sub ReplaceWithNN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceWithNN.TextChanged
        DBA.DRWITHNN = ReplaceWithNN.Text
    End Sub

    Private Sub ReplaceWithCN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceWithCN.TextChanged
        DBA.DRWITHCN = ReplaceWithCN.Text
    End Sub

    Private Sub ReplaceWithVN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceWithVN.TextChanged
        DBA.DRWITHVN = ReplaceWithVN.Text
    End Sub

    Private Sub LstIC_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstIC.Enter
        T.Select()
    End Sub

    Private Sub LstIC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstIC.TextChanged

    End Sub
End Class
