''' <summary>
''' Moves part and net data between text files for a PCB design tool and the shared in-memory tables
''' reached through DBA, with WTF supplying line reading, writing, splitting and padding. On save,
''' SavePartsList and SaveWireList first scan the tables to size each column, then write a header
''' and hand the rows to WriteParts, WriteNets or WriteScript; the error text those helpers gather
''' is passed on to DBA.SaveEnd. On load, LoadPartList reads fixed-width columns whose positions
''' come from the heading line. LoadWireList first calls GetFileType to classify the file as Wrl,
''' Net or Script, then parses it with ReadNets or ReadScript and reports through DBA.LoadEnd. SetDB
''' and SetWTF must run before any other member, because every method dereferences DBA and WTF.
''' </summary>
Public Class EagleF
    ''' <summary>
    ''' Helper object used for every line read and write, string split, pad and unit conversion; it
    ''' is assigned only through SetWTF.
    ''' </summary>
    Dim WTF As WTFunctions.Functions
    ''' <summary>
    ''' Shared part, net, position and cross-reference tables that every save and load method reads
    ''' or fills; it is assigned only through SetDB.
    ''' </summary>
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' needs holds the net-script punctuation (apostrophe, backslash, semicolon). LoadWireList
    ''' refuses to read the file while it is non-empty. It is an instance field, and GetFileType
    ''' restores it to all three marks at the start of each call.
    ''' </summary>
    Dim needs As String = "'\" & ";"

#Region "Load Sub-In files"
#Region "Set"
    ''' <summary>
    ''' Nothing is returned explicitly, so callers receive the Boolean default False.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
#End Region 'Set

#Region "Save"
    'EAGLE PARTLIST
#Region "Partlist"
    Public Sub SavePartsList(ByVal filn As String, ByRef PartHdr As String, _
                       ByRef PartErrors As String, ByRef WireListFile As String, _
                       ByRef ProjectName As String)
        Dim CompLen As Integer = 0
        Dim ValLen As Integer = 0
        Dim PkgLen As Integer = 0
        Dim LibLen As Integer = 0
        Dim DevLen As Integer = 0
        Dim st As String = ""
        Dim LNo As Integer = 1
        Dim bdok As Boolean = False
        Dim obw As IO.StreamWriter
        ' First pass only measures column widths. The upper bound is excluded because each table
        ' keeps one spare trailing slot, the same layout LoadPartList builds for CompPosition.
        For q = 0 To UBound(DBA.Parts) - 1
            ' This call fills DBA.XPart, XPkg and XLib for the current part. The next lines read
            ' those fields and fill in defaults where they are empty.
            DBA.GetXrefFromEDWin(DBA.Parts(q).XRefID, DBA.Parts(q).Value, DBA.Parts(q).CompType)
            If Len(DBA.Parts(q).Component) > CompLen Then CompLen = Len(DBA.Parts(q).Component)
            If Len(DBA.Parts(q).Value) > ValLen Then ValLen = Len(DBA.Parts(q).Value)
            If DBA.XPkg = "" Then DBA.XPkg = DBA.GetDefault("Eagle", "Pkg")
            If Len(DBA.XPkg) > PkgLen Then PkgLen = Len(DBA.XPkg)
            If DBA.XLib = "" Then DBA.XLib = DBA.GetDefault("Eagle", "Lib")
            If Len(DBA.XLib) > LibLen Then LibLen = Len(DBA.XLib)
            If DBA.XPart = "" Then DBA.XPart = DBA.GetDefault("Eagle", "Part")
            If Len(DBA.XPart) > DevLen Then DevLen = Len(DBA.XPart)
        Next q
        ' Each minimum matches its heading word, such as "Package" at 7 characters, and 2 spaces
        ' of gutter are then added. A longest component of "R12" gives max(3,7)+2 = 9, and a
        ' longest value of 20 characters gives 22.
        If CompLen < 7 Then CompLen = 7
        If ValLen < 13 Then ValLen = 13
        If PkgLen < 7 Then PkgLen = 7
        If LibLen < 7 Then LibLen = 7
        If DevLen < 7 Then DevLen = 7
        CompLen = CompLen + 2
        ValLen = ValLen + 2
        PkgLen = PkgLen + 2
        LibLen = LibLen + 2
        DevLen = DevLen + 2
        ' Opening a StreamWriter on a path overwrites any existing file there.
        obw = New IO.StreamWriter(filn)
        st = "Partlist"
        WTF.WriteLine(obw, LNo, st)
        WTF.WriteLine(obw, LNo, "")
        ' Format "G" writes the current date and time in the general short-date, long-time
        ' pattern.
        st = "Exported from " & ProjectName & " at " & Format(Now(), "G")
        WTF.WriteLine(obw, LNo, st)
        WTF.WriteLine(obw, LNo, "")
        st = "Eagle Version 7.2.0 Copyright (c) 1988-2014 CadSoft"
        WTF.WriteLine(obw, LNo, st)
        WTF.WriteLine(obw, LNo, "")
        ' The Wrl layout replaces the Device and Sheet columns with board Position and Orientation
        ' columns, so the header and rows must use the same branch.
        If DBA.SubOutFileFormat = "Wrl" Then
            st = WTF.PadRight("Part", CompLen) & WTF.PadRight("Value", ValLen) & _
            WTF.PadRight("Package", PkgLen) & WTF.PadRight("Library", LibLen) & _
            "Position (mil)  Orientation"
        Else
            st = WTF.PadRight("Part", CompLen) & WTF.PadRight("Value", ValLen) & _
            WTF.PadRight("Device", DevLen) & WTF.PadRight("Package", PkgLen) & _
            WTF.PadRight("Library", LibLen) & "Sheet"
        End If
        WTF.WriteLine(obw, LNo, st)
        ' DSO selects the pre-sorted copy of the parts table. WriteParts then takes cross
        ' references from each row instead of looking them up.
        If DBA.DSO Then
            bdok = WriteParts(obw, CompLen, ValLen, PkgLen, LibLen, DevLen, LNo, PartErrors, DBA.SortedParts)
        Else
            bdok = WriteParts(obw, CompLen, ValLen, PkgLen, LibLen, DevLen, LNo, PartErrors, DBA.Parts)
        End If
        obw.Close()
        obw.Dispose()
        ' bdok fills the partlist status slot of SaveEnd, and the netlist slots get neutral
        ' values.
        DBA.SaveEnd(bdok, PartHdr, PartErrors, True, "", "", True, "", "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Writes one padded row per part and collects check messages in et. The messages are appended
    ''' to PartErrors, and the returned flag is derived from them through ToBool.
    ''' </summary>
    Private Function WriteParts(ByVal obw As IO.StreamWriter, ByVal CompLen As Integer, _
        ByVal ValLen As Integer, ByVal PkgLen As Integer, ByVal LibLen As Integer, _
        ByVal DevLen As Integer, ByRef LineNo As Integer, ByRef PartErrors As String, _
        ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim st As String = ""
        Dim stXp As String = ""
        Dim stXh As String = ""
        Dim stXpk As String = ""
        Dim stXe As String = ""
        Dim stX As String = ""
        Dim p1x As String = ""
        Dim p1y As String = ""
        Dim p As String = ""
        Dim mt As Double = 0
        Dim mx As Double = 0
        Dim my As Double = 0
        Dim ky As Integer = 0
        Dim pbk As String = ""
        Dim et As String = ""
        For q As Integer = 0 To UBound(ARAP) - 1
            ' ky is the row index into CompPosition for this component, and -1 is treated below as
            ' having no position.
            ky = DBA.GetCompPosition(ARAP(q).Component)
            ' Sorted rows carry their own part, package and library names, and unsorted rows are
            ' looked up again by cross-reference ID.
            If DBA.DSO Then
                DBA.XPart = ARAP(q).Part
                DBA.XPkg = ARAP(q).Package
                DBA.XLib = ARAP(q).Library
            Else
                DBA.GetXrefFromEDWin(ARAP(q).XRefID, ARAP(q).Value, ARAP(q).CompType)
            End If
            ' Each empty cross-reference field falls back to the configured default, the same way
            ' the width pass does, so no row is wider than its column.
            If DBA.XPart = "" Then
                stXh = DBA.GetDefault("Eagle", "Part")
            Else
                stXh = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                stXpk = DBA.GetDefault("Eagle", "Pkg")
            Else
                stXpk = DBA.XPkg
            End If
            If DBA.XLib = "" Then
                stXe = DBA.GetDefault("Eagle", "Lib")
            Else
                stXe = DBA.XLib
            End If
            If ARAP(q).Value = "" Then
                stXp = DBA.GetDefault("Eagle", "Val")
            Else
                stXp = ARAP(q).Value
            End If
            If DBA.SubOutFileFormat = "Wrl" Then
                st = WTF.PadRight(ARAP(q).Component, CompLen) & _
                WTF.PadRight(stXp, ValLen) & WTF.PadRight(stXpk, PkgLen) & _
                WTF.PadRight(stXe, LibLen)
                ' With no board datum, no conversion or no position, a zero placeholder is written
                ' instead. "(0 0)" plus 11 spaces fills the same 16 characters as a real position.
                If DBA.BoardDatum.ID = "" Or DBA.DoConvert = False Or ky = -1 Then
                    st &= "(0 0)           R0"
                Else
                    ' When datum and output units already agree, the stored coordinates are used
                    ' unchanged. Otherwise inch or millimetre values are converted to mil.
                    If (UCase(DBA.BoardDatum.ID) = "I" And UCase(DBA.OutputUnits) = "INCH") Or _
                    (UCase(DBA.BoardDatum.ID) = "MM" And UCase(DBA.OutputUnits) = "MM") Then
                        mx = DBA.CompPosition(ky).x1
                        my = DBA.CompPosition(ky).y1
                    Else
                        If UCase(DBA.BoardDatum.ID) = "I" Then
                            mx = WTF.InchToMil(DBA.CompPosition(ky).x1)
                            my = WTF.InchToMil(DBA.CompPosition(ky).y1)
                        Else
                            mx = WTF.MMToMil(DBA.CompPosition(ky).x1)
                            my = WTF.MMToMil(DBA.CompPosition(ky).y1)
                        End If
                    End If
                    ' Format "0" rounds to a whole number, so 1250.4 becomes "1250".
                    p1x = Format(mx, "0")
                    p1y = Format(my, "0")
                    mt = DBA.CompPosition(ky).Rot
                    p = Format(mt, "0")
                    ' The position is padded to 16 characters before the rotation. For example,
                    ' "(1250 800)" gets 6 trailing spaces and is then followed by "R90".
                    st &= WTF.PadRight("(" & p1x & " " & p1y & ")", 16)
                    st &= "R" & p
                End If
            Else
                ' Schematic rows always give sheet "1".
                st = WTF.PadRight(ARAP(q).Component, CompLen) & _
                WTF.PadRight(stXp, ValLen) & WTF.PadRight(stXh, DevLen) & _
                WTF.PadRight(stXpk, PkgLen) & WTF.PadRight(stXe, LibLen) & "1"
                ' The device check runs only here because the Wrl layout has no device column.
                DBA.ChkOutVal("PRT", DBA.XPart, stXh, LineNo, False, "C", st, et)
            End If
            ' Component, package and library are checked on every row in both layouts, and the
            ' findings are added to et.
            DBA.ChkOutVal("C", ARAP(q).Component, LineNo, False, "C", st, et)
            DBA.ChkOutVal("PKG", DBA.XPkg, stXpk, LineNo, False, "C", st, et)
            DBA.ChkOutVal("LIB", DBA.XLib, stXe, LineNo, False, "C", st, et)
            WTF.WriteLine(obw, LineNo, st)
        Next q
        PartErrors &= et
        Return WTF.ToBool(et)
    End Function
#End Region 'Partlist

    'EAGLE NETLIST
#Region "Netlist"
    ''' <summary>
    ''' Writes either a column netlist (Net or Wrl) or a net script, depending on SubOutFileFormat.
    ''' The column widths are computed first in both cases.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef NetHdr As String, _
                            ByRef NetErrors As String, ByRef WireListFile As String, _
                            ByRef ProjectName As String)
        Dim bdok As Boolean
        Dim obw As IO.StreamWriter
        Dim st As String = ""
        Dim NetLen As Integer = 0
        Dim CompLen As Integer = 0
        Dim PadLen As Integer = 0
        Dim PinData As String = ""
        Dim LineNo As Integer = 1
        ' The pad width covers both the pin and its alternate name, because the Net layout prints
        ' both under that width.
        For q As Integer = 0 To UBound(DBA.Nets) - 1
            If Len(DBA.Nets(q).Net) > NetLen Then NetLen = Len(DBA.Nets(q).Net)
            If Len(DBA.Nets(q).Component) > CompLen Then CompLen = Len(DBA.Nets(q).Component)
            If Len(DBA.Nets(q).Pin) > PadLen Then PadLen = Len(DBA.Nets(q).Pin)
            If Len(DBA.Nets(q).AltPin) > PadLen Then PadLen = Len(DBA.Nets(q).AltPin)
        Next
        If NetLen < 7 Then NetLen = 7
        If CompLen < 7 Then CompLen = 7
        ' Minimum 7, plus 2 gutter spaces, as in SavePartsList.
        If PadLen < 7 Then PadLen = 7
        NetLen = NetLen + 2
        CompLen = CompLen + 2
        PadLen = PadLen + 2
        obw = New IO.StreamWriter(filn)
        If DBA.SubOutFileFormat = "Net" Or DBA.SubOutFileFormat = "Wrl" Then
            st = "Netlist"
            WTF.WriteLine(obw, LineNo, st)
            WTF.WriteLine(obw, LineNo, "")
            st = "Exported from " & ProjectName & " at " & Format(Now(), "G")
            WTF.WriteLine(obw, LineNo, st)
            WTF.WriteLine(obw, LineNo, "")
            st = "Eagle Version 7.2.0 Copyright (c) 1988-2014 CadSoft"
            WTF.WriteLine(obw, LineNo, st)
            WTF.WriteLine(obw, LineNo, "")
            ' Padding with spaces and cutting with LeftStr forces each field to exactly its width.
            ' For example, "Net" with NetLen 9 becomes "Net" plus 6 spaces.
            st = WTF.LeftStr("Net" & Space(NetLen), NetLen) & _
            WTF.LeftStr("Part" & Space(CompLen), CompLen) & "Pad"
            If DBA.SubOutFileFormat = "Net" Then
                ' Space(PadLen - 3) brings the 3-character "Pad" up to the full pad column width
                ' before "Pin" is added.
                st &= Space(PadLen - 3) & WTF.PadRight("Pin", PadLen) & "Sheet"
            End If
            WTF.WriteLine(obw, LineNo, st)
            If DBA.DSO Then
                bdok = WriteNets(obw, NetLen, CompLen, PadLen, LineNo, NetErrors, DBA.SortedNets)
            Else
                bdok = WriteNets(obw, NetLen, CompLen, PadLen, LineNo, NetErrors, DBA.Nets)
            End If
        Else
            ' Script header lines start with "#", and ReadScript skips or parses those lines when
            ' the file is loaded again.
            st = "# NetScript"
            WTF.WriteLine(obw, LineNo, st)
            WTF.WriteLine(obw, LineNo, "#")
            st = "# Exported from " & ProjectName & " at " & Format(Now(), "G")
            WTF.WriteLine(obw, LineNo, st)
            WTF.WriteLine(obw, LineNo, "#")
            st = "# Eagle Version 7.2.0 Copyright (c) 1988-2014 CadSoft"
            WTF.WriteLine(obw, LineNo, st)
            WTF.WriteLine(obw, LineNo, "#")
            If DBA.DSO Then
                bdok = WriteScript(obw, NetLen, CompLen, LineNo, NetErrors, DBA.SortedNets)
            Else
                bdok = WriteScript(obw, NetLen, CompLen, LineNo, NetErrors, DBA.Nets)
            End If
        End If
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(True, "", "", True, "", "", bdok, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Writes column rows grouped by net. Only the first row of a net shows the net name, and each
    ''' net is preceded by a blank line.
    ''' </summary>
    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByVal NetLen As Integer, _
        ByVal CompLen As Integer, ByVal PadLen As Integer, ByRef LineNo As Integer, _
        ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim st As String = ""
        Dim pbk As String = ""
        Dim et As String = ""
        Dim bg As Boolean = True
        Dim pin As String = ""
        Dim alt As String = ""
        Dim pc As Integer = 0
        Dim pn As Integer = 0
        Dim bnc As Boolean = False
        For pn = 0 To UBound(ARAN) - 1
            ' GetPin and GetPinName look up by index into the array being written, so they see the
            ' sorted or unsorted order actually in use.
            pin = DBA.GetPin(pn, ARAN)
            alt = DBA.GetPinName(pn, ARAN)
            ' A change of net name starts a new group. Rows must therefore arrive with each net's
            ' rows next to each other.
            If ARAN(pn).Net <> pbk Then
                pbk = ARAN(pn).Net
                pc = 0
                bnc = False
                If DBA.IsEmptyNet(ARAN(pn).Component, pin, pn, ARAN) Then
                    bnc = True
                    pc = 0
                    ' When DDEN is set, the first row of an empty net is not written at all; the
                    ' jump skips both the write and the checks.
                    If DBA.DDEN Then GoTo SkpEN
                    ' A blank line separates groups, and an empty net that is kept is recorded as
                    ' an "EN" entry.
                    WTF.WriteLine(obw, LineNo, "")
                    DBA.AddToET("EN", LineNo, True, "N", "", pbk, et, "I")
                Else
                    pc = 1
                    WTF.WriteLine(obw, LineNo, "")
                End If
                st = WTF.LeftStr(ARAN(pn).Net & _
                Space(NetLen), NetLen) & WTF.LeftStr(ARAN(pn).Component & _
                Space(CompLen), CompLen)
            Else
                ' Rows that continue a net leave the net column blank so the group reads as a
                ' block.
                pc = pc + 1
                st = Space(NetLen) & WTF.LeftStr(ARAN(pn).Component & _
                Space(CompLen), CompLen)
            End If
            If pin <> "" Then pc = pc + 1
            ' The Net layout writes pad, pin name and sheet "1". When no pin name exists the pad
            ' is repeated, so the Pin column is never blank.
            If DBA.SubOutFileFormat = "Net" Then
                If alt = "" Then
                    alt = pin
                End If
                st &= WTF.PadRight(pin, PadLen)
                st &= WTF.PadRight(alt, PadLen)
                st &= "1"
            Else
                st &= pin
            End If
            ' Empty nets skip the component and pin checks because their rows have nothing to
            ' check.
            If bnc = False Then
                DBA.ChkOutVal("C", ARAN(pn).Component, LineNo, True, "N", st, et)
                DBA.ChkOutVal("PIN", pin, LineNo, True, "N", st, et)
            End If
            WTF.WriteLine(obw, LineNo, st)
SkpEN:
        Next pn
        NetErrors &= et
        Return WTF.ToBool(et)
    End Function
    ''' <summary>
    ''' Writes each net as a "Change Class 0;" line followed by one "Signal" line and indented
    ''' continuation lines. Each row ends in " \", and a ";" line closes each net.
    ''' </summary>
    Private Function WriteScript(ByVal obw As IO.StreamWriter, ByVal NetLen As Integer, _
        ByVal CompLen As Integer, ByRef LineNo As Integer, ByRef NetErrors As String, _
        ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim st As String = ""
        Dim pbk As String = ""
        Dim et As String = ""
        Dim bg As Boolean = True
        Dim pc As Integer = 0
        Dim fst As Boolean = True
        Dim pin As String = ""
        Dim bnc As Boolean = False
        For pn As Integer = 0 To UBound(ARAN) - 1
            pin = DBA.GetPin(pn, ARAN)
            If ARAN(pn).Net <> pbk Then
                pbk = ARAN(pn).Net
                bnc = False
                If DBA.IsEmptyNet(ARAN(pn).Component, pin, pn, ARAN) Then
                    bnc = True
                    pc = 0
                Else
                    pc = 1
                End If
                ' bg only marks the first group, so no ";" is written before it.
                If bg = True Then
                    bg = False
                Else
                    If bnc = True And DBA.DDEN = True Then
                    Else
                        ' fst stays True until a net is actually written. A ";" is therefore never
                        ' written before the first net that was kept, even if empty nets came
                        ' first.
                        If fst = False Then WTF.WriteLine(obw, LineNo, Space(NetLen + 10) & ";")
                    End If
                End If
                If bnc = False Or DBA.DDEN = False Then
                    WTF.WriteLine(obw, LineNo, "Change Class 0" & ";")
                    ' "Signal '" is 8 characters and the quoted net field is NetLen+2.
                    ' Continuation rows indent by NetLen+10 so their components line up: with
                    ' NetLen 9, both start at column 20.
                    st = "Signal '" & WTF.LeftStr(ARAN(pn).Net & "'" & _
                    Space(NetLen + 2), NetLen + 2) & _
                    WTF.LeftStr("'" & ARAN(pn).Component & "'" & _
                    Space(CompLen + 2), CompLen + 2)
                    fst = False
                End If
            Else
                st = Space(NetLen + 10) & _
                WTF.LeftStr("'" & ARAN(pn).Component & "'" & _
                Space(CompLen + 2), CompLen + 2)
            End If
            st &= "'" & pin & "'"
            If pin <> "" Then pc = pc + 1
            ' The trailing backslash continues the signal command onto the next row; ReadScript
            ' reports any row without it.
            st &= " " & "\"
            If bnc = True Then
                ' Empty nets are dropped when DDEN is set. Otherwise they are written and logged
                ' as "EN".
                If DBA.DDEN Then GoTo SkpEN
                DBA.AddToET("EN", LineNo, True, "N", "", pbk, et, "I")
            Else
                DBA.ChkOutVal("C", ARAN(pn).Component, LineNo, True, "N", st, et)
                DBA.ChkOutVal("PIN", pin, LineNo, True, "N", st, et)
            End If
            WTF.WriteLine(obw, LineNo, st)
SkpEN:
            ' st is cleared on every pass, including skipped rows, so a dropped row cannot leak
            ' into the next one.
            st = ""
        Next pn
        ' The final ";" closes the last net.
        WTF.WriteLine(obw, LineNo, Space(NetLen + 10) & ";")
        NetErrors &= et
        Return WTF.ToBool(et)
    End Function
#End Region 'Netlist

#End Region 'Save
#End Region 'Load Sub-In

#Region "Load Sub-Out files"
#Region "Load"
    'EAGLE
#Region "Partlist"
    ''' <summary>
    ''' Parses a partlist by locating the column heading and cutting each later line at those
    ''' character positions. Board-style files also fill CompPosition.
    ''' </summary>
    Public Sub LoadPartList(ByVal filn As String, ByRef ProjectName As String, _
        ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, _
        ByRef PartErrors As String, ByRef PartListFile As String)
        If IO.File.Exists(filn) = False Then Exit Sub
        Dim NetListOK As Boolean = False
        Dim HeaderSection1OK As Boolean = False
        Dim HeaderSection2OK As Boolean = False
        Dim HeaderSection3OK As Boolean = False
        Dim HeaderSectionsOK As Boolean = False
        Dim ColumnsOK As Boolean = False
        Dim ColumnsGuessOK As Boolean = False
        Dim p1p As String = ""
        Dim pcol As Integer = 0
        Dim Part As Integer = 0
        Dim Value As Integer = 0
        Dim Device As Integer = 0
        Dim Package As Integer = 0
        Dim Library As Integer = 0
        Dim Position As Integer = 0
        Dim Orientation As Integer = 0
        Dim Sheet As Integer = 0
        Dim PartLen As Integer = 0
        Dim ValLen As Integer = 0
        Dim DevLen As Integer = 0
        Dim PkgLen As Integer = 0
        Dim LibLen As Integer = 0
        Dim PstLen As Integer = 0
        Dim OriLen As Integer = 0
        Dim ShtLen As Integer = 0
        Dim partstr As String = ""
        Dim cmpt As String = ""
        Dim valu As String = ""
        Dim pkge As String = ""
        Dim libr As String = ""
        Dim posn As String = ""
        Dim orie As String = ""
        Dim devc As String = ""
        Dim st As String = ""
        Dim lcd As Boolean = False
        Dim hcd As Boolean = False
        Dim ln As Integer = -1
        Dim ic As Integer = 0
        Dim p1x As String = ""
        Dim p1y As String = ""
        ' The parts table is reset to a single empty slot before AddComponent fills it.
        ReDim DBA.Parts(0)
        Dim obr As IO.StreamReader = New IO.StreamReader(filn)
        Dim cnt As Integer = 0
        Dim pm As String = ""
        Dim pc As String = ""
        ' The first loop checks header lines and stops at the column heading. If no heading is
        ' found, it consumes the whole file and no parts are read.
        Do While obr.Peek <> -1
            st = WTF.ReadLine(obr, cnt, False, False)
            If st = "" Then
            Else
                ' "PART " includes the space so that the title "Partlist" is not mistaken for the
                ' heading.
                Part = InStr(UCase(st), "PART ")
                Value = InStr(UCase(st), "VALUE")
                Device = InStr(UCase(st), "DEVICE")
                Package = InStr(UCase(st), "PACKAGE")
                Library = InStr(UCase(st), "LIBRARY")
                Position = InStr(UCase(st), "POSITION")
                Orientation = InStr(UCase(st), "ORIENTATION")
                Sheet = InStr(UCase(st), "SHEET")
                ' A heading with Position and Orientation but no Device is the board layout.
                If Part > 0 And Value > 0 And Device = 0 And _
                Package > 0 And Library > 0 And Position > 0 And Orientation > 0 Then
                    ' Widths are distances between heading starts. For example, Part at 1 and
                    ' Value at 10 gives PartLen 9, and Mid then reads columns 1 to 9.
                    PartLen = Value - Part
                    ValLen = Package - Value
                    PkgLen = Library - Package
                    LibLen = Position - Library
                    PstLen = Orientation - Position
                    OriLen = Len(st) - Orientation
                    hcd = True
                    ColumnsGuessOK = True
                    ln = cnt
                    ' Board positions are read as mil and stored in inches, so the datum is set to
                    ' the origin in inch units.
                    DBA.BoardDatum.x = "0"
                    DBA.BoardDatum.y = "0"
                    DBA.BoardDatum.ID = "I"
                    Exit Do
                End If
                'EAGLE-F schematic
                If Part > 0 And Value > 0 And Device > 0 And _
                Package > 0 And Library > 0 And Position = 0 And Orientation = 0 Then
                    ' A heading with Device but no Position is the schematic layout, and its
                    ' library column ends where "Sheet" begins.
                    PartLen = Value - Part
                    ValLen = Device - Value
                    DevLen = Package - Device
                    PkgLen = Library - Package
                    LibLen = Sheet - Library
                    hcd = True
                    ColumnsGuessOK = False
                    ln = cnt
                    Exit Do
                End If
                If UCase(st) = "PARTLIST" Then NetListOK = True
                ' On an "Exported from NAME.ext at ..." line, the project name is the third word
                ' up to its first dot.
                ic = WTF.SplitString(st, " ", False, True, WTF.Aray)
                If UCase(WTF.Aray(0)) = "EXPORTED" And UCase(WTF.Aray(1)) = "FROM" Then
                    HeaderSection2OK = True
                    ic = WTF.SplitString(WTF.Aray(2), ".", False, True, WTF.Aray)
                    ProjectName = WTF.Aray(0)
                    If ProjectName = "" Then DBA.AddToET("PM", cnt, False, "H", st, "Project name", pm, "E")
                End If
                ' Part and Value are reused here as scratch positions; any line containing "EAGLE"
                ' or "VERSION" counts as the version header.
                Part = InStr(UCase(st), "EAGLE")
                Value = InStr(UCase(st), "VERSION")
                If Part > 0 Or Value > 0 Then HeaderSection3OK = True
            End If
        Loop
        ' Data rows follow the heading. Blank lines are skipped, and every other line becomes one
        ' component.
        Do While obr.Peek <> -1
            st = WTF.ReadLine(obr, cnt, False, False)
            If st = "" Then
            Else
                ' For the schematic layout Position is 0, so this length check only applies to
                ' board files.
                If Len(st) < Position Then
                    DBA.AddToET("PCE", cnt, False, "C", st, "", pc, "E")
                    ColumnsOK = False
                End If
                ' Trim removes the column padding. The orientation column runs to the end of the
                ' heading line, so OriLen is measured from it.
                If ColumnsGuessOK Then
                    partstr = Trim(Mid(st, Part, PartLen))
                    devc = ""
                    pkge = Trim(Mid(st, Package, PkgLen))
                    libr = Trim(Mid(st, Library, LibLen))
                    valu = Trim(Mid(st, Value, ValLen))
                    posn = Trim(Mid(st, Position, PstLen))
                    orie = Trim(Mid(st, Orientation, OriLen))
                    lcd = False
                Else
                    partstr = Trim(Mid(st, Part, PartLen))
                    devc = Trim(Mid(st, Device, DevLen))
                    pkge = Trim(Mid(st, Package, PkgLen))
                    libr = Trim(Mid(st, Library, LibLen))
                    valu = Trim(Mid(st, Value, ValLen))
                    lcd = True
                End If
                ' AddComponent records problems in pc, which later decides ColumnsOK and feeds
                ' PartErrors.
                DBA.AddComponent(partstr, lcd, devc, True, pkge, True, libr, False, _
                valu, cnt, st, False, pc)
                If ColumnsGuessOK Then
                    With DBA
                        ' SA is the current spare last slot. It is filled here and the array is
                        ' then grown by one, so a spare empty slot is always left at the end.
                        Dim SA As Integer = UBound(.CompPosition)
                        posn = WTF.TrimIt(posn, "(")
                        posn = WTF.TrimIt(posn, ")")
                        ' "(1250 800)" has its parentheses trimmed and is split into "1250" and
                        ' "800". These are converted to inches with four decimals.
                        WTF.GetSplitVals(posn, p1x, p1y, " ")
                        .CompPosition(SA).x1 = Format(WTF.MilToInch(p1x), "0.0000")
                        .CompPosition(SA).y1 = Format(WTF.MilToInch(p1y), "0.0000")
                        .CompPosition(SA).x2 = .CompPosition(SA).x1
                        .CompPosition(SA).y2 = .CompPosition(SA).y1
                        ' The leading character of the orientation is dropped, so "R90" stores
                        ' rotation "90".
                        .CompPosition(SA).Rot = WTF.RightStr(orie, Len(orie) - 1)
                        .CompPosition(SA).side = "T"
                        .CompPosition(SA).comp = partstr
                        .CompPosition(SA).pin1 = "1"
                        .CompPosition(SA).pinlast = "1"
                        ReDim Preserve .CompPosition(UBound(.CompPosition) + 1)
                    End With
                End If
            End If
        Loop
        If ln = -1 Then ln = 1
        If NetListOK = False Then DBA.AddToET("PM", ln, False, "H", st, "Partlist", pm, "E")
        If HeaderSection2OK = False Then DBA.AddToET("PM", ln, False, "H", st, "Exported", pm, "E")
        If HeaderSection3OK = False Then DBA.AddToET("PM", ln, False, "H", st, "Eagle Version", pm, "E")
        ' Header and column status come only from whether any error text was collected.
        If pm = "" Then HeaderSectionsOK = True Else HeaderSectionsOK = False
        HeaderErrors &= pm
        PartErrors &= pc
        If pc = "" Then
            ColumnsOK = True
        Else
            ColumnsOK = False
        End If
        DBA.LoadEnd(HeaderSectionsOK, Header, HeaderErrors, ColumnsOK, PartHdr, _
        PartErrors, True, "", "", True, "", "", True, "", "", 0, "()", 0, "", _
        PartListFile, filn, False)
        obr.Close()
        obr.Dispose()
    End Sub
#End Region

#Region "Netlist"
    ''' <summary>
    ''' Loads a netlist after GetFileType has classified it. The matching reader is then called on a
    ''' separate stream opened from the start of the file.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, _
        ByRef HeaderErrors As String, ByRef NetHdr As String, _
        ByRef NetErrors As String, ByRef WireListFile As String, _
        ByRef InputWireListPath As String, ByRef ProjectName As String)
        'Return list of errors for net errors report
        Dim HeadOK As Boolean = False
        Dim pcd As String = ""
        Dim HeaderSection1OK As Boolean = False
        Dim HeaderSection2OK As Boolean = False
        Dim HeaderSection3OK As Boolean = False
        Dim HeaderSectionsOK As Boolean = True
        Dim ColumnsOK As Boolean = False
        If IO.File.Exists(filn) = False Then Return
        Dim xrid As Integer = 0
        Dim pm As String = ""
        Dim ln As Integer = 0
        Dim bc As Boolean = False
        Dim pc As String = ""
        Dim fvar As String = ""
        ReDim DBA.Nets(0)
        Dim obr As IO.StreamReader = New IO.StreamReader(filn)
        ' GetFileType opens its own reader, so obr is still at the first line when parsing begins.
        ' ln comes back as the last line read, or as the line of the first punctuation problem.
        fvar = GetFileType(filn, ln)
        DBA.SubInFileFormat = fvar
        ' An unknown type or any remaining required mark stops parsing. The missing marks are
        ' listed in a separate entry.
        If fvar = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", ln, True, "F", pm, needs, HeaderErrors, "C")
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", ln, True, "F", pm, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' The line counter restarts because the reader begins again at the top of the
                ' file.
                ln = 0
                DBA.SubInFileFormat = fvar
                Select Case fvar
                    Case "Script"
                        bc = ReadScript(obr, pm, ln, HeaderSection1OK, _
                        HeaderSection2OK, HeaderSection3OK, pc, ProjectName)
                    Case "Net"
                        bc = ReadNets(obr, pm, ln, HeaderSection1OK, _
                        HeaderSection2OK, HeaderSection3OK, pc, ProjectName)
                    Case "Wrl"
                        ' Board wire lists carry mil coordinates on an inch datum.
                        DBA.InputUnits = "Mil"
                        DBA.BoardDatum.ID = "I"
                        bc = ReadNets(obr, pm, ln, HeaderSection1OK, _
                        HeaderSection2OK, HeaderSection3OK, pc, ProjectName)
                    Case Else
                        DBA.SubInFileFormat = "Wrl"
                End Select
                If UBound(DBA.Nets) = 0 Then bc = False
                If HeaderSection1OK = False Then DBA.AddToET("PM", 1, True, "H", pm, "Netlist", pcd, "E")
                If HeaderSection2OK = False Then DBA.AddToET("PM", 1, True, "H", pm, "Exported", pcd, "E")
                If HeaderSection3OK = False Then DBA.AddToET("PM", 1, True, "H", pm, "EAGLE Version", pcd, "E")
                ' Header problems go into pcd, and header status is OK only when pcd stays empty.
                If pcd = "" Then HeaderSectionsOK = True Else HeaderSectionsOK = False
                HeaderErrors &= pcd
                NetErrors &= pc
            End If
        End If
        obr.Close()
        obr.Dispose()
        DBA.LoadEnd(HeaderSectionsOK, Header, HeaderErrors, True, "", "", True, "", "", bc, _
        NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Classifies a netlist file by scanning every line for heading words, title keywords and
    ''' script punctuation. It returns "Wrl", "Net", "Script" or an empty string, and updates needs
    ''' and DBA.PunctuationErr along the way.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim obr As IO.StreamReader = New IO.StreamReader(filn)
        Dim fl As String = ""
        Dim ct As Integer = 0
        Dim net As Boolean = False
        Dim cmp As Boolean = False
        Dim pin As Boolean = False
        Dim pnc As Boolean = False
        Dim sht As Boolean = False
        Dim Netlist As Boolean = False
        Dim a As Boolean = False 'netscript qualifier '
        Dim b As Boolean = False 'netscript qualifier \
        Dim s As Boolean = False 'netscript qualifier ;
        Dim ncd As Boolean = False
        Dim cc As Boolean = False
        Dim sg As Boolean = False
        Dim tv As String = ""
        Dim pcd As Boolean = False
        Dim pln As Integer = 0
        Dim pm As String = ""
        needs = "'\" & ";"
        Do While obr.Peek <> -1
            fl = UCase(WTF.ReadLine(obr, ln, False, False))
            If fl = "" Then Continue Do
            ' The words go into WTF.Aray, which is then sized to 5 entries so the fixed index
            ' checks below cannot go out of range on short lines.
            WTF.SplitString(fl, " ")
            WTF.RedimIt(WTF.Aray, 5)
            If InStr(fl, "NETLIST") > 0 Then Netlist = True
            If InStr(fl, "NETSCRIPT") > 0 Then ncd = True
            ' Heading words must sit in their exact word positions, such as NET first and PART
            ' second. Each flag stays set once any line matches.
            If WTF.Aray(0) = "NET" Then net = True
            If WTF.Aray(1) = "PART" Then cmp = True
            If WTF.Aray(2) = "PAD" Then pin = True
            If WTF.Aray(3) = "PIN" Then pnc = True
            If WTF.Aray(4) = "SHEET" Then sht = True
            ' The presence of apostrophe, backslash and semicolon is tracked across the whole file
            ' for the script test.
            If InStr(fl, ChrW(39)) > 0 Then a = True
            If InStr(fl, "\") > 0 Then b = True
            If InStr(fl, ";") > 0 Then s = True
            'Punctuation errors for net below
            If InStr(fl, "CLASS") > 0 Then cc = True
            If InStr(fl, "SIGNAL") > 0 Then sg = True
            ' Only the first punctuation problem is kept, because pln is set once and blocks later
            ' checks.
            If pln = 0 Then
                If net And cmp And pin Then
                    ' Column-format lines after the heading may not contain quotes, semicolons and
                    ' similar marks.
                    If DBA.HasPuncuation(fl, "({[" & ChrW(34) & ChrW(39) & "=,:;#*|^") Then
                        pln = ln
                        pm = DBA.PunctuationErr
                    End If
                End If
                If cc And sg Then
                    ' Script lines are checked once CLASS and SIGNAL have both appeared, with
                    ' apostrophe and semicolon allowed. needs is then updated from each such line.
                    If DBA.HasPuncuation(fl, "({[" & ChrW(34) & "=,:#*|^") Then
                        pln = ln
                        pm = DBA.PunctuationErr
                    End If
                    needs = DBA.NeedsPunctuation(fl, needs)
                End If
            End If
        Loop
        ' Wrl needs the Net, Part and Pad headings with no Pin or Sheet heading, and Net needs
        ' both. For these column formats, needs is passed through ReplaceNull with the same three
        ' marks.
        If Netlist And net And cmp And pin And Not pnc And Not sht Then
            needs = WTF.ReplaceNull(needs, "'\" & ";")
            tv = "Wrl"
        End If
        If Netlist And net And cmp And pin And pnc And sht Then
            needs = WTF.ReplaceNull(needs, "'\" & ";")
            tv = "Net"
        End If
        ' The script test comes last, so it decides the type whenever its conditions hold.
        If ncd And a And b And s And cc And sg And s Then tv = "Script"
        If pln <> 0 Then
            ln = pln
            DBA.PunctuationErr = pm
        End If
        obr.Close()
        obr.Dispose()
        Return tv
    End Function
    ''' <summary>
    ''' Reads a column netlist. Heading positions set the columns, and each row is then grouped
    ''' under the most recent non-blank net name.
    ''' </summary>
    Private Function ReadNets(ByVal obr As IO.StreamReader, ByRef tl As String, _
        ByRef LineNo As Integer, ByRef HeaderSection1OK As Boolean, _
        ByRef HeaderSection2OK As Boolean, ByRef HeaderSection3OK As Boolean, _
        ByRef NetErrors As String, ByRef ProjectName As String) As Boolean
        Dim ln As Boolean = False
        Dim hr As Boolean = False
        Dim qk As Integer = 0
        Dim Part As Integer = 0
        Dim Pad As Integer = 0
        Dim Pin As Integer = 0
        Dim PinCol As Integer = 0
        Dim Sheet As Integer = 0
        Dim NetName As String = ""
        Dim comv As String = ""
        Dim netv As String = ""
        Dim padv As String = ""
        Dim pinv As String = ""
        Dim shet As String = ""
        Dim pc As String = ""
        Dim cc As String = ""
        Dim PartLen As Integer = 0
        Dim PadLen As Integer = 0
        Dim PinLen As Integer = 0
        Dim SheetLen As Integer = 0
        Dim XRefID As Integer = 0
        Dim StLn As Integer = 0
        Dim cd As String = ""
        Dim spc As Integer = 0
        ' Header loop. It exits at the heading line and records which header sections it saw along
        ' the way.
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then
                Continue Do
            End If
            If WTF.LeftStr(tl, 1) = "*" Then Continue Do
            '*** Comment
            Part = InStr(UCase(tl), "NET")
            Pad = InStr(UCase(tl), "PART")
            Pin = InStr(UCase(tl), "PAD")
            PinCol = InStr(UCase(tl), "PIN")
            Sheet = InStr(UCase(tl), "SHEET")
            If Part > 0 And Pad > 0 And Pin > 0 Then
                If Part > 0 Or Pad > 0 Then
                    PartLen = Pad - Part
                    PadLen = Pin - Pad
                    If PinCol > 0 Then
                        PinLen = PinCol - Pin
                    Else
                        ' Without a PIN heading, the pad column runs to the end of each
                        ' line.
                        PinLen = Len(tl) - Pin
                    End If
                    If Sheet > 0 Then
                        ' The pin-name column runs to the Sheet heading, or to the end of the line
                        ' when there is none.
                        SheetLen = Sheet - PinCol
                    Else
                        SheetLen = Len(tl) - PinCol
                    End If
                    Exit Do
                End If
            End If
            If UCase(tl) = "NETLIST" Then HeaderSection1OK = True
            If UCase(WTF.Aray(0)) = "EXPORTED" And UCase(WTF.Aray(1)) = "FROM" Then HeaderSection2OK = True
            Part = InStr(UCase(tl), "EAGLE")
            Pad = InStr(UCase(tl), "VERSION")
            If Part > 0 And Pad > 0 Then HeaderSection3OK = True
            spc = WTF.SplitString(tl, " ", False, True, WTF.Aray)
        Loop
        ' Data loop. Every non-empty line after the heading is a row.
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then Continue Do
            NetName = Trim(Mid(tl, Part, PartLen))
            ' A blank net column continues the current net. A new non-blank name closes the
            ' previous net and records its first line in cc and qk.
            If (NetName <> "") And (NetName <> cd) Then
                ' A net that closed with exactly one pin is logged as an "SNN" entry against that
                ' net's first line.
                If StLn = 1 Then DBA.AddToET("SNN", qk, True, "N", cc, "", pc, "I")
                cd = NetName
                cc = tl
                qk = LineNo
                StLn = 0
            End If
            comv = Trim(Mid(tl, Pad, PadLen))
            ' Without a PIN column the pad is read to the end of each row.
            If PinCol = 0 Then PinLen = Len(tl)
            padv = Trim(Mid(tl, Pin, PinLen))
            If PinCol > 0 Then
                pinv = Trim(Mid(tl, PinCol, SheetLen))
            End If
            ' A row with neither component nor pad marks the current net as empty.
            If comv = "" And padv = "" Then
                DBA.AddEmptyNet(cd, qk, cc, pc)
            Else
                ' Wrl rows have no pin name, so the shorter AddNet form is used.
                If DBA.SubInFileFormat = "Wrl" Then
                    DBA.AddNet(cd, comv, padv, LineNo, qk, tl, cc, True, pc)
                Else
                    DBA.AddNet(cd, comv, padv, "", pinv, LineNo, qk, tl, cc, True, pc)
                End If
                StLn = StLn + 1
            End If
        Loop
        ' The last net is checked for a single pin after the loop, because no following name
        ' change closes it.
        If StLn = 1 Then DBA.AddToET("SNN", qk, True, "N", cc, "", pc, "I")
        NetErrors &= pc
        Return WTF.ToBool(pc)
    End Function
    ''' <summary>
    ''' Reads a net script. It checks the header comments, then validates and records each "Signal"
    ''' line and its continuation rows, one Change Class block at a time.
    ''' </summary>
    Private Function ReadScript(ByVal obr As IO.StreamReader, ByRef tl As String, _
        ByRef LineNo As Integer, ByRef HeaderSection1OK As Boolean, _
        ByRef HeaderSection2OK As Boolean, ByRef HeaderSection3OK As Boolean, _
        ByRef NetErrors As String, ByRef ProjectName As String) As Boolean
        Dim HeaderLine As Boolean = False
        Dim qk As Integer = 0
        Dim Part As Integer = 0
        Dim Pad As Integer = 0
        Dim Pin As Integer = 0
        Dim NetName As String = ""
        Dim comv As String = ""
        Dim padv As String = ""
        Dim pinv As String = ""
        Dim pc As String = ""
        Dim PartLen As Integer = 0
        Dim PadLen As Integer = 0
        Dim PinLen As Integer = 0
        Dim XRefID As Integer = 0
        Dim StLn As Integer = 0
        Dim cd As String = ""
        Dim cc As Boolean = False
        Dim cck As Boolean = True 'true at beginning of net
        Dim spc As Integer = 0
        Dim mn As String = ""
        Dim pnl As Integer = 0
        Dim zpl As Boolean = True
        Dim pm As String = ""
        Dim bp As Boolean = False
        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then
                Continue Do
            End If
            ' Lone ";" lines, "#" lines and lines starting with "*" in the header area are
            ' skipped.
            If Trim(tl) = ";" Then Continue Do '****** Comment
            If tl = "#" Then Continue Do '****** Comment
            If WTF.LeftStr(tl, 1) = "*" Then Continue Do '****** Comment
            If UCase(WTF.LeftStr(tl, 12)) = "CHANGE CLASS" Then
                ' Part and Pad still hold the EAGLE and VERSION positions from the last unskipped
                ' line. The loop therefore stops at a CHANGE CLASS line that follows the version
                ' line, once comment lines are skipped.
                If Part > 0 Or Pad > 0 Then
                    PartLen = Pad - Part
                    PadLen = Pin - Pad
                    PinLen = Len(tl) - Pin
                    Exit Do
                End If
            End If
            If UCase(tl) = "# NETSCRIPT" Then HeaderSection1OK = True
            Part = InStr(UCase(tl), "EAGLE")
            Pad = InStr(UCase(tl), "VERSION")
            If Part > 0 And Pad > 0 Then HeaderSection3OK = True
            spc = WTF.SplitString(tl, " ", False, True, WTF.Aray)
            ' The word array is sized to 4 so the Exported test can index short lines. For "#
            ' Exported from NAME.ext", the project name is the part before the first dot.
            spc = WTF.RedimIt(WTF.Aray, 4)
            If UCase(WTF.Aray(1)) = "EXPORTED" And UCase(WTF.Aray(2)) = "FROM" Then
                spc = WTF.SplitString(WTF.Aray(3), ".", False, True, WTF.Aray)
                ProjectName = WTF.Aray(0)
                If ProjectName = "" Then DBA.AddToET("PM", LineNo, True, "H", tl, "Project name", pm, "E") Else HeaderSection2OK = True
            End If
        Loop
        Do While obr.Peek <> -1
            ' The first pass reuses the CHANGE CLASS line that ended the header loop, because that
            ' line has already been read.
            If cck Then
                cck = False
                tl = Trim(tl) 'l (lowercase L) to remove spaces from first line
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If
            If tl = "" Then
            ElseIf tl = ";" Then
                ' A ";" with no Change Class since the previous ";" is reported. zpl then records
                ' that the block was closed.
                If cc = False Then
                    DBA.AddToET("PM", LineNo, True, "N", tl, "Change Class 0", pm, "E")
                End If
                zpl = True
                cc = False
                Continue Do
            ElseIf UCase(WTF.LeftStr(tl, 12)) = "CHANGE CLASS" Then
                ' A Change Class line must end with ";" and must follow a closing ";". zpl starts
                ' True, so the first block needs none.
                If WTF.RightStr(tl, 1) <> ";" Then _
                DBA.AddToET("BLFMM", LineNo, True, "N", tl, ";", pm, "E")
                If zpl = False Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, ";", pm, "E")
                cc = True
                zpl = False
                Continue Do
            Else
                spc = WTF.SplitString(tl, " ")
                ' The array is padded to 5 words so the index reads below are valid on short
                ' lines.
                If spc < 5 Then spc = WTF.RedimIt(WTF.Aray, 5)
                If UCase(WTF.Aray(0)) = "SIGNAL" Then
                    ' A new Signal line closes the previous net. That net is logged as "SNN" if it
                    ' had exactly one pin.
                    If StLn = 1 Then DBA.AddToET("SNN", pnl, True, "N", mn, "", pm, "I")
                    StLn = 0
                    cd = WTF.Aray(1)
                    comv = WTF.Aray(2)
                    pinv = WTF.Aray(3)
                    mn = tl
                    pnl = LineNo
                    ' Each quoted field must contain exactly two apostrophes. Splitting "'GND'" on
                    ' the apostrophe gives 3 pieces, which counts 2 marks.
                    If cd.Split(WTF.Apostrophe).Length - 1 <> 2 _
                    Then DBA.AddToET("NETBM", LineNo, True, "N", cd, ChrW(39), pm, "E")
                    bp = True
                Else
                    comv = WTF.Aray(0)
                    pinv = WTF.Aray(1)
                    bp = False
                End If
                ' Every signal or continuation row must end with a backslash.
                If WTF.RightStr(tl, 1) <> "\" Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, "\", pm, "E")
                If comv.Split(WTF.Apostrophe).Length - 1 <> 2 Then _
                DBA.AddToET("CBM", LineNo, True, "N", comv, ChrW(39), pm, "E")
                If pinv.Split(WTF.Apostrophe).Length - 1 <> 2 Then _
                DBA.AddToET("PINBM", LineNo, True, "N", pinv, ChrW(39), pm, "E")
                ' The quotes are removed only after the counts are checked, so the stored names
                ' are bare.
                cd = WTF.TrimIt(cd, "'")
                comv = WTF.TrimIt(comv, "'")
                pinv = WTF.TrimIt(pinv, "'")
                ' A row whose component and pin are both empty marks the net as empty instead of
                ' adding a pin.
                If comv = "" And pinv = "" Then
                    DBA.AddEmptyNet(cd, pnl, mn, pm)
                Else
                    DBA.AddNet(cd, comv, pinv, LineNo, pnl, tl, mn, bp, pm)
                    StLn = StLn + 1
                End If
            End If
        Loop
        ' The final net is checked for a single pin after the loop ends.
        If StLn = 1 Then DBA.AddToET("SNN", pnl, True, "N", mn, "", pm, "I")
        NetErrors &= pm
        Return WTF.ToBool(pm)
    End Function
#End Region 'Netlist
#End Region 'Load
#End Region 'Load Sub-Out
End Class
