' Loads an input wire list by handing the file to the reader for the CAD format currently chosen
' in InMode. CaseOpenWireList first clears leftover state from any earlier load and turns pin
' names off. It then makes exactly one loader call, passing it the filename and the module's
' shared header, part, value, net and end section variables along with WireListFile and
' ProjectName. For some formats it then turns pin names on, based on DBA.SubInFileFormat or
' DBA.HasPadName as the loader left them. Finally it marks the input as a loaded net list.
Imports System.Math
Imports System.IO


Partial Module Cases

    '****************************************************************************
    '* Load an input wire list
    '****************************************************************************
    Public Sub CaseOpenWireList(filn As String)
        ' Reset before any loader runs, so a NoParts value left by a previously opened wire list
        ' does not carry into this one.
        NoParts = False
        ' Cleared before loading so that punctuation messages collected while reading an earlier
        ' file are not shown against this one.
        DBA.PunctuationErr = ""
        ' Pin names are switched off for every format before dispatch. Each case below that needs
        ' them switches them back on only after its loader has returned. Without this reset, a
        ' format that never calls ChangeHasPinName would inherit True from the previously loaded
        ' file.
        DBA.ChangeHasPinName(False, True)    'b4 compiles to avoid confusion
        ' Dispatches on the InMode text. Each Case label must match InMode exactly as spelled,
        ' e.g. "KiCad" rather than "KICAD", under VB's default binary string comparison. Only the
        ' first matching Case runs. There is no Case Else, so an InMode that matches no label
        ' loads nothing, yet execution still reaches the flags set at the end. The argument lists
        ' differ by format: readers whose files have no part, value or end section are not given
        ' those header and error variables, some also receive InputWireListPath, and EDWIN_F
        ' receives InMode because it serves both "EDWin" and "EEDesigner".
        Select Case InMode
            '                        1 "Accel",
            Case "Accel" : ACCEL_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '                        2 "Algorex",
            Case "Algorex" : ALGOREX_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '                        3 "Allegro",
            Case "Allegro" : ALEGRO_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '                        4 "Altium",
            Case "Altium" : ALTIUM_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '                        5 "Applicon",
            Case "Applicon" : APPLICON_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '6	AutoTRAX - Page 251
            Case "AutoTRAX" : AUTOTRAX_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '7	BAE - Page 253
            Case "BAE" : BAE_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '8	BOARDMAKER - Page 256
            Case "BoardMaker" : BOARDMAKER_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    9	BSCH - Page 259
            Case "BSch" : BSCH_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    10	CADINT - Page 261
            Case "CADint" : CADINT_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, ValueHdr, ValueErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    11	CADSTAR - Page 263
            Case "CADSTAR" : CADSTAR_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, ValueHdr, ValueErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    12	CADLUS - Page 265
            Case "Cadlus" : CADLUS_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '    13	Cadnetix - Page 266
            Case "Cadnetix" : CADNETIX_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '    14	Cadvance - Page 268
            Case "Cadvance" : CADVANCE_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    15	CalAY - Page 270
            Case "Calay" : CALAY_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '    16	CASE(CadCam) - Page 272
            Case "Case" : CASE_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '    17	CIRCAD - Page 273
            Case "CIRCAD" : CIRCAD_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '	18	CirCADian Designer - Page 275
            Case "CirCADianDesigner" : CIRCADIANDESIGNER_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '    19	Computervision - Page 277
            Case "ComputerVision" : COMPUTERVISION_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '    20	Cooper & Chyan - Page 278
            Case "CR" : CR_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, ValueHdr, ValueErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    21	CSiEDA5 - Page 279
                '    22	CSI EDA5 - Page 279
            Case "CSiEDA5" : CSIEDA5_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                'not listed anywhere but used for files given by other softwares
            Case "CSV" : _CSVInOut.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName) : If DBA.HasPadName Then DBA.ChangeHasPinName(True, True)

                '    23	D2CAD - Page 282
            Case "D2CAD" : D2CAD_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    24	Dash - Page 283
            Case "Dash" : DASH_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    25	DesignSpark - Page 285
            Case "DesignSpark" : DESIGNSPARK_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)

                '27	DKMagic 3.1x
            Case "DKMagic" : DKMAGIC_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)

                '28	Douglas (DOS) - Page 286
            Case "Douglas" : ALMETEC.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    30	DraftSman EE - Page 288
            Case "DraftsmanEE" : DRAFTSMAN_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '    31	Eagle - Page 290
            Case "Eagle" : EAGLE_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, InputWireListPath, ProjectName) : If DBA.SubInFileFormat = "Net" Then DBA.ChangeHasPinName(True, True)
                '    32	EasyPC - Page 293
            Case "EasyPC" : EASYPC_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '	33	ECAD - Page 295
            Case "ECAD" : ECAD_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                ' EDIF2_F  1
                '   Following code not created from template, but addition to template added as this is most
                '       code is in Generic File
                '       It is for EDIF Route, for which there is no specification.
            Case "EDIF200" : EDIF200_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName) : DBA.ChangeHasPinName(True, True)

                '    34	EDWin - Page 297
            Case "EDWin", "EEDesigner" : EDWIN_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, ValueHdr, ValueErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName, InMode)
                '	35	ExpressPCB
            Case "ExpressPCB" : EXPRESSPCB_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '	    36	FreePCB
            Case "FreePCB" : FREEPCB_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '	37	Futurenet - Page 299
            Case "Futurenet" : FUTURENET_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                ' FRITZING_F  1
            Case "Fritzing" : FRITZING_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName) : DBA.ChangeHasPinName(True, True)
                '	38	gEDA  - Page 290 Following section not yet created from template, but addition to template added
            Case "gEDA" : GEDA_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '	39	Generic PCB - Page 301
            Case "GenericPCB" : GENERICPCB_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '	40	Intergraph*
            Case "Intergraph" : INTERGRAPH_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '	41	Jumbo Linker
            Case "JumboCAD" : JUMBOCAD_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '	42.	KiCAD
            Case "KiCad" : KICAD_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
            ' Like the Eagle, PCBInvestigator, Ultimate, Vectron and VeeCAD readers, this one is
            ' also given InputWireListPath alongside filn. It receives only the header and net
            ' sections, so PartHdr, PartErrors, EndHdr and EndErrors are not passed to it. Pin
            ' names stay off after it returns.
            Case "Layo1PCB" : LAYO1PCB_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, InputWireListPath, ProjectName)
            ' Gets only the header and net sections plus the output names. No follow-up call is
            ' made, so pin names remain off as set before the Select.
            Case "McCAD" : MCCAD_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)

                '	43.	Mentor Graphics (Mentor DTL)
            Case "Mentor" : MENTOR_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                'gives no input file.
            Case "MM" : MM_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
            ' Same header-and-net-only argument list as McCAD. Nothing afterwards changes pin-name
            ' state for this format.
            Case "MultiWire" : MULTIWIRE_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)

            ' The pin-name check runs after ORCAD_F.LoadWireList returns, so it tests the
            ' sub-format the loader stored in DBA.SubInFileFormat while reading this file. Only
            ' the exact texts "iscf" and "Wirelist" turn pin names on; OrElse stops at the first
            ' match. For example, a SubInFileFormat of "Wirelist" leads to ChangeHasPinName(True,
            ' True). Any other value, including "wirelist" in different case, leaves pin names off
            ' from the earlier reset.
            Case "OrCAD" : ORCAD_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName) : If (DBA.SubInFileFormat = "iscf" OrElse DBA.SubInFileFormat = "Wirelist") Then DBA.ChangeHasPinName(True, True)
                ' OSMOND_F  1
            Case "Osmond" : OSMOND_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)

                '    46	Pad2Pad - Page 318
            Case "Pad2Pad" : PAD2PAD_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)

                '    47	Pads - Page 319
            Case "PADS" : PADS_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    48	P-CAD - Page 321
            Case "PCAD" : PCAD_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    49	ProfiCAD
            Case "ProfiCAD" : PROFICAD_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)

                '    50	PCB123 - Page 322
            Case "PCB123" : PCB123_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    51	PCBArtist - Page 323
            Case "PCBArtist" : PCBARTIST_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '    52	PCBElegance - Page 325
            Case "PCBElegance" : PCBELEGANCE_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '	52	PCBInvestigator
            Case "PCBInvestigator" : PCBINVESTIGATOR_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, InputWireListPath, ProjectName)
                '     53	ProCAD - Page 326
            Case "ProCAD" : PROCAD_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName) : If DBA.SubInFileFormat = "Generic" Then DBA.ChangeHasPinName(True, True)
                'ProCAD_F      1
            Case "ProfiCAD" : PROFICAD_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '    54	Protel - Page 329
            Case "Protel" : PROTEL_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                'PULSONIX_F  1
                'copied from eagle
            Case "Pulsonix" : PULSONIX_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '	56	RealPCB
            Case "RealPCB" : REALPCB_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    57	REDAC - Page 330
            Case "Redac" : REDAC_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, ValueHdr, ValueErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                ' SCICARDS_F  10
            Case "Scicards" : SCICARDS_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                ' Accel Tango - Page 287
            Case "Tango" : TANGO_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '    58	Target - Page 332
            Case "Target" : TARGET_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '59 Telesis
            Case "Telesis" : TELESIS_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '60	TinyCAD
            Case "TinyCAD" : TINYCAD_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                'ULTIBOARD_F  1
            Case "Ultiboard" : ULTIBOARD_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                ' This nested Select belongs to the "Ultiboard" Case, because the statements after
                ' a Case line run as part of that Case until the next Case label. It runs only
                ' after ULTIBOARD_F.LoadWireList has set DBA.SubInFileFormat for the file just
                ' read.
                Select Case DBA.SubInFileFormat
                    ' An empty Case: for this sub-format nothing is done, so pin names stay off as
                    ' set before the outer Select. Any SubInFileFormat matching none of the three
                    ' labels gets the same result.
                    Case "5"
                    ' The label is the literal text "6-10", not a numeric range. A SubInFileFormat
                    ' of "7" would not match it, and pin names would stay off. Only the exact
                    ' string "6-10" turns pin names on here.
                    Case "6-10" : DBA.ChangeHasPinName(True, True)
                    ' Also a literal text label, with the same effect as "6-10". "12" would not
                    ' match, only "11-14" itself does.
                    Case "11-14" : DBA.ChangeHasPinName(True, True)
                End Select
                '    60	Ultimate Circuit Design - Page 333
            Case "Ultimate" : ULTIMATE_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, InputWireListPath, ProjectName)
                ' UNKNOWN_F  1
            Case "Unknown" : UNKNOWN_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName) : DBA.ChangeHasPinName(True, True)

                '  62       Vectron Board Station - Page 335
            Case "Vectron" : VECTRON_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, InputWireListPath, ProjectName)

                '63.	VeeCAD
            Case "VeeCAD" : VEECAD_F.LoadWireList(filn, NetHdr, NetErrors, WireListFile, InputWireListPath, ProjectName)

                '    63      Visula - Page 339
            Case "Visula" : VISULA_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '	64	Vutrax - Page 341
            Case "Vutrax" : VUTRAX_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '    65	WinQCAD - Page 342
            Case "WinQcad" : WINQCAD_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
                '	66	Wirelist
                'WIRELIST_F    1
                '    3.1 DKMagic 3.1x:
                '    67	Workview - Page 344
            Case "Workview" : WORKVIEW_F.LoadWireList(filn, Header, HeaderErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '	68	XLDesigner
            Case "XLDesigner" : XLDESIGNER_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '	69	Xpedition
            Case "Xpedition" : XPEDITION_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                '	70	ZenitPCB
            Case "ZenitPCB" : ZENITPCB_F.LoadWireList(filn, Header, HeaderErrors, PartHdr, PartErrors, NetHdr, NetErrors, EndHdr, EndErrors, WireListFile, ProjectName)
        End Select

        ' Set whether or not a Case matched InMode, and whatever pin-name state was chosen above.
        ' If the selected loader throws, this line and the next are never reached, because the
        ' exception leaves CaseOpenWireList before them.
        DBA.InFilnIsNetLoaded = True
        ' Set together with InFilnIsNetLoaded, right after it, so both flags describe the file
        ' just opened by whichever loader ran.
        DBA.InFilnIsNet = True
    End Sub

End Module
