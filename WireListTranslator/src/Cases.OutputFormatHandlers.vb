' Event handlers here record which output format the user picked, and SaveTT writes a fixed table
' of format descriptions. Each handler takes the same three steps: store a variant string in
' DBA.SubOutFileFormat, call DBA.ChangeHasPinName with two flags, then pass a format family name
' to _Main.OutFileChanged. The variant and the flags are written before OutFileChanged is called,
' so that call already sees them. Handlers in one family pass the same family string and differ
' only in the variant they store. SaveTT is independent of the handlers and only writes text lines
' to a writer supplied by the caller.
Imports System.IO

Partial Module Cases

    ''' <summary>
    ''' Matches the standard EventHandler signature so it can be wired to a control event; neither
    ''' sender nor e is read, so calling it directly with Nothing for both behaves the same.
    ''' </summary>
    Sub DoDoOFJumboCAD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' An empty variant is assigned, not left alone, so a variant stored by an earlier
        ' selection such as "Colmo" does not carry over into a format that has none.
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        ' Called last so the family name arrives after the variant and pin-name flags are already
        ' in DBA; moving it above the two DBA lines would let it run with the previous format's
        ' settings.
        _Main.OutFileChanged("JumboCAD")
    End Sub

    ''' <summary>
    ''' Same three steps as JumboCAD, differing only in the family string; families with no variants
    ''' all store an empty variant and pass False, False.
    ''' </summary>
    Sub DoDoOFKiCad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("KiCad")
    End Sub

    Sub DoDoOFLayo1PCB(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Layo1PCB")
    End Sub

    ''' <summary>
    ''' McCAD has two handlers that both pass "McCAD"; only the variant differs, e.g. "Name" here
    ''' and "Number" in the next handler, so the variant string alone tells the two choices apart.
    ''' </summary>
    Sub DoDoOFMcCADName(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Name"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("McCAD")
    End Sub

    Sub DoDoOFMcCADNumber(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Number"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("McCAD")
    End Sub

    ''' <summary>
    ''' Mentor Hyphen and Mentor Period share the "Mentor" family; the stored variant is the word
    ''' "Hyphen" or "Period".
    ''' </summary>
    Sub DoDoOFMentorHyphen(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Hyphen"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Mentor")
    End Sub

    Sub DoDoOFMentorPeriod(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Period"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Mentor")
    End Sub

    ''' <summary>
    ''' Three handlers feed the "MM" family with variants "2", "Colmo" and "ColmoNEO"; the variant
    ''' is a string here even when it looks numeric.
    ''' </summary>
    Sub DoDoOFMM2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "2"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("MM")
    End Sub

    Sub DoDoOFMMColmo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Colmo"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("MM")
    End Sub

    Sub DoDoOFMMColmoNEO(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "ColmoNEO"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("MM")
    End Sub

    Sub DoDoOFMultiWire(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("MultiWire")
    End Sub

    ''' <summary>
    ''' OrCAD has six handlers (Capture, iscf, MAX, Netlist, PCBII, Wirelist) all passing "OrCAD";
    ''' only iscf and Wirelist pass True as the first ChangeHasPinName argument.
    ''' </summary>
    Sub DoDoOFOrCadCapture(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Capture"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("OrCAD")
    End Sub

    Sub DoDoOFOrCadiscf(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "iscf"
        ' First flag is True here, unlike Capture, MAX, Netlist and PCBII, so OrCAD choices do not
        ' all leave DBA with the same pin-name setting.
        DBA.ChangeHasPinName(True, False)
        _Main.OutFileChanged("OrCAD")
    End Sub

    Sub DoDoOFOrCadMAX(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "MAX"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("OrCAD")
    End Sub

    Sub DoDoOFOrCadNetlist(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Netlist"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("OrCAD")
    End Sub

    Sub DoDoOFOrCadPCBII(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "PCBII"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("OrCAD")
    End Sub

    Sub DoDoOFOrCadWirelist(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Wirelist"
        ' Wirelist is the second OrCAD variant with True as the first flag; ProCAD also stores
        ' "Wirelist" but passes False, so the variant string alone does not determine the flags.
        DBA.ChangeHasPinName(True, False)
        _Main.OutFileChanged("OrCAD")
    End Sub

    Sub DoDoOFOsmond(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Osmond")
    End Sub

    Sub DoDoOFPad2Pad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Pad2Pad")
    End Sub

    ''' <summary>
    ''' Six PADS handlers store "PCB", "Basic", "Extended", "2000", "23" and "45" and all pass
    ''' "PADS"; SaveTT's matching key is TT_PADSPCB, so keys and family strings are not always the
    ''' same text.
    ''' </summary>
    Sub DoDoOFPADSPCB(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "PCB"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PADS")
    End Sub

    Sub DoDoOFPADSPCBBasic(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Basic"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PADS")
    End Sub

    Sub DoDoOFPADSPCBExtended(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Extended"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PADS")
    End Sub

    Sub DoDoOFPADSPCB2000(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "2000"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PADS")
    End Sub

    ''' <summary>
    ''' Stores the bare digits "23"; SaveTT's PADS line shows this choice as "V2-3", so code
    ''' comparing the variant must use the stored form.
    ''' </summary>
    Sub DoDoOFPADSPCB23(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "23"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PADS")
    End Sub

    Sub DoDoOFPADSPCB45(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "45"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PADS")
    End Sub

    ''' <summary>
    ''' PCAD has four handlers with variants "ALT", "ASCII", "NLT" and "WRL", all passing "PCAD".
    ''' </summary>
    Sub DoDoOFPCADALT(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "ALT"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PCAD")
    End Sub

    Sub DoDoOFPCADASCII(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "ASCII"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PCAD")
    End Sub

    Sub DoDoOFPCADNLT(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "NLT"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PCAD")
    End Sub

    Sub DoDoOFPCADWRL(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "WRL"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PCAD")
    End Sub

    Sub DoDoOFPCB123(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PCB123")
    End Sub

    Sub DoDoOFPCBArtist(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PCBArtist")
    End Sub

    Sub DoDoOFPCBElegance(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PCBElegance")
    End Sub

    ''' <summary>
    ''' PCBInvestigator variants are "CSV" and "IPC", both upper case, matching the two extensions
    ''' listed on SaveTT's PCBInvestigator line.
    ''' </summary>
    Sub DoDoOFPCBInvestigatorCSV(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "CSV"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PCBInvestigator")
    End Sub

    Sub DoDoOFPCBInvestigatorIPC(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "IPC"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("PCBInvestigator")
    End Sub

    ''' <summary>
    ''' ProCAD variants are "Generic", "Ratsnest" and "Wirelist", in the same order as SaveTT's
    ''' ProCAD line.
    ''' </summary>
    Sub DoDoOFProCADGeneric(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Generic"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("ProCAD")
    End Sub

    Sub DoDoOFProCADRatsnest(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Ratsnest"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("ProCAD")
    End Sub

    Sub DoDoOFProCADWirelist(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Wirelist"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("ProCAD")
    End Sub

    Sub DoDoOFProfiCAD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("ProfiCAD")
    End Sub

    ''' <summary>
    ''' Protel variants are "Long" and "Short".
    ''' </summary>
    Sub DoDoOFProtelLong(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Long"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Protel")
    End Sub

    Sub DoDoOFProtelShort(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Short"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Protel")
    End Sub

    Sub DoDoOFPulsonix(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Pulsonix")
    End Sub

    Sub DoDoOFRealPCB(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("RealPCB")
    End Sub

    ''' <summary>
    ''' Redac variants are "HEA" and "Recal", both passing "Redac".
    ''' </summary>
    Sub DoDoOFRedacHEA(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "HEA"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Redac")
    End Sub

    Sub DoDoOFRedacRecal(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Recal"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Redac")
    End Sub

    ''' <summary>
    ''' The handler name ends in Spaced but the stored variant is "Formatted"; code reading
    ''' SubOutFileFormat sees "Formatted".
    ''' </summary>
    Sub DoDoOFScicardsSpaced(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Formatted"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Scicards")
    End Sub

    Sub DoDoOFScicardsStandard(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Standard"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Scicards")
    End Sub

    ''' <summary>
    ''' Scripting is the only handler that also sets module-level flags beyond DBA.
    ''' </summary>
    Sub DoDoOFScripting(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        ' First flag True, as for OrCAD iscf/Wirelist, Ultiboard 6-10/11-14 and Unknown; the
        ' second flag is False in every handler.
        DBA.ChangeHasPinName(True, False)
        ' All three Scr flags are forced to True on every Scripting selection, overriding any
        ' False left from before, and they are set before OutFileChanged so that call sees them.
        ScrUsePart = True : ScrUsePkg = True : ScrUseLib = True
        _Main.OutFileChanged("Scripting")
    End Sub

    ''' <summary>
    ''' Tango variants are "Period", "Comma" and "Hyphen"; "Period" and "Hyphen" are also Mentor
    ''' variants, so a variant is only meaningful together with its family.
    ''' </summary>
    Sub DoDoOFTangoPeriod(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Period"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Tango")
    End Sub

    Sub DoDoOFTangoComma(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Comma"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Tango")
    End Sub

    Sub DoDoOFTangoHyphen(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Hyphen"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Tango")
    End Sub

    Sub DoDoOFTarget(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Target")
    End Sub

    Sub DoDoOFTelesis(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Telesis")
    End Sub

    Sub DoDoOFTinyCAD(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("TinyCAD")
    End Sub

    ''' <summary>
    ''' TinyCAD has a plain handler storing an empty variant and this one storing "xml"; both pass
    ''' "TinyCAD".
    ''' </summary>
    Sub DoDoOFTinyCADxml(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "xml"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("TinyCAD")
    End Sub

    ''' <summary>
    ''' Ultiboard variants are "5", "6-10" and "11-14"; only "5" passes False as the first flag.
    ''' </summary>
    Sub DoDoOFUltiboard5(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "5"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Ultiboard")
    End Sub

    Sub DoDoOFUltiboard10(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Stores the range text "6-10", not a single number, so a numeric parse of this variant
        ' would fail.
        DBA.SubOutFileFormat = "6-10"
        DBA.ChangeHasPinName(True, False)
        _Main.OutFileChanged("Ultiboard")
    End Sub

    Sub DoDoOFUltiboard14(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "11-14"
        DBA.ChangeHasPinName(True, False)
        _Main.OutFileChanged("Ultiboard")
    End Sub

    Sub DoDoOFUltimate(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Ultimate")
    End Sub

    ''' <summary>
    ''' Unknown stores no variant but still passes True as the first flag, like Scripting.
    ''' </summary>
    Sub DoDoOFUnknown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(True, False)
        _Main.OutFileChanged("Unknown")
    End Sub

    Sub DoDoOFVectron(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Vectron")
    End Sub

    ''' <summary>
    ''' VeeCAD variants are "CompPins" and "Nodes".
    ''' </summary>
    Sub DoDoOFVeeCADCompPins(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "CompPins"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("VeeCAD")
    End Sub

    Sub DoDoOFVeeCADNodes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "Nodes"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("VeeCAD")
    End Sub

    Sub DoDoOFVisula(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Visula")
    End Sub

    ''' <summary>
    ''' Vutrax variants are "PinList" and "RatsNest", with the capitals as written here.
    ''' </summary>
    Sub DoDoOFVutraxPinList(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "PinList"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Vutrax")
    End Sub

    Sub DoDoOFVutraxRatsNest(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = "RatsNest"
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Vutrax")
    End Sub

    Sub DoDoOFWinQcad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("WinQcad")
    End Sub

    Sub DoDoOFWorkview(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Workview")
    End Sub

    Sub DoDoOFXLDesigner(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("XLDesigner")
    End Sub

    Sub DoDoOFXpedition(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("Xpedition")
    End Sub

    ''' <summary>
    ''' Last handler; like the other variant-less families it stores an empty variant and passes
    ''' False, False.
    ''' </summary>
    Sub DoDoOFZenitPCB(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBA.SubOutFileFormat = ""
        DBA.ChangeHasPinName(False, False)
        _Main.OutFileChanged("ZenitPCB")
    End Sub

    ''' <summary>
    ''' Writes one "TT_Name=text" line per entry, in a fixed order, to the caller's writer; it
    ''' neither flushes nor closes obw, so the caller owns the writer and any buffered text reaches
    ''' the file only when the caller flushes or closes it.
    ''' </summary>
    Sub SaveTT(ByVal obw As StreamWriter)
        ' Reused for each line; the initial empty value is overwritten before its first use.
        Dim DoneText As String = ""

        ' An entry with nothing after "=" is still written, giving a key with an empty value.
        DoneText = "TT_Accel="
        obw.WriteLine(DoneText)
        DoneText = "TT_Algorex="
        obw.WriteLine(DoneText)
        ' Values list file extensions and, in square brackets, the variant names separated by " /
        ' ".
        DoneText = "TT_Allegro=.wrl / .csv [Standard / CSV]"
        obw.WriteLine(DoneText)
        DoneText = "TT_Altima=.wrl [Long / Short]"
        obw.WriteLine(DoneText)
        DoneText = "TT_Applicon=.net /.wrl [BRAVO / LEAP]"
        obw.WriteLine(DoneText)
        DoneText = "TT_AutoTRAX=.net / DEX .xml / EDA.xml"
        obw.WriteLine(DoneText)
        DoneText = "TT_BAE="
        obw.WriteLine(DoneText)
        DoneText = "TT_BoardMaker="
        obw.WriteLine(DoneText)
        DoneText = "TT_BSch="
        obw.WriteLine(DoneText)
        DoneText = "TT_CADint=.wrl [Part / Pkg.Symbol]"
        obw.WriteLine(DoneText)
        DoneText = "TT_Cadlus="
        obw.WriteLine(DoneText)
        DoneText = "TT_Cadnetix=.cad / .net"
        obw.WriteLine(DoneText)
        DoneText = "TT_CadStar=.net / .frs / .xml"
        obw.WriteLine(DoneText)
        DoneText = "TT_Cadvance="
        obw.WriteLine(DoneText)
        DoneText = "TT_Calay=.net / .prt [NetName / NetNumber]"
        obw.WriteLine(DoneText)
        DoneText = "TT_Case="
        obw.WriteLine(DoneText)
        DoneText = "TT_CIRCAD= .net [Layout / Schematic]"
        obw.WriteLine(DoneText)
        DoneText = "TT_CirCADianDesigner="
        obw.WriteLine(DoneText)
        DoneText = "TT_ComputerVision="
        obw.WriteLine(DoneText)
        DoneText = "TT_CR=.net [2000 / 3000 / 5000(BD) / 5000(CCF) / 5000(ECF) / 8000(CCF) / 8000(NDF)]"
        obw.WriteLine(DoneText)
        DoneText = "TT_CSiEDA5="
        obw.WriteLine(DoneText)
        ' Some values are descriptive sentences rather than extension lists, as here and for
        ' Scripting and Unknown.
        DoneText = "TT_CSV=Free form CSV file format"
        obw.WriteLine(DoneText)
        DoneText = "TT_D2CAD="
        obw.WriteLine(DoneText)
        DoneText = "TT_Dash="
        obw.WriteLine(DoneText)
        DoneText = "TT_DesignSpark="
        obw.WriteLine(DoneText)
        DoneText = "TT_DKMagic="
        obw.WriteLine(DoneText)
        DoneText = "TT_Douglas="
        obw.WriteLine(DoneText)
        DoneText = "TT_DraftsmanEE="
        obw.WriteLine(DoneText)
        DoneText = "TT_Eagle=.wrl / .net / .scr"
        obw.WriteLine(DoneText)
        DoneText = "TT_EasyPC="
        obw.WriteLine(DoneText)
        DoneText = "TT_ECAD="
        obw.WriteLine(DoneText)
        DoneText = "TT_EDIF200="
        obw.WriteLine(DoneText)
        DoneText = "TT_EDWin="
        obw.WriteLine(DoneText)
        DoneText = "TT_EEDesigner="
        obw.WriteLine(DoneText)
        DoneText = "TT_ExpressPCB="
        obw.WriteLine(DoneText)
        DoneText = "TT_FreePCB="
        obw.WriteLine(DoneText)
        DoneText = "TT_Futurenet=.FNT / .PIN [Netlist / Pinlist]"
        obw.WriteLine(DoneText)
        DoneText = "TT_Fritzing=.fzz [Board / Schematic]"
        obw.WriteLine(DoneText)
        DoneText = "TT_gEDA="
        obw.WriteLine(DoneText)
        DoneText = "TT_GenericPCB="
        obw.WriteLine(DoneText)
        DoneText = "TT_Intergraph="
        obw.WriteLine(DoneText)
        DoneText = "TT_JumboCAD="
        obw.WriteLine(DoneText)
        DoneText = "TT_KiCad="
        obw.WriteLine(DoneText)
        DoneText = "TT_Layo1PCB="
        obw.WriteLine(DoneText)
        DoneText = "TT_McCAD=.net / .prt [NetName / NetNumber]"
        obw.WriteLine(DoneText)
        DoneText = "TT_Mentor=.net [Hyphen / Period]"
        obw.WriteLine(DoneText)
        DoneText = "TT_MM=.net [2 / Colmo / ColmoNEO]"
        obw.WriteLine(DoneText)
        DoneText = "TT_MultiWire="
        obw.WriteLine(DoneText)
        DoneText = "TT_OrCAD=.net / .asc / .iscf [Capture / iscf / MAX / Netlist / PCBII / Wirelist]"
        obw.WriteLine(DoneText)
        DoneText = "TT_Osmond="
        obw.WriteLine(DoneText)
        DoneText = "TT_Pad2Pad="
        obw.WriteLine(DoneText)
        ' The key is TT_PADSPCB although the handlers pass "PADS"; the bracket lists six variants,
        ' matching the six PADS handlers.
        DoneText = "TT_PADSPCB=.wrl [PCB / Basic / Extended / 2000 / V2-3 / V4-5]"
        obw.WriteLine(DoneText)
        DoneText = "TT_PCAD=.net [ASCII / ALT / NLT / WRL]"
        obw.WriteLine(DoneText)
        DoneText = "TT_PCB123="
        obw.WriteLine(DoneText)
        DoneText = "TT_PCBArtist="
        obw.WriteLine(DoneText)
        DoneText = "TT_PCBElegance="
        obw.WriteLine(DoneText)
        DoneText = "TT_PCBInvestigator=.csv / .ipc (Netlist and Partlist / Netlist"
        obw.WriteLine(DoneText)
        DoneText = "TT_ProCAD=.net / .con / .wrl [Generic / Ratsnest / Wirelist]"
        obw.WriteLine(DoneText)
        DoneText = "TT_ProfiCAD="
        obw.WriteLine(DoneText)
        DoneText = "TT_Protel=.net [Short / Long]"
        obw.WriteLine(DoneText)
        DoneText = "TT_Pulsonix="
        obw.WriteLine(DoneText)
        DoneText = "TT_RealPCB="
        obw.WriteLine(DoneText)
        DoneText = "TT_Redac="
        obw.WriteLine(DoneText)
        DoneText = "TT_Scicards="
        obw.WriteLine(DoneText)
        ' This text is written verbatim and is unrelated to the Scr flags that DoDoOFScripting
        ' sets.
        DoneText = "TT_Scripting=Open the Scripting Dialog Box"
        obw.WriteLine(DoneText)
        DoneText = "TT_Tango=.net [Period / Comma / Hyphen]"
        obw.WriteLine(DoneText)
        DoneText = "TT_Target="
        obw.WriteLine(DoneText)
        DoneText = "TT_Telesis="
        obw.WriteLine(DoneText)
        DoneText = "TT_TinyCAD=.net / .xml"
        obw.WriteLine(DoneText)
        ' The trailing space inside the quotes is part of the written line.
        DoneText = "TT_Ultiboard=.ewnet (6-14) / .net & .plc (5) "
        obw.WriteLine(DoneText)
        DoneText = "TT_Ultimate="
        obw.WriteLine(DoneText)
        DoneText = "TT_Unknown=Unknown file type"
        obw.WriteLine(DoneText)
        DoneText = "TT_Vectron="
        obw.WriteLine(DoneText)
        DoneText = "TT_VeeCAD=.net (CompPins / Nodes)"
        obw.WriteLine(DoneText)
        DoneText = "TT_Visula="
        obw.WriteLine(DoneText)
        DoneText = "TT_Workview="
        obw.WriteLine(DoneText)
        DoneText = "TT_XLDesigner="
        obw.WriteLine(DoneText)
        DoneText = "TT_Xpedition="
        obw.WriteLine(DoneText)
        ' Final line; after it the writer is left open at its current position for the caller.
        DoneText = "TT_ZenitPCB="
        obw.WriteLine(DoneText)
    End Sub

End Module
