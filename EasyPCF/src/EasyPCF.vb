' Reads and writes a text wire list of component lines, such as R1 "10K" "0805", followed by
' blocks that start with a Net "name" header and list Ref.Pin lines. Saving walks the part and net
' arrays held in DBA and writes them through WTF, with one line counter shared across both
' sections. Loading first scans the whole file in GetFileType to classify it and find punctuation
' problems. Only if that scan passes does it read with ReadParts, which hands over to ReadNets at
' the first NET line. Error texts gathered along the way are passed to DBA.SaveEnd or DBA.LoadEnd.
#Region " Imports "

Imports DBArrays.DBArrays
Imports WTFunctions
Imports System.IO

#End Region
Public Class EasyPCF
#Region " Variables "

    ''' <summary>
    ''' Helper object for line reading, writing and splitting; its Aray array holds the cells of the
    ''' last split, and several methods here read it straight after calling SplitString. It must be
    ''' set through SetWTF before any save or load, since no method checks it for Nothing.
    ''' </summary>
    Private WTF As Functions
    ''' <summary>
    ''' Part, net and error store; it must be set through SetDB before any save or load.
    ''' </summary>
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation the file must contain, a double quote and a period. GetFileType resets it to
    ''' this value and then passes it through DBA.NeedsPunctuation line by line, and LoadWireList
    ''' treats anything left in it as a format error.
    ''' </summary>
    Private needs As String = Chr(34) + "."

#End Region

#Region " Public Functions for access "

    ''' <summary>
    ''' Has no Return statement, so it always returns the Boolean default of False.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As Functions) As Boolean
        WTF = WTFX
    End Function


#End Region

#Region "Saving/Writing Parts and Nets to a Wire List file: SaveWireList(ByVal filn As String)"

    '********************************************************************************************************************'
    '* Test each alphanumeric character. If the alphanumeric character is a number then move to the net part. Otherwise *'
    '* stay with the Parts (chips).                                                                                     *'
    '* The wire list file contains alphanumeric values that identify the parts (U1, U2, R1, R2, etc.) and their nets    *'
    '* (Co1.a, U3.a, U4.5, U5.b, R1.1, R2.2, R3.3, etc.) The alphanumeric character is broken into two parts.           *'
    '* The first part is the chip's reference number (U1, U2, R1, R2) and the second part is its net's name (.a, .5)    *'
    '* and they can be recognized by identifying the period (.). If the alphanumeric value has a period then the        *'
    '* second part of the alphanumeric value must be its net's name. Otherwise, stay with the Parts (chips).            *'
    '********************************************************************************************************************'

    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String,
                            ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String,
                            ByRef ProjectName As String)

        ' Starts at 1 and is passed ByRef to both writers, so net lines are numbered on from where
        ' the component lines ended.
        Dim ln As Integer
        Dim OK2Cont As Boolean
        Dim FilUse As StreamWriter
        Dim Scur As String = ""
        Dim X As Boolean = False
        Dim P As Boolean = False

        ln = 1
        FilUse = New StreamWriter(filn)

        ' DSO selects the sorted arrays, and WriteComponents then takes part and package from the
        ' array entries instead of doing a cross-reference lookup.
        If DBA.DSO Then
            X = WriteComponents(FilUse, ln, PartErrors, DBA.SortedParts)
            P = WriteNets(FilUse, ln, NetErrors, DBA.SortedNets)
        Else
            X = WriteComponents(FilUse, ln, PartErrors, DBA.Parts)
            P = WriteNets(FilUse, ln, NetErrors, DBA.Nets)
        End If
        ' The file is closed before SaveEnd, so SaveEnd sees the finished file and both error
        ' flags.
        FilUse.Close()
        FilUse.Dispose()

        'last step write down Part/Net Information for this file
        DBA.SaveEnd(X, PartHdr, PartErrors, True, "", "", P, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer,
                                     ByRef PartErrors As String, ByRef ARAP() As Part) As Boolean
        Dim tline As String = ""
        Dim ss3 As String = ""
        Dim myPrt, myPkg, chkHdr As String

        myPrt = ""
        myPkg = ""
        chkHdr = ""

        ' The loop stops at UBound - 1, so the array's final slot is not written.
        For k As Integer = 0 To (UBound(ARAP) - 1)
            If DBA.DSO Then
                DBA.XPart = ARAP(k).Part
                DBA.XPkg = ARAP(k).Package
            Else
                ' XPart and XPkg are read from DBA right after this call.
                DBA.GetXrefFromEDWin(ARAP(k).XRefID, ARAP(k).Value, ARAP(k).CompType)
            End If

            ' A blank part or package falls back to the EasyPC default from GetDefault. ChkOutVal
            ' below gets both the raw DBA value and the value actually written.
            If DBA.XPart = "" Then
                chkHdr = DBA.GetDefault("EasyPC", "Part")
            Else
                chkHdr = DBA.XPart
            End If

            If DBA.XPkg = "" Then
                myPkg = DBA.GetDefault("EasyPC", "Pkg")
            Else
                myPkg = DBA.XPkg
            End If

            ' For example, component R1 with part 10K and package 0805 gives the line: R1 "10K"
            ' "0805".
            tline = ARAP(k).Component & " " & Chr(34) & chkHdr & Chr(34) & " " & Chr(34) & myPkg & Chr(34)
            DBA.ChkOutVal("C", ARAP(k).Component, LineNo, True, "C", tline, ss3)
            DBA.ChkOutVal("PRT", DBA.XPart, chkHdr, LineNo, True, "C", tline, ss3)
            DBA.ChkOutVal("PKG", DBA.XPkg, myPkg, LineNo, True, "C", tline, ss3)
            WTF.WriteLine(obw, LineNo, tline)

        Next

        ' ss3 gathers every message ChkOutVal added for this section; it is appended to the
        ' caller's text and also decides the return value.
        PartErrors &= ss3
        Return WTF.ToBool(ss3)
    End Function

    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer,
                               ByRef NetErrors As String, ByRef ARAN() As Net) As Boolean
        Dim tline As String = ""
        Dim LastNet As String = ""
        Dim sp4 As String = ""
        Dim ss4 As String = ""
        Dim netlen As Integer = 0

        For k As Integer = 0 To (UBound(ARAN) - 1)
            'New Net
            sp4 = DBA.GetPin(k, ARAN)

            ' A header is written only when the net name changes, preceded by a blank separator
            ' line. With DDEN set, a new net whose entry is empty gets no header, and LastNet
            ' keeps the previous name.
            If LastNet <> ARAN(k).Net Then
                If Not (DBA.IsEmptyNet(ARAN(k).Component, sp4, k, ARAN) And DBA.DDEN) Then
                    tline = ""
                    WTF.WriteLine(obw, LineNo, tline)
                    LastNet = ARAN(k).Net
                    tline = "Net " & Chr(34) & ARAN(k).Net & Chr(34)
                    WTF.WriteLine(obw, LineNo, tline)
                End If
            End If

            ' An empty net is skipped entirely when DDEN is set. Otherwise it is logged as EN
            ' against LineNo - 1 and the net name in LastNet, and no pin line is written.
            If DBA.IsEmptyNet(ARAN(k).Component, sp4, k, ARAN) Then
                If DBA.DDEN = True Then Continue For
                DBA.AddToET("EN", LineNo - 1, True, "N", "", LastNet, ss4, "I")
            Else
                '...write the net
                tline = ARAN(k).Component & "." & sp4
                ' A pin line has the form Ref.Pin, for example U3.5.
                DBA.ChkOutVal("C", ARAN(k).Component, LineNo, True, "N", tline, ss4)
                DBA.ChkOutVal("PIN", sp4, LineNo, True, "N", tline, ss4)
                WTF.WriteLine(obw, LineNo, tline)
            End If
        Next

        NetErrors &= ss4
        Return WTF.ToBool(ss4)
    End Function

#End Region

#Region "Open Wire List file: LoadWireList(ByVal filn As String)"

    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String,
                            ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String,
                            ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim LineData As String
        Dim NoError As Boolean
        Dim FileType As String
        Dim LineNo As Integer
        Dim PartsDone As Boolean
        Dim NetsDone As Boolean
        Dim sr As StreamReader
        Dim EmptyFile As Boolean
        Dim HPos As Integer

        'Exit if doesn't exsit
        If Not File.Exists(filn) Then Exit Sub
        NoError = False
        LineData = ""
        HPos = 0
        LineNo = 0
        PartsDone = False
        NetsDone = False
        ' This reader is opened before GetFileType, which opens and closes its own second reader
        ' on the same path.
        sr = New StreamReader(filn)

        ' This scans the whole file. It sets needs and DBA.PunctuationErr, and it advances LineNo,
        ' or moves it to the first line with bad punctuation.
        FileType = GetFileType(filn, LineNo)

        ' A file that is not recognised as Standard, or still lacks a quote or period, is not read
        ' any further.
        If FileType = "" Or needs <> "" Then
            'If Header is wrong then read no more
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")

            If needs <> "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", LineData, needs, HeaderErrors, "C")
            End If

        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", LineNo, True, "F", LineData, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' Reset because GetFileType advanced the counter while scanning.
            LineNo = 0
            Do While sr.Peek <> -1
                LineData = WTF.ReadLine(sr, LineNo, True, False)

                If LineData = " " Then Continue Do
                '...Controls what parts we are reading
                PartsDone = ReadParts(sr, PartErrors, LineNo, LineData)
                HPos = WTF.SplitString(LineData, " ")
                '...Controls what nets we are reading
                If UCase(WTF.Aray(0)) = "NET" Then NetsDone = ReadNets(sr, NetErrors, LineNo, LineData)
            Loop
        End If
        sr.Close()
        sr.Dispose()

        'last step write down Part/Net Information for this file
        DBA.LoadEnd(True, "", "", PartsDone, PartHdr, PartErrors, True, "", "", NetsDone, NetHdr,
            NetErrors, True, "", "", 0, "()", 0, "", WireListFile, filn, True)

    End Sub
#End Region

#Region "Check File Type: GetFileType(ByVal filn As String) As String"

    ''' <summary>
    ''' Uppercases each non-blank line and sets flags that stay on once set. A component line needs
    ''' 3 cells and 4 quotes. A NET first cell must appear. After NET, there must be a 2-cell line
    ''' with 2 quotes and a 1-cell line with one period. The file is "Standard" only when all four
    ''' are seen. OldFormat is never set here, so it does not block the result.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        'Figures out what kind of Wire List file and
        'return a code of: Standard, ... (future parts)
        Dim xFileLine As String = ""
        Dim LineData As String = ""
        Dim CompDes As Boolean = False
        Dim SColumn As Boolean = False
        Dim NetName As Boolean = False
        Dim PinName As Boolean = False
        Dim OldFormat As Boolean = False
        Dim ColCount As Integer = 0
        Dim PuncLine As Integer = 0
        Dim PuncErr As String = ""
        Dim sr As New StreamReader(filn)
        needs = Chr(34) + "."

        Do While sr.Peek <> -1
            LineData = UCase(WTF.ReadLine(sr, ln, False, False))
            If LineData = "" Then Continue Do

            ColCount = WTF.SplitString(LineData, " ")

            'Basic data partern of file cells
            If ColCount = 3 And
                LineData.Split(WTF.Quote).Length - 1 = 4 Then CompDes = True
            If WTF.Aray(0) = "NET" Then SColumn = True
            If SColumn And ColCount = 2 And
                LineData.Split(WTF.Quote).Length - 1 = 2 Then NetName = True
            If Not PinName And SColumn Then
                If ColCount = 1 And LineData.Split(WTF.Period).Length - 1 = 1 Then PinName = True
            End If

            ' Only the first line with any of these characters is kept. Its message is saved here
            ' and written back after the loop, so the reported error and line number belong to
            ' that first line.
            If PuncLine = 0 And DBA.HasPuncuation(LineData, "({['=,:;#*|!^") Then ' This is a catch all
                'For errors that don't have a specific error message
                PuncLine = ln
                PuncErr = DBA.PunctuationErr
            End If

            needs = DBA.NeedsPunctuation(LineData, needs)

        Loop

        If CompDes And SColumn And NetName And PinName And OldFormat = False Then
            xFileLine = "Standard"
        End If

        ' ln becomes the line of the first bad punctuation, which LoadWireList then reports with
        ' IFFP.
        If PuncLine <> 0 Then
            ln = PuncLine
            DBA.PunctuationErr = PuncErr
        End If
        sr.Close()
        sr.Dispose()
        Return xFileLine
    End Function

