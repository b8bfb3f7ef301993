' Writes the translated wire list for the target selected by GenMode. It first snapshots the part
' array so that the array can be put back once the files are written. Inside the single function,
' each GenMode branch may sort DBA.Parts and DBA.Nets, mostly only when DBA.DSO is set. The branch
' then builds a default output name from Root and a token of GenMode plus DBA.SubOutFileFormat
' when the caller passed none, records it in OutputWireListPath and hands the shared header and
' error lists to that target's writer; some branches also write a separate part list and record
' OutputPartListPath. A demo step then cuts the written wire list short, after which the part
' snapshot is restored and statistics are recomputed. The order matters: the snapshot must come
' before every sort, OutputWireListPath must be set before the demo step reads it, and the restore
' must follow all writing.
Imports System.IO
Imports WireListTranslator.Vars
Imports WireListTranslator.Main

Partial Module Cases
    ''' <summary>
    ''' filn is the requested output path, and an empty string asks for a default built from Root.
    ''' Root is the path prefix, without extension, that every default and secondary file name
    ''' starts from. The result is set to True at the start and never reassigned, so a normal return
    ''' is True. An exception thrown by a writer or by the file steps leaves the function before the
    ''' part restore at the end.
    ''' </summary>
    Public Function CaseRegenOutNet(ByVal filn As String, ByVal Root As String) As Boolean
        Dim Token As String
        ' Token tags every default name with both the mode and its sub-format. For GenMode "Xyz"
        ' and SubOutFileFormat "Long" it is "XyzLong", so Root "board" gives
        ' "board_(XyzLong).net". With an empty sub-format the token is just GenMode.
        Token = GenMode & DBA.SubOutFileFormat
        CaseRegenOutNet = True
        ' Error state from any earlier run is cleared before the writers receive the error lists
        ' below.
        _Main.ClearErrors()

        Dim NetErr As String
        Dim NetX As String

        Dim i As Integer
        Dim j As Integer
        Dim mb As Long
        Dim fi As IO.FileInfo
        Dim InFileName As String
        Dim PartsLen As Long
        Dim sr As StreamReader
        Dim sw As StreamWriter
        Dim TmpFilename As String
        Dim FileLen As Long
        Dim Stuff As String

        ' The visibility of _LM is captured first so that it is closed only when it was showing.
        ' OpenErrors is then reset for this run.
        Dim LMVis As Boolean = _LM.Visible
        If LMVis = True Then _LM.Close()
        OpenErrors = False

        ' ReDim to UBound(DBA.Parts) gives TmpParts2 the same length as Parts, which CopyTo needs
        ' because it throws when the destination is too short. This snapshot is taken before
        ' CheckUnusedParts and before any sort below, and it is assigned back to DBA.Parts after
        ' every file is written.
        ReDim DBA.TmpParts2(UBound(DBA.Parts))
        DBA.Parts.CopyTo(DBA.TmpParts2, 0)

        ' CheckUnusedParts is called after the snapshot and before any branch, so the writers see
        ' DBA.Parts as it leaves that call.
        _Main.CheckUnusedParts()

        ' DBA.OutputUnits is emptied on every run before the branch, including branches that never
        ' call ConvertUnits.
        DBA.OutputUnits = ""
        With _Main
        ' A GenMode value with no matching Case writes nothing, but the demo step and the part
        ' restore below still run. In most branches the sorts happen only when DBA.DSO is true;
        ' otherwise the writer gets the arrays in their current order. A few branches sort parts
        ' on every run regardless of DBA.DSO.
        Select Case GenMode
            Case "Accel"
                ' Each key string lists fields in priority order, so here parts group by Pkg, then
                ' Val, then Comp. The second argument is False in every SortParts call in this
                ' function.
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Val, Comp", False)
                    DBA.SortNets("Net, Comp,Pin", DBA.Nets)
                End If
                ' A non-empty filn from the caller is used as it is; only an empty one is replaced
                ' by the default name.
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                ' Writers that handle parts receive PartHdr, PartErrors, NetHdr and NetErrors
                ' together with WireListFile and ProjectName. Net-only writers further down get
                ' just the net pair.
                ACCEL_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Algorex"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                ' This writer takes no part header or part errors, and the branch sorts no parts.
                ALGOREX_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Allegro"
                ' Parts are sorted when the sub-format is Long even with DBA.DSO off; for every
                ' other sub-format only DBA.DSO triggers the part sort.
                If DBA.SubOutFileFormat = "Long" Or DBA.DSO Then DBA.SortParts("Pkg, Part, Val, Comp", False)
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)

                If filn = "" Then filn = Root & "_(" & Token & ").wrl"
                OutputWireListPath = filn
                ALEGRO_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Altium"
                If DBA.DSO Then
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                    DBA.SortParts("Pkg, Part, Comp", False)
                End If
                ' This branch replaces filn whatever the caller passed. An empty sub-format gives
                ' a .net name, and any other sub-format gives a CSV name such as
                ' board_(XyzA_Netlist).csv.
                If DBA.SubOutFileFormat = "" Then
                    filn = Root & "_(" & Token & ").net"
                Else
                    filn = Root & "_(" & Token & "_Netlist).csv"
                End If
                OutputWireListPath = filn
                ALTIUM_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Applicon"
                If DBA.DSO Then
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                    If DBA.SubOutFileFormat = "BRAVO" Then
                        DBA.SortParts("Part, Val, Comp", False)
                    End If
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                APPLICON_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "AutoTRAX"
                ' The part key depends on the sub-format: DEX groups by Pkg, while EDA groups by
                ' Lib, Pkg and Val first. Any other sub-format leaves the parts unsorted, while
                ' the nets still follow DBA.DSO.
                If DBA.SubOutFileFormat = "DEX" And DBA.DSO Then DBA.SortParts("Pkg, Comp", False)
                If DBA.SubOutFileFormat = "EDA" And DBA.DSO Then DBA.SortParts("Lib, Pkg, Val, Comp", False)
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)

                If filn = "" Then filn = Root & "_(" & Token & ").net"

                ' For EDA the last three characters of filn are replaced with xml, caller-supplied
                ' names included. The name is therefore expected to end in a three-letter
                ' extension such as .net.
                If DBA.SubOutFileFormat = "EDA" Then filn = WTF.LeftStr(filn, Len(filn) - 3) & "xml"

                OutputWireListPath = filn
                AUTOTRAX_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "BAE"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").con"
                OutputWireListPath = filn
                BAE_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "BoardMaker"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                BOARDMAKER_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "BSch"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                BSCH_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "CADint"
                ' Only the part sort key depends on the sub-format here: Part for the Part
                ' sub-format and Pkg for all others. The net sort is the same in both arms.
                If DBA.SubOutFileFormat = "Part" Then
                    If DBA.DSO Then
                        DBA.SortParts("Part, Comp", False)
                        DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                    End If
                Else
                    If DBA.DSO Then
                        DBA.SortParts("Pkg, Comp", False)
                        DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                    End If
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").wrl"
                OutputWireListPath = filn
                ' Besides the part and net pairs, this writer also receives ValueHdr and
                ' ValueErrors.
                CADINT_F.SaveWireList(filn, PartHdr, PartErrors, ValueHdr, ValueErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Cadlus"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)

                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                CADLUS_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Cadnetix"
                ' Parts are sorted on every run in this branch, independent of DBA.DSO; only the
                ' net sort waits for the flag.
                DBA.SortParts("Part, Pkg, Comp", False)

                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                ' The extension comes from the sub-format: Nets gives .cad and Nodes gives .net. A
                ' caller-supplied filn is kept for either.
                Select Case DBA.SubOutFileFormat
                    Case "Nets"
                        If filn = "" Then filn = Root & "_(" & Token & ").cad"
                    Case "Nodes"
                        If filn = "" Then filn = Root & "_(" & Token & ").net"
                End Select
                OutputWireListPath = filn
                CADNETIX_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "CADSTAR"
                ' Parts are sorted only for the HEA and HEAQ sub-formats, while CSP passes them
                ' unsorted. The nets are sorted after this switch for every sub-format, under
                ' DBA.DSO.
                Select Case DBA.SubOutFileFormat
                    Case "CSP"
                        If filn = "" Then filn = Root & "_(" & Token & ").net"
                    Case "HEA"
                        If DBA.DSO Then DBA.SortParts("Part, Pkg, Comp", False)
                        If filn = "" Then filn = Root & "_(" & Token & ").frs"
                    Case "HEAQ"
                        If DBA.DSO Then DBA.SortParts("Part, Pkg, Comp", False)
                        If filn = "" Then filn = Root & "_(" & Token & ").net"
                End Select
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                OutputWireListPath = filn
                CADSTAR_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Cadvance"
                ' ConvertUnits runs before the sorts and the writer in this branch, as it does in
                ' a handful of other branches. Branches that skip the call hand their data to the
                ' writer without it.
                ConvertUnits()
                If DBA.DSO Then
                    DBA.SortParts("Part, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                CADVANCE_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Calay"
                ' The nets are renamed below for this file only; TmpNets keeps them as loaded.
                ReDim DBA.TmpNets(UBound(DBA.Nets)) : DBA.Nets.CopyTo(DBA.TmpNets, 0)
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    If DBA.SubOutFileFormat = "NetNumber" Then
                        NetErr = ""
                        InFileName = ""
                        ' The loop visits indices 0 to UBound - 1, the same range as the
                        ' space-stripping loop below. Each name loses its first character, is
                        ' padded to width 8 by WTF.PadLeft and gets N in front, so names compare
                        ' in numeric order. With space padding, N12 becomes N, six spaces and 12,
                        ' which sorts after N, seven spaces and 2. Unpadded, N12 would sort before
                        ' N2.
                        For i = 0 To UBound(DBA.Nets) - 1
                            InFileName = DBA.Nets(i).Net
                            NetErr = WTF.RightStr(InFileName, Len(InFileName) - 1)
                            NetErr = WTF.PadLeft(NetErr, 8)
                            NetErr = "N" & NetErr
                            DBA.Nets(i).Net = NetErr
                        Next
                    End If
                    ' Once DBA.DSO is set, the net sort runs for every sub-format after the
                    ' optional renaming, so the renamed values decide the order.
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                    For i = 0 To UBound(DBA.Nets) - 1
                        ' Spaces are stripped in both DBA.Nets and DBA.SortedNets after sorting,
                        ' so the order set by the padded names is kept. The nets are put back
                        ' once the files are written.
                        DBA.Nets(i).Net = DBA.Nets(i).Net.Replace(" ", "")
                        DBA.SortedNets(i).Net = DBA.SortedNets(i).Net.Replace(" ", "")
                    Next
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                CALAY_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
                ' The part list name ignores the caller's filn and drops the underscore used in
                ' the wire list name. Root board with token XyzA gives board(XyzA).prt.
                filn = Root & "(" & Token & ").prt"
                OutputPartListPath = filn
                CALAY_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
                ' Assigning TmpNets makes DBA.Nets refer to the saved array, and the ReDim then
                ' gives TmpNets a new one-element array, so the renamed nets no longer sit in
                ' DBA.Nets. When DBA.DSO is off nothing was renamed, and the saved copy simply
                ' replaces an unchanged array.
                DBA.Nets = DBA.TmpNets : ReDim DBA.TmpNets(0)
            Case "Case"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                CASE_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "CIRCAD"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                CIRCAD_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "CirCADianDesigner"
                If DBA.DSO Then
                    DBA.SortParts("Part,Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                CIRCADIANDESIGNER_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "ComputerVision"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                COMPUTERVISION_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "CR"
                Select Case DBA.SubOutFileFormat
                    ' Four sub-formats sort parts on every run, and the next two do so only with
                    ' DBA.DSO. Any other sub-format leaves the parts unsorted.
                    Case "3000", "5000CCF", "5000ECF", "8000CCF"
                        DBA.SortParts("Pkg, Comp", False)
                    Case "5000BD", "8000NDF"
                        If DBA.DSO Then DBA.SortParts("Pkg, Comp", False)
                End Select
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                CR_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "CSV"
                If DBA.DSO Then
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                    DBA.SortParts("Pkg, Part, Comp", False)
                End If

                ' In this branch both names are built from Root, and the caller's filn is ignored.
                ' Root board and token XyzA give board_(XyzA_Netlist).csv for the wire list, then
                ' board(XyzA_Component).csv for the part list.
                filn = Root & "_(" & Token & "_Netlist).csv"
                OutputWireListPath = filn
                _CSVInOut.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                filn = Root & "(" & Token & "_Component).csv"
                OutputPartListPath = filn
                _CSVInOut.SavePartList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
            Case "CSiEDA5"
                ConvertUnits()
                If DBA.DSO Then
                    DBA.SortParts("Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                CSIEDA5_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "D2CAD"
                ' Parts are sorted on every run here; only the net sort depends on DBA.DSO.
                DBA.SortParts("Pkg, Comp", False)
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                D2CAD_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Dash"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                DASH_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "DesignSpark"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                DESIGNSPARK_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "DKMagic"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                DKMAGIC_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Douglas"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If

                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                ALMETEC.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "DraftsmanEE"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").dee"
                OutputWireListPath = filn
                DRAFTSMAN_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Eagle"
                ' This first switch picks the part sort and the extension for each sub-format. Wrl
                ' also converts units, and Script sorts no parts. The nets are sorted once after
                ' the switch for all three.
                Select Case DBA.SubOutFileFormat
                    Case "Net"
                        If DBA.DSO Then DBA.SortParts("Part, Pkg, Lib, Comp", False)
                        If filn = "" Then filn = Root & "_(" & Token & ").net"
                    Case "Wrl"
                        ConvertUnits()
                        If DBA.DSO Then DBA.SortParts("Pkg, Lib, Comp", False)
                        If filn = "" Then filn = Root & "_(" & Token & ").wrl"
                    Case "Script"
                        If filn = "" Then filn = Root & "_(" & Token & ").Scr"
                End Select

                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)

                OutputWireListPath = filn
                EAGLE_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)

                ' The part list name again starts from Root with no underscore, for example
                ' board(XyzNet).schpl or board(XyzWrl).wrlpl, whatever filn the caller passed.
                Select Case DBA.SubOutFileFormat
                    Case "Net"
                        filn = Root & "(" & Token & ").schpl"
                    Case "Wrl"
                        filn = Root & "(" & Token & ").wrlpl"
                    Case "Script"
                        ' Script has no part list, so it jumps straight to the demo step. The jump
                        ' passes the part writer and leaves the With block.
                        GoTo Eject
                End Select
                OutputPartListPath = filn
                EAGLE_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
            Case "EasyPC"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                EASYPC_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "ECAD"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                ECAD_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "EDIF200"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Lib, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").edf"
                OutputWireListPath = filn
                ' .GetVersion() resolves against _Main through the enclosing With block, which is
                ' the same call the branch for the other sub-formats makes as _Main.GetVersion().
                ' Unlike the other writers here, this one also takes EDIFInstanceMode() and
                ' DBA.DAR.
                EDIF200_F.SaveWireList(filn, .GetVersion(), EDIFInstanceMode(), DBA.DAR, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "EDWin", "EEDesigner"
                ' Two modes share this branch. UCase makes the test ignore letter case, so
                ' ConvertUnits runs only for the first mode, and GenMode itself is passed on to
                ' the shared writer.
                If UCase(GenMode) = "EDWIN" Then ConvertUnits()
                If DBA.DSO Then
                    DBA.SortParts("Part, Val, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").wrl"
                OutputWireListPath = filn
                EDWIN_F.SaveWireList(filn, PartHdr, PartErrors, ValueHdr, ValueErrors, NetHdr, NetErrors, WireListFile, ProjectName, .GetVersion(), GenMode)
            Case "ExpressPCB"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                EXPRESSPCB_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName, .GetVersion())
            Case "FreePCB"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                FREEPCB_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Fritzing"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)

                If filn = "" Then filn = Root & "_(" & Token & ").fzz"
                OutputWireListPath = filn
                FRITZING_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Futurenet"
                If DBA.DSO Then
                    DBA.SortParts("Part, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                ' The two netlist sub-formats get .FNT, and every other sub-format, including an
                ' empty one, gets .PIN.
                If DBA.SubOutFileFormat = "NetlistPinName" Or DBA.SubOutFileFormat = "NetlistPinNumber" Then
                    If filn = "" Then filn = Root & "_(" & Token & ").FNT"
                Else
                    If filn = "" Then filn = Root & "_(" & Token & ").PIN"
                End If
                OutputWireListPath = filn
                FUTURENET_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "gEDA"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                GEDA_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "GenericPCB"
                ' Parts are sorted on every run here, by Part, Pkg and Val ahead of Comp; the nets
                ' are sorted only with DBA.DSO.
                DBA.SortParts("Part, Pkg, Val, Comp", False)
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)

                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                GENERICPCB_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Intergraph"
                If DBA.DSO Then
                    DBA.SortParts("Part, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                INTERGRAPH_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "JumboCAD"
                If DBA.DSO Then
                    DBA.SortParts("Part, Lib, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"

                OutputWireListPath = filn
                JUMBOCAD_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "KiCad"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Lib, Comp", False)
                    ' Nets are sorted by Comp and Pin alone, so the list runs component by
                    ' component rather than net by net. A few other branches use the same key for
                    ' some of their sub-formats.
                    DBA.SortNets("Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").wrl"
                OutputWireListPath = filn
                KICAD_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Layo1PCB"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").NET"
                OutputWireListPath = filn
                LAYO1PCB_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
                ' The component file uses the underscore form and ignores the caller's filn, so it
                ' sits beside the default wire list, as in board_(XyzA).CMP.
                filn = Root & "_(" & Token & ").CMP"
                OutputPartListPath = filn
                LAYO1PCB_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)

            Case "McCAD"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                MCCAD_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
                ' The .prt part list is named from Root without an underscore, as in
                ' board(XyzA).prt, whatever name the wire list was given.
                filn = Root & "(" & Token & ").prt"
                OutputPartListPath = filn
                MCCAD_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
            Case "Mentor"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                MENTOR_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
                filn = Root & "(" & Token & ").prt"
                OutputPartListPath = filn
                MENTOR_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
            Case "MM"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                MM_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "MultiWire"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                MULTIWIRE_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "OrCAD"
                Dim CompFile As String
                If DBA.DSO Then
                    CompFile = DBA.SubOutFileFormat
                    ' CompFile only holds the sub-format for this switch. Three sub-formats group
                    ' parts by Pkg, two by Part then Pkg, and every other one, including an empty
                    ' sub-format, by Part then Lib.
                    Select Case CompFile
                        Case "Capture", "Wirelist", "Netlist"
                            DBA.SortParts("Pkg, Comp", False)
                        Case "iscf", "MAX"
                            DBA.SortParts("Part, Pkg, Comp", False)
                        Case Else
                            DBA.SortParts("Part, Lib, Comp", False)
                    End Select
                    ' Two sub-formats order nets by Comp and Pin; the rest put Net first.
                    Select Case DBA.SubOutFileFormat
                        Case "Netlist", "PCBII"
                            DBA.SortNets("Comp, Pin", DBA.Nets)
                        Case Else
                            DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                    End Select
                End If
                Select Case DBA.SubOutFileFormat
                    Case "Capture", "PCBII", "Netlist", "Wirelist"
                        If filn = "" Then filn = Root & "_(" & Token & ").net"
                    Case "MAX"
                        If filn = "" Then filn = Root & "_(" & Token & ").asc"
                    Case "iscf"
                        If filn = "" Then filn = Root & "_(" & Token & ").iscf"
                End Select
                OutputWireListPath = filn
                ORCAD_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName, _Main.GetVersion())

            Case "Osmond"
                ConvertUnits()
                If DBA.DSO Then
                    DBA.SortParts("Part, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                OSMOND_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, PartListFile, WireListFile, ProjectName)
            Case "Pad2Pad"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)

                If filn = "" Then filn = Root & "_(" & Token & ").ppn"
                OutputWireListPath = filn
                PAD2PAD_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)

            Case "PADS"
                If DBA.DSO Then
                    ' Sub-format 2000 sorts by Comp first, the only key here that puts the
                    ' reference ahead of the package or part. Any sub-format not listed uses Pkg
                    ' then Comp.
                    Select Case DBA.SubOutFileFormat
                        Case "Extended"
                            DBA.SortParts("Pkg, Part, Comp", False)
                        Case "45"
                            DBA.SortParts("Pkg, Val, Comp", False)
                        Case "2000"
                            DBA.SortParts("Comp, Part", False)
                        Case Else
                            DBA.SortParts("Pkg, Comp", False)
                    End Select
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").wrl"
                OutputWireListPath = filn
                PADS_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, PartListFile, WireListFile, ProjectName)
                ' Only the PCB sub-format writes a separate part list, and it receives the same
                ' filn the wire list was written to.
                If DBA.SubOutFileFormat = "PCB" Then
                    PADS_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
                    OutputPartListPath = filn
                End If

            Case "PCAD"
                If DBA.DSO Then
                    DBA.SortParts("Part, Comp", False)
                    ' ASCII orders nets by Comp and Pin, and every other sub-format puts Net
                    ' first. Parts use the same key for all sub-formats.
                    If DBA.SubOutFileFormat = "ASCII" Then
                        DBA.SortNets("Comp, Pin", DBA.Nets)
                    Else
                        DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                    End If
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                PCAD_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "PCB123"
                ConvertUnits()
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                PCB123_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "PCBArtist"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                PCBARTIST_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "PCBElegance"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                PCBELEGANCE_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)

            Case "PCBInvestigator"
                ' The sub-format decides both the sorting and the extension. CSV sorts parts and
                ' nets under DBA.DSO, and IPC sorts the nets on every run. Any other sub-format
                ' sorts nothing and keeps filn as passed.
                Select Case DBA.SubOutFileFormat
                    Case "CSV"
                        If DBA.DSO Then
                            DBA.SortParts("Part, Pkg, Comp", False)
                            DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                        End If
                        If filn = "" Then filn = Root & "_(" & Token & ").csv"
                    Case "IPC"
                        DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                        If filn = "" Then filn = Root & "_(" & Token & ").ipc"
                    Case Else

                End Select
                OutputWireListPath = filn
                PCBINVESTIGATOR_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
                ' Only CSV writes a second, parts file. It is named from Root with a _parts suffix
                ' after the token, for example board(XyzCSV)_parts.csv.
                Select Case DBA.SubOutFileFormat
                    Case "CSV"
                        filn = Root & "(" & Token & ")_parts.csv"
                        OutputPartListPath = filn
                        PCBINVESTIGATOR_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
                    Case "IPC"
                    Case Else

                End Select
            Case "ProCAD"

                If DBA.DSO Then
                    ' Sorting here depends on the sub-format and happens only with DBA.DSO. The
                    ' ConvertUnits call for Generic also sits inside the DBA.DSO test, so it runs
                    ' only when sorting is enabled.
                    Select Case DBA.SubOutFileFormat
                        Case "Generic"
                            ConvertUnits()
                            DBA.SortParts("Part, Pkg, Lib, Comp", False)
                            DBA.SortNets("Comp, Pin", DBA.Nets)
                        Case "Ratsnest"
                            DBA.SortParts("Pkg, Comp", False)
                            DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                        Case "Wirelist"
                            DBA.SortNets("Net, Comp, Pin", DBA.Nets)

                    End Select

                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                PROCAD_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                ' The .prt part list is written only for Ratsnest; the other sub-formats produce
                ' the wire list alone.
                If DBA.SubOutFileFormat = "Ratsnest" Then
                    filn = Root & "(" & Token & ").prt"
                    OutputPartListPath = filn
                    PROCAD_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
                End If


            Case "ProfiCAD"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").sxe"

                OutputWireListPath = filn
                PROFICAD_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Protel"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Part, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                PROTEL_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Pulsonix"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                PULSONIX_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "RealPCB"
                ' Nets1 is sized like Nets before the branch. With DBA.DSO, the nets are first
                ' sorted by Net alone, and that result is copied out of DBA.SortedNets into Nets1.
                ' The second sort, by Comp and Pin, then refills SortedNets, so afterwards Nets1
                ' holds the net order and SortedNets holds the component order.
                ReDim DBA.Nets1(UBound(DBA.Nets))
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Lib, Comp", False)
                    DBA.SortNets("Net", DBA.Nets)
                    DBA.SortedNets.CopyTo(DBA.Nets1, 0)
                    DBA.SortNets("Comp, Pin", DBA.Nets)
                Else
                    ' Without DBA.DSO, Nets1 is made to refer to the same array as DBA.Nets. The
                    ' array created by the ReDim above is dropped, and a change made through
                    ' either name shows in both.
                    DBA.Nets1 = DBA.Nets
                End If

                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                REALPCB_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Redac"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                ' This writer receives both PartListFile and OutputPartListPath; the branch does
                ' not set OutputPartListPath before the call.
                REDAC_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, PartListFile, OutputPartListPath, ProjectName)
            Case "Scicards"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Part, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                SCICARDS_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Tango"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Part, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                TANGO_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Target"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Part, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                TARGET_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Telesis"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Val, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                TELESIS_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "TinyCAD"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                ' The extension here follows DBA.SubInFileFormat, the input sub-format, rather
                ' than the output one. xml gives .xml and anything else gives .net.
                If DBA.SubInFileFormat = "xml" Then
                    If filn = "" Then filn = Root & "_(" & Token & ").xml"
                Else
                    If filn = "" Then filn = Root & "_(" & Token & ").net"
                End If
                OutputWireListPath = filn
                TINYCAD_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Ultiboard"
                ' Units are converted only for output sub-format 5, and only that sub-format
                ' writes the .plc part list further down.
                If DBA.SubOutFileFormat = "5" Then ConvertUnits()
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Lib, Val, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If DBA.SubInFileFormat = "5" Then
                    If filn = "" Then filn = Root & "_(" & Token & ").net"
                Else
                    If filn = "" Then filn = Root & "_(" & Token & ").ewnet"
                End If
                OutputWireListPath = filn
                ULTIBOARD_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                Select Case DBA.SubOutFileFormat
                    Case "5"
                        filn = Root & "(" & Token & ").plc"
                        OutputPartListPath = filn
                        ULTIBOARD_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
                End Select
            Case "Ultimate"
                ConvertUnits()
                If DBA.DSO Then
                    DBA.SortParts("Lib, Pkg, Val, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").NET"
                OutputWireListPath = filn
                ULTIMATE_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
                filn = Root & "_(" & Token & ").CMP"
                OutputPartListPath = filn
                ULTIMATE_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
            Case "Unknown"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                UNKNOWN_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)

            Case "Vectron"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                VECTRON_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
                filn = Root & "(" & Token & ").prt"
                OutputPartListPath = filn
                VECTRON_F.SavePartsList(filn, PartHdr, PartErrors, PartListFile, ProjectName)
            Case "VeeCAD"
                If DBA.DSO Then
                    ' CompPins orders parts by Comp and nets by Comp and Pin. Other sub-formats
                    ' sort only the nets, with Net first.
                    If DBA.SubOutFileFormat = "CompPins" Then
                        DBA.SortParts("Comp", False)
                        DBA.SortNets("Comp, Pin", DBA.Nets)
                    Else
                        DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                    End If
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                VEECAD_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Visula"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                VISULA_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Vutrax"
                If DBA.DSO Then
                    DBA.SortParts("Pkg, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                ' Only PinList and RatsNest set OutputWireListPath and call the writer. The two
                ' differ only in the default extension, .con or .wir.
                Select Case DBA.SubOutFileFormat
                    Case "PinList"
                        If filn = "" Then filn = Root & "_(" & Token & ").con"
                        OutputWireListPath = filn
                        VUTRAX_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                    Case "RatsNest"
                        If filn = "" Then filn = Root & "_(" & Token & ").wir"
                        OutputWireListPath = filn
                        VUTRAX_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
                End Select
            Case "WinQcad"
                If DBA.DSO Then
                    DBA.SortParts("Lib, Pkg, Part, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                WINQCAD_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Workview"
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                WORKVIEW_F.SaveWireList(filn, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "XLDesigner"
                If DBA.DSO Then
                    DBA.SortParts("Part, Pkg, Val, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                XLDESIGNER_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "Xpedition"
                ' Parts are sorted on every run in this branch; only the net sort depends on
                ' DBA.DSO.
                DBA.SortParts("Part, Comp", False)
                If DBA.DSO Then DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                XPEDITION_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
            Case "ZenitPCB"
                If DBA.DSO Then
                    DBA.SortParts("Part, Val, Comp", False)
                    DBA.SortNets("Net, Comp, Pin", DBA.Nets)
                End If
                If filn = "" Then filn = Root & "_(" & Token & ").net"
                OutputWireListPath = filn
                ZENITPCB_F.SaveWireList(filn, PartHdr, PartErrors, NetHdr, NetErrors, WireListFile, ProjectName)
        End Select
        End With

' Eject is reached both by falling out of the Select and by the GoTo from the script sub-format.
' The demo step and the restore therefore run on every path that does not throw.
Eject:
        ' The demo edition keeps whole lines until the running character count passes 80% of the
        ' file's characters, line breaks left out of both, then appends a notice. For 10,000
        ' characters the mark is 8,000, and copying stops after the line that pushes the count past
        ' it. An empty file gives a mark of 0 and is rewritten empty with no notice.
        If EnableMode = "DEMO" Then
            ' The step works on whatever file OutputWireListPath last named, and if that file does
            ' not exist nothing is cut. Only the wire list is shortened; part list files written
            ' by the branch are left whole.
            If IO.File.Exists(OutputWireListPath) = True Then
                InFileName = OutputWireListPath
                fi = New System.IO.FileInfo(InFileName)

                ' PartsLen here is a character count of the wire list text, not a count of parts.
                ' ReadAllText and the StreamReader below both use the library's default encoding
                ' detection, so the two counts compare like with like.
                PartsLen = Len(IO.File.ReadAllText(InFileName).Replace(vbCr, "").Replace(vbLf, ""))
                sr = New StreamReader(OutputWireListPath)
                ' The XACT flag picks one of two fixed temporary paths. The copy-back below names
                ' those paths again instead of using TmpFilename, so its choice must match the one
                ' made here.
                TmpFilename = "C:\DalvoLia\AsPacker\WirelistTranslator\Projects\Tmp.dat"
                If XACT Then TmpFilename = "C:\Fenraren\X-ACT\WirelistTranslator\Projects\Tmp.dat"
                sw = New StreamWriter(TmpFilename)
                Stuff = ""
                FileLen = 0
                ' Assigning the Double product to a Long rounds to the nearest whole number. With
                ' 13 characters the product is 10.4, so mb is 10; with 10,001 characters it is
                ' 8000.8, so mb is 8001.
                mb = PartsLen * 0.8
                Do While sr.Peek <> -1
                    Stuff = sr.ReadLine()
                    sw.WriteLine(Stuff)
                    FileLen += Len(Stuff)
                    ' The test is strictly greater, so a line that brings the count exactly to mb
                    ' is kept and copying goes on. For a file of one or two characters, mb rounds
                    ' up to the whole count (0.8 to 1, 1.6 to 2), so every line is copied and no
                    ' notice is added.
                    If FileLen > mb Then
                        sw.WriteLine()
                        sw.WriteLine("************************")
                        sw.WriteLine("DEMO VERSION END OF FILE")
                        sw.WriteLine("************************")
                        Exit Do
                    End If
                Loop
                ' Both streams are closed before the delete and copy, because the reader still
                ' holds the output file open and the writer holds the temporary file.
                sw.Close()
                sw.Dispose()
                sr.Close()
                sr.Dispose()
                ' The output is deleted first because File.Copy without the overwrite argument
                ' throws when the destination exists. The temporary file is removed after the
                ' copy.
                IO.File.Delete(OutputWireListPath)
                If XACT Then
                    IO.File.Copy("C:\Fenraren\X-ACT\WirelistTranslator\Projects\Tmp.dat", OutputWireListPath)
                    IO.File.Delete("C:\Fenraren\X-ACT\WirelistTranslator\Projects\Tmp.dat")
                Else
                    IO.File.Copy("C:\DalvoLia\AsPacker\WirelistTranslator\Projects\Tmp.dat", OutputWireListPath)
                    IO.File.Delete("C:\DalvoLia\AsPacker\WirelistTranslator\Projects\Tmp.dat")
                End If
            End If
        End If

        ' Assigning TmpParts2 makes DBA.Parts refer to the snapshot. The ReDim then gives
        ' TmpParts2 a new one-element array, so Parts is left as the only holder of the snapshot.
        DBA.Parts = DBA.TmpParts2
        ReDim DBA.TmpParts2(0)

        ' Statistics are counted again (ClearErrors zeroed the net totals) and updated after the
        ' restore, so they reflect the original part order.
        DBF.GetStats()
        _Main.UpdateStats()

    End Function
End Module
