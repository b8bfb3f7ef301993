' Reads and writes a bracketed netlist text file in two layouts, Short and Long. Parts, nets,
' format settings and error text are kept in the DBArrays instance, and the Functions instance
' does line I/O and bracket counting. SetDB and SetWTF must be called first, because every other
' method uses DBA and WTF. On save, components are written as "[ ]" blocks and then nets as "( )"
' blocks, with one line counter passed through both writers. On load, GetFileType scans the whole
' file to pick the layout and check punctuation. A second pass then hands the stream to
' ReadComponents at each "[" and to ReadNets at each "(", and the results go to DBA.LoadEnd.
Option Explicit On
Imports WTFunctions
Imports DBArrays
Public Class ProtelF
    Private WTF As Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation characters the file must contain. GetFileType resets it to this full set and
    ''' replaces it with each result of DBA.NeedsPunctuation, and LoadWireList rejects the file
    ''' while it is not empty.
    ''' </summary>
    Private needs As String = "[]()-"
    ''' <summary>
    ''' Must be called before any load or save, since the stored instance holds the parts, nets,
    ''' format settings and error text used throughout.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    ''' <summary>
    ''' Stores the helper used for every line read and write, for bracket counting and for turning
    ''' error text into a Boolean.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' Writes all components and then all nets to filn, using the sorted arrays when DBA.DSO is
    ''' True, and passes both results and the error text to DBA.SaveEnd.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim LineNo As Integer
        Dim NetsOK As Boolean
        Dim obw As System.IO.StreamWriter
        Dim PW As Boolean
        Dim SubFileType As String = ""
        ' LineNo is passed ByRef to every writer and WriteLine call, so the numbering carries on
        ' from the component lines into the net lines.
        LineNo = 1
        PW = False
        NetsOK = False
        obw = New System.IO.StreamWriter(filn)
        If DBA.DSO Then
            PW = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            NetsOK = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            PW = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            NetsOK = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        ' The writer is closed before SaveEnd so the file is complete on disk when SaveEnd gets
        ' its name.
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(PW, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Emits each net as "(", the net name, one Component-Pin line per entry and ")". A new block
    ''' opens whenever the Net field differs from the previous entry, so all entries of a net must
    ''' be consecutive in ARAN.
    ''' </summary>
    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim Mline As String = ""
        Dim PrevNet As String = ""
        Dim FN As Boolean = True
        Dim TR As String = ""
        Dim Pinn As String = ""
        Dim SkipNet As Boolean = False
        ' Indices 0 through UBound(ARAN) - 1 are visited.
        For i As Integer = 0 To UBound(ARAN) - 1
            Pinn = DBA.GetPin(i, ARAN)
            If PrevNet <> ARAN(i).Net Then
                ' The ")" for the previous net is written when the next net starts. FN suppresses
                ' it before the first net, and SkipNet suppresses it for a dropped net that was
                ' never opened.
                If Not FN Then
                    Mline = ")"
                    If SkipNet Then
                        SkipNet = False
                    Else
                        WTF.WriteLine(obw, LineNo, Mline)
                    End If
                Else
                    FN = False
                End If
                PrevNet = ARAN(i).Net
                ' An empty net is dropped, along with its header and this entry, when DBA.DDEN is
                ' True. Otherwise it is kept and logged as an EN item against the line its header
                ' will occupy, LineNo + 1.
                If DBA.IsEmptyNet(ARAN(i).Component, Pinn, i, ARAN) Then
                    If DBA.DDEN Then
                        SkipNet = True
                        GoTo NextNet
                    Else
                        DBA.AddToET("EN", LineNo + 1, True, "N", "", PrevNet, TR, "I")
                    End If
                End If
                Mline = "("
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = PrevNet
                WTF.WriteLine(obw, LineNo, Mline)
            End If
            Mline = ARAN(i).Component & "-" & Pinn
            ' An entry whose component and pin are both empty gives just "-" and writes nothing.
            ' Otherwise CheckCP may change Mline and add to TR before the line is written.
            If Mline = "-" Then
            Else
                DBA.CheckCP(ARAN(i).Component, Pinn, i, LineNo, Mline, TR, ARAN)
                WTF.WriteLine(obw, LineNo, Mline)
            End If
NextNet:
        Next
        ' Closes the last net unless it was dropped. When no entry is visited, this still writes a
        ' lone ")".
        Mline = ")"
        If Not SkipNet Then
            WTF.WriteLine(obw, LineNo, Mline)
        End If
        ' Errors are appended to the caller's text, but the Boolean result comes only from the
        ' errors found in this call.
        NetErrors = NetErrors & TR
        WriteNets = WTF.ToBool(TR)
    End Function
    ''' <summary>
    ''' Writes one bracketed block per part. Short blocks hold the designator, package, part and
    ''' three blank lines. Long blocks put a DESIGNATOR, FOOTPRINT or PARTTYPE label before each
    ''' value, then add DESCRIPTION, 16 Part Field entries and 8 LIBRARYFIELD entries.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim Mline As String = ""
        Dim TR As String = ""
        Dim PKG As String = ""
        Dim Prt As String = ""
        Dim PNum As Integer
        Dim FldN As Integer
        ' The Long layout has a single header line before the first block, and Short has none.
        If DBA.SubOutFileFormat = "Long" Then
            Mline = "PROTEL NETLIST 2.0"
            WTF.WriteLine(obw, LineNo, Mline)
        End If
        For i As Integer = 0 To UBound(ARAP) - 1
            If DBA.SubOutFileFormat = "Short" Then
                Mline = "["
                WTF.WriteLine(obw, LineNo, Mline)
                ' Part and package come straight from the array when DBA.DSO is True. Otherwise
                ' the cross-reference lookup runs, and DBA.XPart and DBA.XPkg are read afterwards.
                If DBA.DSO Then
                    DBA.XPart = ARAP(i).Part
                    DBA.XPkg = ARAP(i).Package
                Else
                    DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
                End If
                ' An empty part or package is replaced by the configured default. ChkOutVal still
                ' receives the raw DBA value alongside the chosen text.
                If DBA.XPart = "" Then
                    Prt = DBA.GetDefault("Protel", "Part")
                Else
                    Prt = DBA.XPart
                End If
                If DBA.XPkg = "" Then
                    PKG = DBA.GetDefault("Protel", "Pkg")
                Else
                    PKG = DBA.XPkg
                End If
                Mline = ARAP(i).Component
                DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", Mline, TR)
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = PKG
                DBA.ChkOutVal("PKG", DBA.XPkg, PKG, LineNo, True, "C", Mline, TR)
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = Prt
                DBA.ChkOutVal("PRT", DBA.XPart, Prt, LineNo, True, "C", Mline, TR)
                WTF.WriteLine(obw, LineNo, Mline)
                ' Three blank lines pad the Short block. On load, ReadComponents fills only slots
                ' 0 to 2, so these reach no Case.
                Mline = ""
                WTF.WriteLine(obw, LineNo, Mline)
                WTF.WriteLine(obw, LineNo, Mline)
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = "]"
                WTF.WriteLine(obw, LineNo, Mline)
            Else
                Mline = "["
                WTF.WriteLine(obw, LineNo, Mline)
                If DBA.DSO Then
                    DBA.XPart = ARAP(i).Part
                    DBA.XPkg = ARAP(i).Package
                Else
                    DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
                End If
                If DBA.XPart = "" Then
                    Prt = DBA.GetDefault("Protel", "Part")
                Else
                    Prt = DBA.XPart
                End If
                If DBA.XPkg = "" Then
                    PKG = DBA.GetDefault("Protel", "Pkg")
                Else
                    PKG = DBA.XPkg
                End If
                Mline = "DESIGNATOR"
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = ARAP(i).Component
                DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", Mline, TR)
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = "FOOTPRINT"
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = PKG
                DBA.ChkOutVal("PKG", DBA.XPkg, LineNo, True, "C", Mline, TR)
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = "PARTTYPE"
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = Prt
                DBA.ChkOutVal("PRT", DBA.XPart, LineNo, True, "C", Mline, TR)
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = "DESCRIPTION"
                WTF.WriteLine(obw, LineNo, Mline)
                Mline = ""
                WTF.WriteLine(obw, LineNo, Mline)
                ' Format with an empty pattern gives the plain number, so the lines read "Part
                ' Field 1" through "Part Field 16", each followed by "*", which ReadComponents
                ' skips.
                For PNum = 1 To 16
                    Mline = "Part Field " & Format(PNum, "")
                    WTF.WriteLine(obw, LineNo, Mline)
                    Mline = "*"
                    WTF.WriteLine(obw, LineNo, Mline)
                Next
                For FldN = 1 To 8
                    Mline = "LIBRARYFIELD" & Format(FldN, "")
                    WTF.WriteLine(obw, LineNo, Mline)
                    Mline = ""
                    WTF.WriteLine(obw, LineNo, Mline)
                Next
                Mline = "]"
                WTF.WriteLine(obw, LineNo, Mline)
            End If
        Next
        PartErrors = PartErrors & TR
        WriteComponents = WTF.ToBool(TR)
    End Function
    ''' <summary>
    ''' Checks the file with GetFileType, then rereads it line by line, keeping running "[ ]" and "(
    ''' )" balance counts and dispatching to the section readers. A missing file returns without
    ''' calling LoadEnd.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim FinO As Boolean = False
        Dim tl As String = ""
        Dim LineNo As Integer = 0
        Dim hf As Boolean = True
        Dim PF As Boolean = False
        Dim NF As Boolean = False
        Dim EndF As Boolean = False
        Dim PCount As Integer = 0
        Dim PCodeNCount As Integer = 0
        If Not System.IO.File.Exists(filn) Then
            Exit Sub
        End If
        Dim obr As System.IO.StreamReader
        Dim SubInFileType As String
        obr = New System.IO.StreamReader(filn)
        ' GetFileType opens its own reader, so obr still starts at the beginning of the file.
        ' GetFileType also advances LineNo and may set it to the first line with disallowed
        ' punctuation, which the error entries below use.
        SubInFileType = GetFileType(filn, LineNo)
        ' An unrecognised layout, required punctuation left in needs, or a punctuation error each
        ' rejects the file before any part or net is read.
        If SubInFileType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", tl, needs, HeaderErrors, "C")
            End If
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' Line numbering restarts for the second pass.
                LineNo = 0
                Do While obr.Peek <> -1
                    tl = WTF.ReadLine(obr, LineNo, True, False)
                    PCount = WTF.UpdateCount(tl, PCount, "[", "]")
                    PCodeNCount = WTF.UpdateCount(tl, PCodeNCount, "(", ")")
                    If tl = "" Then
                    Else
                        ' These two checks are separate rather than ElseIf because ReadComponents
                        ' returns with tl set to the "(" that stopped it. That way ReadNets starts
                        ' on the same line in the same iteration.
                        If Trim(UCase(tl)) = "[" Then
                            PF = ReadComponents(obr, PartErrors, LineNo, tl, PCount, SubInFileType)
                        End If
                        If Trim(UCase(tl)) = "(" Then
                            NF = ReadNets(obr, NetErrors, LineNo, tl, PCodeNCount)
                        End If
                    End If
                Loop
            End If
        End If
        obr.Close()
        obr.Dispose()
        ' The final bracket balances go to LoadEnd together with the pair each one counted.
        DBA.LoadEnd(hf, Header, HeaderErrors, PF, PartHdr, PartErrors, True, "", "", NF, NetHdr, NetErrors, True, "", "", PCount, "[]", PCodeNCount, "()", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Scans the whole file in upper case to classify it. Short needs "[", "(", a line with exactly
    ''' one hyphen seen at or after the first "(", none of DESIGNATOR, FOOTPRINT or PARTTYPE, and no
    ''' "&lt;&lt;" or "&gt;&gt;". Long needs all three keywords along with the brackets, parentheses
    ''' and a hyphen line. Anything else returns an empty string.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim PCS As Boolean = False
        Dim tl As String = ""
        Dim PCE As Boolean = False
        Dim NE As Boolean = False
        Dim DF As Boolean = False
        Dim FP As Boolean = False
        Dim PE As Boolean = False
        Dim PL As Boolean = False
        Dim obr As System.IO.StreamReader
        Dim TypeReturn As String = ""
        Dim PuncError As String = ""
        Dim PuncLine As Integer = 0
        Dim WWErr As Boolean = False
        obr = New System.IO.StreamReader(filn)
        ' Reset on each call so needs reflects only this file. Each line from the first "[" on is
        ' passed to NeedsPunctuation, and the returned set replaces needs.
        needs = "[]()-"
        Do While obr.Peek <> -1
            tl = UCase(WTF.ReadLine(obr, ln, False, False))
            If tl = "" Then
            Else
                If Not NE Then
                    If tl.Contains("(") Then
                        NE = True
                    End If
                End If
                If tl.Contains("]") Then
                    PCE = True
                End If
                If tl.Contains("[") Then
                    PCS = True
                End If
                If tl.Contains("DESIGNATOR") Then
                    DF = True
                End If
                If tl.Contains("FOOTPRINT") Then
                    FP = True
                End If
                If tl.Contains("PARTTYPE") Then
                    PE = True
                End If
                If tl.Contains("<<") Or tl.Contains(">>") Then
                    WWErr = True
                End If
                If Not PL Then
                    ' Split gives one more piece than there are separators, so Length - 1 = 1
                    ' means exactly one WTF.Hyphen. For example, "R1-2" splits into two pieces.
                    If NE And tl.Split(WTF.Hyphen).Length - 1 = 1 Then
                        PL = True
                    End If
                End If
                ' Only the first line with a disallowed character, counting from the first "["
                ' line, is recorded. Its number and DBA.PunctuationErr are saved here and written
                ' back after the scan.
                If PCS And PuncLine = 0 Then
                    If DBA.HasPuncuation(tl, "{""'=:;#|!^") Then
                        PuncLine = ln
                        PuncError = DBA.PunctuationErr
                    End If
                End If
                If PCS Then
                    needs = DBA.NeedsPunctuation(tl, needs)
                End If
            End If
        Loop
        If PCS And NE Then
            If Not DF And Not FP And Not PE And PL And Not WWErr Then
                TypeReturn = "Short"
            ElseIf DF And FP And PE And PL Then
                TypeReturn = "Long"
            End If
        End If
        ' When a punctuation error was found, ln holds its line number instead of the count of
        ' lines read.
        If PuncLine <> 0 Then
            ln = PuncLine
            DBA.PunctuationErr = PuncError
        End If
        obr.Close()
        obr.Dispose()
        Return TypeReturn
    End Function
    ''' <summary>
    ''' Parses net blocks, starting from the caller's "(" line, until the stream ends. The line
    ''' after each "(" is the net name, and each following line is a Part-Pin node until ")" or a
    ''' blank line.
    ''' </summary>
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef NCount As Integer) As Boolean
        Dim CPinNo As String = ""
        Dim PN As String = ""
        Dim UseCallerLine As Boolean = True
        Dim BN As String = ""
        Dim NC As Boolean = True
        Dim op As Boolean = False
        Dim REN As Boolean = True
        Dim TR As String = "", NetLine As String = ""
        Dim sLN As Integer = 0
        Dim tF As Boolean = False
        Dim Add As Boolean = False
        Dim NewNet As Boolean = False
        Dim NetC As Integer = 0

        ' The caller's line is counted here and used as the first line of the loop instead of
        ' reading a new one.
        NCount = WTF.UpdateCount(tl, NCount, "(", ")")
        Do While obr.Peek <> -1
            If Not UseCallerLine Then
                tl = WTF.ReadLine(obr, LineNo, True, False)
                NCount = WTF.UpdateCount(tl, NCount, "(", ")")
            Else
                UseCallerLine = False
            End If
            ' REN is True after a ")" closes a net. A "(" seen while REN is False means the
            ' previous net was never closed, and it is logged as NETMM.
            If tl = "(" Then
                If Not REN Then
                    DBA.AddToET("NETMM", LineNo, True, "N", tl, ")", TR, "E")
                End If
                op = True
                REN = False
            End If
            ' Blank lines and lines starting with "*" between nets are passed over.
            If tl = "" Then

            ElseIf WTF.LeftStr(tl, 1) = "*" Then
            Else
                If tl = "(" Then
                    tl = WTF.ReadLine(obr, LineNo, True, False)
                    NCount = WTF.UpdateCount(tl, NCount, "(", ")")
                    ' Reaching a new header when the previous net counted exactly one node reports
                    ' that net as single-node (SNN) against its header line.
                    If NetC = 1 Then
                        DBA.AddToET("SNN", sLN, True, "N", NetLine, "", TR, "I")
                    End If
                    ' The line after "(" is taken as the net name. NewNet is True only for the
                    ' first node added to the net.
                    BN = tl : NetLine = tl : sLN = LineNo : NewNet = True : NC = False : NetC = 0
                End If
                Do While obr.Peek <> -1
                    tl = WTF.ReadLine(obr, LineNo, True, False)
                    NCount = WTF.UpdateCount(tl, NCount, "(", ")")
                    ' A blank line ends the node list without closing the net, so REN stays False
                    ' and the next "(" reports NETMM.
                    If tl = "" Then
                        GoTo Fin
                    End If
                    If tl = ")" Then
                        If Not op Then
                            DBA.AddToET("NETMM", LineNo, True, "N", tl, "(", TR, "E")
                        End If
                        REN = True : op = False
                        ' NC stays False until a node is added. So "(", "GND", ")" is stored
                        ' through AddEmptyNet and never reaches AddNet.
                        If Not NC Then
                            DBA.AddEmptyNet(BN, sLN, NetLine, TR)
                        End If
                        GoTo Fin
                    Else
                        ' A node that fails to split is still passed to AddNet after the NODEMM
                        ' entry, with whatever PN and CPinNo GetSplitVals left.
                        If WTF.GetSplitVals(tl, PN, CPinNo, "-") = False Then
                            DBA.AddToET("NODEMM", LineNo, True, "N", tl, "-", TR, "E")
                        End If
                        DBA.AddNet(BN, PN, CPinNo, LineNo, sLN, tl, NetLine, NewNet, TR)
                        NewNet = False : NC = True : NetC = NetC + 1
                    End If
                Loop
            End If
Fin:
        Loop
        ' The last net has no following header, so its single-node check is repeated here.
        If NetC = 1 Then
            DBA.AddToET("SNN", sLN, True, "N", NetLine, "", TR, "I")
        End If
        NetErrors = NetErrors & TR
        ReadNets = WTF.ToBool(TR)
    End Function
    ''' <summary>
    ''' Parses part blocks, starting from the caller's "[" line. fno is the slot for the next value
    ''' line in a block: 0 is the designator, 1 the package and 2 the part, and later values are
    ''' ignored. It stops at a "(" line, leaving it in tl for the caller, or at the end of the
    ''' stream.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As System.IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByRef PCount As Integer, ByVal FileType As String) As Boolean
        Dim comp As String = ""
        Dim UseCallerLine As Boolean
        Dim fno As Integer
        Dim PKG As String = ""
        Dim AddPart As Boolean = True
        Dim FinO As Boolean = False
        Dim PartP As String = ""
        Dim Errs As String = ""
        Dim PartT As String = ""
        Dim SPT As Boolean = False
        ' fno starts at 7 so that value lines before the first "[" match no Case.
        fno = 7 : UseCallerLine = True : Errs = ""
        Do While obr.Peek <> -1
            If Not UseCallerLine Then
                tl = WTF.ReadLine(obr, LineNo, True, False)
                PCount = WTF.UpdateCount(tl, PCount, "[", "]")
            Else
                UseCallerLine = False
            End If
            ' Long files skip blank lines everywhere. Short files skip them only outside a block,
            ' so inside an open Short block a blank line fills the next slot.
            If tl = "" And FileType = "Long" Then
            ElseIf tl = "[" Then
                ' AddPart is False while a block is open, so a second "[" before "]" is logged as
                ' CMM. A "]" with FinO False has no matching "[" and is logged the same way.
                If Not AddPart Then
                    DBA.AddToET("CMM", LineNo, True, "C", tl, "]", Errs, "E")
                End If
                FinO = True : AddPart = False : fno = 0
                GoTo NextLine
            ElseIf tl = "]" Then
                If Not FinO Then
                    DBA.AddToET("CMM", LineNo, True, "C", tl, "[", Errs, "E")
                End If
                FinO = False : AddPart = True : fno = 0
                GoTo NextLine
            ElseIf WTF.LeftStr(tl, 1) = "*" Then
                GoTo NextLine
            ElseIf Trim(tl) = "(" Then
                GoTo EndRead
            ElseIf Not FinO And tl = "" Then
                GoTo NextLine
            ElseIf Trim(UCase(tl)) = "DESIGNATOR" Then
                GoTo NextLine
            ElseIf Trim(UCase(tl)) = "FOOTPRINT" Then
                GoTo NextLine
            ElseIf Trim(UCase(tl)) = "PARTTYPE" Then
                ' SPT records that a PARTTYPE label was seen and is passed to AddComponentValue
                ' with the part value. It is not reset within this call.
                SPT = True
                GoTo NextLine
            End If
            Select Case fno
                Case 0
                    comp = tl
                    fno = fno + 1 : AddPart = False
                    DBA.AddComponent(comp, False, "", False, "", False, "", False, "", LineNo, tl, True, Errs)
                Case 1
                    PKG = tl
                    fno = fno + 1 : AddPart = False
                    DBA.AddComponentValue(False, comp, "Pkg", True, PKG, LineNo, True, "C", tl, Errs)
                Case 2
                    PartP = tl
                    fno = fno + 1 : AddPart = False
                    DBA.AddComponentValue(False, comp, "Prt", SPT, PartP, LineNo, True, "C", tl, Errs)
            End Select
NextLine:
        Loop
        ' Reached only when the stream ends with no "(" line, which is logged as EOFE. The jump to
        ' EndRead bypasses it.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", Errs, "C")
EndRead:
        ' Records the layout on DBA.SubInFileFormat, then appends the errors and derives the
        ' result from them.
        DBA.SubInFileFormat = FileType
        PartErrors = PartErrors & Errs
        ReadComponents = WTF.ToBool(Errs)
    End Function
End Class