#End Region

#Region "Reading and Processing Parts & Nets"
    Private Function ReadParts(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer,
                               ByRef tl As String) As Boolean

        Dim RefNode As String = ""
        Dim MyVal As String = ""
        Dim MyPkg As String = ""
        Dim First As Boolean = True
        Dim TValue As Boolean = False
        Dim TPkg As Boolean = False
        Dim BadVal As Boolean = False
        Dim BadPkg As Boolean = False
        Dim ColCnt As Integer = 0
        Dim xx As String = ""
        Dim TmpList As Integer = 0

        Do While obr.Peek <> -1
            ' The first pass uses the line the caller already read, passed in through tl, so no
            ' line is lost.
            If First Then
                First = False
            Else
                tl = WTF.ReadLine(obr, LineNo, False, False)
            End If

            If tl = "" Then Continue Do

            TmpList = WTF.SplitString(tl, " ", False, False, WTF.Aray)
            ' The NET line is left in tl, the ByRef argument, so the caller can hand it to
            ' ReadNets.
            If UCase(WTF.Aray(0)) = "NET" Then Exit Do

            ' A line with the wrong cell count is logged as PCE but still processed after being
            ' padded to three cells, so it is still passed to AddComponent.
            If TmpList <> 3 Then
                'Wrong number of cells, listed as error
                DBA.AddToET("PCE", LineNo, True, "C", tl, "", xx, "E")
                'Then pad the missing values
                TmpList = WTF.RedimIt(WTF.Aray, 3)
            End If

            'Read the data
            RefNode = WTF.Aray(0)
            MyVal = WTF.Aray(1)
            MyPkg = WTF.Aray(2)

            ' A quote in the reference cell is logged as CNM and the reference is cleared before
            ' the component is added.
            If InStr(RefNode, Chr(34)) > 0 Then
                DBA.AddToET("CNM", LineNo, True, "C", tl, "", xx, "E")
                RefNode = ""
            End If

            ' The number of quotes is the number of split pieces minus one, so "10K" gives 2. A
            ' value such as 10K" gives 1 and is logged as PRTBM before the quotes are trimmed.
            ColCnt = MyVal.Split(WTF.Quote).Length - 1
            If ColCnt <> 2 Then
                DBA.AddToET("PRTBM", LineNo, True, "C", MyVal, Chr(34), xx, "E")
            End If

            MyVal = WTF.TrimIt(MyVal, Chr(34))


            ColCnt = MyPkg.Split(WTF.Quote).Length - 1
            If ColCnt <> 2 Then
                DBA.AddToET("PKGBM", LineNo, True, "C", MyPkg, Chr(34), xx, "E")
            End If

            MyPkg = WTF.TrimIt(MyPkg, Chr(34))

            DBA.AddComponent(RefNode, True, MyVal, True, MyPkg,
                             False, "", False, "", LineNo, tl, True, xx)
        Loop

        PartErrors &= xx
        Return WTF.ToBool(xx)
    End Function

    ''' <summary>
    ''' Tracks the current net header. NetSp records whether the net has any pins and OneOfPin
    ''' counts them, so the previous net can be checked when the next header or the end of the file
    ''' arrives.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer,
                              ByRef tl As String) As Boolean
        Dim Pin As String = ""
        Dim CurNet As String = ""
        Dim TmpNet As String = ""
        Dim First As Boolean = True
        ' Starts True so that the first header does not record an empty net before any net exists.
        Dim NetSp As Boolean = True
        Dim RefNode As String = ""
        Dim ColCnt As Integer = 0
        Dim TmpStart As String = ""
        Dim TmpLine As Integer = 0
        Dim TmpNetRefLn As Boolean = False
        Dim PinListCnt As Integer = 0
        Dim OneOfPin As Integer = 0

        Do While obr.Peek <> -1
            If First Then
                First = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
            End If

            If tl = "" Then Continue Do

            PinListCnt = WTF.SplitString(tl, " ", False, True, WTF.Aray)
            ' Pads to two cells so that Aray(1) can be read for a header line that has no name.
            PinListCnt = WTF.RedimIt(WTF.Aray, 2)

            ColCnt = InStr(WTF.Aray(0), Chr(34))
            ' A quote in the first cell is logged as PM, and CurNet is cleared. Pins that follow
            ' are then added under an empty net name until the next header.
            If ColCnt > 0 Then
                DBA.AddToET("PM", LineNo, True, "N", tl, "Net", TmpNet, "E")
                CurNet = ""
                Continue Do
            Else
                If UCase(Trim(WTF.Aray(0))) = "NET" Then
                    ' The previous net had a header but no pins, so it is recorded as empty using
                    ' its saved name, line and text.
                    If Not NetSp Then
                        DBA.AddEmptyNet(CurNet, TmpLine, TmpStart, TmpNet)
                    End If
                    NetSp = False
                    ' A net with exactly one pin is logged as SNN, an information entry, against
                    ' its header line. For example, Net "GND" followed only by U1.7.
                    If OneOfPin = 1 Then DBA.AddToET("SNN", TmpLine, True, "N", TmpStart, "", TmpNet, "I")
                    CurNet = WTF.Aray(1)
                    TmpStart = tl
                    TmpLine = LineNo
                    ' Marks the next pin as the first one after this header; it is cleared after
                    ' one AddNet.
                    TmpNetRefLn = True
                    OneOfPin = 0

                    ColCnt = CurNet.Split(WTF.Quote).Length - 1
                    If ColCnt <> 2 Then DBA.AddToET("NETBM", LineNo, True, "N", CurNet, Chr(34), TmpNet, "E")
                    CurNet = WTF.TrimIt(CurNet, Chr(34))
                    Continue Do
                Else
                    ' For example, U3.5 splits into reference U3 and pin 5. A line with no period
                    ' is logged as NODEMM.
                    If WTF.GetSplitVals(tl, RefNode, Pin, ".") Then
                        NetSp = True
                        DBA.AddNet(CurNet, RefNode, Pin, LineNo, TmpLine, tl, TmpStart, TmpNetRefLn, TmpNet)
                        TmpNetRefLn = False
                        OneOfPin += 1
                    Else
                        DBA.AddToET("NODEMM", LineNo, True, "N", tl, ".", TmpNet, "E")
                    End If
                End If
            End If
        Loop

        ' The last net has no following header to trigger these checks, so they are repeated here.
        If OneOfPin = 1 Then DBA.AddToET("SNN", TmpLine, True, "N", TmpStart, "", TmpNet, "I")
        If Not NetSp Then DBA.AddEmptyNet(CurNet, TmpLine, TmpStart, TmpNet)

        NetErrors &= TmpNet

        Return WTF.ToBool(TmpNet)
    End Function
#End Region

End Class
