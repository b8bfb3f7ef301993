Imports Xunit
Imports System.IO
Imports System.Reflection

''' <summary>
''' Format modules CirCADianDesignerF to GenericPCBF: through the program's Generate, Detect and Open as a user uses them,
''' and called directly for the whole of what each writer writes before the demo cut.
''' </summary>
Public Class FormatsATests

    ' Mode|Sub|Class|parts sort of Cases.12 (! even without DSO)|nets sort (R RealPCB, C Comp, Pin)|Carries|Detect|
    ' why not through the program. Carries: P K L V part fields, N net names, E empty nets, # components renumbered.
    ' "cut": the demo cut drops the end marker the reader needs; "dialog": Open asks for the part list in a window;
    ' "edit": after the why, edits made by hand to the written file, "old>new" split by ";" (~ a line break).
    Private Shared ReadOnly Table() As String = {
        "CirCADianDesigner||CirCADianDesignerF|Part,Comp||PVNE|Standard|cut", "Pad2Pad||Pad2PadF|||NE|Standard|",
        "FreePCB||FreePCBF|||NE|Standard|", "D2CAD||D2CADF|!Pkg, Comp||KNE|Standard|", "JumboCAD||JumboCADF|Part, Lib, Comp||PLNE|Standard|cut",
        "McCAD|Name|McCADF|Part, Pkg, Comp||PKNE|Name|dialog", "McCAD|Number|McCADF|Part, Pkg, Comp||PK#|Number|dialog",
        "Intergraph||IntergraphF|Part, Comp||PNE|Standard|cut", "EasyPC||EasyPCF|Part, Pkg, Comp||PKNE|Standard|",
        "RealPCB||RealPCBF|Pkg, Lib, Comp|R|KLVN|Standard|cut", "Algorex||AlgorexF|||PNE|Standard|",
        "Futurenet|NetlistPinName|FuturenetF|Part, Comp||PNE|NetlistPinNumber|", "Futurenet|NetlistPinNumber|FuturenetF|Part, Comp||PNE|NetlistPinNumber|",
        "Futurenet|PinlistPinName|FuturenetF|Part, Comp||PN|PinlistPinNumber|", "Futurenet|PinlistPinNumber|FuturenetF|Part, Comp||PN|PinlistPinNumber|",
        "Dash||DashF|Pkg, Comp||KNE|Standard|", "BSch||BSchF|Pkg, Comp||KNE|Standard|cut", "DKMagic||DKMagicF|||NE|Standard|",
        "ZenitPCB||ZenitPCBF|Part, Val, Comp||PVNE|Standard|cut", "gEDA||gEDAF|||NE|Standard|", "Case||CaseF|Pkg, Comp||KN|Standard|",
        "Accel||AccelF|Pkg, Val, Comp||KVNE|Standard|", "BoardMaker||BoardMakerF|Pkg, Comp||KVNE|Standard|",
        "Fritzing|Board|FritzingF|||PE|Board|", "Fritzing|Schematic|FritzingF|||PE|Schematic|", "Telesis||TelesisF|Pkg, Val, Comp||KVNE|Standard|cut",
        "Layo1PCB||Layo1PCBF|Part, Pkg, Comp||PKNE|Standard|dialog", "Applicon|BRAVO|AppliconF|Part, Val, Comp||PNE|BRAVO|",
        "Applicon|LEAP|AppliconF|||PNE|LEAP|", "Vectron||VectronF|Pkg, Comp||KNE|Standard|dialog", "ECAD||ECADF|||NE|Standard|",
        "DraftsmanEE||DraftsmanEEF|||NE|Standard|", "Mentor|Hyphen|MentorF|Part, Pkg, Comp||PKNE|Hyphen|dialog",
        "Mentor|Period|MentorF|Part, Pkg, Comp||PKNE|Period|dialog", "XLDesigner||XLDesignerF.XLDesigner|Part, Pkg, Val, Comp||PKVNE|Standard|",
        "DesignSpark||DesignSparkF|Part, Pkg, Comp||PKNE|Standard|", "ComputerVision||ComputerVisionF|||NE|Standard|",
        "Scicards|Formatted|ScicardsF|Pkg, Part, Comp||PKNE|Formatted|", "Scicards|Standard|ScicardsF|Pkg, Part, Comp||PKNE|Standard|",
        "Unknown||UnknownF||||Standard|", "KiCad||KiCadF|Pkg, Lib, Comp|C|KLVN|EESchema|cut", "Tango|Period|TangoF|Pkg, Part, Comp||PKNE|Period|",
        "Tango|Comma|TangoF|Pkg, Part, Comp||PKNE|Comma|", "Tango|Hyphen|TangoF|Pkg, Part, Comp||PKNE|Hyphen|",
        "GenericPCB||GenericPCBF|!Part, Pkg, Val, Comp||PKVNE|Standard|",
        "D2CAD||D2CADF|!Pkg, Comp||KNE|Standard|edit|$CCF{>$CCF{~",
        "Intergraph||IntergraphF|Part, Comp||PNE|Standard|edit|%NET>%net;~*>~~*",
        "Dash||DashF|Pkg, Comp||KNE|Standard|edit|(SIG>(sig"}

    ''' <summary>
    ''' Yields only rows whose eighth field is empty, so rows marked cut, dialog or edit never go
    ''' through the program; "Pad2Pad||Pad2PadF|||NE|Standard|" splits into eight fields and its
    ''' last one is empty.
    ''' </summary>
    Public Shared Iterator Function ThroughProgram() As IEnumerable(Of Object())
        For Each r In Table
            If r.Split("|"c)(7) = "" Then Yield New Object() {r}
        Next
    End Function

    ''' <summary>
    ''' Runs a row as a user would: load the sample, save, keep the cut file, detect it and open it.
    ''' What is read back only has to be a subset of the originals, because the demo cut may drop
    ''' nets or parts.
    ''' </summary>
    <Theory, MemberData(NameOf(ThroughProgram))>
    Public Sub ProgramWritesDetectsAndReadsBack(Row As String)
        ' The library letter "L" is removed here, so parts compared through the program never
        ' include the library; the direct test below still compares it.
        Dim f = Row.Split("|"c), Fields = f(5).Replace("L", "")
        ProgramHarness.LoadSample()
        ' Both snapshots are taken before Save, so the comparison after Open is made against the
        ' sample as it was loaded.
        Dim Parts = ProgramHarness.PartsText(Fields), Nodes = Named(f(5))
        Dim kept = ProgramHarness.Kept(ProgramHarness.Save(f(0), f(1), "net"))
        ' Detection must list the mode and the detect name joined by a period, for example
        ' "Pad2Pad.Standard".
        Assert.Contains(f(0) & "." & f(6), ProgramHarness.Detected(kept))
        ProgramHarness.Open(f(0), kept)
        Assert.NotEmpty(ProgramHarness.NetsText())
        ' Assert.Subset takes the superset first, so every node read back must be one of the nodes
        ' saved; fewer nodes are allowed.
        Assert.Subset(Nodes, Named(f(5)))
        Assert.Subset(New HashSet(Of String)(Parts), New HashSet(Of String)(ProgramHarness.PartsText(Fields)))
    End Sub

    ''' <summary>
    ''' When net names are not carried, only the second space-separated word, the node, is kept.
    ''' "GND C1.2" becomes "C1.2", so a writer that renames nets still matches.
    ''' </summary>
    Private Shared Function Named(Carries As String) As HashSet(Of String)
        Dim r As New HashSet(Of String)
        For Each n In ProgramHarness.NetsText()
            r.Add(If(Carries.Contains("N"), n, n.Split(" "c)(1)))
        Next
        Return r
    End Function

    Private Shared Function NewDBA() As DBArrays.DBArrays
        Dim D As New DBArrays.DBArrays
        ' Each array starts with one element, and its last slot is kept empty as a spare. Because
        ' of this, loops here stop at UBound - 1, and Sample finds the part it just added at
        ' UBound - 1.
        ReDim D.Parts(0) : ReDim D.Nets(0) : ReDim D.NotFound(0) : ReDim D.ShortErrors(0) : ReDim D.NetLog(0)
        ReDim D.PartsNotUsed(0) : ReDim D.DefValues(0) : ReDim D.InXref(0) : ReDim D.OutXref(0) : ReDim D.Xrefs(0)
        ReDim D.PinList(0) : ReDim D.AltPins(0) : ReDim D.CompPosition(0) : ReDim D.ShortList(0)
        ReDim D.SortedParts(0) : ReDim D.SortedNets(0) : ReDim D.Nets1(0)
        Return D
    End Function

    ''' <summary>Parts with their out cross-reference rows, four nets out of order (one of 16 pins) and an empty net.</summary>
    Private Shared Function Sample() As DBArrays.DBArrays
        Dim D = NewDBA(), e As String = ""
        ' Each string holds component, part, package, library and value, in the order that
        ' AddComponent and the OutXref row take them.
        For Each s In {"U2|NE555|DIP8|LIN|NE555", "C1|CAP|C0805|DISC|100N", "R2|RES|R0805|DISC|4K7", "C2|CAP|C0805|DISC|10U", "R1|RES|R0805|DISC|10K", "U1|LM358|SO8|LIN|LM358"}
            ' k is the spare slot of OutXref. It is filled below, and the ReDim Preserve then adds
            ' a new spare after it.
            Dim f = s.Split("|"c), k = UBound(D.OutXref)
            D.AddComponent(f(0), False, f(1), False, f(2), False, f(3), False, f(4), 0, "", True, e)
            ' Links the new part to its xref row through the same "X" & component ID that is
            ' written into OutXref(k).
            D.Parts(UBound(D.Parts) - 1).XRefID = "X" & f(0)
            With D.OutXref(k)
                .CompType = D.GetComponentType(f(0)) : .XRefID = "X" & f(0) : .Value = f(4) : .Part = f(1) : .Package = f(2) : .Library = f(3)
            End With
            ReDim Preserve D.OutXref(k + 1)
        Next
        ' VCC lists sixteen nodes out of component and pin order, so both the writers that sort
        ' nets and those that keep load order are exercised.
        For Each s In {"VCC:U2.8,C1.1,C2.1,R1.2,R2.2,U1.8,U2.4,U1.5,U1.6,U2.7,U1.1,U1.2,U1.7,U2.3,U2.5,U1.10", "N2:R2.1,U2.2,U2.6", "GND:U2.1,C1.2,C2.2,U1.4", "N1:R1.1,U1.3"}
            Dim n = s.Split(":"c), nw As Boolean = True
            For Each cp In n(1).Split(","c)
                D.AddNet(n(0), cp.Split("."c)(0), cp.Split("."c)(1), 0, 0, "", "", nw, e)
            Next
        Next
        ' SPARE has no nodes. It is the net that the EN check and the "E" carry letter look for.
        D.AddEmptyNet("SPARE", 0, "", e)
        Return D
    End Function

    ''' <summary>
    ''' Turns a net list into one order-free text. Nodes are grouped by net in a SortedDictionary,
    ''' each group is sorted, and then the lines are sorted. With "E", an empty-net row adds "-";
    ''' with "#", only ".pin" is kept; with "N", the net name leads. With "NE", N1 gives
    ''' "N1:R1.1,U1.3" and SPARE gives "SPARE:-".
    ''' </summary>
    Private Shared Function NetsOf(D As DBArrays.DBArrays, Carries As String) As String
        Dim G As New SortedDictionary(Of String, List(Of String))
        For i = 0 To UBound(D.Nets) - 1
            With D.Nets(i)
                If .Component = "" And Not Carries.Contains("E") Then Continue For
                If Not G.ContainsKey(.Net) Then G(.Net) = New List(Of String)
                G(.Net).Add(If(.Component = "", "-", If(Carries.Contains("#"), "", .Component) & "." & .Pin))
            End With
        Next
        Dim L As New List(Of String)
        For Each k In G.Keys
            G(k).Sort()
            L.Add(If(Carries.Contains("N"), k, "") & ":" & String.Join(",", G(k)))
        Next
        ' Without net names the lines no longer follow key order, so they are sorted again; nets a
        ' writer renamed then still compare equal.
        L.Sort()
        Return String.Join(" ", L)
    End Function

    ''' <summary>
    ''' Each part is its component followed by the fields its carry letters name, always in the
    ''' order P, K, L, V; "PK" on R1 gives "R1 RES R0805".
    ''' </summary>
    Private Shared Function PartsOf(D As DBArrays.DBArrays, Carries As String) As String
        Dim L As New List(Of String)
        For i = 0 To UBound(D.Parts) - 1
            With D.Parts(i)
                L.Add(.Component & If(Carries.Contains("P"), " " & .Part, "") & If(Carries.Contains("K"), " " & .Package, "") &
                      If(Carries.Contains("L"), " " & .Library, "") & If(Carries.Contains("V"), " " & .Value, ""))
            End With
        Next
        L.Sort()
        Return String.Join(",", L)
    End Function

    ''' <summary>Calls a module member with the file name and empty strings for its ByRef texts, which are gathered in Texts.</summary>
    Private Shared Function Run(m As Object, Name As String, filn As String, ByRef Texts As String) As Object
        ' A module that lacks the member gives Nothing instead of failing, so Run can be called
        ' for a part list on every module.
        Dim mi = m.GetType().GetMethod(Name)
        If mi Is Nothing Then Return Nothing
        Dim a(mi.GetParameters().Length - 1) As Object
        a(0) = filn
        ' GetFileType takes a number after the file name, so its extra arguments are 0; every
        ' other member gets empty strings.
        For i = 1 To UBound(a) : a(i) = If(Name = "GetFileType", CObj(0), "") : Next
        Dim r = mi.Invoke(m, a)
        ' Invoke writes ByRef results back into the argument array, so after the call each slot
        ' holds the header or error text the module produced, appended one per line.
        For i = 1 To UBound(a) : Texts &= CStr(a(i)) & vbLf : Next
        Return r
    End Function

    ''' <summary>
    ''' Every row, including the cut, dialog and edit rows, runs twice: once with DSO on and once
    ''' with it off.
    ''' </summary>
    Public Shared Iterator Function Direct() As IEnumerable(Of Object())
        For Each r In Table
            Yield New Object() {r, True}
            Yield New Object() {r, False}
        Next
    End Function

    <Theory, MemberData(NameOf(Direct))>
    Public Sub WriterOutputReadsBackWholeAndIsDetected(Row As String, DSO As Boolean)
        Dim f = Row.Split("|"c), Carries = f(5), PKey = f(3)
        ' A table class is either a bare module name, loaded as Name.Name from an assembly of that
        ' name, or already qualified, like "XLDesignerF.XLDesigner".
        Dim Cls = If(f(2).Contains("."), f(2), f(2) & "." & f(2))
        Dim Ty = Assembly.Load(Cls.Split("."c)(0)).GetType(Cls)
        Dim W = Sample(), WTF As New WTFunctions.Functions
        W.SubOutFileFormat = f(1) : W.DSO = DSO
        ' A leading "!" means the parts are sorted even without DSO, and the "!" is stripped so
        ' the key is plain. With DSO, such a row is sorted twice by the same key.
        If PKey.StartsWith("!") Then PKey = PKey.Substring(1) : W.SortParts(PKey, False)
        If DSO And PKey <> "" Then W.SortParts(PKey, False)
        ' RealPCB rows ("R") also need Nets1. Without DSO it is the same array as Nets; with DSO
        ' it becomes a copy of SortedNets sorted by net alone.
        If f(4) = "R" Then
            W.Nets1 = W.Nets
            If DSO Then ReDim W.Nets1(UBound(W.Nets)) : W.SortNets("Net", W.Nets) : W.SortedNets.CopyTo(W.Nets1, 0)
        End If
        ' Under DSO, rows with an empty nets-sort field sort by net first, while "R" and "C" rows
        ' sort by component and pin.
        If DSO Then W.SortNets(If(f(4) = "", "Net, Comp, Pin", "Comp, Pin"), W.Nets)
        ' The names carry mode, sub-format and DSO, for example "FormatsA_McCADNameTrue", so the
        ' two DSO runs of one row write separate files.
        Dim fn = Path.Combine(Path.GetTempPath(), "FormatsA_" & f(0) & f(1) & DSO), SaveTexts = "", LoadTexts = ""
        Dim m = Activator.CreateInstance(Ty) : m.SetDB(W) : m.SetWTF(WTF)
        Run(m, "SaveWireList", fn & ".net", SaveTexts)
        Run(m, "SavePartsList", fn & ".prt", SaveTexts)
        ' Edit rows change the written file before it is read. "~" becomes a line break, then each
        ' ";" part is applied as old>new; "%NET>%net;~*>~~*" lowercases the heading and doubles
        ' the break before each "*".
        If f.Length > 8 Then
            For Each e In f(8).Replace("~", vbLf).Split(";"c)
                File.WriteAllText(fn & ".net", File.ReadAllText(fn & ".net").Replace(e.Split(">"c)(0), e.Split(">"c)(1)))
            Next
        End If
        ' An EN code in the save texts may only be the report of the SPARE empty net.
        If SaveTexts.Contains(" EN ") Then Assert.Contains("EN Empty net [SPARE]", SaveTexts)

        ' The reader gets a fresh database with the writer's DSO, so only what the file carries
        ' can reach the comparison.
        Dim R = NewDBA() : R.DSO = DSO
        m = Activator.CreateInstance(Ty) : m.SetDB(R) : m.SetWTF(WTF)
        ' GetFileType must name the table's detect field before anything is loaded.
        Assert.Equal(f(6), CStr(Run(m, "GetFileType", fn & ".net", LoadTexts)))
        Assert.Equal("", R.PunctuationErr)
        Run(m, "LoadWireList", fn & ".net", LoadTexts)
        ' The part list is read only when a .prt file is on disk.
        If File.Exists(fn & ".prt") Then Run(m, "LoadPartList", fn & ".prt", LoadTexts)
        Assert.Equal(NetsOf(W, Carries), NetsOf(R, Carries))
        ' Parts are compared only when the row carries P, K, L or V; otherwise there are no part
        ' fields to check.
        If Carries.IndexOfAny("PKLV".ToCharArray) >= 0 Then Assert.Equal(PartsOf(W, Carries), PartsOf(R, Carries))
        Assert.DoesNotContain("L - ", LoadTexts)
        Assert.DoesNotContain("L ! ", LoadTexts)
    End Sub

    ''' <summary>
    ''' Builds a module of type T bound to the given database and a fresh functions object, for
    ''' tests that call its members directly.
    ''' </summary>
    Private Shared Function Made(Of T As New)(D As DBArrays.DBArrays) As Object
        Dim m As Object = New T()
        m.SetDB(D) : m.SetWTF(New WTFunctions.Functions)
        Return m
    End Function

    <Theory, InlineData("NetlistPinNumber"), InlineData("PinlistPinNumber"), InlineData("")>
    Public Sub FuturenetFlagsPinNamesInNumberFormatsAndListsEachPartsOwnPins(SubF As String)
        Dim W = Sample(), fn = Path.Combine(Path.GetTempPath(), "FormatsA_Fn" & SubF)
        ' Before sorting, Nets(0) is VCC's first node, U2.8. Its pin becomes the letter "A", so
        ' the number formats have a pin name to flag.
        W.Nets(0).Pin = "A"
        W.SubOutFileFormat = SubF : W.SortParts("Part, Comp", False) : W.SortNets("Net, Comp, Pin", W.Nets)
        Dim PH = "", PE = "", NH = "", NE = "", x = ""
        Made(Of FuturenetF.FuturenetF)(W).SaveWireList(fn, PH, PE, NH, NE, x, x)
        Assert.DoesNotContain("PINNN", PE)
        ' With no sub-format set, the written file must detect as PinlistPinName.
        If SubF = "" Then
            Assert.Equal("PinlistPinName", Made(Of FuturenetF.FuturenetF)(NewDBA()).GetFileType(fn, 0))
        Else
            Assert.Contains("PINNN Pin is not a number [", NE)
        End If
        ' Only the netlist sub-format goes on to check the part block and read the file back.
        If Not SubF.StartsWith("Net") Then Exit Sub
        ' U2's block lists its own single-digit pins as DATA,23 lines, with pin A last before the
        ' closing parenthesis.
        Assert.Matches("DATA,2,U2\s+DATA,3,NE555(\s+DATA,23,\d)+\s+DATA,23,A\s+\)", File.ReadAllText(fn))
        ' NE is emptied so that the empty-net report found below must come from this load.
        NE = ""
        Made(Of FuturenetF.FuturenetF)(NewDBA()).LoadWireList(fn, x, x, PH, PE, NH, NE, x, x)
        Assert.Contains("Empty net [SPARE]", NE)
    End Sub

    <Fact>
    Public Sub IntergraphReportsPartErrorsUnderTheirHeading()
        Dim fn = Path.Combine(Path.GetTempPath(), "FormatsA_Ig.net"), H = "", HE = "", PH = "", PE = "", NH = "", NE = "", EH = "", EE = "", x = ""
        ' The part line has a third field after part and component, and the reader must report it
        ' under the Components heading.
        File.WriteAllText(fn, "%PART" & vbCrLf & "RES R1 EXTRA" & vbCrLf & "%NET" & vbCrLf & "N1 R1-1 R1-2" & vbCrLf & "$" & vbCrLf)
        Made(Of IntergraphF.IntergraphF)(NewDBA()).LoadWireList(fn, H, HE, PH, PE, NH, NE, EH, EE, x, x)
        Assert.Contains("PCE", PE)
        Assert.StartsWith("Components", PH)
    End Sub

    <Fact>
    Public Sub McCADReadsAPartListOfOnePart()
        Dim R = NewDBA(), fn = Path.Combine(Path.GetTempPath(), "FormatsA_Mc.prt"), x = ""
        ' The line holds part, component, two empty tab fields, then package; PartsOf with "PK"
        ' gives them back as component, part, package.
        File.WriteAllText(fn, "PART List" & vbCrLf & "RES" & vbTab & "R1" & vbTab & vbTab & vbTab & "R0805" & vbCrLf)
        Made(Of McCADF.McCADF)(R).LoadPartList(fn, x, x, x, x, x)
        Assert.Equal("R1 RES R0805", PartsOf(R, "PK"))
    End Sub

    <Fact>
    Public Sub Layo1PCBChecksThePartNotThePackage()
        Dim W = Sample(), fn = Path.Combine(Path.GetTempPath(), "FormatsA_L1.CMP"), PH = "", PE = "", x = ""
        ' OutXref(0) is U2's row. Its part name is emptied while its package stays, so the error
        ' must come from the part check.
        W.OutXref(0).Part = ""
        W.SortParts("Part, Pkg, Comp", False)
        Made(Of Layo1PCBF.Layo1PCBF)(W).SavePartsList(fn, PH, PE, x, x)
        Assert.Contains("PRTNMDU", PE)
    End Sub

    <Fact>
    Public Sub UnknownNamesAnEmptyNetByItsNumber()
        Dim R = NewDBA(), fn = Path.Combine(Path.GetTempPath(), "FormatsA_Un.net"), x = ""
        ' The third line continues N$1 with U1 pin 3. N$2 has no nodes, so Nets(2) must be an
        ' empty net, named NET2.
        File.WriteAllText(fn, "Net  Part  Pad  Pin  Sheet" & vbCrLf & "N$1 R1 1 1 1" & vbCrLf & "  U1 3 3 1" & vbCrLf & "N$2" & vbCrLf)
        Made(Of UnknownF.UnknownF)(R).LoadWireList(fn, x, x, x, x, x, x)
        Assert.Equal("NET2", R.Nets(2).Net)
        Assert.Equal("", R.Nets(2).Component)
    End Sub

    <Fact>
    Public Sub MentorHyphenSplitsNodesAtTheHyphenAfterANetNameWithAPeriod()
        Dim R = NewDBA(), fn = Path.Combine(Path.GetTempPath(), "FormatsA_MeHy.net"), x = ""
        ' The reader must not split at the period inside 'V3.3'. The nodes still split at their
        ' hyphens, and after sorting they read R2.1 and U1.3.
        File.WriteAllText(fn, "NET 'V3.3' U1-3 R2-1" & vbCrLf)
        Run(Made(Of MentorF.MentorF)(R), "LoadWireList", fn, x)
        Assert.Equal("V3.3:R2.1,U1.3", NetsOf(R, "N"))
    End Sub

    <Fact>
    Public Sub ScicardsWritesALongPinWhole()
        Dim W = Sample(), R = NewDBA(), fn = Path.Combine(Path.GetTempPath(), "FormatsA_ScPin"), x = ""
        ' The first node, VCC's U2.8, gets a four-character pin that mixes letters and digits.
        W.Nets(0).Pin = "A10B" : W.SubOutFileFormat = "Standard" : W.DSO = False
        Run(Made(Of ScicardsF.ScicardsF)(W), "SaveWireList", fn, x)
        Run(Made(Of ScicardsF.ScicardsF)(R), "LoadWireList", fn, x)
        Assert.Equal("A10B", R.Nets(0).Pin)
    End Sub

    <Fact>
    Public Sub JumboCADDetectsASavedFileOfOneNet()
        Dim W = Sample(), fn = Path.Combine(Path.GetTempPath(), "FormatsA_Jc1.net"), x = ""
        ' VCC fills Nets(0) to Nets(15). The first ReDim drops the other nets but leaves U1.10 in
        ' the last slot, where it would count as the spare. The second ReDim adds an empty slot
        ' 16, so all sixteen VCC nodes stay as one net.
        ReDim Preserve W.Nets(15) : ReDim Preserve W.Nets(16) : W.DSO = False
        Run(Made(Of JumboCADF.JumboCADF)(W), "SaveWireList", fn, x)
        Assert.Equal("Standard", Made(Of JumboCADF.JumboCADF)(NewDBA()).GetFileType(fn, 0))
    End Sub

    <Fact>
    Public Sub GenericPCBReportsANetLineThatStartsWithAPin()
        Dim fn = Path.Combine(Path.GetTempPath(), "FormatsA_GpPin.net"), x = ""
        Run(Made(Of GenericPCBF.GenericPCBF)(Sample()), "SaveWireList", fn, x)
        ' A node line "U1-9" is placed straight after the *NETS heading, before any net name, and
        ' the load must report it as NETNM.
        File.WriteAllText(fn, File.ReadAllText(fn).Replace("*NETS" & vbLf, "*NETS" & vbLf & "U1-9" & vbLf))
        Run(Made(Of GenericPCBF.GenericPCBF)(NewDBA()), "LoadWireList", fn, x)
        Assert.Contains("NETNM", x)
    End Sub
End Class
