Imports Xunit
Imports System.IO
Imports System.Reflection
Imports WireListTranslator

''' <summary>
''' The Script, CSV import/export and format list windows, driven through their buttons. Modal
''' windows and file dialogs are answered from a timer, as a user would.
''' </summary>
Public Class JobsScriptCsvConfigTests
    ''' <summary>
    ''' Binding flags for private instance members of the windows and dialogs.
    ''' </summary>
    Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function Ctl(f As Form, name As String) As Control
        ' Finds the control by name anywhere among f's child controls; with none, Find gives an
        ' empty array and (0) throws IndexOutOfRangeException.
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Click(f As Form, name As String)
        CType(Ctl(f, name), Button).PerformClick()
    End Sub

    Private Shared Function Wd(n As String) As String
        Return Path.Combine(ProgramHarness.WorkDir, n)
    End Function

    ''' <summary>Answers the next file dialogs of d with these names (Mono's dialog: name box, then Open/Save).</summary>
    Private Shared Sub Answer(d As FileDialog, ParamArray names() As String)
        ' The queue holds one name per dialog to come, used in order.
        Dim q As New Queue(Of String)(names)
        Dim t As New Timer With {.Interval = 100}
        Dim F = Function(n As String) GetType(FileDialog).GetField(n, NP).GetValue(d)
        AddHandler t.Tick, Sub()
            Dim fm As Form = F("form")
            If fm Is Nothing OrElse Not fm.Visible Then Exit Sub
            ' Each tick that finds the dialog shown types the next name into its name box.
            CType(F("fileNameComboBox"), ComboBox).Text = q.Dequeue()
            ' The timer stops once the last name is taken, so the last dialog is answered once.
            If q.Count = 0 Then t.Stop()
            CType(F("openSaveButton"), Button).PerformClick()
        End Sub
        t.Start()
    End Sub

    ''' <summary>Shows the modal window f through show, runs act in it, closes it if still open; rethrows what act threw.</summary>
    Private Shared Sub Modal(f As Form, show As Action, act As Action)
        ' An exception thrown by act in the Tick would surface in the message loop, not in the
        ' test, so it is kept in err.
        Dim err As Exception = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
            If Not f.Visible Then Exit Sub
            t.Stop()
            Try
                act()
            Catch ex As Exception
                err = ex
            End Try
            ' Closing f ends ShowDialog, so show returns.
            If f.Visible Then f.Close()
        End Sub
        ' The timer starts before show, which blocks while the modal window is up.
        t.Start() : show()
        ' Rethrown through ExceptionDispatchInfo so the test fails with act's own stack trace.
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Private Shared Sub ScriptText(ParamArray lines() As String)
        Cases._SCR.Show() : Application.DoEvents()
        ' New empties the script; the lines are then joined with LF into the SCR editor.
        Click(Cases._SCR, "NewBton")
        Ctl(Cases._SCR, "SCR").Text = String.Join(vbLf, lines)
    End Sub

    ''' <summary>A new script, saved and run, reads the nets; an indented comment line is passed over as the run does.</summary>
    <Fact>
    Public Sub Script_NewSaveExecute_ReadsTheNets()
        ProgramHarness.LoadSample()
        File.WriteAllLines(Wd("in.txt"), {"GND,C1,2", "GND,R2,2", "VCC,C1,1"})
        ' Each line of in.txt is split at commas; fields 1 to 3 give net, component and pin, saved
        ' as one node, so GND,C1,2 becomes GND C1.2.
        ScriptText("OPENREAD(" & Wd("in.txt") & ")", "  * One node a line ", "READLINE()", "BEGINNET()", "ARRAY(,)", "NET(1)", "COMPONENT(2)", "PIN(3)", "SAVENODE()", "NEXTNET()", "CLOSEREAD()")
        ' Save asks for a file name; the answer is queued before the click.
        Answer(Cases._Main.FSave, Wd("read.wls"))
        Click(Cases._SCR, "SaveBton")
        Click(Cases._SCR, "ExecuteBton")
        ' Running a reading script sets the input mode to Scripting.
        Assert.Equal("Scripting", Vars.InMode)
        Assert.Equal({"GND C1.2", "GND R2.2", "VCC C1.1"}, ProgramHarness.NetsText())
        ' OPENREADNETS of a file that is there reads it, as after its dialog.
        File.WriteAllLines(Wd("in2.txt"), {"N5,R1,1", "N6,R2,1"})
        ScriptText("OPENREADNETS(" & Wd("in2.txt") & ")", "READLINE()", "BEGINNET()", "ARRAY(,)", "NET(1)", "COMPONENT(2)", "PIN(3)", "SAVENODE()", "NEXTNET()", "CLOSEREAD()")
        Answer(Cases._Main.FSave, Wd("read2.wls"))
        Click(Cases._SCR, "SaveBton")
        Click(Cases._SCR, "ExecuteBton")
        Assert.Contains("N6 R2.1", ProgramHarness.NetsText())
    End Sub

    <Fact>
    Public Sub Script_LoadExecuteWrite_IsScriptingOutputWithTheDemoCut()
        ProgramHarness.LoadSample()
        Dim Nets = ProgramHarness.NetsText()
        ' For each node, the line is rebuilt as net, space, component, dot and pin, then written.
        File.WriteAllLines(Wd("write.wls"), {"OPENWRITE(x.net)", "BEGINNET()", "BEGINNODE()", "CLEARLINE(~NET)", "APPEND( )", "APPEND(~COMPONENT)", "APPEND(.)", "APPEND(~PIN)", "WRITELINE()", "NEXTNODE()", "CLOSEWRITE()"})
        ScriptText()
        Answer(Cases._Main.FOpen, Wd("write.wls"))
        Click(Cases._SCR, "LoadBton")
        Answer(Cases._Main.FSave, Wd("script.net"))
        Click(Cases._SCR, "ExecuteBton")
        Assert.Equal("Scripting", Vars.GenMode)
        ' The written output stops at the demo cut marker.
        Assert.Contains("DEMO VERSION END OF FILE", File.ReadAllText(Wd("script.net")))
        ' Every line kept from the output must be one of the sample's net lines.
        Assert.Subset(New HashSet(Of String)(Nets), New HashSet(Of String)(File.ReadAllLines(ProgramHarness.Kept(Wd("script.net")))))
    End Sub

    ''' <summary>IFNOTENDOFNET once NEXTNODE has passed the last node: its body is skipped.</summary>
    <Fact>
    Public Sub Script_IfNotEndOfNet_PastTheLastNode_SkipsItsBody()
        ProgramHarness.LoadSample()
        ' A 400-character line that is only written if IFNOTENDOFNET runs its body.
        Dim Mark As New String("M"c, 400)
        File.WriteAllLines(Wd("end.wls"), {"OPENWRITE(x.net)", "BEGINNET()", "BEGINNODE()", "CLEARLINE(~NET)", "WRITELINE()", "NEXTNODE()", "CLEARLINE(" & Mark & ")", "IFNOTENDOFNET()", "WRITELINE()", "ENDIF()", "CLOSEWRITE()"})
        ScriptText()
        Answer(Cases._Main.FOpen, Wd("end.wls"))
        Click(Cases._SCR, "LoadBton")
        Answer(Cases._Main.FSave, Wd("end.net"))
        Click(Cases._SCR, "ExecuteBton")
        ' The first node's line, VCC, is written before NEXTNODE passes the end.
        Assert.Contains("VCC", File.ReadAllText(Wd("end.net")))
        Assert.DoesNotContain(Mark, File.ReadAllText(Wd("end.net")))
    End Sub

    ''' <summary>
    ''' NETINDEX(n) takes the row from field n of the line, as PARTINDEX does; CLEAR(~LV) empties the left half of the last SPLIT;
    ''' TRIMEND() drops spaces; a skipped block skips an IF block in it whole; ~VALUE after SORTPARTS is the sorted row's.
    ''' </summary>
    <Fact>
    Public Sub Script_NetIndexFromAField_AndClearOfASplitHalf()
        ProgramHarness.LoadSample()
        ' Part 0 is given value Z, so it sorts after the others under SORTPARTS(VALUE).
        Vars.DBA.Parts(0).Value = "Z"
        ' Traced: NETINDEX(1) takes row 7 from "7,3", VCC; clearing the left of A=B leaves an
        ' empty line, then X; "C " trimmed plus D gives CD, with E inside the skipped block;
        ' PARTINDEX(~2) takes row 3 of the sorted parts, 4K7.
        File.WriteAllLines(Wd("index.wls"), {"OPENWRITE(x.net)", "BEGINNET()", "CLEARLINE(7,3)", "ARRAY(,)", "NETINDEX(1)", "CLEARLINE(~NET)", "WRITELINE()",
                                             "CLEARLINE(A=B)", "SPLIT(=)", "CLEAR(~LV)", "LINEIS(~LV)", "APPEND(X)", "WRITELINE()",
                                             "CLEARLINE(C)", "APPEND( )", "TRIMEND()", "APPEND(D)", "IFNOTHING()", "IFNOTHING()", "ENDIF()", "APPEND(E)", "ENDIF()", "WRITELINE()",
                                             "SORTPARTS(VALUE)", "BEGINPART()", "PARTINDEX(~2)", "CLEARLINE()", "APPEND(~VALUE)", "WRITELINE()", "CLOSEWRITE()"})
        ScriptText()
        Answer(Cases._Main.FOpen, Wd("index.wls"))
        Click(Cases._SCR, "LoadBton")
        Answer(Cases._Main.FSave, Wd("index.net"))
        Click(Cases._SCR, "ExecuteBton")
        Assert.Equal({"VCC", "X", "CD", "4K7"}, File.ReadAllLines(Wd("index.net")).Take(4))
    End Sub

    <Fact>
    Public Sub Script_WithoutOpen_IsRefusedBeforeAnythingRuns()
        ProgramHarness.LoadSample()
        ' No OPENREAD or OPENWRITE comes before READLINE.
        ScriptText("READLINE()", "SAVENODE()")
        Answer(Cases._Main.FSave, Wd("bad.wls"))
        Click(Cases._SCR, "SaveBton")
        Click(Cases._SCR, "ExecuteBton")
        Assert.Equal("Script Parsing Errors", Cases._LM.Text)
        ' Parsing fails before any step runs, so the sample's 9 nets are untouched.
        Assert.Equal(9, ProgramHarness.NetsText().Count)
        Cases._LM.Close() : Cases._SCR.Close()
    End Sub

    ''' <summary>Export with the default columns, then import what the demo cut kept, the columns found by Auto Detect.</summary>
    <Fact>
    Public Sub Csv_ExportDefaults_ThenAutoDetectImport_TakesBackTheKeptRows()
        ProgramHarness.LoadSample()
        ' The sample's parts and nets are kept to compare after the round trip.
        Dim Parts = ProgramHarness.PartsText("PV") : Dim Nets = ProgramHarness.NetsText()
        Dim c = Cases._CSVInOut
        ' CSV is set as the output format for the export and cleared in Finally.
        Vars.GenMode = "CSV"
        Try
            Modal(c, AddressOf Cases._Main.DoDoExportCSVFile, Sub()
                Click(c, "DefaultBton") : Click(c, "ExecuteBton")
            End Sub)
        Finally
            Vars.GenMode = ""
        End Try
        Assert.Contains("DEMO VERSION END OF FILE", File.ReadAllText(DBF.OutputWireListPath))
        ' Two dialogs follow, answered in order: the kept net file, then the part list file.
        Answer(GetType(CSVInOut).GetField("_Fopen", NP).GetValue(c), Path.GetFullPath(ProgramHarness.Kept(DBF.OutputWireListPath)), Path.GetFullPath(DBF.OutputPartListPath))
        Modal(c, AddressOf Cases._Main.DoDoImportCSVFile, Sub()
            Click(c, "DefaultBton") : Click(c, "AutoDetect")
            ' Auto Detect finds the columns; the net and part column choices are then set by index
            ' before Execute.
            c.NH(1).SelectedIndex = 2 : c.NH(2).SelectedIndex = 3 : c.PH(1).SelectedIndex = 2 : c.PH(2).SelectedIndex = 5
            Click(c, "ExecuteBton")
        End Sub)
        Assert.Equal("CSV", Vars.InMode)
        Assert.NotEmpty(ProgramHarness.NetsText())
        ' The demo cut drops rows, so the imported nets and parts need only be subsets of the
        ' originals.
        Assert.Subset(New HashSet(Of String)(Nets), New HashSet(Of String)(ProgramHarness.NetsText()))
        Assert.Subset(New HashSet(Of String)(Parts), New HashSet(Of String)(ProgramHarness.PartsText("PV")))
    End Sub

    <Fact>
    Public Sub Csv_PadNameColumn_ShowsPinNames()
        ProgramHarness.LoadSample()
        ' The fourth column holds pad names, as V- for U1 pin 4.
        File.WriteAllLines(Wd("pad.csv"), {"Net,Comp,Pin,Pad", "GND,U1,4,V-", "GND,C1,2,B"})
        File.WriteAllLines(Wd("padp.csv"), {"Comp,Part", "U1,LM358", "C1,CAP"})
        Dim c = Cases._CSVInOut
        Answer(GetType(CSVInOut).GetField("_Fopen", NP).GetValue(c), Wd("pad.csv"), Wd("padp.csv"))
        Modal(c, AddressOf Cases._Main.DoDoImportCSVFile, Sub()
            Click(c, "DefaultBton") : Click(c, "AutoDetect")
            c.NH(1).SelectedIndex = 2 : c.NH(2).SelectedIndex = 3 : c.NH(3).SelectedIndex = 5 : c.PH(1).SelectedIndex = 2
            Click(c, "ExecuteBton")
        End Sub)
        ' The main window is enabled again once the import window has closed.
        Assert.True(Cases._Main.Enabled)
        Assert.True(Vars.DBA.HasPadName And Vars.DBA.HasPinNamesIn)
        ' The pad column fills the first net node's pin name.
        Assert.Equal("V-", Vars.DBA.Nets(0).PinName)
    End Sub

    ''' <summary>A net list without header (a two-node net is no single-node net), a part list row shorter than its columns.</summary>
    <Fact>
    Public Sub Csv_NoNetHeader_ShortPartRow_ReadWhole()
        ProgramHarness.LoadSample()
        ' No header line; both nodes are in N9, so that net has two nodes.
        File.WriteAllLines(Wd("nohdr.csv"), {"N9,R1,2", "N9,R2,1"})
        ' R1's row stops after its package, shorter than the five headed columns.
        File.WriteAllLines(Wd("nohdrp.csv"), {"Comp,Part,Pkg,Lib,Val", "R1,RES,R0603", "R2,RES,R0603,,4K7"})
        Dim c = Cases._CSVInOut
        Answer(GetType(CSVInOut).GetField("_Fopen", NP).GetValue(c), Wd("nohdr.csv"), Wd("nohdrp.csv"))
        Modal(c, AddressOf Cases._Main.DoDoImportCSVFile, Sub()
            ' NLHeader is unchecked so the first line is read as a node, not a header.
            Click(c, "DefaultBton") : CType(Ctl(c, "NLHeader"), CheckBox).Checked = False : Click(c, "AutoDetect")
            c.NH(1).SelectedIndex = 2 : c.NH(2).SelectedIndex = 3 : c.PH(1).SelectedIndex = 2 : c.PH(4).SelectedIndex = 5
            Click(c, "ExecuteBton")
        End Sub)
        Assert.Contains("R2 RES  4K7", ProgramHarness.PartsText("PV"))
        ' No SNN code is recorded, so N9 is not treated as a one-node net.
        Assert.DoesNotContain("SNN", Vars.NetErrors)
    End Sub

    <Fact>
    Public Sub Csv_SavedSetup_LoadsBackItsColumns()
        ProgramHarness.Start()
        Dim c = Cases._CSVInOut
        Dim got As Integer = -1
        Modal(c, AddressOf Cases._Main.DoDoImportCSVFile, Sub()
            ' A non-default column choice, saved to a setup file and then reset by DefaultBton.
            Click(c, "DefaultBton") : c.PH(2).SelectedIndex = 3
            Answer(Cases._Main.FSave, Wd("setup.CSVInIni"))
            Click(c, "SaveBton")
            Click(c, "DefaultBton")
            Answer(Cases._Main.FOpen, Wd("setup.CSVInIni"))
            Click(c, "LoadBton")
            ' Read while the window is still open, since Modal closes it afterwards.
            got = c.PH(2).SelectedIndex
        End Sub)
        Assert.Equal(3, got)
    End Sub

    ''' <summary>Shift and Ctrl+A in the Number of Fields boxes are refused as non-digits (Mono's KeyValue carries the modifiers).</summary>
    <Fact>
    Public Sub Csv_FieldCountBoxes_RefuseModifierKeys()
        ProgramHarness.Start()
        For Each k In {"PLFields_KeyDown", "NLFields_KeyDown"}
            For Each key In {Keys.ShiftKey Or Keys.Shift, Keys.A Or Keys.Control}
                Dim e As New KeyEventArgs(key)
                ' Each KeyDown handler gets a key with a modifier and must set SuppressKeyPress.
                GetType(CSVInOut).GetMethod(k, NP).Invoke(Cases._CSVInOut, {Nothing, e})
                Assert.True(e.SuppressKeyPress)
            Next
        Next
    End Sub

    ''' <summary>Uncheck All / Check All on both lists and OK: which formats the menus show, and what a restart reads back.</summary>
    <Fact>
    Public Sub FormatList_OK_SetsTheMenus_AndSurvivesARestart()
        ProgramHarness.Start()
        Dim cf = Cases._Config
        Dim SetAll = Sub(k As Boolean, extra As Action)
            ' Opens the format list window from the main menu handler; on tabs 0 and 1, it clicks
            ' Select All or Unselect All, runs extra, then OK.
            Modal(cf, Sub() GetType(Main).GetMethod("DoInputOutputFormatList_Click_1", NP).Invoke(Cases._Main, {Nothing, EventArgs.Empty}), Sub()
                For t = 0 To 1
                    CType(Ctl(cf, "SST"), TabControl).SelectedIndex = t : Application.DoEvents()
                    Click(cf, If(k, "SelectAll", "UnselectAll"))
                Next
                extra()
                Click(cf, "OK_Button")
            End Sub)
        End Sub
        ' Flags names each public Boolean field of Cases starting "OpO" whose value is k.
        Dim Flags = Function(k As Boolean) GetType(Cases).GetFields().Where(Function(f) f.Name.StartsWith("OpO") AndAlso f.FieldType Is GetType(Boolean) AndAlso CBool(f.GetValue(Nothing)) = k).Select(Function(f) f.Name)
        SetAll(False, Sub() CType(Ctl(cf, "OutScripting"), CheckBox).Checked = True)
        ' After Unselect All with only OutScripting checked, OK leaves only OpOutputScripting on.
        Assert.Equal({"OpOutputScripting"}, Flags(True))
        ' Only the Scripting item stays Available in the output format menu.
        Assert.Equal({"Scripting"}, Cases._Main.DoOutputFormat.DropDownItems.Cast(Of ToolStripItem).Where(Function(i) i.Available).Select(Function(i) i.Text))
        Cases._Main.SaveIni()
        Cases.OpOutputCSV = True
        ' OpOutputCSV is turned on after SaveIni; LoadIni must set it back to False.
        GetType(Main).GetMethod("LoadIni", NP).Invoke(Cases._Main, Nothing)
        Assert.False(Cases.OpOutputCSV)
        ' The OutConfig check boxes number one less than the list's size, which keeps a spare
        ' slot.
        Assert.Equal(Ctl(cf, "OutConfig").Controls.OfType(Of CheckBox).Count, UBound(cf.OutConfigList))
        ' Select All turns every flag back on, which later tests start from.
        SetAll(True, Sub() Application.DoEvents())
        Assert.Empty(Flags(False))
    End Sub

    <Fact>
    Public Sub FormatList_NoValueDefaults_EditSetsTheDefault()
        ProgramHarness.Start()
        Dim cf = Cases._Config
        Dim was = Vars.DBA.DefValues(0).Part
        Modal(cf, Sub() cf.ShowDialog(), Sub()
            CType(Ctl(cf, "SST"), TabControl).SelectedIndex = 2 : Application.DoEvents()
            Dim g As DataGridView = Ctl(cf, "DefaultList")
            ' Cell 1 of the first row of the Defaults page grid is the first default's Part.
            g.CurrentCell = g.Rows(0).Cells(1)
            ' The edit goes through the editing control, as typing does, and EndEdit commits it.
            g.BeginEdit(True) : g.EditingControl.Text = "XPART" : g.EndEdit()
            Click(cf, "OK_Button")
        End Sub)
        ' OK must copy the edit into DefValues(0).Part and set DefaultsChanged.
        Assert.True(Vars.DBA.DefValues(0).Part = "XPART" And Vars.DefaultsChanged)
        ' Restores the Part and clears the flag so no later save writes the edit.
        Vars.DBA.DefValues(0).Part = was : Vars.DefaultsChanged = False
    End Sub
End Class
