' Decides, for the selected output generator (GenMode) and its sub-format, which of three
' cross-reference fields (part, package, library) are marked for loading, and returns the answer
' as colors and flags through its ByRef arguments. Each field starts Cyan and enabled. A
' generator's Case turns some fields White, and each R flag is then cleared from its field's final
' color, so every color must be settled before the flag step runs. The shared NetOnly value is
' reset on entry and set again at the end, so it reflects only the most recent call.
Imports System.Data.OleDb
Imports System.Text
Imports WireListTranslator.Vars
Imports WireListTranslator.Funcs
Imports WireListTranslator.FileIO
Imports WireListTranslator.Gerber
Imports WireListTranslator.PADS_PCB
Imports WireListTranslator.PADS_PCB_Extended

Partial Module Cases



    'see what to load when loading xrefs if colors are white
    Public Sub CaseLoadOutXrefParts(ByRef Part As Color, ByRef Pkg As Color, ByRef Library As Color, ByRef R0 As Boolean, ByRef R1 As Boolean, ByRef R2 As Boolean)

        ' The values passed in for all six ByRef arguments are ignored and overwritten, so the
        ' result depends only on GenMode, DBA.SubOutFileFormat and the Scr flags; Cyan is the
        ' starting state for a field that no Case below marks White.
        Part = Color.Cyan
        Pkg = Color.Cyan
        Library = Color.Cyan

        ' R0, R1 and R2 follow Part, Pkg and Library in that order; each starts True and stays
        ' True only if its field's color is not White at the end.
        R0 = True
        R1 = True
        R2 = True

        ' Cleared here so the result of a previous call cannot carry over; it is set again only at
        ' the very end.
        NetOnly = False

        ' GenMode is matched against fixed strings. "Unknown", or any name with no Case, leaves
        ' all three fields Cyan, and the call then ends with NetOnly True.
        Select Case GenMode
            Case "Accel" : Pkg = Color.White
            Case "Algorex" : Part = Color.White
            Case "Allegro"
                ' Generators with several output formats branch on DBA.SubOutFileFormat. A format
                ' not listed in the inner Select leaves every field Cyan for that generator.
                Select Case DBA.SubOutFileFormat
                    Case "Long" : Part = Color.White : Pkg = Color.White
                    Case "Short" : Pkg = Color.White
                End Select
            Case "Altium" : Part = Color.White : Pkg = Color.White
            Case "Applicon" : Part = Color.White
            Case "AutoTRAX"
                Select Case DBA.SubOutFileFormat
                    ' Both of these formats fall into an empty Case, so no field turns White and
                    ' the call ends with NetOnly True.
                    Case "NetOnly", "NetOnlyColon"
                    Case "DEX" : Pkg = Color.White
                    Case "EDA" : Pkg = Color.White : Library = Color.White
                End Select

            Case "BAE" : Pkg = Color.White
            Case "BoardMaker" : Pkg = Color.White : Library = Color.White
            Case "BSch" : Pkg = Color.White
            Case "CADint"
                ' CADint marks Library for every format and chooses between Part and Pkg: exactly
                ' "Part" gives Part, and any other format value gives Pkg.
                If DBA.SubOutFileFormat = "Part" Then
                    Part = Color.White
                    Library = Color.White
                Else
                    Pkg = Color.White
                    Library = Color.White
                End If
            ' Generators with an empty Case, such as Cadlus, mark none of the three fields and end
            ' with NetOnly True.
            Case "Cadlus"
            Case "Cadnetix" : Part = Color.White : Pkg = Color.White
            Case "CADSTAR"
                Select Case DBA.SubOutFileFormat
                    Case "CSP"
                    Case "HEA" : Part = Color.White : Pkg = Color.White
                    Case "HEAQ" : Part = Color.White : Pkg = Color.White
                End Select

            Case "Cadvance" : Part = Color.White
            Case "Calay" : Part = Color.White : Pkg = Color.White
            Case "Case" : Pkg = Color.White
            Case "CIRCAD" : Part = Color.White : Pkg = Color.White : Library = Color.White
            Case "CirCADianDesigner" : Part = Color.White
            Case "ComputerVision"
            Case "CR"
                Select Case DBA.SubOutFileFormat
                    ' For CR, the "2000" format marks nothing, while every other format reaches
                    ' Case Else and marks Pkg.
                    Case "2000"
                    Case Else : Pkg = Color.White
                End Select
            Case "CSiEDA5" : Part = Color.White : Pkg = Color.White
            Case "CSV" : Part = Color.White : Pkg = Color.White : Library = Color.White
            Case "D2CAD" : Pkg = Color.White
            Case "Dash" : Pkg = Color.White
            Case "DesignSpark" : Part = Color.White : Pkg = Color.White
            Case "DKMagic"
            Case "Douglas" : Part = Color.White : Pkg = Color.White
            Case "DraftsmanEE"
            Case "Eagle"
                Select Case DBA.SubOutFileFormat
                    Case "Net" : Part = Color.White : Pkg = Color.White : Library = Color.White
                    Case "Wrl" : Pkg = Color.White : Library = Color.White
                End Select
            Case "EasyPC" : Part = Color.White : Pkg = Color.White
            Case "ECAD"
            Case "EDIF200" : Part = Color.White : Pkg = Color.White : Library = Color.White
            Case "EDWin", "EEDesigner" : Part = Color.White
            Case "ExpressPCB" : Part = Color.White : Pkg = Color.White
            Case "FreePCB"
            Case "Fritzing" : Part = Color.White
            Case "Futurenet" : Part = Color.White
            Case "gEDA"
            Case "GenericPCB" : Pkg = Color.White : Part = Color.White
            Case "Intergraph" : Part = Color.White
            Case "JumboCAD" : Part = Color.White : Library = Color.White
            Case "KiCad" : Pkg = Color.White : Library = Color.White
            Case "Layo1PCB" : Part = Color.White : Pkg = Color.White
            Case "McCAD"
                Select Case DBA.SubOutFileFormat
                    Case "Name" : Part = Color.White : Pkg = Color.White
                    Case "Number"
                End Select
            Case "Mentor" : Part = Color.White : Pkg = Color.White
            Case "MM"
            Case "MultiWire"
            Case "OrCAD"
                Select Case DBA.SubOutFileFormat
                    ' Only the six OrCAD formats listed here mark anything; any other format value
                    ' leaves all three fields Cyan.
                    Case "Capture" : Pkg = Color.White
                    Case "iscf" : Part = Color.White : Pkg = Color.White
                    Case "MAX" : Part = Color.White : Pkg = Color.White
                    Case "Netlist" : Pkg = Color.White
                    Case "PCBII" : Pkg = Color.White : Library = Color.White
                    Case "Wirelist" : Pkg = Color.White
                End Select
            Case "Osmond" : Part = Color.White
            Case "Pad2Pad"
            Case "PADS"
                ' PADS reaches Case Else and marks Pkg only for formats not named here. So "2000"
                ' gives Part alone, while "Extended", "4-5" and "45" give Part and Pkg.
                Select Case DBA.SubOutFileFormat
                    Case "Extended" : Part = Color.White : Pkg = Color.White
                    Case "2000" : Part = Color.White
                    Case "4-5", "45" : Part = Color.White : Pkg = Color.White
                    Case Else : Pkg = Color.White
                End Select
            Case "PCAD"
                Select Case DBA.SubOutFileFormat
                    Case "ASCII", "ALT", "NLT" : Part = Color.White
                    Case "WRL"
                End Select
            Case "PCB123" : Part = Color.White : Pkg = Color.White
            Case "PCBArtist" : Part = Color.White : Pkg = Color.White
            Case "PCBElegance" : Part = Color.White : Pkg = Color.White
            Case "PCBInvestigator"
                Select Case DBA.SubOutFileFormat
                    Case "CSV" : Part = Color.White : Pkg = Color.White
                    Case "IPC"
                End Select
            Case "ProCAD"
                Select Case DBA.SubOutFileFormat
                    Case "Generic" : Part = Color.White : Pkg = Color.White : Library = Color.White
                    Case "Ratsnest" : Pkg = Color.White
                    Case "Wirelist"
                End Select
            Case "ProfiCAD"
            Case "Protel" : Part = Color.White : Pkg = Color.White
            Case "Pulsonix"
            Case "RealPCB" : Pkg = Color.White : Library = Color.White
            Case "Redac"
                Select Case DBA.SubOutFileFormat
                    Case "HEA" : Part = Color.White : Pkg = Color.White
                    Case "Recal" : Part = Color.White : Pkg = Color.White
                End Select
            Case "Scicards" : Part = Color.White : Pkg = Color.White
            Case "Scripting"
                ' Scripting reads three independent flags instead of using a fixed choice, so any
                ' combination of fields can be marked, including none, which leads to NetOnly
                ' True.
                If ScrUsePart Then Part = Color.White
                If ScrUsePkg Then Pkg = Color.White
                If ScrUseLib Then Library = Color.White
            Case "Tango" : Part = Color.White : Pkg = Color.White
            Case "Target" : Part = Color.White : Pkg = Color.White
            Case "Telesis" : Pkg = Color.White
            Case "TinyCAD" : Part = Color.White : Pkg = Color.White
            Case "Ultiboard"
                Select Case DBA.SubOutFileFormat
                    Case "5" : Part = Color.White : Pkg = Color.White
                    ' "6-10" and "11-14" share one Case and mark all three fields, while "5"
                    ' leaves Library Cyan.
                    Case "6-10", "11-14" : Part = Color.White : Pkg = Color.White : Library = Color.White
                End Select
            Case "Ultimate" : Pkg = Color.White : Library = Color.White
            Case "Unknown"
            Case "Vectron" : Pkg = Color.White
            Case "VeeCAD"
            Case "Visula" : Part = Color.White : Pkg = Color.White
            Case "Vutrax" : Pkg = Color.White
            Case "WinQcad" : Part = Color.White : Pkg = Color.White : Library = Color.White
            Case "Workview"
            Case "XLDesigner" : Part = Color.White : Pkg = Color.White
            Case "Xpedition" : Part = Color.White
            Case "ZenitPCB" : Part = Color.White
        End Select

        ' The flags are taken from the final colors, so a field marked White more than once still
        ' just clears its flag. Example: KiCad marks Pkg and Library, which gives R0 True, R1
        ' False and R2 False.
        If Part = Color.White Then R0 = False
        If Pkg = Color.White Then R1 = False
        If Library = Color.White Then R2 = False

        ' NetOnly becomes True only when no field was marked White, as for gEDA. It stays False if
        ' even one field was marked, as for Accel, where only Pkg is White.
        If R0 = True And R1 = True And R2 = True Then NetOnly = True

    End Sub


End Module
