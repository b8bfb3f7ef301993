Imports Xunit
Imports System.IO
Imports WireListTranslator

''' <summary>
''' Format modules 038-075 through the program: Generate / Save, then the kept part of the file
''' (demo cut) is named by Detect and read back. Fields: P K V part fields kept, N net names kept,
''' # components renumbered. PL: the parts come back from the part list the program wrote.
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

    ''' <summary>Answers the Yes/No question some writers ask with the dialog's default.</summary>
    Private Shared Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal Then f.Close()
        Next
    End Sub

    <Theory>
    <InlineData("PCBArtist", "", "net", "Standard", "PKN", "")>
    <InlineData("Allegro", "Long", "wrl", "Long", "PKVN", "")>
    <InlineData("Allegro", "Short", "wrl", "Short", "KVN", "")>
    <InlineData("Altium", "", "net", "Standard", "PKN", "")>
    <InlineData("AutoTRAX", "NetOnly", "net", "NetOnly", "", "")>
    <InlineData("AutoTRAX", "NetOnlyColon", "net", "NetOnlyColon", "", "")>
    <InlineData("AutoTRAX", "DEX", "net", "DEX", "KN", "")>
    <InlineData("AutoTRAX", "EDA", "xml", "EDA", "KV", "")>
    <InlineData("BAE", "", "con", "Standard", "KN", "")>
    <InlineData("CADint", "Part", "wrl", "Part", "PVN", "")>
    <InlineData("CADint", "Package", "wrl", "Package", "KVN", "")>
    <InlineData("Cadnetix", "Nets", "cad", "Nets", "PKN", "")>
    <InlineData("Cadnetix", "Nodes", "net", "Nodes", "PKN", "")>
    <InlineData("CADSTAR", "CSP", "net", "CSP", "N", "")>
    <InlineData("CADSTAR", "HEA", "frs", "HEA", "PN", "")>
    <InlineData("CADSTAR", "HEAQ", "net", "HEAQ", "PN", "")>
    <InlineData("Cadvance", "", "net", "Standard", "PVN", "")>
    <InlineData("Calay", "90", "net", "90", "PKN", "PL")>
    <InlineData("Calay", "NetName", "net", "NetName", "PKN", "PL")>
    <InlineData("Calay", "NetName#", "net", "NetName#", "#", "")>
    <InlineData("Calay", "NetNumber", "net", "NetNumber", "PK", "PL")>
    <InlineData("CIRCAD", "Lay", "net", "Lay", "PKN", "")>
    <InlineData("CIRCAD", "Sch", "net", "Sch", "PKN", "")>
    <InlineData("CR", "2000", "net", "2000", "N", "")>
    <InlineData("CR", "3000", "net", "3000/5000CCF/8000CCF", "KN", "")>
    <InlineData("CR", "5000BD", "net", "5000BD/8000NDF", "KVN", "")>
    <InlineData("CR", "5000CCF", "net", "3000/5000CCF/8000CCF", "KN", "")>
    <InlineData("CR", "5000ECF", "net", "5000ECF", "KN", "")>
    <InlineData("CR", "8000CCF", "net", "3000/5000CCF/8000CCF", "KN", "")>
    <InlineData("CR", "8000NDF", "net", "5000BD/8000NDF", "KVN", "")>
    <InlineData("CSiEDA5", "", "net", "Standard", "PKN", "")>
    <InlineData("Douglas", "", "net", "Standard", "PKVN", "")>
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
    <InlineData("OrCAD", "iscf", "iscf", "iscf", "PVN", "")>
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
    <InlineData("PCBElegance", "", "net", "Standard", "PKN", "")>
    <InlineData("PCBInvestigator", "CSV", "csv", "CSV", "KVN", "PL")>
    <InlineData("PCBInvestigator", "IPC", "ipc", "IPC", "N", "")>
    <InlineData("ProCAD", "Generic", "net", "Generic", "PKN", "")>
    <InlineData("ProCAD", "Ratsnest", "net", "Ratsnest", "KN", "PL")>
    <InlineData("ProCAD", "Wirelist", "net", "Wirelist", "N", "")>
    <InlineData("Protel", "Long", "net", "Long", "PKN", "")>
    <InlineData("Protel", "Short", "net", "Short", "PKN", "")>
    <InlineData("Redac", "HEA", "net", "HEA", "PN", "")>
    <InlineData("Redac", "Recal", "net", "Recal", "PKN", "PL")>
    <InlineData("TinyCAD", "", "net", "Standard", "PKN", "")>
    <InlineData("TinyCAD", "xml", "xml", "xml", "PKN", "")>
    <InlineData("Ultiboard", "5", "net", "5", "PKVN", "PL")>
    <InlineData("Ultiboard", "6-10", "ewnet", "6-10", "PKVN", "")>
    <InlineData("Ultiboard", "11-14", "ewnet", "11-14", "PKVN", "")>
    <InlineData("Ultimate", "", "NET", "Standard", "KV", "PL")>
    <InlineData("VeeCAD", "CompPins", "net", "CompPins", "N", "")>
    <InlineData("VeeCAD", "Nodes", "net", "Nodes", "N", "")>
    <InlineData("Visula", "", "net", "Standard", "PN", "")>
    <InlineData("Vutrax", "PinList", "con", "PinList", "KN", "")>
    <InlineData("Vutrax", "RatsNest", "wir", "RatsNest", "KN", "")>
    <InlineData("Xpedition", "", "net", "Standard", "PN", "")>
    Public Sub WrittenFileIsDetectedAndReadBack(Mode As String, SubOut As String, Ext As String, Detect As String, Fields As String, PL As String)
        ProgramHarness.LoadSample()
        Dim Parts As New HashSet(Of String)(ProgramHarness.PartsText(Fields))
        Dim Nets = Nodes(Fields)
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, AddressOf AnswerDialogs
        T.Start()
        Vars.DBA.DAR = Mode = "EDIF200"
        With Vars.EDIF200_F.par
            .OK = True : .WLO = False : .PN = "P" : .RL = "LIB" : .LN = "P" : .CN = "MAIN" : .DL = "P"
        End With
        ProgramHarness.Save(Mode, SubOut, Ext)
        Vars.DBA.DAR = False
        Dim filn = DBF.OutputWireListPath, PartList = DBF.OutputPartListPath
        Assert.Contains("DEMO VERSION END OF FILE", File.ReadAllText(filn))
        Dim kept = ProgramHarness.Kept(filn)
        Assert.Contains(Mode & "." & Detect, ProgramHarness.Detected(kept))
        If PL = "" Then
            ProgramHarness.Open(Mode, kept)
        Else
            Vars.InMode = Mode
            Cases._Main.OpenWireList(Mode, Ext, True, kept)
            Cases.OpenPartList(PartList, True)
            Cases._Main.OpenEnd()
        End If
        T.Stop()
        Assert.NotEmpty(Nodes(Fields))
        Assert.Subset(Nets, Nodes(Fields))
        If Fields.Trim("N"c, "#"c) <> "" Then Assert.Subset(Parts, New HashSet(Of String)(ProgramHarness.PartsText(Fields)))
    End Sub
End Class
