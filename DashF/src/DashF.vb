' Writes a parts-and-nets wire list as a comma-separated, parenthesised text file and reads such a
' file back into the shared DBArrays store. Saving writes a fixed header block, then one (SYM
' block per part through WriteComponents, then one (SIG block per net through WriteNets, and hands
' the results to DBA.SaveEnd. Loading first prescans the whole file with GetFileType, then rereads
' it line by line and hands off to ReadHeader, ReadComponents and ReadNets, which share the
' reader, line counter, parenthesis count and current line by reference. SetWTF and SetDB must be
' called before any other method, since every read, write and error entry goes through those two
' objects.
Option Explicit On

Imports System.IO
Imports WTFunctions.Functions
Imports DBArrays.DBArrays


Public Class DashF

    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays

    ''' <summary>
    ''' Required punctuation state shared between GetFileType, which resets it and updates it from
    ''' every line, and LoadWireList, which rejects the file if anything is left in it afterwards.
    ''' </summary>
    Dim needs As String = "(),-"


    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    ''' <summary>
    ''' The ByRef header and error strings are passed through to DBA.SaveEnd; WriteComponents and
    ''' WriteNets append their check results to PartErrors and NetErrors first.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        Dim line As String = ""
        Dim obw As StreamWriter = New StreamWriter(filn)
        Dim PName As String = ""
        Dim pbool As Boolean = False
        Dim nbool As Boolean = False
        Dim LineNo As Integer = 1

        PName = DBA.InFilnPath
        PName = ProjectName
        PName = filn
        ' The drawing name prefers ProjectName, then the input file's base name, then the output
        ' file's base name; e.g. an empty ProjectName with InFilnPath "board.edw" gives
        ' "(DRAWING,board,1-1".
        If (ProjectName <> "") Then
            PName = ProjectName
        Else
            If DBA.InFilnPath <> "" Then
                PName = System.IO.Path.GetFileNameWithoutExtension(DBA.InFilnPath)
            Else
                PName = System.IO.Path.GetFileNameWithoutExtension(filn)
            End If
        End If

        line = "NETLIST,2"
        WTF.WriteLine(obw, LineNo, line)
        line = "(DRAWING," & PName & ",1-1"
        WTF.WriteLine(obw, LineNo, line)
        line = "DATA,51,DNUM,"
        WTF.WriteLine(obw, LineNo, line)

        line = "DATA,53,1,"
        WTF.WriteLine(obw, LineNo, line)
        ' Long date in the current culture's month and day names; note that it adds more commas to
        ' this line than the other DATA lines have.
        line = "DATA,54," & Format(Now, "dddd, MMMM d, yyyy")
        WTF.WriteLine(obw, LineNo, line)

        line = ")"
        WTF.WriteLine(obw, LineNo, line)

        ' Both writers must receive the same part array, because WriteNets numbers each PIN line
        ' by the part's position in that array, which has to match the (SYM number WriteComponents
        ' gave it.
        If DBA.DSO = True Then
            'sorted arrays
            pbool = WriteComponents(obw, LineNo, PartErrors, DBA.SortedParts)
            nbool = WriteNets(obw, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
        Else
            pbool = WriteComponents(obw, LineNo, PartErrors, DBA.Parts)
            nbool = WriteNets(obw, LineNo, NetErrors, DBA.Parts, DBA.Nets)
        End If

        ' The file is closed before SaveEnd so that everything written is flushed to disk by the
        ' time SaveEnd receives its name.
        obw.Close()
        obw.Dispose()

        DBA.SaveEnd(pbool, PartHdr, PartErrors, True, "", "", nbool, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Expects rows for the same net to be adjacent: a new (SIG block opens whenever the Net field
    ''' differs from the previous row's, so a net split across the array is written as two blocks.
    ''' Returns WTF.ToBool of the errors gathered here, which are also appended to NetErrors.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAP As DBArrays.DBArrays.Part(), ByRef ARAN As DBArrays.DBArrays.Net()) As Boolean
        '(SIG,,NetName5,1,5,NetName5
        'PIN,1-1,1,C8,1,2
        'PIN,1-1,1,C8,1,1
        Dim line As String = ""
        Dim NetName As String = ""
        Dim NewNet As Boolean = True
        Dim xINDX As Integer = 0
        Dim tStr As String = ""
        Dim CName As String = ""
        Dim Errors As Boolean = False

        Dim tPin As String = ""
        Dim Errs As String = ""


        Dim x As Integer

        ' Stops one short of UBound, so the array's last slot is never written.
        For x = 0 To UBound(ARAN) - 1

            tPin = DBA.GetPin(x, ARAN)

            If ARAN(x).Net <> NetName Then

                ' The previous block's closing parenthesis is written only once a block has been
                ' opened and that block was not skipped as empty.
                If NewNet Then
                    NewNet = False
                ElseIf Errors = False Then
                    line = ")"
                    WTF.WriteLine(obw, LineNo, line)
                End If
                line = "(SIG,," & ARAN(x).Net & ",1,5," & ARAN(x).Net
                NetName = ARAN(x).Net

                ' When DBA.DDEN is off, an empty net is logged as an informational entry and still
                ' written; when it is on, the (SIG line is dropped and the Errors flag stops the
                ' next ")" from being written.
                If DBA.IsEmptyNet(ARAN(x).Component, tPin, x, ARAN) Then
                    If DBA.DDEN = False Then
                        DBA.AddToET("EN", LineNo, True, "N", line, ARAN(x).Net, Errs, "I")
                    Else
                        Errors = True
                        Continue For
                    End If
                End If
                Errors = False

                WTF.WriteLine(obw, LineNo, line)

            End If


            ' CName is the 1-based position of the part in ARAP, e.g. index 4 gives "5", matching
            ' "(SYM,1-1,5"; a part that is not found gives an empty CName.
            xINDX = DBA.ComponentIndex(ARAN(x).Component, ARAP)
            If xINDX = -1 Then
                CName = ""
            Else
                CName = Format(xINDX + 1, "")
            End If
            ' A row with neither a part position nor a pin produces no PIN line.
            If CName = "" And tPin = "" Then
                Continue For
            End If
            '11-16-2007  corrected reversed pin and comp number
            line = "PIN,1-1," & CName & "," & ARAN(x).Component & ",1," & tPin

            DBA.ChkOutVal("C", ARAN(x).Component, LineNo, True, "N", line, Errs)
            DBA.ChkOutVal("PIN", tPin, LineNo, True, "N", line, Errs)

            WTF.WriteLine(obw, LineNo, line)

        Next
        ' Closes the last block unless it was the one skipped as empty.
        If Errors = False Then
            line = ")"
            WTF.WriteLine(obw, LineNo, line)
        End If

        NetErrors = NetErrors & Errs
        Return (WTF.ToBool(Errs))
    End Function

    ''' <summary>
    ''' For each part X writes "(SYM,1-1,X+1", its name as DATA,2, its package as DATA,3, one DATA,1
    ''' line per pin and a closing ")". Returns WTF.ToBool of the check errors, which are also
    ''' appended to PartErrors.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP As DBArrays.DBArrays.Part()) As Boolean
        '(SYM,1-1,1
        'DATA,1,GND3
        'DATA,2,C8G
        'DATA,3,CAPC0603                              
        'DATA,1,GND3:3
        'DATA,1,1
        'DATA,1,C8G:1
        Dim line As String = ""
        Dim CompErrs As String = ""
        Dim alist As New List(Of String)
        Dim tvar As String = ""

        Dim Y As Integer
        Dim X As Integer
        For X = 0 To UBound(ARAP) - 1
            ' With sorted output the package comes straight from the part record; otherwise the
            ' cross-reference lookup runs first, and in both cases the result is read back from
            ' DBA.XPkg.
            If DBA.DSO = True Then
                DBA.XPkg = ARAP(X).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(X).XRefID, ARAP(X).Value, ARAP(X).CompType)
            End If
            If DBA.XPkg = "" Then
                tvar = DBA.GetDefault("Dash", "Pkg")
            Else
                tvar = DBA.XPkg
            End If

            line = "(SYM,1-1," & Format(X + 1, "")
            WTF.WriteLine(obw, LineNo, line)
            line = "DATA,2," & ARAP(X).Component
            DBA.ChkOutVal("C", ARAP(X).Component, LineNo, True, "C", line, CompErrs)

            WTF.WriteLine(obw, LineNo, line)

            line = "DATA,3," & tvar
            DBA.ChkOutVal("PKG", DBA.XPkg, tvar, LineNo, True, "C", line, CompErrs)
            WTF.WriteLine(obw, LineNo, line)

            ' Pins are always gathered from the unsorted DBA.Nets, even when sorted arrays are
            ' being written, and AltPin takes precedence over Pin.
            For Y = 0 To UBound(DBA.Nets) - 1
                If DBA.Nets(Y).Component = ARAP(X).Component Then
                    If DBA.Nets(Y).AltPin <> "" Then
                        alist.Add(WTF.PadLeft(DBA.Nets(Y).AltPin, 8))
                    ElseIf DBA.Nets(Y).Pin <> "" Then
                        alist.Add(WTF.PadLeft(DBA.Nets(Y).Pin, 8))
                    End If
                End If
            Next
            ' Left-padding to width 8 lets the plain string sort put shorter pin numbers first,
            ' e.g. "2" before "10"; Trim strips the padding when the line is built.
            alist.Sort()
            Dim apin As String
            For Each apin In alist
                line = "DATA,1," & Trim(apin)
                DBA.ChkOutVal("PIN", apin, LineNo, True, "C", line, CompErrs)
                WTF.WriteLine(obw, LineNo, line)
            Next
            ' The list is reused for every part, so it must be emptied before the next part's pins
            ' are collected.
            alist.Clear()

            line = ")"
            WTF.WriteLine(obw, LineNo, line)
        Next
        PartErrors = PartErrors & CompErrs

        Return (WTF.ToBool(CompErrs))

    End Function

    ''' <summary>
    ''' Returns without calling DBA.LoadEnd if the file does not exist; every other path, including
    ''' a rejected file, reaches LoadEnd through NotDone.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        'PARAMETER WireListFile Passed
        If System.IO.File.Exists(filn) = False Then
            Exit Sub
        End If
        '************************************************************************************************************
        'VARIABLE DECLARATIONS
        Dim ReadNext As Boolean = False
        Dim tLine As String = ""
        Dim tCount As Integer = 0
        Dim tNetCount As Integer = 0
        Dim PCount As Integer = 0
        Dim ObLineCounter As Integer = 0

        Dim tHasHeader As Boolean = False
        Dim tHasPart As Boolean = False
        Dim tHasNet As Boolean = False

        Dim NewComp As Boolean = False

        Dim obr As StreamReader = New StreamReader(filn)
        '************************************************************************************************************
        'DETERMINES FILE TYPE
        Dim FileType As String = GetFileType(filn, ObLineCounter)
        ' Rejects any file that is not "Standard" or that still lacks required punctuation. The
        ' jump skips all parsing, so LoadEnd receives False for header, parts and nets.
        If ((FileType = "") Or (needs <> "")) Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If (needs <> "") Then
                DBA.AddToET("IFFN", ObLineCounter, True, "F", tLine, needs, HeaderErrors, "C")
            End If
            GoTo NotDone
        End If
        If DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", ObLineCounter, True, "F", tLine, DBA.PunctuationErr, HeaderErrors, "C")
            GoTo NotDone
        End If
        '************************************************************************************************************
        'BEGINING OF OUTER LOOP
        ObLineCounter = 0
        While obr.Peek() <> -1
            '************************************************************************************************************
            'READ LINE and ANALYZE & SAVE LINE CONTENTS
            tLine = WTF.ReadLine(obr, ObLineCounter, True, False)
            If tLine = "" Then Continue While
            ' PCount keeps the running parenthesis balance across all sections and is handed to
            ' LoadEnd along with "()".
            PCount = WTF.UpdateCount(tLine, PCount, "(", ")")
            '************************************************************************************************************
            'HEADER CONTENT
            If InStr(UCase(tLine), "NETLIST") > 0 Then tHasHeader = ReadHeader(obr, HeaderErrors, ObLineCounter, PCount, tLine)
            '************************************************************************************************************
            'COMPONENT CONTENT
            If InStr(UCase(tLine), "(SYM") > 0 Then tHasPart = ReadComponents(obr, PartErrors, ObLineCounter, PCount, tLine)
            '************************************************************************************************************
            'NET CONTENT
            If InStr(UCase(tLine), "(SIG") > 0 Then tHasNet = ReadNets(obr, NetErrors, ObLineCounter, PCount, tLine)
            '************************************************************************************************************
            'finished scanning nets
        End While
        'END OF OUTER LOOP
        '************************************************************************************************************
