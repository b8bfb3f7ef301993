''' <summary>
''' Lets the user choose up to five field keys for ordering the parts list and two for the netlist.
''' It applies those keys to the shared DBA.Parts and DBA.Nets arrays, and can put back the order
''' captured when the form was first activated. Option clicks run through UpdateEnables, which keeps
''' each row's None option and the buttons in step. DoDoSort builds the key lists, calls the DBA
''' sort routines, copies the results back and has _Main reload its lists. Choices and position are
''' saved on close and read back on Load, and closing only hides the form, so its flags persist.
''' </summary>
Public Class SortTool
    Dim S1, S2, S3, S4, S5 As String
    ''' <summary>
    ''' Sorted is set by any sort and enables Restore. NetCompSort is set when the net order leads
    ''' with component; it enables Reset and makes closing offer to restore the nets. Both are
    ''' cleared only by the restore routines, and they outlive each close because the form is hidden
    ''' rather than disposed.
    ''' </summary>
    Public Sorted, NetCompSort As Boolean

    ''' <summary>
    ''' Close still runs SortTool_FormClosing, so the current choices are saved and the form is
    ''' hidden rather than disposed, even when cancelling. A sort already applied is not undone
    ''' here.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        UpdateEnables()
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter
    End Sub

    Private Sub Comp3_CheckedChanged(sender As Object, e As EventArgs) Handles Comp3.CheckedChanged
    End Sub

    ''' <summary>
    ''' The five Comp options form a column across the five priority rows. Choosing Comp in row 1
    ''' clears Comp in every other row, so a field can be a key at only one priority. If that leaves
    ''' another row with nothing chosen, UpdateEnables checks that row's None option. For example,
    ''' with Comp3 set, clicking Comp1 clears Comp3 and row 3 falls back to None.
    ''' </summary>
    Private Sub Comp1_MouseClick(sender As Object, e As EventArgs) Handles Comp1.Click
        Comp2.Checked = False
        Comp3.Checked = False
        Comp4.Checked = False
        Comp5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Comp2_CheckedChanged(sender As Object, e As EventArgs) Handles Comp2.CheckedChanged
    End Sub

    Private Sub Comp2_MouseClick(sender As Object, e As EventArgs) Handles Comp2.Click
        Comp1.Checked = False
        Comp3.Checked = False
        Comp4.Checked = False
        Comp5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Comp3_MouseClick(sender As Object, e As EventArgs) Handles Comp3.Click
        Comp1.Checked = False
        Comp2.Checked = False
        Comp4.Checked = False
        Comp5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Comp4_CheckedChanged(sender As Object, e As EventArgs) Handles Comp4.CheckedChanged
    End Sub

    Private Sub Comp5_CheckedChanged(sender As Object, e As EventArgs) Handles Comp5.CheckedChanged
    End Sub

    Private Sub Part1_CheckedChanged(sender As Object, e As EventArgs) Handles Part1.CheckedChanged
    End Sub

    Private Sub Comp5_MouseClick(sender As Object, e As EventArgs) Handles Comp5.Click
        Comp1.Checked = False
        Comp2.Checked = False
        Comp3.Checked = False
        Comp4.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Comp4_MouseClick(sender As Object, e As EventArgs) Handles Comp4.Click
        Comp1.Checked = False
        Comp2.Checked = False
        Comp3.Checked = False
        Comp5.Checked = False
        UpdateEnables()
    End Sub

    ''' <summary>
    ''' The same column rule as the Comp options, applied to the Part field: only one row may hold
    ''' it.
    ''' </summary>
    Private Sub Part1_MouseClick(sender As Object, e As EventArgs) Handles Part1.Click
        Part2.Checked = False
        Part3.Checked = False
        Part4.Checked = False
        Part5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Part2_CheckedChanged(sender As Object, e As EventArgs) Handles Part2.CheckedChanged
    End Sub

    Private Sub Part2_MouseClick(sender As Object, e As EventArgs) Handles Part2.Click
        Part1.Checked = False
        Part3.Checked = False
        Part4.Checked = False
        Part5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Part3_CheckedChanged(sender As Object, e As EventArgs) Handles Part3.CheckedChanged
    End Sub

    Private Sub Part3_MouseClick(sender As Object, e As EventArgs) Handles Part3.Click
        Part1.Checked = False
        Part2.Checked = False
        Part4.Checked = False
        Part5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Part4_CheckedChanged(sender As Object, e As EventArgs) Handles Part4.CheckedChanged
    End Sub

    Private Sub Part4_MouseClick(sender As Object, e As EventArgs) Handles Part4.Click
        Part1.Checked = False
        Part2.Checked = False
        Part3.Checked = False
        Part5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Part5_CheckedChanged(sender As Object, e As EventArgs) Handles Part5.CheckedChanged
    End Sub

    Private Sub Part5_MouseClick(sender As Object, e As EventArgs) Handles Part5.Click
        Part1.Checked = False
        Part2.Checked = False
        Part3.Checked = False
        Part4.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Pkg1_CheckedChanged(sender As Object, e As EventArgs) Handles Pkg1.CheckedChanged
    End Sub

    ''' <summary>
    ''' The same column rule for the Pkg field.
    ''' </summary>
    Private Sub Pkg1_MouseClick(sender As Object, e As EventArgs) Handles Pkg1.Click
        Pkg2.Checked = False
        Pkg3.Checked = False
        Pkg4.Checked = False
        Pkg5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Pkg2_CheckedChanged(sender As Object, e As EventArgs) Handles Pkg2.CheckedChanged
    End Sub

    Private Sub Pkg2_MouseClick(sender As Object, e As EventArgs) Handles Pkg2.Click
        Pkg1.Checked = False
        Pkg3.Checked = False
        Pkg4.Checked = False
        Pkg5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Pkg3_CheckedChanged(sender As Object, e As EventArgs) Handles Pkg3.CheckedChanged
    End Sub

    Private Sub Pkg3_MouseClick(sender As Object, e As EventArgs) Handles Pkg3.Click
        Pkg1.Checked = False
        Pkg2.Checked = False
        Pkg4.Checked = False
        Pkg5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Pkg4_CheckedChanged(sender As Object, e As EventArgs) Handles Pkg4.CheckedChanged
    End Sub

    Private Sub Pkg4_MouseClick(sender As Object, e As EventArgs) Handles Pkg4.Click
        Pkg1.Checked = False
        Pkg2.Checked = False
        Pkg3.Checked = False
        Pkg5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Pkg5_CheckedChanged(sender As Object, e As EventArgs) Handles Pkg5.CheckedChanged
    End Sub

    Private Sub Pkg5_MouseClick(sender As Object, e As EventArgs) Handles Pkg5.Click
        Pkg1.Checked = False
        Pkg2.Checked = False
        Pkg3.Checked = False
        Pkg4.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Lib1_CheckedChanged(sender As Object, e As EventArgs) Handles Lib1.CheckedChanged
    End Sub

    ''' <summary>
    ''' The same column rule for the Lib field.
    ''' </summary>
    Private Sub Lib1_MouseClick(sender As Object, e As EventArgs) Handles Lib1.Click
        Lib2.Checked = False
        Lib3.Checked = False
        Lib4.Checked = False
        Lib5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Lib2_CheckedChanged(sender As Object, e As EventArgs) Handles Lib2.CheckedChanged
    End Sub

    Private Sub Lib2_MouseClick(sender As Object, e As EventArgs) Handles Lib2.Click
        Lib1.Checked = False
        Lib3.Checked = False
        Lib4.Checked = False
        Lib5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Lib3_MouseClick(sender As Object, e As EventArgs) Handles Lib3.Click
        Lib1.Checked = False
        Lib2.Checked = False
        Lib4.Checked = False
        Lib5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Lib4_CheckedChanged(sender As Object, e As EventArgs) Handles Lib4.CheckedChanged
    End Sub

    Private Sub Lib4_MouseClick(sender As Object, e As EventArgs) Handles Lib4.Click
        Lib1.Checked = False
        Lib2.Checked = False
        Lib3.Checked = False
        Lib5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Lib5_CheckedChanged(sender As Object, e As EventArgs) Handles Lib5.CheckedChanged
    End Sub

    Private Sub Lib5_MouseClick(sender As Object, e As EventArgs) Handles Lib5.Click
        Lib1.Checked = False
        Lib2.Checked = False
        Lib3.Checked = False
        Lib4.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Val1_CheckedChanged(sender As Object, e As EventArgs) Handles Val1.CheckedChanged
    End Sub

    ''' <summary>
    ''' The same column rule for the Val field.
    ''' </summary>
    Private Sub Val1_MouseClick(sender As Object, e As EventArgs) Handles Val1.Click
        Val2.Checked = False
        Val3.Checked = False
        Val4.Checked = False
        Val5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Val2_CheckedChanged(sender As Object, e As EventArgs) Handles Val2.CheckedChanged
    End Sub

    Private Sub Val2_MouseClick(sender As Object, e As EventArgs) Handles Val2.Click
        Val1.Checked = False
        Val3.Checked = False
        Val4.Checked = False
        Val5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Val3_CheckedChanged(sender As Object, e As EventArgs) Handles Val3.CheckedChanged
    End Sub

    Private Sub Val3_MouseClick(sender As Object, e As EventArgs) Handles Val3.Click
        Val1.Checked = False
        Val2.Checked = False
        Val4.Checked = False
        Val5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Val4_CheckedChanged(sender As Object, e As EventArgs) Handles Val4.CheckedChanged
    End Sub

    Private Sub Val4_MouseClick(sender As Object, e As EventArgs) Handles Val4.Click
        Val1.Checked = False
        Val2.Checked = False
        Val3.Checked = False
        Val5.Checked = False
        UpdateEnables()
    End Sub

    Private Sub Val5_CheckedChanged(sender As Object, e As EventArgs) Handles Val5.CheckedChanged
    End Sub

    Private Sub Val5_MouseClick(sender As Object, e As EventArgs) Handles Val5.Click
        Val1.Checked = False
        Val2.Checked = False
        Val3.Checked = False
        Val4.Checked = False
        UpdateEnables()
    End Sub

    ''' <summary>
    ''' Sets every row, part and net, back to None, after which UpdateEnables disables Sort and
    ''' Clear. Only the selections change: arrays already sorted keep their order until Restore or
    ''' Reset is used.
    ''' </summary>
    Private Sub ClearBton_Click(sender As Object, e As EventArgs) Handles ClearBton.Click
        None1.Checked = True
        None2.Checked = True
        None3.Checked = True
        None4.Checked = True
        None5.Checked = True
        NetNone1.Checked = True
        NetNone2.Checked = True
        UpdateEnables()
    End Sub

    ''' <summary>
    ''' Recomputes the buttons and repairs empty rows after any option change. Sort and Clear are
    ''' disabled only when all seven None options are checked. Restore follows Sorted and Reset
    ''' follows NetCompSort, so both reflect the last DoDoSort or restore call rather than the
    ''' current choices.
    ''' </summary>
    Private Sub UpdateEnables()
        If None1.Checked And None2.Checked And None3.Checked And None4.Checked And None5.Checked And NetNone1.Checked And NetNone2.Checked Then
            SortBton.Enabled = False
            ClearBton.Enabled = False
        Else
            SortBton.Enabled = True
            ClearBton.Enabled = True
        End If
        If Sorted Then RestoreBton.Enabled = True Else RestoreBton.Enabled = False
        If NetCompSort Then ResetBton.Enabled = True Else ResetBton.Enabled = False

        ' A part row whose five field options are all clear gets its None option checked. A row
        ' emptied by a column clear in another row therefore still shows a definite choice, and
        ' DoDoSort skips it.
        If (Comp1.Checked = False And Part1.Checked = False And Pkg1.Checked = False And Lib1.Checked = False And Val1.Checked = False) Then None1.Checked = True
        If (Comp2.Checked = False And Part2.Checked = False And Pkg2.Checked = False And Lib2.Checked = False And Val2.Checked = False) Then None2.Checked = True
        If (Comp3.Checked = False And Part3.Checked = False And Pkg3.Checked = False And Lib3.Checked = False And Val3.Checked = False) Then None3.Checked = True
        If (Comp4.Checked = False And Part4.Checked = False And Pkg4.Checked = False And Lib4.Checked = False And Val4.Checked = False) Then None4.Checked = True
        If (Comp5.Checked = False And Part5.Checked = False And Pkg5.Checked = False And Lib5.Checked = False And Val5.Checked = False) Then None5.Checked = True

        ' The net rows have only the name and component fields plus None, and are handled the same
        ' way.
        If (NetName1.Checked = False And NetComp1.Checked = False) Then NetNone1.Checked = True
        If (NetName2.Checked = False And NetComp2.Checked = False) Then NetNone2.Checked = True
    End Sub

    Private Sub SortTool_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' The snapshot of the original order is taken only while DBA.OrgParts has an upper bound
        ' of 0. Once it is filled, later activations keep the first snapshot, so Restore returns
        ' to the order seen on first activation, not to the order before the latest sort.
        If UBound(DBA.OrgParts) = 0 Then
            ' The originals are sized to the live arrays before CopyTo, which needs a destination
            ' at least as long as the source.
            ReDim DBA.OrgParts(UBound(DBA.Parts))
            ReDim DBA.OrgNets(UBound(DBA.Nets))
            DBA.Parts.CopyTo(DBA.OrgParts, 0)
            DBA.Nets.CopyTo(DBA.OrgNets, 0)
        End If
    End Sub

    ''' <summary>
    ''' Closing is turned into hiding. Choices are stored as field words in Sort1 to Sort5 and
    ''' NetSort1 to NetSort2, and the position is saved in both SortToolTop/SortToolLeft and
    ''' SortTop/SortLeft. Setting e.Cancel keeps the form alive for the next showing.
    ''' </summary>
    Private Sub SortTool_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SortToolTop = Me.Top
        SortToolLeft = Me.Left
        ' The checks run in order, so if more than one option in a row were checked the later one
        ' would win, with None taking priority over every field.
        If Comp1.Checked Then Sort1 = "Comp"
        If Part1.Checked Then Sort1 = "Part"
        If Pkg1.Checked Then Sort1 = "Pkg"
        If Lib1.Checked Then Sort1 = "Lib"
        If Val1.Checked Then Sort1 = "Val"
        If None1.Checked Then Sort1 = "None"

        If Comp2.Checked Then Sort2 = "Comp"
        If Part2.Checked Then Sort2 = "Part"
        If Pkg2.Checked Then Sort2 = "Pkg"
        If Lib2.Checked Then Sort2 = "Lib"
        If Val2.Checked Then Sort2 = "Val"
        If None2.Checked Then Sort2 = "None"

        If Comp3.Checked Then Sort3 = "Comp"
        If Part3.Checked Then Sort3 = "Part"
        If Pkg3.Checked Then Sort3 = "Pkg"
        If Lib3.Checked Then Sort3 = "Lib"
        If Val3.Checked Then Sort3 = "Val"
        If None3.Checked Then Sort3 = "None"

        If Comp4.Checked Then Sort4 = "Comp"
        If Part4.Checked Then Sort4 = "Part"
        If Pkg4.Checked Then Sort4 = "Pkg"
        If Lib4.Checked Then Sort4 = "Lib"
        If Val4.Checked Then Sort4 = "Val"
        If None4.Checked Then Sort4 = "None"

        If Comp5.Checked Then Sort5 = "Comp"
        If Part5.Checked Then Sort5 = "Part"
        If Pkg5.Checked Then Sort5 = "Pkg"
        If Lib5.Checked Then Sort5 = "Lib"
        If Val5.Checked Then Sort5 = "Val"
        If None5.Checked Then Sort5 = "None"

        If NetName1.Checked Then NetSort1 = "Name"
        If NetComp1.Checked Then NetSort1 = "Comp"
        If NetNone1.Checked Then NetSort1 = "None"

        If NetName2.Checked Then NetSort2 = "Name"
        If NetComp2.Checked Then NetSort2 = "Comp"
        If NetNone2.Checked Then NetSort2 = "None"

        SortTop = Me.Top
        SortLeft = Me.Left

        Dim MyMessage, MyTitle As String
        ' A netlist whose order leads with component is reported as a risk for later netlist
        ' generation. A Yes answer runs RestoreNets before hiding; No keeps the component order
        ' and the flag.
        If NetCompSort Then
            MyTitle = "Database Sorted"
            MyMessage = "The Netlist has been sorted by component. To prevent issues when generating a netlist you should restore the Netlist." & vbNewLine _
                & "Would you like to restore the Database now?"
            Dim MyStyle As MsgBoxStyle = vbYesNo + vbCritical + vbQuestion

            Dim MyResult As MsgBoxResult = MsgBox(MyMessage, MyStyle, MyTitle)
            If MyResult = vbYes Then RestoreNets()
        End If
        e.Cancel = True
        Hide()
    End Sub

    ''' <summary>
    ''' Restores the choices and window position from the shared variables written by
    ''' SortTool_FormClosing.
    ''' </summary>
    Private Sub SortTool_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' A SortLeft of 0 means no position has been saved yet, so the designer position is kept.
        If SortLeft <> 0 Then
            Me.Left = SortLeft
            Me.Top = SortTop
        End If

        ' Saved words are compared in upper case, so "comp" and "Comp" both select Comp1. Any
        ' unrecognised value selects None for that row.
        Dim X As String = UCase(Sort1)
        If X = "COMP" Then
            Comp1.Checked = True
        ElseIf X = "PART" Then
            Part1.Checked = True
        ElseIf X = "PKG" Then
            Pkg1.Checked = True
        ElseIf X = "LIB" Then
            Lib1.Checked = True
        ElseIf X = "VAL" Then
            Val1.Checked = True
        Else
            None1.Checked = True
        End If

        X = UCase(Sort2)
        If X = "COMP" Then
            Comp2.Checked = True
        ElseIf X = "PART" Then
            Part2.Checked = True
        ElseIf X = "PKG" Then
            Pkg2.Checked = True
        ElseIf X = "LIB" Then
            Lib2.Checked = True
        ElseIf X = "VAL" Then
            Val2.Checked = True
        Else
            None2.Checked = True
        End If

        X = UCase(Sort3)
        If X = "COMP" Then
            Comp3.Checked = True
        ElseIf X = "PART" Then
            Part3.Checked = True
        ElseIf X = "PKG" Then
            Pkg3.Checked = True
        ElseIf X = "LIB" Then
            Lib3.Checked = True
        ElseIf X = "VAL" Then
            Val3.Checked = True
        Else
            None3.Checked = True
        End If

        X = UCase(Sort4)
        If X = "COMP" Then
            Comp4.Checked = True
        ElseIf X = "PART" Then
            Part4.Checked = True
        ElseIf X = "PKG" Then
            Pkg4.Checked = True
        ElseIf X = "LIB" Then
            Lib4.Checked = True
        ElseIf X = "VAL" Then
            Val4.Checked = True
        Else
            None4.Checked = True
        End If

        X = UCase(Sort5)
        If X = "COMP" Then
            Comp5.Checked = True
        ElseIf X = "PART" Then
            Part5.Checked = True
        ElseIf X = "PKG" Then
            Pkg5.Checked = True
        ElseIf X = "LIB" Then
            Lib5.Checked = True
        ElseIf X = "VAL" Then
            Val5.Checked = True
        Else
            None5.Checked = True
        End If

        ' Unlike the part rows there is no fallback branch here: an unrecognised net word checks
        ' nothing. UpdateEnables below then checks NetNone1 if neither NetName1 nor NetComp1 is
        ' set.
        X = UCase(NetSort1)
        If X = "NAME" Then
            NetName1.Checked = True
        ElseIf X = "COMP" Then
            NetComp1.Checked = True
        ElseIf X = "NONE" Then
            NetNone1.Checked = True
        End If

        X = UCase(NetSort2)
        If X = "NAME" Then
            NetName2.Checked = True
        ElseIf X = "COMP" Then
            NetComp2.Checked = True
        ElseIf X = "NONE" Then
            NetNone2.Checked = True
        End If
        UpdateEnables()

        ' The second saved position overrides the first. If either coordinate is 0 the method ends
        ' here, and the cursor and focus steps below are skipped too.
        If SortToolLeft = 0 Or SortToolTop = 0 Then Exit Sub
        Me.Top = SortToolTop
        Me.Left = SortToolLeft

        Dim W As Button = SortBton
        Dim pt As Point
        Dim y, x1 As Integer
        ' Height / 2 is a Double and is converted back to Integer with round-to-even. For example,
        ' Top 10 and Height 25 give 22.5, which is stored as 22.
        y = W.Top + W.Height / 2
        x1 = W.Left + W.Width / 2
        pt.X = x1
        pt.Y = y
        ' PointToScreen turns the client-area point into screen coordinates, placing the mouse
        ' pointer in the middle of the Sort button, which also gets keyboard focus.
        Cursor.Position = Me.PointToScreen(pt)
        SortBton.Select()

    End Sub

    Private Sub SortBton_Click(sender As Object, e As EventArgs) Handles SortBton.Click
        DoDoSort()
    End Sub

    ''' <summary>
    ''' Builds the key lists from the rows in priority order, row 1 first, and applies them. Rows
    ''' set to None add nothing, so gaps close up: Part in row 1, None in row 2 and Val in row 3
    ''' give "Part, Val, ", which is trimmed to "Part, Val".
    ''' </summary>
    Private Sub DoDoSort()
        Dim PartSort, NetSort As String
        PartSort = ""
        NetSort = ""
        If Comp1.Checked = True Then PartSort &= "Comp, "
        If Part1.Checked = True Then PartSort &= "Part, "
        If Pkg1.Checked = True Then PartSort &= "Pkg, "
        If Lib1.Checked = True Then PartSort &= "Lib, "
        If Val1.Checked = True Then PartSort &= "Val, "

        If Comp2.Checked = True Then PartSort &= "Comp, "
        If Part2.Checked = True Then PartSort &= "Part, "
        If Pkg2.Checked = True Then PartSort &= "Pkg, "
        If Lib2.Checked = True Then PartSort &= "Lib, "
        If Val2.Checked = True Then PartSort &= "Val, "

        If Comp3.Checked = True Then PartSort &= "Comp, "
        If Part3.Checked = True Then PartSort &= "Part, "
        If Pkg3.Checked = True Then PartSort &= "Pkg, "
        If Lib3.Checked = True Then PartSort &= "Lib, "
        If Val3.Checked = True Then PartSort &= "Val, "

        If Comp4.Checked = True Then PartSort &= "Comp, "
        If Part4.Checked = True Then PartSort &= "Part, "
        If Pkg4.Checked = True Then PartSort &= "Pkg, "
        If Lib4.Checked = True Then PartSort &= "Lib, "
        If Val4.Checked = True Then PartSort &= "Val, "

        If Comp5.Checked = True Then PartSort &= "Comp, "
        If Part5.Checked = True Then PartSort &= "Part, "
        If Pkg5.Checked = True Then PartSort &= "Pkg, "
        If Lib5.Checked = True Then PartSort &= "Lib, "
        If Val5.Checked = True Then PartSort &= "Val, "

        ' The net name option contributes the word Net, not the word Name used in the saved
        ' settings.
        If NetName1.Checked = True Then NetSort &= "Net, "
        If NetComp1.Checked = True Then NetSort &= "Comp, "

        If NetName2.Checked = True Then NetSort &= "Net, "
        If NetComp2.Checked = True Then NetSort &= "Comp, "

        ' Component leads the net order when it is in row 1, or when it is in row 2 and row 1 is
        ' not on name. NetNone1 with NetComp2 gives True; NetName1 with NetComp2 gives False
        ' because names come first.
        If NetComp1.Checked = True Or (NetName1.Checked = False And NetComp2.Checked = True) Then
            NetCompSort = True
        Else
            NetCompSort = False
        End If

        ' With no part key chosen the parts list is left as it is. Sorted is set whenever either
        ' list is reordered.
        If PartSort <> "" Then
            ' The length is cut by two, the width of the trailing ", " separator.
            PartSort = WTF.LeftStr(PartSort, Len(PartSort) - 2)
            DBA.SortParts(PartSort, True)
            ' The sorted result is copied into the existing DBA.Parts array, then _Main.LoadPL is
            ' called so the displayed parts list follows the new order.
            DBA.SortedParts.CopyTo(DBA.Parts, 0)
            _Main.LoadPL()
            Sorted = True
        End If
        If NetSort <> "" Then
            ' Pin is always appended as the final net key. The list already ends with ", ", so no
            ' trimming is needed: NetName1 and NetComp2 give "Net, Comp, Pin".
            NetSort &= "Pin"
            DBA.SortNets(NetSort, DBA.Nets)
            ' As with parts, the sorted nets are copied into the existing DBA.Nets array before
            ' _Main.LoadNL reloads the netlist view.
            DBA.SortedNets.CopyTo(DBA.Nets, 0)
            _Main.LoadNL()
            Sorted = True
        End If
        UpdateEnables()
    End Sub

    Private Sub None1_CheckedChanged(sender As Object, e As EventArgs) Handles None1.CheckedChanged
    End Sub

    ''' <summary>
    ''' The None options only need the button and row state recomputed; the column rule of the field
    ''' options does not apply to them.
    ''' </summary>
    Private Sub None1_MouseClick(sender As Object, e As MouseEventArgs) Handles None1.MouseClick
        UpdateEnables()
    End Sub

    Private Sub None2_CheckedChanged(sender As Object, e As EventArgs) Handles None2.CheckedChanged
    End Sub

    Private Sub None2_MouseClick(sender As Object, e As MouseEventArgs) Handles None2.MouseClick
        UpdateEnables()
    End Sub

    Private Sub None3_MouseClick(sender As Object, e As MouseEventArgs) Handles None3.MouseClick
        UpdateEnables()
    End Sub

    Private Sub None4_MouseClick(sender As Object, e As MouseEventArgs) Handles None4.MouseClick
        UpdateEnables()
    End Sub

    Private Sub None5_MouseClick(sender As Object, e As MouseEventArgs) Handles None5.MouseClick
        UpdateEnables()
    End Sub

    ''' <summary>
    ''' Net name may occupy only one of the two net rows, so choosing it here clears it in the other
    ''' row.
    ''' </summary>
    Private Sub NetName1_MouseClick(sender As Object, e As MouseEventArgs) Handles NetName1.MouseClick
        NetName2.Checked = False
        UpdateEnables()
    End Sub

    Private Sub NetName2_MouseClick(sender As Object, e As MouseEventArgs) Handles NetName2.MouseClick
        NetName1.Checked = False
        UpdateEnables()
    End Sub

    ''' <summary>
    ''' The same one-row rule applies to the component net key.
    ''' </summary>
    Private Sub NetComp1_MouseClick(sender As Object, e As MouseEventArgs) Handles NetComp1.MouseClick
        NetComp2.Checked = False
        UpdateEnables()
    End Sub

    Private Sub NetComp2_MouseClick(sender As Object, e As MouseEventArgs) Handles NetComp2.MouseClick
        NetComp1.Checked = False
        UpdateEnables()
    End Sub

    Private Sub NetNone1_MouseClick(sender As Object, e As MouseEventArgs) Handles NetNone1.MouseClick
        UpdateEnables()
    End Sub

    Private Sub NetNone2_MouseClick(sender As Object, e As MouseEventArgs) Handles NetNone2.MouseClick
        UpdateEnables()
    End Sub

    ''' <summary>
    ''' Reset undoes only the net order, which matches its enable condition on NetCompSort.
    ''' </summary>
    Private Sub ResetBton_Click(sender As Object, e As EventArgs) Handles ResetBton.Click
        RestoreNets()
    End Sub

    ''' <summary>
    ''' Puts both arrays back to the snapshot from SortTool_Activated, resizing each to the
    ''' snapshot's length first so CopyTo has room. It then reloads both lists and clears both
    ''' flags, which disables Restore and Reset.
    ''' </summary>
    Private Sub RestoreDatabase()
        ReDim DBA.Nets(UBound(DBA.OrgNets))
        ReDim DBA.Parts(UBound(DBA.OrgParts))
        DBA.OrgParts.CopyTo(DBA.Parts, 0)
        DBA.OrgNets.CopyTo(DBA.Nets, 0)
        _Main.LoadPL()
        _Main.LoadNL()
        Sorted = False
        NetCompSort = False
        UpdateEnables()
    End Sub

    ''' <summary>
    ''' Shared by the close prompt and the Reset button. It restores only the nets, leaving the
    ''' parts in their sorted order and Sorted unchanged, so Restore stays available.
    ''' </summary>
    Public Sub RestoreNets()
        ReDim DBA.Nets(UBound(DBA.OrgNets))
        DBA.OrgNets.CopyTo(DBA.Nets, 0)
        _Main.LoadNL()
        NetCompSort = False
        UpdateEnables()
    End Sub

    Private Sub RestoreBton_Click(sender As Object, e As EventArgs) Handles RestoreBton.Click
        RestoreDatabase()
    End Sub
End Class
