Imports Xunit
Imports System.IO
Imports System.Reflection
Imports WireListTranslator

''' <summary>Project files and the cross-reference grids, run as their menu items run them.</summary>
Public Class JobsProjectXrefTests
    Private Shared Function Run(ByVal name As String, ParamArray args() As Object) As Object
        ' Runs the named Main method on _Main, then DoEvents so events its work raised are handled
        ' before the caller checks the results.
        Dim r = GetType(Main).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(_Main, args)
        Application.DoEvents()
        Return r
    End Function

    Private Shared Sub Click(ByVal handler As String)
        ' Calls a click handler with no sender and empty args, as a menu item would.
        Run(handler, Nothing, EventArgs.Empty)
    End Sub

    Private Shared Function Wd(ByVal name As String) As String
        Return Path.Combine(ProgramHarness.WorkDir, name)
    End Function

    ''' <summary>The sample with its Xref IDs made by Part List > Auto Generate Xref using Pkg, output CIRCAD.</summary>
    Private Shared Sub SampleWithXref()
        ProgramHarness.LoadSample()
        ' Gives the last OutXref entry one-slot AltPin and AltPinName arrays.
        ReDim DBA.OutXref(UBound(DBA.OutXref)).AltPin(0) : ReDim DBA.OutXref(UBound(DBA.OutXref)).AltPinName(0)
        ' With DEPI and DCTI off, Auto Generate Xref builds each ID from package, type and value,
        ' as in R0603@R@10K.
        Vars.InMode = "Dash" : Vars.GenMode = "CIRCAD" : DBA.DEPI = False : DBA.DCTI = False
        _Main.SST.SelectedIndex = 1 : Application.DoEvents()
        Click("DoMenu3GenXrefPkg_Click")
    End Sub

    Private Shared Function OutParts() As String
        ' Joins each OutXrefParts entry but the last, which Take(UBound) leaves out, as
        ' ID=Part|Package|Library with ";" between, e.g.
        ' R0603@R@4K7=PartR_R0603_4K7||LibR_R0603_4K7.
        Return String.Join(";", DBA.OutXrefParts.Take(UBound(DBA.OutXrefParts)).Select(Function(x) x.XRefID & "=" & x.Part & "|" & x.Package & "|" & x.Library))
    End Function

    ''' <summary>Answers the next file dialog d with filn, as a user types a name and presses Open.</summary>
    Private Shared Sub Answer(ByVal d As FileDialog, ByVal filn As String)
        ' F reads a private field of the FileDialog d by name: its form, name box and Open/Save
        ' button.
        Dim F = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Until the dialog's form exists and is shown, each tick does
                               ' nothing.
                               If F("form") Is Nothing OrElse Not CType(F("form"), Form).Visible Then Exit Sub
                               ' Stopped before answering, so only one dialog is answered.
                               t.Stop()
                               CType(F("fileNameComboBox"), ComboBox).Text = filn
                               CType(F("openSaveButton"), Button).PerformClick()
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub Project_SaveAsNewThenRecent_RestoresPartsAndNets()
        ProgramHarness.OpenSavedSample()
        Dim Nets = ProgramHarness.NetsText()
        DBA.Parts(1).Part = "EDITED"
        Vars.GenMode = "Protel" : DBA.SubOutFileFormat = "Long"
        ' Saved as old.prj then board.prj, so board is the most recent project, Projects(0).
        DBF.SaveProject(Wd("old.prj"))
        DBF.SaveProject(Wd("board.prj"))
        _Main.ClearAll()
        ' The formats are changed after ClearAll, so the checks below see them only if opening the
        ' project restores them.
        Vars.GenMode = "Algorex" : DBA.SubOutFileFormat = ""
        Assert.Empty(ProgramHarness.NetsText())
        Assert.Equal({"board", "old"}, {Vars.Projects(0).Name, Vars.Projects(1).Name})
        ' Opens the first recent project, board.prj.
        Click("DoProject1_Click")
        Assert.Equal(Nets, ProgramHarness.NetsText())
        Assert.Equal("R1 EDITED R0603 ", ProgramHarness.PartsText()(1))
        Assert.Equal("Dash", Vars.InMode)
        Assert.Equal({"Protel", "Long"}, {Vars.GenMode, DBA.SubOutFileFormat})
        ' Loading a project that does not exist must leave the nets already loaded as they are.
        DBF.LoadProject(Wd("missing.prj"))
        Assert.Equal(Nets, ProgramHarness.NetsText())
    End Sub

    <Fact>
    Public Sub LoadLast_KeepsTheProjectAndTheFlagForTheNextStart()
        ProgramHarness.LoadSample()
        DBF.SaveProject(Wd("last.prj"))
        Dim DLL As Boolean = DBA.DLL
        Click("DoLoadLast_Click")
        ' Each click flips DLL; a second click is given if the first turned it off, so it ends
        ' True.
        Assert.NotEqual(DLL, DBA.DLL)
        If Not DBA.DLL Then Click("DoLoadLast_Click")
        _Main.SaveIni()
        ' Blanks the recent path and the flag so LoadIni must bring both back from the saved ini.
        Vars.Projects(0).Path = "" : DBA.DLL = False
        Run("LoadIni")
        Assert.True(DBA.DLL)
        Assert.Equal(Wd("last.prj"), Vars.Projects(0).Path)
        ' Turns Load Last off again in the ini for later starts.
        DBA.DLL = False : _Main.SaveIni()
    End Sub

    ''' <summary>
    ''' Each row gives the handler and the Value, Part and Package part 1 must have after it:
    ''' copying Part or Library keeps the source, moving Package empties it.
    ''' </summary>
    <Theory>
    <InlineData("DoMenu3CopyPart_Click", "RES", "RES", "R0603")>
    <InlineData("DoMoveMenuPkgTo_Click", "R0603", "RES", "")>
    <InlineData("DoMenu3MoveLib_Click", "LIBR", "RES", "R0603")>
    Public Sub CopyOrMove_ToValue(ByVal handler As String, ByVal value As String, ByVal part As String, ByVal pkg As String)
        ProgramHarness.LoadSample()
        ' Part 1 gets a Library so the library handler has a value to copy.
        DBA.Parts(1).Library = "LIBR"
        Click(handler)
        With DBA.Parts(1)
            Assert.Equal({value, part, pkg}, {.Value, .Part, .Package})
            ' The Part List grid row must show the new value in column 5.
            Assert.Equal(value, _Main.PL.Rows(1).Cells(5).Value)
        End With
    End Sub

    <Fact>
    Public Sub AutoGenerateXref_GivesEveryPartItsIdInTheXrefs()
        SampleWithXref()
        ' Each of the first four parts gets a Package@Type@Value ID, and the two R0603 resistors
        ' differ by value.
        Assert.Equal({"C0805@C@100N", "R0603@R@10K", "R0603@R@4K7", "SO8@U@LM358"}, DBA.Parts.Take(4).Select(Function(p) p.XRefID))
        Assert.Equal("R0603@R@10K", DBA.GetEDWinPartFormXref("R", "RES", "R0603", "10K", ""))
        ' Four distinct IDs give four Xref grid rows, and the input xref is marked changed.
        Assert.Equal(4, _Main.XL.RowCount)
        Assert.True(DBF.InXrefChanged)
    End Sub

    <Fact>
    Public Sub AutoGenerateXrefWithoutValueAndType_SharesOneIdPerPackage()
        ProgramHarness.LoadSample()
        Vars.InMode = "Dash" : Vars.GenMode = "CIRCAD" : DBA.DEPI = False : DBA.DCTI = False
        _Main.SST.SelectedIndex = 1 : Application.DoEvents()
        ' These handlers turn DEPI and DCTI on, as the check below shows, so IDs are built from
        ' the package alone.
        Run("DoDoEDWinPart") : Run("DoDoCompType")
        Try
            Assert.True(DBA.DEPI And DBA.DCTI)
            Click("DoMenu3GenXrefPkg_Click")
            ' The two R0603 parts now share one ID.
            Assert.Equal({"C0805", "R0603", "R0603", "SO8"}, DBA.Parts.Take(4).Select(Function(p) p.XRefID))
            ' The entry stores "*" for value and type, so a 1M part of type X still finds R0603.
            Assert.Equal("R0603", DBA.GetEDWinPartFormXref("X", "RES", "R0603", "1M", ""))
            Assert.Contains(DBA.InXref, Function(x) x.XRefID = "R0603" And x.Value = "*" And x.CompType = "*")
        Finally
            ' Turned off even on failure, so later tests build full IDs.
            DBA.DEPI = False : DBA.DCTI = False
        End Try
    End Sub

    <Fact>
    Public Sub XrefAutoGenerate_FillsTheOutputXref()
        SampleWithXref()
        _Main.SST.SelectedIndex = 3 : Application.DoEvents()
        ' Page 3 is the Xref page; these handlers fill each output entry's Part and Library from
        ' its type, package and value, leaving Package empty.
        Click("DoXrefMenuPart_Click")
        Click("DoXrefMenuLib_Click")
        Assert.Contains("R0603@R@4K7=PartR_R0603_4K7||LibR_R0603_4K7", OutParts())
        Assert.Contains(DBA.OutXref, Function(x) x.XRefID = "SO8@U@LM358" And x.Part = "PartU_SO8_LM358")
        Assert.True(DBF.OutXrefChanged)
    End Sub

    ''' <summary>Create XrefList file beside the wire list, empty the output xref, then Load XrefList file.</summary>
    <Fact>
    Public Sub XrefList_CreateThenLoad_RefillsTheOutputXref()
        SampleWithXref()
        _Main.SST.SelectedIndex = 3 : Application.DoEvents()
        ' Fills the Packages; Full keeps the whole output list to compare after the reload.
        Click("DoXrefMenuPkg_Click")
        Dim Full = OutParts()
        ' The list file is named after this path, as board_XTV_XRef.txt in the same folder.
        DBF.InputWireListPath = Wd("board.net")
        Click("DoXrefCreateList_Click")
        Assert.Contains("R0603@R@10K|R|10K=|PkgR_R0603_10K|", File.ReadAllLines(Wd("board_XTV_XRef.txt")))
        ' Empties the output xref to a single spare slot with one-slot pin arrays.
        ReDim DBA.OutXref(0) : ReDim DBA.OutXref(0).AltPin(0) : ReDim DBA.OutXref(0).AltPinName(0)
        ' SeedOutXref rebuilds the entries, and no Package value may be left in them.
        _Main.SeedOutXref(False, True)
        Assert.DoesNotContain("Pkg", OutParts())
        ' The answer is set up before the click because the Open dialog blocks.
        Answer(_Main.FOpen, Wd("board_XTV_XRef.txt"))
        Click("DoXrefMenuLoadList_Click")
        Assert.Equal(Full, OutParts())
    End Sub

    ''' <summary>
    ''' A BGA's Alt Pad, edited after Auto Generate Xref, goes into Create XrefList file; opened
    ''' again, unsaved, and given its Xref IDs again, Load AltPins file brings it back to the grid
    ''' and the output.
    ''' </summary>
    <Fact>
    Public Sub AltPins_CreatedListLoadsBackIntoTheGridAndTheOutput()
        ProgramHarness.Start()
        Dim filn = Wd("bga.net"), list = Wd("bga_XTV_XRef.txt")
        ' U1 and X1 are both BGA4 but differ in type; U2 is a BGA9.
        File.WriteAllLines(filn, {"*TITLE bga", "*PARTS", "", "BGA4 BGA BGA4 U1", "BGA4 BGA BGA4 X1", "BGA9 BGA BGA9 U2", "RES R0603 10K R1", "", "*NETS", "", "GND U1-A1 R1-1 X1-A1 U2-A1", "VCC U1-B1 R1-2"})
        ProgramHarness.Open("GenericPCB", filn)
        DBA.DEPI = False : DBA.DCTI = False
        _Main.SST.SelectedIndex = 1 : Application.DoEvents()
        Click("DoMenu3GenXrefPkg_Click")
        ' Sets alternate pad 5 on pin A1 of U1 and of X1.
        Run("UpdateNetList", "U1", "A1", "5", "")
        Run("UpdateNetList", "X1", "A1", "5", "")
        _Main.SST.SelectedIndex = 3 : Application.DoEvents()
        Click("DoXrefCreateList_Click")
        Assert.Contains("BGA4|BGA||U|A1=5", File.ReadAllLines(list))
        ' The same part and pin under another type gets its own line, and each line fills only
        ' the rows of its own part.
        Assert.Contains("BGA4|BGA||X|A1=5", File.ReadAllLines(list))
        ' Opening the file again drops the unsaved alt pads, so row 0's column 3 is empty.
        ProgramHarness.Open("GenericPCB", filn)
        Assert.Equal("", _Main.NL.Rows(0).Cells(3).Value)
        _Main.SST.SelectedIndex = 1 : Application.DoEvents()
        ' The IDs must be made again before Load AltPins can match lines to parts.
        Click("DoMenu3GenXrefPkg_Click")
        _Main.SST.SelectedIndex = 3 : Application.DoEvents()
        Answer(_Main.FOpen, list)
        _Main.DoLoadAltPinFile.PerformClick() : Application.DoEvents()
        Assert.Equal("5", _Main.NL.Rows(0).Cells(3).Value)
        Dim AltOf = Function(c As String) _Main.NL.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = c).Cells(3).Value
        ' X1 gets 5 from its own type's line, while U2, a BGA9, matches no line and stays empty.
        Assert.Equal({"5", ""}, {AltOf("X1"), AltOf("U2")})
        ' Loading alt pins must not turn on DEPI or DCTI.
        Assert.False(DBA.DEPI Or DBA.DCTI)
        ' The generated output uses the alternate pad 5 for U1.
        Assert.Contains("U1-5", File.ReadAllText(ProgramHarness.Save("GenericPCB", "", "net")))
        ProgramHarness.Saved()
    End Sub

    <Fact>
    Public Sub AutoSave_SavesXrefChangesWithoutAsking_WhenTheOutputFormatChanges()
        SampleWithXref()
        ' With DAS on and DAR off, changing the output format saves the changed xrefs without a
        ' question.
        DBA.DAS = True : DBA.DAR = False
        Try
            _Main.OutFileChanged("Dash")
        Finally
            DBA.DAS = False
        End Try
        ' Both changed flags are cleared by that save.
        Assert.False(DBF.InXrefChanged Or DBF.OutXrefChanged)
        Assert.True(DBF.LoadXref("Dash", True))
        ' The saved input xref still has R0603@R@4K7 as its third entry, index 2.
        Assert.Equal("R0603@R@4K7", DBA.InXref(2).XRefID)
        Assert.True(DBF.LoadXref("CIRCAD", False))
        Assert.Contains(DBA.OutXref, Function(x) x.XRefID = "SO8@U@LM358")
    End Sub

    <Fact>
    Public Sub SaveXref_KeepsPinPairsAndPinNamePairsApart()
        ProgramHarness.LoadSample()
        ' One entry plus the spare slot the arrays keep.
        ReDim DBA.InXref(1)
        With DBA.InXref(0)
            .CompType = "U" : .Part = "LM358" : .Package = "SO8" : .Value = "*" : .XRefID = "OPAMP"
            ' Each pin array has one pair and a spare Nothing slot.
            .AltPin = {New DBArrays.DBArrays.Pin With {.Pin = "1", .AltPin = "A"}, Nothing}
            .AltPinName = {New DBArrays.DBArrays.Pin With {.Pin = "1", .AltPin = "OUT"}, Nothing}
        End With
        ReDim DBA.InXref(1).AltPin(0) : ReDim DBA.InXref(1).AltPinName(0)
        Assert.True(DBF.SaveXref("T", True))
        ' Pin pairs come first, then "<|>", then the pin-name pairs, so the two kinds stay apart
        ' on one line.
        Assert.Contains("U|LM358|SO8||*|OPAMP|1|A|<|>|1|OUT", File.ReadAllLines(Vars.BasePath & "Xref\T.xref_In"))
        Assert.True(DBF.LoadXref("T", True))
        ' Load rebuilds the array with the spare slot, UBound 1.
        Assert.Equal(1, UBound(DBA.InXref))
        Assert.Equal({"1", "A", "1", "OUT"}, {DBA.InXref(0).AltPin(0).Pin, DBA.InXref(0).AltPin(0).AltPin, DBA.InXref(0).AltPinName(0).Pin, DBA.InXref(0).AltPinName(0).AltPin})
        Assert.Equal(1, UBound(DBA.InXref(0).AltPin))
        ' The Out Xref file, written alike, reads back alike.
        DBA.OutXref = DBA.InXref
        Assert.True(DBF.SaveXref("T", False))
        Assert.True(DBF.LoadXref("T", False))
        Assert.Equal({"1", "A", "1", "OUT"}, {DBA.OutXref(0).AltPin(0).Pin, DBA.OutXref(0).AltPin(0).AltPin, DBA.OutXref(0).AltPinName(0).Pin, DBA.OutXref(0).AltPinName(0).AltPin})
        Assert.Equal(1, UBound(DBA.OutXref(0).AltPin))
        ' A missing file gives False and leaves InXref at its one spare slot.
        Assert.False(DBF.LoadXref("None", True))
        Assert.Equal(0, UBound(DBA.InXref))
        ' An empty name is refused with False.
        Assert.False(DBF.SaveXref("", False))
    End Sub

    ''' <summary>A database written by SaveDatabase loads back its settings and the nets' alternate pins.</summary>
    <Fact>
    Public Sub Database_SavedThenLoaded_RestoresTheSettingsAndAltPins()
        ProgramHarness.LoadSample()
        ' Sets both settings and alternate pin A7 on net 7, then clears them after saving so the
        ' load has to restore them.
        DBA.DEPI = True : DBA.DCTI = True : DBA.Nets(7).AltPin = "A7"
        Try
            Assert.True(DBF.SaveDatabase(Wd("db.net")))
            DBA.DEPI = False : DBA.DCTI = False : DBA.Nets(7).AltPin = ""
            ' The name is built from the folder and "\", a plain name beside the folder here.
            Assert.True(DBF.LoadDatabase(ProgramHarness.WorkDir & "\db.WLDB"))
            Assert.True(DBA.DEPI And DBA.DCTI)
            Assert.Equal("A7", DBA.Nets(7).AltPin)
        Finally
            ' Turned off even on failure, for the tests after.
            DBA.DEPI = False : DBA.DCTI = False
        End Try
    End Sub
End Class
