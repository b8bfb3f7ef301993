Imports Xunit
Imports System.IO
Imports WireListTranslator

''' <summary>Compare, Sort, Find, IC, CompLoc and MB jobs from the main window; Answer works a modal window.</summary>
Public Class JobsCompareSortTests
    ''' <summary>
    ''' Reflection flags for the protected and private instance members that the helpers below
    ''' reach, such as OnMouseClick, OnActivated, Main's key handlers and Compare's option items.
    ''' </summary>
    Private Shared ReadOnly NP As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Runs Open; Act works the modal window it shows, which is then closed if still open.</summary>
    Private Shared Function Answer(Open As Action, Optional Act As Action = Nothing) As Boolean
        ' This is a Windows Forms timer, so Tick runs on the UI thread from the message loop that
        ' ShowDialog pumps while Open is still blocked. If Open shows no modal window, Open
        ' returns and no tick handles anything.
        Dim t As New Timer With {.Interval = 50}
        Dim err As Exception = Nothing, shown As Boolean = False
        AddHandler t.Tick, Sub()
            For Each f As Form In Application.OpenForms
                ' Only a visible modal window is worked. The main window and other modeless forms
                ' are skipped.
                If Not (f.Modal And f.Visible) Then Continue For
                ' The timer is stopped before Act runs, so a later tick cannot work the same or a
                ' following window a second time.
                t.Stop() : shown = True
                Try
                    If Act IsNot Nothing Then Act()
                Catch ex As Exception
                    ' An assertion failure inside the message loop is kept here and thrown after
                    ' Open returns, so the test fails with it.
                    err = ex
                End Try
                ' If Act left the window open, setting DialogResult ends ShowDialog. Without this,
                ' Open would never return.
                If f.Visible Then f.DialogResult = DialogResult.Cancel
                Exit For
            Next
        End Sub
        t.Start() : Open() : t.Dispose()
        If err IsNot Nothing Then Throw err
        ' True only if a modal window appeared while Open ran.
        Return shown
    End Function

    Private Shared Sub Clk(c As Control)
        ' OnMouseClick is called first so MouseClick handlers run, then PerformClick raises Click.
        ' Any control other than a RadioButton is cast to Button.
        GetType(Control).GetMethod("OnMouseClick", NP).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        If TypeOf c Is RadioButton Then CType(c, RadioButton).PerformClick() Else CType(c, Button).PerformClick()
    End Sub

    Private Shared Sub Key(Name As String, k As Keys)
        ' Calls a private handler of Main by name as the event would, with the window as sender.
        GetType(Main).GetMethod(Name, NP).Invoke(Cases._Main, {Cases._Main, New KeyEventArgs(k)})
    End Sub

    Private Shared Function Report() As String
        Cases._Compare.DoCompare.PerformClick()
        ' Reads the newest .compare file under the working directory by write time, so a report
        ' left from an earlier run is not the one returned.
        Return File.ReadAllText(Directory.GetFiles(".", "*.compare", SearchOption.AllDirectories).OrderBy(Function(f) File.GetLastWriteTimeUtc(f)).Last())
    End Function

    ''' <summary>Netlist 1 from the menu, netlist 2 (R2.1 moved to N2) by Ctrl+2, compare, clear.</summary>
    <Fact>
    Public Sub Compare_TwoNetlists_ReportsTheMovedNode()
        ProgramHarness.LoadSample()
        Dim C = Cases._Compare
        Cases._Main.DoNetlist1.PerformClick()
        ' Nets(4) is the node that moves to the new net N2 in netlist 2.
        Vars.DBA.Nets(4).Net = "N2"
        ' Control is pressed first, so the KeyUp of D2 that follows is read as Ctrl+2, which takes
        ' netlist 2 and must show a modal window.
        Key("Main_KeyDown", Keys.ControlKey Or Keys.Control)
        Assert.True(Answer(Sub() Key("Main_KeyUp", Keys.D2 Or Keys.Control)))
        Assert.True(C.Visible And C.DoCompare.Enabled)
        Dim R = Report()
        Assert.Contains("Net Count:             3      4  Mismatch", R)
        Assert.Contains("Node ""R2.1"" in Netlist 1 ""N1"" not found in Netlist 2", R)
        Assert.Contains("Netlist 2 ""N2"" not found in Netlist 1", R)
        Assert.Contains("Component Type List 2:", R)
        ' Turning the type list off, then on again, leaves the option as the next test expects it.
        C.DoReportType.PerformClick()
        Assert.DoesNotContain("Component Type List", Report())
        C.DoReportType.PerformClick()
        C.DoClear.PerformClick()
        Assert.False(C.DoCompare.Enabled)
        Assert.Equal(0, C.Net1.Items.Count + C.Net2.Items.Count)
    End Sub

    ''' <summary>Netlist 2 has VCC renamed PWR and C1.2 on pin 3; each option reads it its own way.</summary>
    <Theory>
    <InlineData("", "Netlist 1 ""VCC"" not found in Netlist 2")>
    <InlineData("DoNetName", "Net ""VCC"" in Netlist 1 is Equivalant to PWR in Netlist 2")>
    <InlineData("DoPins", "Node ""C1.2"" in Netlist 1 ""GND"" is equivalent to Netlist 2 ""C1.3""")>
    <InlineData("DoCompType", "Node ""C.2"" in Netlist 1 ""GND"" not found in Netlist 2")>
    Public Sub Compare_Options(Opt As String, Expect As String)
        ProgramHarness.LoadSample()
        Cases._Main.DoNetlist1.PerformClick()
        For i = 0 To UBound(Vars.DBA.Nets) - 1
            If Vars.DBA.Nets(i).Net = "VCC" Then Vars.DBA.Nets(i).Net = "PWR"
        Next
        Vars.DBA.Nets(0).Pin = "3"
        Cases._Main.DoNetlist2.PerformClick()
        ' With no option, a new menu item that belongs to nothing is clicked, so the report runs
        ' with default settings.
        Dim Item = If(Opt = "", New ToolStripMenuItem, DirectCast(GetType(Compare).GetProperty(Opt, NP).GetValue(Cases._Compare), ToolStripMenuItem))
        Item.PerformClick()
        Try
            Assert.Contains(Expect, Report())
        Finally
            ' The second click in Finally sets the option back even when the assertion fails.
            Item.PerformClick()
        End Try
    End Sub

    ''' <summary>Every node of netlist 2 on another pin: 18 errors, the first 10 reported.</summary>
    <Fact>
    Public Sub Compare_ReportSize_CapsTheErrors()
        ProgramHarness.LoadSample()
        Cases._Main.DoNetlist1.PerformClick()
        For i = 0 To UBound(Vars.DBA.Nets) - 1
            ' Appending "0" to every pin leaves no node of netlist 2 matching netlist 1.
            Vars.DBA.Nets(i).Pin &= "0"
        Next
        Cases._Main.DoNetlist2.PerformClick()
        Dim R = Report()
        Cases._Compare.DoReportAll.PerformClick()
        Dim All = Report()
        ' Report10 is set back so later tests get the capped report.
        Cases._Compare.DoReport10.PerformClick()
        Assert.Contains("Unreported Errors = 8", R)
        Assert.DoesNotContain("Unreported", All)
        ' Splitting on the phrase gives one more piece than it occurs. For example, 10 occurrences
        ' split into 11 pieces, and 11 - 1 = 10.
        Assert.Equal({10, 18}, {R, All}.Select(Function(x) x.Split({"not found in"}, StringSplitOptions.None).Length - 1))
    End Sub

    Private Shared Function OpenSort() As SortTool
        Cases._Main.DoToolSort.PerformClick()
        ' A window manager activates the window it shows; Xvfb has none.
        GetType(Form).GetMethod("OnActivated", NP).Invoke(Cases._Sort, {EventArgs.Empty})
        Return Cases._Sort
    End Function

    ''' <summary>With no output xref set, the input sorts by the parts' own fields and keeps them.</summary>
    <Fact>
    Public Sub Sort_ByPartAndComponent_ThenResetRestoreClear()
        ProgramHarness.LoadSample()
        ' An empty output xref, with empty AltPin and AltPinName arrays, makes the sort use the
        ' parts' own fields.
        ReDim Vars.DBA.OutXref(0) : ReDim Vars.DBA.OutXref(0).AltPin(0) : ReDim Vars.DBA.OutXref(0).AltPinName(0)
        Dim Parts = ProgramHarness.PartsText(), Nets = ProgramHarness.NetsText()
        Dim S = OpenSort()
        Clk(S.Part1) : Clk(S.NetComp1) : Clk(S.SortBton)
        ' Part then component: CAP comes before LM358, which comes before RES, and the two RES
        ' parts are ordered R1 then R2.
        Assert.Equal({"C1", "U1", "R1", "R2"}, Vars.DBA.Parts.Take(4).Select(Function(p) p.Component))
        Assert.Equal("U1 LM358 SO8 LM358", ProgramHarness.PartsText()(1))
        ' Nets sort by component first, so VCC's node C1.1 heads the net list.
        Assert.Equal("VCC", Cases._Main.NL.Rows(0).Cells(0).Value)
        Assert.True(S.ResetBton.Enabled And S.RestoreBton.Enabled)
        Clk(S.ResetBton)
        Assert.Equal(Nets, ProgramHarness.NetsText())
        Clk(S.RestoreBton)
        Assert.Equal(Parts, ProgramHarness.PartsText())
        Clk(S.ClearBton)
        Assert.True(S.None1.Checked And S.NetNone1.Checked And Not S.SortBton.Enabled)
        S.Close()
        ' Dropping the owner detaches the sort window from the main window for later tests.
        S.Owner = Nothing
    End Sub

    ''' <summary>Restore brings back the parts of the snapshot, even when one was removed since.</summary>
    <Fact>
    Public Sub Sort_Restore_AfterAPartWasRemoved()
        ProgramHarness.LoadSample()
        Dim Parts = ProgramHarness.PartsText()
        ' The window is opened once while there are still four parts, so Restore has that list to
        ' bring back.
        OpenSort().Close()
        ' Keeping slots 0 to 3 and blanking slot 3 makes it the end slot, which leaves three
        ' parts.
        ReDim Preserve Vars.DBA.Parts(3) : Vars.DBA.Parts(3) = Nothing
        Dim S = OpenSort()
        Clk(S.Val1) : Clk(S.SortBton) : Clk(S.RestoreBton)
        Assert.Equal(Parts, ProgramHarness.PartsText())
        Clk(S.ClearBton) : S.Close()
        S.Owner = Nothing
    End Sub

    ''' <summary>Find next on each tab, from the menu or Ctrl+F; a second press goes on past the first.</summary>
    <Theory>
    <InlineData(0, "Item Found in line 2", "End of file reached")>
    <InlineData(1, "Item Found in line 3", "End of file reached")>
    <InlineData(2, "Item Found in line 2", "Item Found in line 5")>
    <InlineData(4, "Item Found in line 3", "End of file reached")>
    <InlineData(-2, "End of file reached", "Item Found in line 4")>
    Public Sub Find_Next_OnEachTab(Tab As Integer, First As String, Second As String)
        ProgramHarness.LoadSample()
        Dim M = Cases._Main, F = Cases._Find
        Vars.InNetTxtLoading = True
        M.InNet.Text = "NET GND" & vbLf & "R2 2"
        Vars.InNetTxtLoading = False
        M.OutNet.Text = "*" & vbLf & "NET" & vbLf & "r2.1"
        ' A negative Tab picks the same tab as its absolute value. The sign turns on whole word
        ' and match case, and the search is opened with Ctrl+F.
        M.SST.SelectedIndex = Math.Abs(Tab)
        ' Setting x to 0 starts each search at the top of the text.
        F.x = 0 : F.WholeWord.Checked = Tab < 0 : F.MatchCase.Checked = Tab < 0
        Dim Got As New List(Of String)
        Answer(Sub() If Tab < 0 Then Key("Main_KeyDown", Keys.F Or Keys.Control) Else M.DoFind.PerformClick(), Sub()
            F.FindThis.Text = If(Tab < 0, "n1", "r2")
            F.FindNext_Button.PerformClick() : Got.Add(F.Comment.Text)
            ' With match case on, "n1" finds nothing and the search reaches the end. Then "N1" is
            ' found.
            If Tab < 0 Then F.FindThis.Text = "N1"
            F.FindNext_Button.PerformClick() : Got.Add(F.Comment.Text)
        End Sub)
        Assert.Equal({First, Second}, Got)
    End Sub

    ''' <summary>
    ''' Check, Replace, Check then Cancel undoes, on screen too; Replace and OK keeps, with each net and part still joined;
    ''' Tools > Clear All turns it off.
    ''' </summary>
    <Fact>
    Public Sub IllegalCharacters_CheckReplace_CancelOK_ClearAll()
        ProgramHarness.LoadSample()
        Dim M = Cases._Main, I = Cases._IC, D = Vars.DBA
        For n = 0 To UBound(D.Nets) - 1
            D.Nets(n).Net = D.Nets(n).Net.Replace("N1", "N/1")
            D.Nets(n).Component = D.Nets(n).Component.Replace("R2", "R/2")
        Next
        ' Part R/2 gets a "-" in its value, so all three checks have something to find.
        D.Parts(2).Component = "R/2" : D.Parts(2).Value = "4K-7"
        Dim Parts = ProgramHarness.PartsText(), Nets = ProgramHarness.NetsText(), Lst = ""
        Answer(Sub() M.DoIllegalCharacters.PerformClick(), Sub()
            I.NetNamesCB.Checked = True : I.NetNamesTB.Text = "/" : I.ReplaceWithNN.Text = ""
            I.ComponentNamesCB.Checked = True : I.ComponentNamesTB.Text = "/" : I.ReplaceWithCN.Text = ""
            I.ValueCB.Checked = True : I.ValueTB.Text = "-" : I.ReplaceWithVN.Text = "_"
            I.CheckBton.PerformClick() : Lst = I.LstIC.Text
            ' Check after Replace finds nothing, and Cancel must then give back the names that
            ' Replace changed.
            I.ReplaceBton.PerformClick() : I.CheckBton.PerformClick() : I.CancelBton.PerformClick()
        End Sub)
        ' Check after Replace found nothing; Cancel still shows the names it gave back.
        Assert.Equal("R/2", M.PL.Rows(2).Cells(0).Value)
        Assert.Contains("/   Found in N/1", Lst)
        Assert.Contains("-   Found in 4K-7", Lst)
        Assert.Equal(Parts, ProgramHarness.PartsText())
        Assert.Equal(Nets, ProgramHarness.NetsText())
        ' After Cancel, the option stays on and the main window is enabled again.
        Assert.True(M.DoIllegalCharacters.Checked And M.Enabled)
        Answer(Sub() M.TBIllegalCharacters.PerformClick(), Sub()
            I.ReplaceBton.PerformClick() : I.OKBton.PerformClick()
        End Sub)
        ' After Replace and OK, "/" is dropped from the names, so N/1 becomes N1 and R/2 becomes
        ' R2. The nets still reach R2's pins.
        Assert.Equal({"N1 R1.2", "N1 R2.1", "N1 U1.3"}, ProgramHarness.NetsText().Where(Function(x) x.StartsWith("N")))
        Assert.Contains("GND R2.2", ProgramHarness.NetsText())
        Assert.Equal("R2 RES R0603 4K_7", ProgramHarness.PartsText()(2))
        M.DoClearAllIC.PerformClick()
        ' Clear All turns off each check and empties each character list.
        Assert.False(D.DRNN Or D.DRCN Or D.DRVN Or M.DoIllegalCharacters.Checked)
        Assert.Equal("", D.DRNNIC & D.DRCNIC & D.DRVNIC)
    End Sub

    ''' <summary>Osmond writes positions: Yes converts inches to mm, No or no board datum write the origin.</summary>
    <Theory>
    <InlineData("I", True, "Loc { 1500 250 90 front } }")>
    <InlineData("I", False, "Loc { 0 0 0 front } }")>
    <InlineData("", False, "Loc { 0 0 0 front } }")>
    Public Sub CompLoc_ConvertUnits_OnSave(Datum As String, OK As Boolean, Expect As String)
        ProgramHarness.LoadSample()
        Dim D = Vars.DBA, L = Cases._CompLoc
        ' Inch input with a board datum at 0,0. An empty ID leaves out the datum, so no window is
        ' shown.
        D.BoardDatum.ID = Datum : D.BoardDatum.x = "0" : D.BoardDatum.y = "0" : D.InputUnits = "Inch"
        ReDim D.CompPosition(1)
        ' One position plus the empty end slot. R1 sits at 1.5, 0.25 inches, rotated 90 degrees.
        D.CompPosition(0) = New DBArrays.DBArrays.CompPos With {.comp = "R1", .x1 = "1.5", .y1 = "0.25", .x2 = "1.6", .y2 = "0.3", .Rot = "90", .side = "T"}
        D.GetBoardVertex()
        Dim filn = "", Units = ""
        Try
            ' The units window appears only when a board datum is set.
            Assert.Equal(Datum <> "", Answer(Sub() filn = ProgramHarness.Save("Osmond", "", "net"), Sub()
                Units = L.IU.Text & " " & L.OUMil.Checked & " " & L.VList.RowCount
                ' This Top value is checked later against CompLocTop, so it shows that the window
                ' position is kept.
                L.Top = 77
                If OK Then L.OKBton.PerformClick() Else L.CancelBton.PerformClick()
            End Sub))
        Finally
            ' The datum is cleared in Finally so later saves do not show the window.
            D.BoardDatum.ID = ""
        End Try
        If Datum <> "" Then Assert.Equal("Inch True 5 77", Units & " " & Vars.CompLocTop)
        Assert.Equal(OK, D.DoConvert)
        ' With conversion, 1.5 in × 1000 = 1500 and 0.25 in × 1000 = 250, which matches the mil
        ' option checked above. Without conversion, the origin is written.
        Assert.Contains("Name R1 Value ""10K"" " & Expect, File.ReadAllText(filn))
    End Sub

    ''' <summary>A net on U9, which the part list lacks: OK adds the part, Cancel leaves it out.</summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub MissingComponents_Box(OK As Boolean)
        ProgramHarness.LoadSample()
        Dim D = Vars.DBA, B = Cases._MB, e = "", Txt = ""
        ' A net node on U9, a part that is not in the part list.
        D.AddNet("N1", "U9", "1", 5, 5, "N1 U9.1", "N1 U9.1", True, e)
        Try
            Assert.True(Answer(Sub() Cases._Main.OpenEnd(), Sub()
                Txt = B.MBtxt.Text
                If OK Then B.OK_Button.PerformClick() Else B.Cancel_Button.PerformClick()
            End Sub))
        Finally
            ' NotFound is emptied in Finally so the missing part does not carry into later tests.
            ReDim D.NotFound(0)
        End Try
        Assert.Contains("missing in the Part List." & vbCrLf & "Do you want to add them to the Part List?" & vbCrLf & vbCrLf & "U9", Txt)
        ' An added U9 has no part, package or value, so its line is its name followed by empty
        ' fields.
        Assert.Equal(OK, ProgramHarness.PartsText().Contains("U9   "))
        Assert.Equal(If(OK, 5, 4), Cases._Main.PL.RowCount)
    End Sub
End Class
