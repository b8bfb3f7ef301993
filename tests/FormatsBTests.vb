Imports Xunit
Imports System.IO
Imports WireListTranslator

''' <summary>
''' Format modules PCBArtistF to XpeditionF through the program: Generate / Save, then the kept part of the file
''' (demo cut) is named by Detect and read back. Fields: P K V part fields kept, N net names kept,
''' # components renumbered, T the cut drops an end marker or the nets the detector or reader needs,
''' so the module's own uncut output is read back whole. PL: parts come from the part list written.
''' </summary>
Public Class FormatsBTests

    Private Shared Function Nodes(Fields As String) As HashSet(Of String)
        Dim r As New HashSet(Of String)
        For Each n In ProgramHarness.NetsText()
            If Not Fields.Contains("N") Then n = n.Split(" "c)(1)
            If Fields.Contains("#") Then n = n.Substring(n.IndexOf("."c))
            r.Add(n)
        Next
        Return r
    End Function

    ''' <summary>Says No to the questions the program asks (Ultiboard's Unicode, missing parts).</summary>
    Private Shared Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal Then f.Close()
        Next
    End Sub

    <Theory>
    <InlineData("PCBArtist", "", "net", "Standard", "PKN", "")>
    <InlineData("Allegro", "Long", "wrl", "Long", "PKVNT", "")>
    <InlineData("Allegro", "Short", "wrl", "Short", "KVN", "")>
    <InlineData("Altium", "", "net", "Standard", "PKN", "")>
    <InlineData("AutoTRAX", "NetOnly", "net", "NetOnly", "", "")>
    <InlineData("AutoTRAX", "NetOnlyColon", "net", "NetOnlyColon", "", "")>
    <InlineData("AutoTRAX", "DEX", "net", "DEX", "KNT", "")>
    <InlineData("AutoTRAX", "EDA", "xml", "EDA", "KV", "")>
    <InlineData("BAE", "", "con", "Standard", "KNT", "")>
    <InlineData("CADint", "Part", "wrl", "Part", "PVN", "")>
    <InlineData("CADint", "Package", "wrl", "Package", "KVN", "")>
    <InlineData("Cadnetix", "Nets", "cad", "Nets", "PKN", "")>
    <InlineData("Cadnetix", "Nodes", "net", "Nodes", "PKN", "")>
    <InlineData("CADSTAR", "CSP", "net", "CSP", "NT", "")>
    <InlineData("CADSTAR", "HEA", "frs", "HEA", "PNT", "")>
    <InlineData("CADSTAR", "HEAQ", "net", "HEAQ", "PNT", "")>
    <InlineData("Cadvance", "", "net", "Standard", "PVN", "")>
    <InlineData("Calay", "90", "net", "90", "PKN", "PL")>
    <InlineData("Calay", "NetName", "net", "NetName", "PKN", "PL")>
    <InlineData("Calay", "NetName#", "net", "NetName#", "#", "")>
    <InlineData("Calay", "NetNumber", "net", "NetNumber", "PK", "PL")>
    <InlineData("CIRCAD", "Lay", "net", "Lay", "PKNT", "")>
    <InlineData("CIRCAD", "Sch", "net", "Sch", "PKNT", "")>
    <InlineData("CR", "2000", "net", "2000", "NT", "")>
    <InlineData("CR", "3000", "net", "3000/5000CCF/8000CCF", "KN", "")>
    <InlineData("CR", "5000BD", "net", "5000BD/8000NDF", "KVN", "")>
    <InlineData("CR", "5000CCF", "net", "3000/5000CCF/8000CCF", "KN", "")>
    <InlineData("CR", "5000ECF", "net", "5000ECF", "KN", "")>
    <InlineData("CR", "8000CCF", "net", "3000/5000CCF/8000CCF", "KN", "")>
    <InlineData("CR", "8000NDF", "net", "5000BD/8000NDF", "KVN", "")>
    <InlineData("CSiEDA5", "", "net", "Standard", "PKN", "")>
    <InlineData("Douglas", "", "net", "Standard", "PKVNT", "")>
    <InlineData("Eagle", "Net", "net", "Net", "PKVN", "PL")>
    <InlineData("Eagle", "Wrl", "wrl", "Wrl", "KVN", "PL")>
    <InlineData("Eagle", "Script", "Scr", "Script", "N", "")>
    <InlineData("EDIF200", "", "edf", "Standard", "PVN", "")>
    <InlineData("EDWin", "", "wrl", "Standard", "PVN", "")>
    <InlineData("EEDesigner", "", "wrl", "Standard", "PN", "")>
    <InlineData("ExpressPCB", "", "net", "Standard", "PKN", "")>
    <InlineData("OrCAD", "Capture", "net", "Capture", "KN", "")>
    <InlineData("OrCAD", "Wirelist", "net", "Wirelist", "KVN", "")>
    <InlineData("OrCAD", "Netlist", "net", "Netlist", "KN", "")>
    <InlineData("OrCAD", "iscf", "iscf", "iscf", "PKVN", "")>
    <InlineData("OrCAD", "MAX", "asc", "MAX", "PKN", "")>
    <InlineData("OrCAD", "PCBII", "net", "PCBII", "KVN", "")>
    <InlineData("Osmond", "", "net", "Standard", "PVN", "")>
    <InlineData("PADS", "PCB", "wrl", "PCB", "KN", "PL")>
    <InlineData("PADS", "Basic", "wrl", "Basic", "KN", "")>
    <InlineData("PADS", "Extended", "wrl", "Extended", "PKVN", "")>
    <InlineData("PADS", "2000", "wrl", "2000", "PN", "")>
    <InlineData("PADS", "23", "wrl", "23", "KN", "")>
    <InlineData("PADS", "45", "wrl", "45", "PKN", "")>
    <InlineData("PCAD", "ALT", "net", "ALT", "PN", "")>
    <InlineData("PCAD", "ASCII", "net", "ASCII", "PN", "")>
    <InlineData("PCAD", "NLT", "net", "NLT", "PVN", "")>
    <InlineData("PCAD", "WRL", "net", "WRL", "N", "")>
    <InlineData("PCB123", "", "net", "Standard", "KN", "")>
    <InlineData("PCBElegance", "", "net", "Standard", "PKNT", "")>
    <InlineData("PCBInvestigator", "CSV", "csv", "CSV", "KVN", "PL")>
    <InlineData("PCBInvestigator", "IPC", "ipc", "IPC", "NT", "")>
    <InlineData("ProCAD", "Generic", "net", "Generic", "PKN", "")>
    <InlineData("ProCAD", "Ratsnest", "net", "Ratsnest", "KN", "PL")>
    <InlineData("ProCAD", "Wirelist", "net", "Wirelist", "NT", "")>
    <InlineData("Protel", "Long", "net", "Long", "PKNT", "")>
    <InlineData("Protel", "Short", "net", "Short", "PKN", "")>
    <InlineData("Redac", "HEA", "net", "HEA", "PNT", "")>
    <InlineData("Redac", "Recal", "net", "Recal", "PKNT", "PL")>
    <InlineData("TinyCAD", "", "net", "Standard", "PKNT", "")>
    <InlineData("TinyCAD", "xml", "xml", "xml", "PKN", "")>
    <InlineData("Ultiboard", "5", "net", "5", "PKVN", "PL")>
    <InlineData("Ultiboard", "6-10", "ewnet", "6-10", "PKN", "")>
    <InlineData("Ultiboard", "11-14", "ewnet", "11-14", "PKN", "")>
    <InlineData("Ultimate", "", "NET", "Standard", "KVT", "PL")>
    <InlineData("VeeCAD", "CompPins", "net", "CompPins", "N", "")>
    <InlineData("VeeCAD", "Nodes", "net", "Nodes", "N", "")>
    <InlineData("Visula", "", "net", "Standard", "PNT", "")>
    <InlineData("Vutrax", "PinList", "con", "PinList", "KNT", "")>
    <InlineData("Vutrax", "RatsNest", "wir", "RatsNest", "KN", "")>
    <InlineData("Xpedition", "", "net", "Standard", "PN", "")>
    Public Sub WrittenFileIsDetectedAndReadBack(Mode As String, SubOut As String, Ext As String, Detect As String, Fields As String, PL As String)
        ProgramHarness.LoadSample()
        Dim Parts As New HashSet(Of String)(ProgramHarness.PartsText(Fields))
        Dim Nets = Nodes(Fields), n = UBound(Vars.DBA.Nets)
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, AddressOf AnswerDialogs
        T.Start()
        Try
            ' EDIF200 takes its names from its dialog, here as a user would fill it in.
            Vars.DBA.DAR = Mode = "EDIF200"
            If Vars.DBA.DAR Then
                With Vars.EDIF200_F.par
                    .OK = True : .WLO = False : .PN = "P" : .RL = "LIB" : .LN = "P" : .CN = "MAIN" : .DL = "P"
                End With
            End If
            ProgramHarness.Save(Mode, SubOut, Ext)
            Dim filn = DBF.OutputWireListPath, PartList = DBF.OutputPartListPath
            Assert.Equal(n, UBound(Vars.DBA.Nets))
            Assert.Equal(Path.GetFileName(filn), DBF.WireListFile)
            If PL <> "" Then Assert.Equal(Path.GetFileName(PartList), DBF.PartListFile)
            Assert.DoesNotMatch("L [-!] Line", Vars.PartErrors & Vars.NetErrors)
            Dim kept = ProgramHarness.Kept(filn)
            If Fields.Contains("T") Then
                Dim m = GetType(Vars).GetField(If(Mode = "Douglas", "ALMETEC", UCase(Mode).Replace("LL", "L") & "_F")).GetValue(Nothing)
                Dim a(m.GetType().GetMethod("SaveWireList").GetParameters().Length - 1) As Object
                kept = filn & ".full" : a(0) = kept
                For i = 1 To UBound(a) : a(i) = "" : Next
                m.GetType().GetMethod("SaveWireList").Invoke(m, a)
            End If
            Assert.Contains(Mode & "." & Detect, ProgramHarness.Detected(kept))
            If PL = "" Then
                ProgramHarness.Open(Mode, kept)
            Else
                Vars.InMode = Mode
                Cases._Main.OpenWireList(Mode, Ext, True, kept)
                Cases.OpenPartList(PartList, True)
                Cases._Main.OpenEnd()
            End If
        Finally
            T.Stop() : Vars.DBA.DAR = False : Vars.DBA.ClearBoardDatum()
        End Try
        If Vars.DBA.SubInFileFormat <> "" Then Assert.Contains(Vars.DBA.SubInFileFormat, {Detect, Mode})
        Dim GotNets = Nodes(Fields), GotParts As New HashSet(Of String)(ProgramHarness.PartsText(Fields))
        Assert.NotEmpty(GotNets)
        Assert.Subset(Nets, GotNets)
        If Fields.Trim("N"c, "#"c, "T"c) <> "" Then Assert.Subset(Parts, GotParts)
        If Not Fields.Contains("T") Then Return
        Assert.Equal("", Vars.Header & Vars.PartHdr & Vars.NetHdr & Vars.EndHdr)
        Assert.Subset(GotNets, Nets)
        If Fields.Trim("N"c, "#"c, "T"c) <> "" Then Assert.Subset(GotParts, Parts)
    End Sub

    ''' <summary>A net of seven pins before the next, and nets named by number only: the module's own uncut file reads back whole.</summary>
    <Theory>
    <InlineData("Allegro", "Long", "")>
    <InlineData("Allegro", "Short", "")>
    <InlineData("Cadnetix", "Nodes", "NODE")>
    Public Sub FullLinesAndNumberedNetsReadBackWhole(Mode As String, SubOut As String, Prefix As String)
        ProgramHarness.LoadSample()
        ReDim Vars.DBA.Nets(0)
        Dim e = "", x = ""
        For Each n In {"1 C1.2", "1 R2.2", "1 U1.1", "1 U1.2", "1 U1.4", "1 U1.5", "1 U1.6", "2 R1.2", "2 R2.1", "2 U1.3", "3 C1.1", "3 R1.1", "3 U1.8"}
            Dim p = n.Split(" "c, "."c)
            Vars.DBA.AddNet(p(0), p(1), p(2), 5, 5, n, n, True, e)
        Next
        Dim Nets = ProgramHarness.NetsText().Select(Function(n) Prefix & n).ToList(), filn = ProgramHarness.Save(Mode, SubOut, "net") & ".full"
        GetType(Vars).GetField(UCase(Mode).Replace("LL", "L") & "_F").GetValue(Nothing).SaveWireList(filn, x, x, x, x, x, x)
        ' Opened without the checks that follow a load, which ask about the parts a wrong read names.
        Vars.InMode = Mode
        Cases._Main.OpenWireList(filn, True, False)
        Assert.Equal(Nets, ProgramHarness.NetsText())
        Assert.Contains(Mode & "." & SubOut, ProgramHarness.Detected(filn))
    End Sub

    ''' <summary>PADS 4/5 parts: a line without "@" names its own package, whatever the line before.</summary>
    <Fact>
    Public Sub PADS_PartLineWithoutAt_IsAPackageOnly()
        ProgramHarness.LoadSample()
        Dim filn = ProgramHarness.Kept(ProgramHarness.Save("PADS", "45", "wrl"))
        File.WriteAllText(filn, File.ReadAllText(filn).Replace("R2 RES@R0603", "R2 R0402"))
        ProgramHarness.Open("PADS", filn)
        Assert.Contains("R2  R0402 ", ProgramHarness.PartsText())
    End Sub

    ''' <summary>A blank line within a net, a part line short of its fields, or a "*" comment line loses nothing else of the file.</summary>
    <Theory>
    <InlineData("Tango", "Period", "R2.2", "R2.2" & vbLf)>
    <InlineData("Altium", "", "R2-2", "R2-2" & vbLf)>
    <InlineData("Cadvance", "", "={RES,T, 0.000, 0.000, 0.0}", "={RES}")>
    <InlineData("Cadvance", "", "    comp {", "* parts" & vbLf & "    comp {")>
    <InlineData("Accel", "", "(netlist", "* netlist" & vbLf & "(netlist")>
    Public Sub AnOddLineLosesNothingElse(Mode As String, SubOut As String, Find As String, Put As String)
        ProgramHarness.LoadSample()
        Dim Nets = ProgramHarness.NetsText(), filn = ProgramHarness.Save(Mode, SubOut, "net") & ".full", x = ""
        GetType(Vars).GetField(UCase(Mode) & "_F").GetValue(Nothing).SaveWireList(filn, x, x, x, x, x, x)
        File.WriteAllText(filn, File.ReadAllText(filn).Replace(Find, Put))
        ProgramHarness.Open(Mode, filn)
        Assert.Equal(Nets, ProgramHarness.NetsText())
    End Sub

    ''' <summary>Eagle Wrl: Pad is the last heading, so pads longer than the word still read whole.</summary>
    <Fact>
    Public Sub Eagle_Wrl_LongPadsReadWhole()
        ProgramHarness.LoadSample()
        Dim D = Vars.DBA, filn = Path.Combine(ProgramHarness.WorkDir, "pads.wrl"), x = "", p = "P"
        D.Nets(0).Pin = "A12" : D.SubOutFileFormat = "Wrl" : D.SortNets("Net, Comp, Pin", D.Nets)
        Vars.EAGLE_F.SaveWireList(filn, x, x, x, p)
        Cases._Main.ClearAll()
        Vars.EAGLE_F.LoadWireList(filn, x, x, x, x, x, x, p)
        Assert.Contains("GND C1.A12", ProgramHarness.NetsText())
    End Sub

    ''' <summary>EDWin: the board outline and part positions, written after the nets, read back as such.</summary>
    <Fact>
    Public Sub EDWin_BoardDatumAndPositionsReadBack()
        ProgramHarness.LoadSample()
        Dim D = Vars.DBA, Nets = ProgramHarness.NetsText(), filn = Path.Combine(ProgramHarness.WorkDir, "datum.wrl"), x = "", p = "P"
        D.BoardDatum.ID = "I" : D.BoardDatum.x = "0" : D.BoardDatum.y = "0" : D.OutputUnits = "Inch"
        ReDim D.CompPosition(1)
        D.CompPosition(0) = New DBArrays.DBArrays.CompPos With {.comp = "R1", .x1 = "1.5", .y1 = "0.25", .x2 = "1.6", .y2 = "0.3", .side = "T"}
        D.GetBoardVertex() : D.SortParts("Comp", False) : D.SortNets("Net, Comp, Pin", D.Nets)
        Vars.EDWIN_F.SaveWireList(filn, x, x, x, x, x, x, x, p, "", "EDWin")
        Cases._Main.ClearAll() : D.ClearBoardDatum() : ReDim D.CompPosition(0)
        Vars.EDWIN_F.LoadWireList(filn, x, x, x, x, x, x, x, x, x, x, x, p, "EDWin")
        Assert.Equal(Nets, ProgramHarness.NetsText())
        Assert.Equal("I", D.BoardDatum.ID) : Assert.NotEqual(0, UBound(D.BoardVertex))
        Assert.Equal("R1", D.CompPosition(0).comp)
    End Sub

    ''' <summary>A single net on the last line of a TinyCAD file; Visula parts that carry only a package, as its writer writes them.</summary>
    <Theory>
    <InlineData("TinyCAD", "COMPONENT 'R1' = RES|COMPONENT 'R2' = RES|NET 'N9' = (R1,2),(R2,1)")>
    <InlineData("Visula", ".HEA|.ADD_COM ""R1"" ""0805""|.ADD_COM ""R2"" ""0805""||.ADD_TER ""R1"" ""2"" ""N9""|.TER     ""R2"" ""1""||.END")>
    Public Sub HandWrittenFile_ReadsItsNets(Mode As String, Text As String)
        ProgramHarness.LoadSample()
        Dim filn = Path.Combine(ProgramHarness.WorkDir, "hand." & Mode)
        File.WriteAllLines(filn, Text.Split("|"c))
        ProgramHarness.Open(Mode, filn)
        Assert.Contains("N9 R1.2", ProgramHarness.NetsText())
    End Sub

    <Theory, InlineData("CADint", "Part", "Values"), InlineData("ProCAD", "Generic", "Components")>
    Public Sub DefaultsTheWriterUsedAreReportedUnderTheirHeading(Mode As String, SubOut As String, Heading As String)
        ProgramHarness.LoadSample()
        Vars.DBA.Parts(0).Value = ""
        ProgramHarness.Save(Mode, SubOut, "net")
        Assert.Contains(Heading & " Errors", Vars.PartHdr & Vars.ValueHdr)
    End Sub

    ''' <summary>Altium's many short lines: the demo cut counts like for like and still cuts.</summary>
    <Fact>
    Public Sub DemoCut_CutsAFileOfShortLines()
        ProgramHarness.LoadSample()
        ProgramHarness.Save("Altium", "", "net")
        Dim Lines = File.ReadAllLines(DBF.OutputWireListPath)
        Assert.Equal("DEMO VERSION END OF FILE", Lines(Lines.Length - 2))
    End Sub

    ''' <summary>Calay NetNumber renames the nets for its own file only.</summary>
    <Fact>
    Public Sub Calay_NetNumber_LeavesTheLoadedNetNames()
        ProgramHarness.LoadSample()
        Dim Nets = ProgramHarness.NetsText()
        Vars.DBA.DSO = True
        Try
            ProgramHarness.Save("Calay", "NetNumber", "net")
        Finally
            Vars.DBA.DSO = False
        End Try
        Assert.Equal(Nets, ProgramHarness.NetsText())
    End Sub

    ''' <summary>
    ''' Positions as the files carry them: Osmond in mm on every part, PCB123 with the side quoted and a short line, ProCAD with a
    ''' part line of three fields, the Ultiboard 5 part list with a rotation left blank.
    ''' </summary>
    <Theory>
    <InlineData("Osmond", "Part RES { Name R1 Value ""10K"" Loc { 12.5000mm 3.0000mm 90 front } }|Part RES { Name R2 Value ""4K7"" Loc { 1.0000mm 2.0000mm 0 back } }||Signal ""N1""|  { R1-1 R2-1 }", "R1 12.5000 3.0000 T,R2 1.0000 2.0000 B")>
    <InlineData("PCB123", "PCB123 V2 Netlist for Design X||{ Comp 'R1' 'RES' 'R0603' '1.500in' '0.250in' '90.000' 'Top' }|{ Comp 'R2' 'RES' 'R0603' }||{ Net 'N1'|'R1.1' 'R2.1'|}", "R1 1.5000 0.2500 T,R2 0.0000 0.0000 ")>
    <InlineData("ProCAD", "Output Format: GENERIC|Input file: x|Date: 1|PARTS:|C1 100, 200 90 1 [NONE]CAP 100N|R1 300, 400|ATTRIBUTES:|CELL:[NONE]CAP|REFERENCES: C1|CELL DATA:|PINS:|C1 (1 ) INOUT 1 VCC", "C1 0.1000 0.2000 ,R1 0.3000 0.4000 ")>
    <InlineData("Ultiboard", "C1,CAP,C0805,100,200,90,100N;|R1,RES,R0603,300,400,,10K;|R2,RES,R0603,0,0,0,4K7;|U1,LM358,SO8,0,0,0,LM358;", "C1 0.1000 0.2000 T,R1 0.3000 0.4000 T,R2 0.0000 0.0000 T,U1 0.0000 0.0000 T")>
    Public Sub PositionsAreReadFromTheFile(Mode As String, Lines As String, Expect As String)
        ProgramHarness.LoadSample()
        Dim filn = Path.Combine(ProgramHarness.WorkDir, Mode & "Pos.net"), Got As New List(Of String)
        File.WriteAllLines(filn, Lines.Split("|"c))
        If Mode = "Ultiboard" Then
            ' Its part list, opened after the wire list as the user does.
            Vars.InMode = Mode
            Cases._Main.OpenWireList(Mode, "net", True, ProgramHarness.Kept(ProgramHarness.Save(Mode, "5", "net")))
            Cases.OpenPartList(filn, True)
            Cases._Main.OpenEnd()
        Else
            ProgramHarness.Open(Mode, filn)
        End If
        For i = 0 To UBound(Vars.DBA.CompPosition) - 1
            With Vars.DBA.CompPosition(i) : Got.Add(.comp & " " & .x1 & " " & .y1 & " " & .side) : End With
        Next
        Assert.Equal(Expect, String.Join(",", Got))
    End Sub

    ''' <summary>PCBInvestigator CSV: a net whose tenth node is its last writes each node once.</summary>
    <Fact>
    Public Sub PCBInvestigator_TenNodeNet_WritesEachNodeOnce()
        ProgramHarness.LoadSample()
        Dim e = ""
        For p = 11 To 20 : Vars.DBA.AddNet("N9", "U1", CStr(p), 5, 5, "", "", True, e) : Next
        Dim Lines = File.ReadAllLines(ProgramHarness.Save("PCBInvestigator", "CSV", "csv"))
        Assert.Single(Lines, Function(l) l.Contains("U1-12,"))
    End Sub

    ''' <summary>Without xrefs every part takes the default part name, so one cell stands for them all.</summary>
    <Fact>
    Public Sub EDIF200_OneCellForTheDefaultPart_AndTheScaleWrittenAlike()
        ProgramHarness.LoadSample()
        ReDim Vars.DBA.OutXref(0) : ReDim Vars.DBA.OutXref(0).AltPin(0) : ReDim Vars.DBA.OutXref(0).AltPinName(0)
        With Vars.EDIF200_F.par
            .OK = True : .WLO = False : .PN = "P" : .RL = "LIB" : .LN = "P" : .CN = "MAIN" : .DL = "P" : .DefaultMode = "Default"
        End With
        Dim filn = Path.Combine(ProgramHarness.WorkDir, "cells.edf"), x = ""
        Vars.EDIF200_F.SaveWireList(filn, "1", False, True, x, x, x, x, x, x)
        Dim Lines = File.ReadAllLines(filn)
        Dim Def = Vars.DBA.GetDefault("EDIF200", "Part")
        Assert.Single(Lines, Function(l) l = "   (rename " & Def & " """ & Def & """)")
        Assert.Equal(2, Lines.Count(Function(l) l = "    (scale 1 (e 1 -8) (unit DISTANCE))"))
    End Sub

    ''' <summary>CADSTAR CSP: a net of twenty pins wraps every eight pairs, each later line led by the pair before it.</summary>
    <Fact>
    Public Sub CADStar_CSP_LongNetWrapsEveryEightPairs()
        ProgramHarness.LoadSample()
        Dim e = "", x = ""
        For p = 11 To 30 : Vars.DBA.AddNet("N9", "U1", CStr(p), 5, 5, "", "", True, e) : Next
        Dim filn = ProgramHarness.Save("CADSTAR", "CSP", "net") & ".full"
        Vars.CADSTAR_F.SaveWireList(filn, x, x, x, x, x, x)
        Dim Lines = File.ReadAllLines(filn)
        Dim i = Array.IndexOf(Lines, """N9""")
        Assert.Equal({16, 18}, {Lines(i + 1), Lines(i + 2)}.Select(Function(l) l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Length))
    End Sub

    ''' <summary>Positions stored in another order than the parts, the first part without one: each part is written at its own place.</summary>
    <Theory>
    <InlineData("ProCAD", "Generic", "C1 +0, +0 +0 ;R1 +3000, +4000 +90\.00 ;U1 +5000, +6000 +180\.00 ")>
    <InlineData("Ultiboard", "5", "C1,CAP,C0805,0,0,0,;R1,RES,R0603,3000,4000,90\.0,;U1,LM358,SO8,5000,6000,180\.0,")>
    Public Sub PositionsAreWrittenForTheirOwnPart(Mode As String, SubOut As String, Expect As String)
        ProgramHarness.LoadSample()
        Dim D = Vars.DBA
        D.BoardDatum.ID = "I" : D.OutputUnits = "Inch" : D.DoConvert = True
        D.CompPosition = {New DBArrays.DBArrays.CompPos With {.comp = "R1", .x1 = "3", .y1 = "4", .Rot = "90"},
                          New DBArrays.DBArrays.CompPos With {.comp = "U1", .x1 = "5", .y1 = "6", .Rot = "180"}, Nothing}
        ' The user says Yes to converting the positions.
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub() If Cases._CompLoc.Visible Then CType(Cases._CompLoc.Controls.Find("OKBton", True)(0), Button).PerformClick()
        T.Start()
        Try
            Dim Text = File.ReadAllText(ProgramHarness.Save(Mode, SubOut, "net"))
            If File.Exists(DBF.OutputPartListPath) Then Text &= File.ReadAllText(DBF.OutputPartListPath)
            For Each Row In Expect.Split(";"c)
                Assert.Matches(Row, Text)
            Next
        Finally
            T.Stop() : D.DoConvert = False : D.ClearBoardDatum()
        End Try
    End Sub

    ''' <summary>
    ''' EDIF200 with empty nets dropped: the forms stay balanced, a net led by a node without its pin is kept, the design's library
    ''' is the one written; read back, a node of a part the file lacks is reported, a node on its portRef's line is read.
    ''' </summary>
    <Fact>
    Public Sub EDIF200_DroppedEmptyNetsKeepTheFormsBalanced_AndNetErrorsAreReported()
        ProgramHarness.LoadSample()
        Dim D = Vars.DBA, e = "", x = "", p = "P", filn = ""
        ReDim D.Nets(0)
        D.AddNet("GND", "C1", "2", 5, 5, "", "", True, e) : D.AddEmptyNet("H1", 5, "", e)
        D.AddNet("N1", "R1", "2", 5, 5, "", "", True, e) : D.AddNet("N1", "R2", "1", 5, 5, "", "", True, e)
        D.AddNet("P1", "U1", "", 5, 5, "", "", True, e) : D.AddNet("P1", "U1", "3", 5, 5, "", "", True, e) : D.AddEmptyNet("Z9", 5, "", e)
        With Vars.EDIF200_F.par
            .OK = True : .WLO = False : .PN = "P" : .RL = "LIB" : .LN = "P" : .CN = "MAIN" : .DL = "DES" : .DefaultMode = "Default"
        End With
        D.DDEN = True : D.DAR = True
        Try
            filn = ProgramHarness.Save("EDIF200", "", "edf") & ".full"
            Vars.EDIF200_F.SaveWireList(filn, "1", False, True, x, x, x, x, x, p)
        Finally
            D.DDEN = False : D.DAR = False
        End Try
        Dim Text = File.ReadAllText(filn)
        Assert.Equal(Text.Count(Function(c) c = "("c), Text.Count(Function(c) c = ")"c))
        Assert.Contains("(rename P1 ""P1"")", Text)
        Assert.Matches("\(library\s+\(rename DES ", Text)
        File.WriteAllText(filn, Text.Replace("(instanceRef &R1)", "(instanceRef &R9)").Replace("(portRef &2" & Environment.NewLine & "        (instanceRef &C1)", "(portRef &2 (instanceRef &C1)"))
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, AddressOf AnswerDialogs
        T.Start()
        Try
            ProgramHarness.Open("EDIF200", filn)
        Finally
            T.Stop()
        End Try
        Assert.Contains("CNF", Vars.NetErrors)
        Assert.Contains("GND C1.2", ProgramHarness.NetsText())
    End Sub

    ''' <summary>Vutrax PinList: the widest package, of twelve characters, reads back whole.</summary>
    <Fact>
    Public Sub Vutrax_PinList_TheWidestPackageReadsBack()
        ProgramHarness.LoadSample()
        Dim D = Vars.DBA, x = ""
        D.Parts(3).Package = "SOIC-16-WIDE" : D.OutXref(3).Package = "SOIC-16-WIDE"
        Dim filn = ProgramHarness.Save("Vutrax", "PinList", "con") & ".full"
        Vars.VUTRAX_F.SaveWireList(filn, x, x, x, x, x, x)
        ProgramHarness.Open("Vutrax", filn)
        Assert.Contains("U1  SOIC-16-WIDE ", ProgramHarness.PartsText("K"))
    End Sub

    ''' <summary>Vutrax RatsNest: a part of fourteen pins is written five pin and net pairs to a line.</summary>
    <Fact>
    Public Sub Vutrax_RatsNest_ManyPinsWrapEveryFivePairs()
        ProgramHarness.LoadSample()
        Dim e = "", x = ""
        For p = 11 To 22 : Vars.DBA.AddNet("N9", "R2", CStr(p), 5, 5, "", "", True, e) : Next
        Dim filn = ProgramHarness.Save("Vutrax", "RatsNest", "wir") & ".full"
        Vars.VUTRAX_F.SaveWireList(filn, x, x, x, x, x, x)
        Assert.All(File.ReadAllLines(filn), Sub(l) Assert.InRange(l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Length, 0, 12))
    End Sub

    ''' <summary>Ultimate parts: a part without a library takes the Ultimate library default.</summary>
    <Fact>
    Public Sub Ultimate_PartWithoutLibrary_TakesTheLibraryDefault()
        ProgramHarness.LoadSample()
        Dim D = Vars.DBA
        Dim i = Array.FindIndex(D.DefValues, Function(v) UCase(v.Format) = "ULTIMATE"), Was = D.DefValues(i).Library
        D.DefValues(i).Library = "ULIB"
        Try
            ProgramHarness.Save("Ultimate", "", "NET")
        Finally
            D.DefValues(i).Library = Was
        End Try
        Assert.Contains("ULIB\R0603,", File.ReadAllText(DBF.OutputPartListPath))
    End Sub
End Class
