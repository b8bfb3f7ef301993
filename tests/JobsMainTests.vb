Imports Xunit
Imports System.IO
Imports System.Reflection
Imports WireListTranslator

Public Class JobsMainTests
    ''' <summary>
    ''' Run finds a method of Main by name, public or not, and calls it on the one window in
    ''' Cases._Main with args, giving back what it returns (Nothing for a Sub); GetMethod throws
    ''' AmbiguousMatchException if the name is overloaded.
    ''' </summary>
    Private Shared Function Run(ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(Main).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(Cases._Main, args)
    End Function

    ''' <summary>
    ''' The fields are saved, set to the opposite values, and must come back from LoadIni as saved;
    ''' the flags are put back to True and saved again at the end, so later starts read them on.
    ''' </summary>
    <Fact>
    Public Sub SettingsAndMenuOptions_SurviveARestart()
        ProgramHarness.Start()
        ' OpOutputFuturenetNetName is not touched here, so its check below shows LoadIni reads it
        ' back as True beside the pin-name flag saved as False.
        Vars.GenMode = "Accel" : Vars.SortTop = 123 : Cases.OpOutputAccel = False : Cases.OpOutputFuturenetPinName = False : Cases.OpOpenPADSPCB = False
        Cases._Main.SaveIni()
        Vars.GenMode = "" : Vars.SortTop = 0 : Cases.OpOutputAccel = True : Cases.OpOutputFuturenetPinName = True : Cases.OpOpenPADSPCB = True
        Run("LoadIni")
        Assert.Equal("Accel", Vars.GenMode)
        Assert.Equal(123, Vars.SortTop)
        Assert.False(Cases.OpOutputAccel)
        Assert.False(Cases.OpOutputFuturenetPinName)
        Assert.True(Cases.OpOutputFuturenetNetName)
        Assert.False(Cases.OpOpenPADSPCB)
        Cases.OpOutputAccel = True : Cases.OpOutputFuturenetPinName = True : Cases.OpOpenPADSPCB = True
        Cases._Main.SaveIni()
    End Sub

    <Fact>
    Public Sub EditedDefaults_AreWrittenAndReadBack()
        ProgramHarness.Start()
        ' The Format of the first default entry is the key GetDefault finds that entry by.
        Dim fmt As String = Vars.DBA.DefValues(0).Format
        Vars.DBA.DefValues(0).Package = "EDITED"
        ' SaveDefaults writes the edited Package; blanking it in memory before LoadDefaults proves
        ' the value came from the file.
        Cases._Main.SaveDefaults()
        Vars.DBA.DefValues(0).Package = ""
        Cases.LoadDefaults()
        Assert.Equal("EDITED", Vars.DBA.GetDefault(fmt, "Pkg"))
        ' With Defaults.dat gone, LoadDefaults gives a Pkg other than the saved one, and the edit
        ' is undone for later tests.
        File.Delete(Vars.BasePath & "Config\Defaults.dat")
        Cases.LoadDefaults()
        Assert.NotEqual("EDITED", Vars.DBA.GetDefault(fmt, "Pkg"))
    End Sub

    <Fact>
    Public Sub CheckShorts_ListsEachPinThatStandsInTwoNets()
        ProgramHarness.LoadSample()
        Dim e As String = ""
        ' Adds C1 pin 1 to net N1; in the sample that pin is already in VCC, so it now stands in
        ' two nets.
        Vars.DBA.AddNet("N1", "C1", "1", 9, 9, "", "", True, e)
        ' DoDoCheckForShorts hands back its report as text; R1 pin 1 is in one net only, so it
        ' must not be listed.
        Dim st As String = Run("DoDoCheckForShorts", False)
        Assert.Contains("SC Short circuit", st)
        Assert.Contains("C1 - 1 - VCC", st)
        Assert.Contains("C1 - 1 - N1", st)
        Assert.DoesNotContain("R1 - 1", st)
    End Sub

    <Fact>
    Public Sub LineNumbers_AddedThenRemoved_GiveBackTheText()
        ProgramHarness.LoadSample()
        Dim filn As String = Path.Combine(ProgramHarness.WorkDir, "lines.txt")
        ' Two lines are loaded, so the line typed after them is the third.
        File.WriteAllLines(filn, {"NET A", "R1 1"})
        Run("LoadInNetTxt", filn, False)
        ' A line typed in after the load is numbered, and given back, with the others.
        Cases._Main.InNet.AppendText(vbLf & "R2 2")
        ' AddLineNumbers puts the line number, counting from 1, and a tab before each line of
        ' InNet.
        Cases._Main.AddLineNumbers()
        Assert.StartsWith("1" & vbTab & "NET A", Cases._Main.InNet.Text)
        ' The typed line is Lines(2), so it carries number 3.
        Assert.Equal("3" & vbTab & "R2 2", Cases._Main.InNet.Lines(2))
        ' RemoveLineNumbers must strip each prefix back off, leaving the three bare lines.
        Cases._Main.RemoveLineNumbers()
        Assert.Equal({"NET A", "R1 1", "R2 2"}, Cases._Main.InNet.Lines)
    End Sub

    ''' <summary>Auto Detect, then Cancel in the file window: the list loaded before stays.</summary>
    <Fact>
    Public Sub AutoDetect_CancelledInTheFileWindow_KeepsTheLoadedList()
        ProgramHarness.LoadSample()
        Dim Nets = ProgramHarness.NetsText()
        ' A Windows Forms timer: its Tick runs on the UI thread while the modal file window pumps
        ' messages, and it is started before the call because that window blocks.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The open forms are copied with ToList first, since closing a form
                               ' changes Application.OpenForms while it is walked.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   ' Closing the modal window acts as Cancel; the timer is stopped
                                   ' first so it cannot close a later window too.
                                   If f.Modal Then t.Stop() : f.Close()
                               Next
                           End Sub
        t.Start()
        Run("DoDoDetectFileFormat")
        Assert.Equal(Nets, ProgramHarness.NetsText())
    End Sub

    ''' <summary>The message box, hidden after its use, holds up no exit of the program; a close by the user only hides it.</summary>
    <Fact>
    Public Sub MessageBox_HiddenAfterUse_LetsTheProgramExit()
        ProgramHarness.Start()
        ' OnFormClosing is protected on Form, so it is fetched by reflection; invoked on the
        ' message box, the override of its own class runs.
        Dim OnClosing = GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim e As New FormClosingEventArgs(CloseReason.ApplicationExitCall, False)
        ' A close from Application.Exit must not be cancelled, or the program could not end.
        OnClosing.Invoke(Cases._MB, {e})
        Assert.False(e.Cancel)
        e = New FormClosingEventArgs(CloseReason.UserClosing, False)
        OnClosing.Invoke(Cases._MB, {e})
        Assert.True(e.Cancel)
    End Sub

    ''' <summary>Ultiboard 6-10 in, OrCAD iscf out: the alternate pad column is headed by the input's type.</summary>
    <Fact>
    Public Sub LabelTabs_UltiboardInput_HeadsTheAltPadColumnByItsType()
        ProgramHarness.LoadSample()
        Vars.InMode = "Ultiboard" : Vars.DBA.SubInFileFormat = "6-10"
        Vars.GenMode = "OrCAD" : Vars.DBA.SubOutFileFormat = "iscf"
        ' LabelTabs sets the column headers of the net list grid NL from the in and out formats;
        ' column 3 is the alternate pad column.
        Cases.LabelTabs()
        Assert.Equal("Alt Pad:Type", Cases._Main.NL.Columns(3).HeaderText)
    End Sub

    ''' <summary>Open (its ClearAll leaves no tab selected), then a first click on a tab shows that page alone.</summary>
    <Fact>
    Public Sub Tabs_AfterClearAll_AFirstClickShowsOnlyThatPage()
        ProgramHarness.Start()
        ' Selecting page 0 before the load means the later choice of page 2 is a change of tab
        ' after ClearAll has run.
        Cases._Main.SST.SelectedIndex = 0
        ProgramHarness.LoadSample()
        ' DoEvents lets the tab change events run before the pages' Visible flags are read.
        Cases._Main.SST.SelectedIndex = 2 : Application.DoEvents()
        Dim SST = Cases._Main.SST
        ' Only index 2 may have Visible set; any other visible page fails the check.
        Assert.Equal({2}, Enumerable.Range(0, SST.TabCount).Where(Function(i) SST.TabPages(i).Visible))
    End Sub

    ''' <summary>The input text menu with nothing on the clipboard (the only test that copies), then Copy and Paste.</summary>
    <Fact>
    Public Sub InputTextMenu_OpensWithAnEmptyClipboard_ThenPastesWhatWasCopied()
        ProgramHarness.LoadSample()
        Dim M = Cases._Main
        M.InNet.Text = "NET A"
        ' InNetMenu_Opening is called as the menu's Opening event would call it; it sets
        ' DoPasteTxt.Enabled, here False with nothing copied yet.
        Run("InNetMenu_Opening", M.InNetMenu, New ComponentModel.CancelEventArgs())
        Assert.False(M.DoPasteTxt.Enabled)
        ' Selects "NET", the first three characters, for Copy.
        M.InNet.Select(0, 3)
        Run("DoCopyTxt_Click", M, EventArgs.Empty)
        ' The caret at the end with no selection makes Paste append the copied text, so "NET A"
        ' becomes "NET ANET".
        M.InNet.Select(M.InNet.TextLength, 0)
        Run("InNetMenu_Opening", M.InNetMenu, New ComponentModel.CancelEventArgs())
        Assert.True(M.DoPasteTxt.Enabled)
        Run("DoPasteTxt_Click", M, EventArgs.Empty)
        Assert.Equal("NET ANET", M.InNet.Text)
    End Sub

    ''' <summary>Input Wire List: type, Save, type again, Save: each Save writes the wire list file.</summary>
    <Fact>
    Public Sub InputTextSave_WritesTheWireListEachTime()
        ' OpenSavedSample gives the path of the wire list the sample was opened from, the file
        ' DoSaveInNet_Click writes InNet to.
        Dim filn As String = ProgramHarness.OpenSavedSample()
        For Each t In {"NETLIST,1", "NETLIST,2"}
            Cases._Main.InNet.Text = t
            Run("DoSaveInNet_Click", Cases._Main, EventArgs.Empty)
            ' The second pass must find the second text, so each Save overwrites the file.
            Assert.Equal(t, File.ReadAllText(filn).Trim())
        Next
        ' Hides the shared long message window so it does not stay up for the next test.
        Cases._LM.Hide()
    End Sub

    ''' <summary>The arrays' spare slot is not counted off again: 9 nodes, 1 unused part.</summary>
    <Fact>
    Public Sub Statistics_CountEveryNodeAndUnusedPart()
        ProgramHarness.LoadSample()
        ' R9 is added with no nets, so it is the one unused part, and the node count stays at the
        ' sample's 9.
        Vars.DBA.AddComponent("R9", False, "RES", False, "R0603", False, "", False, "1K", 5, "", True, "")
        Cases._Main.CheckUnusedParts()
        Cases._Main.DoDoStats()
        ' Stats are shown on page 2; UpdateStats fills the Stats list for that page.
        Cases._Main.SST.SelectedIndex = 2 : Cases._Main.UpdateStats()
        Assert.EndsWith("Nodes = 9", Cases._Main.Stats.Items(0).Text)
        ' CR is taken out so the count line ends in a bare LF, whatever line ends the window
        ' keeps.
        Assert.Contains("Total Unused Parts = 1" & vbLf, JobsMainDisplayTests.MessageText().Replace(vbCr, ""))
        Cases._LM.Hide()
    End Sub

    ''' <summary>Part List > Modify to Instances: the first part's new name I1, still held by a later
    ''' part, takes none of that part's nets along when it is renamed in turn.</summary>
    <Fact>
    Public Sub ModifyToInstances_KeepsEachPartsNets()
        ProgramHarness.LoadSample()
        Dim e As String = ""
        ' The added part is already named I1, the name the first part gets, and holds the one net
        ' N9.
        Vars.DBA.AddComponent("I1", False, "RES", False, "R0603", False, "", False, "1K", 5, "", True, "")
        Vars.DBA.AddNet("N9", "I1", "1", 9, 9, "", "", True, e)
        ' NetsOf lists, in order, the nets of every node on component c.
        Dim NetsOf = Function(c As String) Vars.DBA.Nets.Where(Function(n) n.Component = c).Select(Function(n) n.Net).ToArray()
        ' Taken before the rename, under the first part's old name.
        Dim FirstNets = NetsOf(Vars.DBA.Parts(0).Component)
        Cases._Main.SST.SelectedIndex = 1 : Application.DoEvents()
        ' The action clicks the AcceptButton of the last open form, so the confirmation window the
        ' handler opens is answered.
        Using EmailTests.Later(Sub() Application.OpenForms(Application.OpenForms.Count - 1).AcceptButton.PerformClick())
            Run("DoModifyComponentTypeToInstance_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(FirstNets, NetsOf("I1"))
        ' The added part, last in use, is renamed "I" & UBound(Parts); only N9 may be on it, so
        ' none of I1's nets moved.
        Assert.Equal({"N9"}, NetsOf("I" & UBound(Vars.DBA.Parts)))
    End Sub

    ''' <summary>Generate recounts the empty nets, so Tools > Remove Empty Nets stays offered.</summary>
    <Fact>
    Public Sub RemoveEmptyNets_StaysOfferedAfterGenerate()
        ProgramHarness.LoadSample()
        Dim e As String = ""
        ' A net named SPARE with no component or pin, so the sample now has an empty net.
        Vars.DBA.AddNet("SPARE", "", "", 9, 9, "SPARE", "SPARE", True, e)
        Cases._Main.OpenEnd()
        ' Generates Dash output, which recounts the empty nets before UpdateEnables sets the menu.
        ProgramHarness.Save("Dash", "", "net")
        Cases._Main.UpdateEnables()
        Assert.True(Cases._Main.DoToolRemoveEmptyNets.Enabled)
        Cases._LM.Hide()
    End Sub

    <Fact>
    Public Sub ToolbarOptions_HideAndShowTheSortOutputButtonWithTheOthers()
        ProgramHarness.Start()
        Dim M = Cases._Main, Was = Vars.DBA.DVTBO
        ' With the toolbar shown (DVTB) but DVTBO off, both TBSortOutput and TBDisplayErrors must
        ' be hidden; Was is kept to restore the option.
        Vars.DBA.DVTB = True : Vars.DBA.DVTBO = False : M.UpdateOptions()
        ' Or makes the check fail if either button is still visible.
        Assert.False(M.TBSortOutput.Visible Or M.TBDisplayErrors.Visible)
        Vars.DBA.DVTBO = True : M.UpdateOptions()
        Assert.True(M.TBSortOutput.Visible And M.TBDisplayErrors.Visible)
        ' Restores the saved DVTBO and reapplies it to the toolbar.
        Vars.DBA.DVTBO = Was : M.UpdateOptions()
    End Sub
End Class

Public Class JobsMainDisplayTests
    ''' <summary>The text the message window shows.</summary>
    Friend Shared Function MessageText() As String
        ' Reads the non-public MsgTxt property of the message window Cases._LM, a RichTextBox, and
        ' returns its text.
        Return CType(GetType(LongMessage.MsgMain).GetProperty("MsgTxt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Cases._LM), RichTextBox).Text
    End Function

    <Fact>
    Public Sub ErrorDisplay_SwitchesBetweenDetailsAndCodes()
        ProgramHarness.OpenSavedSample()
        ' Typing DETAIL or CODE into the GotoLineNumber box switches the error list between full
        ' text and code lines; the saved sample gives an FBM error.
        Cases._Main.GotoLineNumber.Text = "DETAIL"
        Assert.Contains("FBM File brackets mismatched", MessageText())
        Cases._Main.GotoLineNumber.Text = "CODE"
        Assert.Contains("WL - Line 0 FBM", MessageText())
        Assert.DoesNotContain("File brackets mismatched", MessageText())
        ' Sets DETAIL back so later tests see full error text.
        Cases._Main.GotoLineNumber.Text = "DETAIL"
        Cases._LM.Hide()
    End Sub

    <Fact>
    Public Sub OptionToggle_FlipsTheSettingAndItsMenuCheck()
        ProgramHarness.Start()
        Dim Was As Boolean = Vars.DBA.DDEN
        ' The click handler is called with no sender; it must flip DDEN and set the menu's Checked
        ' to the new value.
        GetType(Main).GetMethod("DoEmptyNets_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Cases._Main, {Nothing, EventArgs.Empty})
        Assert.Equal(Not Was, Vars.DBA.DDEN)
        Assert.Equal(Vars.DBA.DDEN, Cases._Main.DoEmptyNets.Checked)
        ' Puts DDEN back and lets UpdateOptions set the menu check to match again.
        Vars.DBA.DDEN = Was
        Cases._Main.UpdateOptions()
    End Sub
End Class