NotDone:
        obr.Close()
        obr.Dispose()
        DBA.LoadEnd(tHasHeader, Header, HeaderErrors, tHasPart, PartHdr, PartErrors, True, "", "", tHasNet, NetHdr, NetErrors, True, EndHdr, EndErrors, PCount, "()", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Scans the whole file once and returns "Standard" only when all nine flags have been set. The
    ''' flags stay set once set and can come from different lines; e.g. DSetOK is set by any
    ''' three-field line with a numeric second field, such as "DATA,2,C8G", once a DATA line has
    ''' been seen.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String

        Dim Type As String = ""
        Dim tLine As String = ""
        Dim NetListOK As Boolean = False
        Dim DataOk As Boolean = False
        Dim DSetOK As Boolean = False
        Dim SymOk As Boolean = False
        Dim NetOk As Boolean = False
        Dim PinOk As Boolean = False
        Dim tCount As Integer = 0
        Dim tNetCount As Integer = 0
        Dim FloatLength As String = ""
        Dim FixedLength As String = ""
        Dim PunkErrors As String = ""


        Dim PartOk As Boolean = False
        Dim PosOk As Boolean = False
        Dim SizeOK As Boolean = False
        ' Reset on every call so that leftovers from an earlier file never carry over.
        needs = "(),-"


        Dim obr As StreamReader = New StreamReader(filn)
        While obr.Peek() <> -1

            tLine = UCase((WTF.ReadLine(obr, ln, False, False)))
            If tLine = "" Then Continue While

            tCount = WTF.SplitString(tLine, ",")

            If WTF.Aray(0) = "NETLIST" Then NetListOK = True
            If WTF.Aray(0) = "DATA" Then DataOk = True
            If DataOk Then
                If tCount = 3 Then
                    If IsNumeric(WTF.Aray(1)) Then DSetOK = True
                End If
            End If
            If WTF.Aray(0) = "(SYM" Then SymOk = True
            If DataOk Then
                If tCount = 3 Then
                    ' Needs a three-field line whose second field splits on "-" into two numbers
                    ' and whose third field is numeric, e.g. "(SYM,1-1,1"; it only counts after a
                    ' DATA line has been seen.
                    If WTF.GetSplitVals(WTF.Aray(1), FloatLength, FixedLength, "-") _
                        And IsNumeric(FloatLength) And IsNumeric(FixedLength) _
                        And IsNumeric(WTF.Aray(2)) Then
                        PartOk = True
                    End If
                End If
            End If

            If WTF.Aray(0) = "(SIG" Then NetOk = True
            If NetOk Then
                ' Matches a six-field signal line with numeric fourth and fifth fields, e.g.
                ' "(SIG,,N5,1,5,N5".
                If tCount = 6 Then
                    If IsNumeric(WTF.Aray(3)) And IsNumeric(WTF.Aray(4)) Then
                        PosOk = True
                    End If
                End If
            End If

            If WTF.Aray(0) = "PIN" Then PinOk = True
            If PinOk Then
                If tCount = 6 Then
                    ' Matches a six-field pin line such as "PIN,1-1,1,C8,1,2": "1-1" splits into
                    ' numbers, and fields 2, 4 and 5 are numeric.
                    If WTF.GetSplitVals(WTF.Aray(1), FloatLength, FixedLength, "-") _
                        And IsNumeric(FloatLength) And IsNumeric(FixedLength) _
                        And IsNumeric(WTF.Aray(2)) _
                        And IsNumeric(WTF.Aray(4)) And IsNumeric(WTF.Aray(5)) Then
                        SizeOK = True
                    End If
                End If
            End If

            ' Disallowed punctuation is only checked from the first (SYM or (SIG onward, and only
            ' the first offending line is recorded, along with DBA.PunctuationErr at that point.
            If SymOk Or NetOk Then
                If tNetCount = 0 And DBA.HasPuncuation(tLine, "{[""'=:;#*|!^") Then
                    tNetCount = ln
                    PunkErrors = DBA.PunctuationErr
                End If
            End If

            needs = DBA.NeedsPunctuation(tLine, needs)

        End While

        If NetListOK And DataOk And DSetOK And SymOk And PartOk And NetOk And PosOk And PinOk And SizeOK Then
            Type = "Standard"
        End If

        ' Reports the first offending line through ln; otherwise ln keeps whatever value the reads
        ' left in it.
        If tNetCount <> 0 Then
            ln = tNetCount
            DBA.PunctuationErr = PunkErrors
        End If

        obr.Close()
        obr.Dispose()

        Return (Type)
    End Function

    Private Function ReadHeader(ByVal obr As StreamReader, ByRef HeaderErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean

        Dim sBool As Boolean = False
        Dim dBool As Boolean = False
        Dim DrawBool As Boolean = False
        Dim Errors As String = ""
        Dim GetNext As Boolean = True
        Dim Count As Integer = 0

        '(NETLIST,2
        '(DRAWING,EMERGENCY LIGHT,1-1
        'DATA,1,DNUM,
        'DATA,11,DAT,
        'DATA,2,THX,GS,0.125,,,T,,ISO3098B,7,0,0,0,0,0.0000,,,,,,
        'DATE,3,513.0000
        ')

        While obr.Peek() <> -1
            If GetNext Then
                GetNext = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
                PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            End If
            Count = WTF.SplitString(tl, ",")
            ' Only the first field is upper-cased, and the closing test compares the whole line
            ' exactly to ")".
            WTF.Aray(0) = UCase(WTF.Aray(0))
            If WTF.Aray(0) = "(SYM" Then Exit While
            If WTF.Aray(0) = "(SIG" Then Exit While
            If WTF.Aray(0) = "NETLIST" Then sBool = True
            If WTF.Aray(0) = "(DRAWING" Then DrawBool = True
            If tl = ")" Then dBool = True : Exit While

        End While

        If sBool = False Then DBA.AddToET("HIM", 1, True, "H", tl, "NETLIST", Errors, "E")
        If DrawBool = False Then DBA.AddToET("HIM", 1, True, "H", tl, "(DRAWING", Errors, "E")
        If dBool = False Then DBA.AddToET("HIM", 1, True, "H", tl, ")", Errors, "E")

        HeaderErrors = HeaderErrors & Errors


        Return (WTF.ToBool(Errors))
    End Function

    ''' <summary>
    ''' Runs to the end of the file and starts on the (SIG line it was given. tNetCount counts the
    ''' PIN lines under the current net name, so consecutive blocks with the same name add to one
    ''' count.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        '(SIG,,NetName5,1,5,NetName5
        'PIN,1-1,1,C8,1,1     'this is last pin in list
        'PIN,1-1,1,C8,1,2
        Dim Pin As String = ""
        Dim NetName As String = ""
        Dim Errors As String = ""
        Dim NewNet As Boolean = True
        Dim FirstNet As Boolean = True
        Dim SigOk As Boolean = True
        Dim OpenOk As Boolean = False
        Dim LastLine As String = ""
        Dim LastLineNumber As Integer = 0

        Dim AltPin As String = ""
        Dim FirstPin As Boolean = False

        Dim tCount0 As Integer = 0
        Dim tNetCount As Integer = 0

        While obr.Peek() <> -1
            If NewNet Then
                NewNet = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
                PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            End If
            If tl = "" Then Continue While
            tCount0 = WTF.SplitString(tl, ",")
            ' Every line except ")" must contain exactly five commas. Otherwise an entry is logged
            ' and the field array is resized to six so that indexes 2, 3 and 5 below stay in
            ' range.
            If tl.Split(WTF.Comma).Length - 1 <> 5 And tl <> ")" Then
                DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errors, "E")
                WTF.RedimIt(WTF.Aray, 6)
            End If

            WTF.Aray(0) = UCase(WTF.Aray(0))

            ' A new signal line first settles the previous net: no pins makes it an empty net, and
            ' exactly one pin under a changed name gives an informational single-pin entry. A (SIG
            ' that arrives before the previous block's ")" is reported as a missing ")".
            If WTF.Aray(0) = "(SIG" Then
                If SigOk = False Then DBA.AddEmptyNet(NetName, LastLineNumber, LastLine, Errors)
                If tNetCount = 1 And WTF.Aray(2) <> NetName Then
                    DBA.AddToET("SNN", LastLineNumber, True, "N", LastLine, "", Errors, "I")
                End If
                If WTF.Aray(2) <> NetName Then
                    tNetCount = 0
                End If
                NetName = WTF.Aray(2)
                LastLine = tl
                LastLineNumber = LineNo

                FirstPin = True
                OpenOk = True
                SigOk = False
                If FirstNet = False Then
                    DBA.AddToET("PRTBM", LineNo, True, "N", tl, ")", Errors, "E")
                End If
                FirstNet = False
            End If

            If tl = ")" Then
                If OpenOk = False Then
                    DBA.AddToET("PRTBM", LineNo, True, "N", tl, "(SYM", Errors, "E")
                End If
                FirstNet = True
                AltPin = ""
            End If

            ' From "PIN,1-1,1,C8,1,2" the fourth field "C8" goes to UpdateNet as AltPin and the
            ' sixth field "2" as Pin. FirstPin is true only for the first PIN after each (SIG.
            If WTF.Aray(0) = "PIN" Then
                If tCount0 <> 6 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errors, "E")
                    tCount0 = WTF.RedimIt(WTF.Aray, 6)
                End If
                AltPin = WTF.Aray(3)
                Pin = WTF.Aray(5)
                DBA.UpdateNet(NetName, AltPin, True, Pin, LineNo, LastLineNumber, tl, LastLine, FirstPin, Errors)
                FirstPin = False
                SigOk = True
                tNetCount = tNetCount + 1
            End If

        End While
        ' After end of file the last net gets the same single-pin and empty-net checks that a
        ' following (SIG would have triggered.
        If tNetCount = 1 Then
            DBA.AddToET("SNN", LastLineNumber, True, "N", LastLine, "", Errors, "I")
        End If
        If SigOk = False Then
            DBA.AddEmptyNet(NetName, LastLineNumber, LastLine, Errors)
        End If
        NetErrors = NetErrors & Errors
        Return (WTF.ToBool(Errors))
    End Function

    ''' <summary>
    ''' The first pass uses the triggering (SYM line. DATA,1 lines are skipped, DATA,2 names the
    ''' part, and DATA,3 attaches a package to the most recent DATA,2 name in the same block; Compo
    ''' is cleared at each (SYM and ")", so a DATA,3 that comes first attaches to an empty name.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        '(SYM,1-1,1
        'DATA,1,GND3
        'DATA,2,C8G
        'DATA,3,CAPC0603                             
        'DATA,1,GND3:3
        'DATA,1,1
        'DATA,1,C8G:1
        Dim tCount As Integer = 0
        Dim Compo As String = ""
        Dim Errors As String = ""
        Dim GetNext As Boolean = True
        Dim NewComp As Boolean = True
        Dim PkgStarts As Boolean = False

        While obr.Peek() <> -1
            If GetNext Then
                GetNext = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
                PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            End If
            If tl = "" Then Continue While
            tCount = WTF.SplitString(tl, ",")
            WTF.Aray(0) = UCase(WTF.Aray(0))
            ' Leaves tl holding the (SIG line so that LoadWireList hands it straight to ReadNets,
            ' and skips the end-of-file entry below.
            If WTF.Aray(0) = "(SIG" Then GoTo NetsFound
            If WTF.Aray(0) = "(SYM" Then
                Compo = ""
                PkgStarts = True
                If tCount <> 3 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", Errors, "E")
                If NewComp = False Then DBA.AddToET("PRTBM", LineNo, True, "C", tl, ")", Errors, "E")
                NewComp = False
            End If


            If tl = ")" Then
                If PkgStarts = False Then
                    DBA.AddToET("PRTBM", LineNo, True, "C", tl, "(SYM", Errors, "E")
                End If
                NewComp = True
                Compo = ""
            End If
            If WTF.Aray(0) = "DATA" Then
                If WTF.Aray(1) = "1" Then Continue While
                If tCount <> 3 Then
                    DBA.AddToET("PCE", LineNo, True, "C", tl, "", Errors, "E")
                    tCount = WTF.RedimIt(WTF.Aray, 3)
                End If
                If WTF.Aray(1) = "2" Then
                    Compo = WTF.Aray(2)
                    DBA.UpdateComponent(Compo, False, "", False, "", False, "", False, "", LineNo, tl, True, Errors)
                End If
                If WTF.Aray(1) = "3" Then
                    DBA.AddComponentValue(False, Compo, "Pkg", True, WTF.Aray(2), LineNo, True, "C", tl, Errors)
                End If
            End If
        End While
        ' Reached only when the file ends without any (SIG line.
        DBA.AddToET("EOFE", LineNo, True, "C", "", "", Errors, "C")
NetsFound:
        PartErrors = PartErrors & Errors
        Return (WTF.ToBool(Errors))
    End Function
End Class
