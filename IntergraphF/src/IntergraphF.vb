' Writes and reads a wire list made of a "%PART" section, a "%NET" section and a closing "$" line.
' The save path writes both sections in that order from the DBArrays part and net arrays. It then
' hands the outcome to DBA.SaveEnd. The load path first scans the whole file in GetFileType, which
' checks its shape and required punctuation through the shared needs field. It then dispatches
' each section to ReadParts or ReadNets, and each section reader hands back the line that ended
' it. SetDB and SetWTF must be called first, because every method goes through DBA and WTF.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports WTFunctions.Functions
Imports DBArrays.DBArrays

Public Class IntergraphF
    Private WTF As WTFunctions.Functions, DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Holds the punctuation still to be found. GetFileType narrows it line by line through
    ''' DBA.NeedsPunctuation, and LoadWireList reports whatever is left as missing.
    ''' </summary>
    Dim needs As String

    Public Sub New()
        needs = "%-$"
    End Sub
    Public Function SetDB(DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    Public Function SetWTF(WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' ln passes ByRef through every writer, so line numbers in error records keep counting across
    ''' both sections. DBA.DSO picks the sorted arrays over the unsorted ones. ProjectNum and
    ''' ProjectMod always reach SaveEnd empty.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String,
                            ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim s As String = ""
        Dim PartOK As Boolean = False
        Dim NetOK As Boolean = False
        Dim ln As Integer = 1 'Totally new file the file is always 1 line long when starting.
        Dim objw As New Global.System.IO.StreamWriter(filn)
        Dim enp As String = ""
        Dim Hdr As String = ""
        Dim ProjectNum As String = ""
        Dim ProjectMod As String = ""

        s = "%PART"
        Call WTF.WriteLine(objw, ln, s)

        If DBA.DSO Then
            PartOK = WriteComponents(objw, ln, PartErrors, DBA.SortedParts)
        Else
            PartOK = WriteComponents(objw, ln, PartErrors, DBA.Parts)
        End If

        s = "%NET"
        Call WTF.WriteLine(objw, ln, s)

        If DBA.DSO Then
            NetOK = WriteNets(objw, ln, NetErrors, DBA.SortedNets)
        Else
            NetOK = WriteNets(objw, ln, NetErrors, DBA.Nets)
        End If

        s = "$"
        Call WTF.WriteLine(objw, ln, s)
        ' Closing the writer flushes the file before SaveEnd is given its name.
        objw.Close()
        objw.Dispose()
        Call DBA.SaveEnd(PartOK, PartHdr, PartErrors, True, ProjectNum, ProjectMod, NetOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Makes two passes over the parts. The first finds the column width and the second writes one
    ''' line per part: the padded part number, then the component. Each line is checked before it is
    ''' written.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim s As String = "" 'For storing a component string.
        Dim Err As String = ""
        Dim MaxPartNo As Integer = 0 'stands for the most characters of the parts nunber for a particular wire list and used for formating.

        ' When DSO is off, XPart is read back after GetXrefFromEDWin, so the width comes from
        ' whatever that call leaves in DBA.XPart.
        For ComponentIndex As Integer = 0 To UBound(ARAP) - 1 'Goes through all the parts and find the greatest MaxPartNo
            If DBA.DSO Then
                DBA.XPart = ARAP(ComponentIndex).Part
            Else
                DBA.GetXrefFromEDWin(ARAP(ComponentIndex).XRefID, ARAP(ComponentIndex).Value, ARAP(ComponentIndex).CompType)
            End If
            If Len(DBA.XPart) > MaxPartNo Then MaxPartNo = Len(DBA.XPart)
        Next
        ' The part column is at least 17 wide: if the longest part is "R100" (4), the width is 17,
        ' and a 20-character part makes it 20.
        If MaxPartNo < 17 Then MaxPartNo = 17

        For Cmp As Integer = 0 To UBound(ARAP) - 1 'Writes out all of the part to the wire list
            If DBA.DSO Then
                DBA.XPart = ARAP(Cmp).Part
            Else
                DBA.GetXrefFromEDWin(ARAP(Cmp).XRefID, ARAP(Cmp).Value, ARAP(Cmp).CompType)
            End If
            ' An empty part is written as "NONE", which always fits because the width is never
            ' below 17.
            If DBA.XPart = "" Then
                DBA.XPart = "NONE"
            End If
            s = WTF.PadRight(DBA.XPart, MaxPartNo) & ARAP(Cmp).Component
            DBA.ChkOutVal("PRT", DBA.XPart, LineNo, True, "C", s, Err)
            DBA.ChkOutVal("C", ARAP(Cmp).Component, LineNo, True, "C", s, Err)

            Call WTF.WriteLine(obw, LineNo, s)
        Next
        PartErrors &= Err
        ' The returned flag is WTF.ToBool of this section's errors only, while PartErrors keeps
        ' accumulating across calls.
        Return WTF.ToBool(Err)
    End Function
    ''' <summary>
    ''' Groups consecutive records sharing a Net name onto one line. Each line starts with the net
    ''' name in a fixed-width field and is followed by "Comp-Pin " entries. Long nets wrap onto "*"
    ''' continuation lines.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim Msg As String = ""
        Dim CurrentNet As String = ""
        Dim FirstLine As Boolean = True
        Dim Err As String = ""
        Dim MaxNetLen As Integer = 0
        Dim LinePos As Integer = 0
        Dim Pin As String = ""
        Dim CompPin As String = ""
        Dim Empty As Boolean
        Dim CurLine As String = ""
        Dim EmptyNet As Boolean
        Dim j As Boolean

        For NetIndex As Integer = 0 To UBound(ARAN) - 1
            If Len(ARAN(NetIndex).Net) > MaxNetLen Then MaxNetLen = Len(ARAN(NetIndex).Net)
        Next
        ' Width is the longest net name, at least 8, plus 2: "GND" gives 10 and a 14-character
        ' name gives 16.
        If MaxNetLen < 8 Then MaxNetLen = 8
        MaxNetLen += 2
        For WriteNetIndex = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(WriteNetIndex, ARAN)
            If Not CurrentNet = ARAN(WriteNetIndex).Net Then 'On a new net, write out the old net and set up for the new net.
                CurrentNet = ARAN(WriteNetIndex).Net
                LinePos = 0
                EmptyNet = DBA.IsEmptyNet(ARAN(WriteNetIndex).Component, Pin, WriteNetIndex, ARAN)
                If EmptyNet Then
                    ' With DDEN set, the first record of an empty net is skipped: no error is
                    ' recorded and no new line is started.
                    If DBA.DDEN Then
                        GoTo NextNet
                    ElseIf FirstLine Then
                        DBA.AddToET("EN", LineNo, True, "N", "", CurrentNet, Err, "I")
                    Else
                        ' After the first record the previous net's line is still pending in
                        ' CurLine, so the empty net's own line is reported one further on.
                        DBA.AddToET("EN", LineNo + 1, True, "N", "", CurrentNet, Err, "I")
                    End If
                End If

                ' The previous net's line is only written once a new net appears. Trim drops the
                ' trailing space left by the last entry.
                If Not CurLine = "" Then 'on a new line as the current net is not the last one, write out the old net line and then set up for th next net line.
                    CurLine = Trim(CurLine)
                    Call WTF.WriteLine(obw, LineNo, CurLine)
                End If
                ' Pads or cuts the net name to exactly MaxNetLen characters so entries start in
                ' the same column.
                CurLine = WTF.LeftStr(CurrentNet & Space(MaxNetLen), MaxNetLen)
            End If

            ' A record with neither component nor pin adds only a space, not "-".
            If ARAN(WriteNetIndex).Component = "" And ARAN(WriteNetIndex).Pin = "" Then 'Empty net.
                CurLine &= " "
            Else
                CurLine = CurLine & ARAN(WriteNetIndex).Component & "-" & Pin & " "
            End If

            Call DBA.CheckCP(ARAN(WriteNetIndex).Component, Pin, WriteNetIndex, LineNo, CurLine, Err, ARAN)
            LinePos += 1
            ' After 7 entries the line is written, but only if the next record continues this net.
            ' Otherwise the new-net branch flushes it.
            If LinePos = 7 And ARAN(WriteNetIndex + 1).Net = ARAN(WriteNetIndex).Net Then
                CurLine = Trim(CurLine)
                Call WTF.WriteLine(obw, LineNo, CurLine)
                ' "*" plus MaxNetLen - 1 spaces keeps continuation entries aligned under the first
                ' line's entries.
                CurLine = "*" & Space(MaxNetLen - 1)
                LinePos = 0
            End If
NextNet:
            FirstLine = False
        Next
        If Not CurLine = "" Then 'If CurLine contains anything then write us the last line.
            CurLine = Trim(CurLine)
            Call WTF.WriteLine(obw, LineNo, CurLine)
        End If

        NetErrors &= Err
        Return WTF.ToBool(Err)
    End Function
    ''' <summary>
    ''' Returns silently if the file is missing; otherwise it always ends in DBA.LoadEnd. Parsing
    ''' only happens when GetFileType returns a type, every needed punctuation mark was seen, and no
    ''' forbidden punctuation was flagged.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String,
                            ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String,
                            ByRef ProjectName As String)
        Dim TempLine As String = ""
        Dim TargetType As String = ""
        Dim ln As Integer = 0
        Dim NetHeader As Boolean = False
        Dim ComponentHdr As Boolean = False
        Dim NetwHdr As Boolean = False
        Dim NetwEnd As Boolean = False
        Dim obr As StreamReader
        Dim Hdr As String = ""
        Dim ProjectNum As String = ""
        Dim ProjectMod As String = ""
        Dim ValNeeded As String = ""

        If Not File.Exists(filn) Then
            Exit Sub
        End If
        obr = New StreamReader(filn)
        ' Must be reset before GetFileType, because that scan consumes it and leaves only what was
        ' not found.
        needs = "%-$"
        TargetType = GetFileType(filn, ln)
        ' On any rejection nothing is read, so NetwEnd stays False and the missing "$" error below
        ' is also recorded.
        If TargetType = "" Or Not needs = "" Then
            Call DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If Not needs = "" Then
                Call DBA.AddToET("IFFN", ln, True, "F", TempLine, needs, HeaderErrors, "C")
            End If
        ElseIf Not DBA.PunctuationErr = "" Then
            Call DBA.AddToET("IFFP", ln, True, "F", TempLine, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' Restarts numbering because GetFileType advanced ln while scanning.
            ln = 0
            Do While obr.Peek <> -1
                TempLine = WTF.ReadLine(obr, ln, True, False)
                If TempLine = "" Then
                Else
                    ' These checks are separate Ifs, not ElseIf. ReadParts stops on and returns
                    ' the "%NET" line through TempLine, so the next check starts ReadNets at once.
                    ' ReadNets likewise returns "$", which sets NetwEnd.
                    If Trim(UCase(TempLine)) = "%PART" Then
                        ComponentHdr = ReadParts(obr, PartErrors, ln, TempLine)
                    End If
                    If Trim(UCase(TempLine)) = "%NET" Then
                        NetHeader = True
                        NetwHdr = ReadNets(obr, NetErrors, ln, TempLine)
                    End If
                    If Trim(TempLine) = "$" Then
                        NetwEnd = True
                    End If
                End If
            Loop
        End If
        If Not NetwEnd Then
            Call DBA.AddToET("EOFM", ln, True, "E", TempLine, "$", EndErrors, "E")
        End If
        obr.Close()
        obr.Dispose()
        Call DBA.LoadEnd(True, Header, HeaderErrors, ComponentHdr, PartHdr, PartErrors, True, ValNeeded, "", NetwHdr, NetHdr, NetErrors, NetwEnd, EndHdr, EndErrors, 0,
                         "", 0, "", WireListFile, filn, True)

    End Sub
    ''' <summary>
    ''' Reads the whole file upper-cased and returns "Standard" only if it saw a "%NET" line, a "$"
    ''' line and at least one net-like line. Otherwise it returns an empty string. Through ln it
    ''' reports the first line with forbidden punctuation, or else the last line read.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim TempLine As String = ""
        Dim val As String = ""
        Dim NetHeader As Boolean = False
        Dim NumOfParams As Integer
        Dim NetTrailer As Boolean = False
        Dim TestChar As Integer = 0 'The number of the char in a string from the value of val to be tested.
        Dim NetError As Boolean = False
        Dim BadPunct As Boolean = False
        Dim ob As StreamReader
        Dim miss As Boolean = False
        Dim npe As Integer = 0
        Dim pee As String = ""
        Dim Extension As String = ""

        ob = New StreamReader(filn)
        Do While ob.Peek <> -1
            TempLine = UCase(WTF.ReadLine(ob, ln, False, False))
            NumOfParams = WTF.SplitString(TempLine, " ")
            If TempLine = "" Then
            Else
                If TempLine = "%NET" Then
                    NetHeader = True
                End If
                ' A net-like line has more than one field and one fewer split piece than fields.
                ' For example, "N1 U1-1 U2-3" has 3 fields and splits into 3 pieces on a hyphen
                ' separator, so 2 = 2.
                If NumOfParams > 1 AndAlso TempLine.Split(WTF.Hyphen).Length - 1 = NumOfParams - 1 Then
                    NetError = True 'This does not have to beat % sign at the beginning of the header, but needs to have the - in it.
                End If
                If TempLine = "$" Then
                    NetTrailer = True
                End If
                ' VB And does not short-circuit, so HasPuncuation still runs on every line and can
                ' overwrite PunctuationErr. Only the first hit is saved in npe and pee.
                If npe = 0 And DBA.HasPuncuation(TempLine, "({[,""'=,:;#|!^") Then
                    npe = ln
                    pee = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(TempLine, needs)
            End If
        Loop
        If NetHeader = True And NetError = True And NetTrailer = True Then Extension = "Standard"

        ' Restores the first punctuation error's line and text over anything later lines left
        ' behind.
        If Not npe = 0 Then
            ln = npe
            DBA.PunctuationErr = pee
        End If

        ob.Close()
        ob.Dispose()
        Return Extension
    End Function
    ''' <summary>
    ''' Reads "part component" lines until "%NET", which is returned through tl. Hitting the end of
    ''' the file instead records EOFE.
    ''' </summary>
    Private Function ReadParts(ByRef obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Parts As String = ""
        Dim Part As String = ""
        Dim Err As String = ""
        Dim ErrorNum As Integer = 0

        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then
            ElseIf Trim(UCase(tl)) = "%NET" Then
                GoTo PartsDone
            Else
                ErrorNum = WTF.SplitString(tl, " ")
                ' A line without exactly two space-separated fields is reported. Aray is then
                ' resized to two so indexes 0 and 1 still exist.
                If ErrorNum <> 2 Then
                    Call DBA.AddToET("PCE", LineNo, True, "C", tl, "", Err, "E")
                    ErrorNum = WTF.RedimIt(WTF.Aray, 2)
                End If
                Parts = WTF.Aray(0)
                Part = WTF.Aray(1)
                Call DBA.AddComponent(Part, True, Parts, False, "", False, "", False, "", LineNo, tl, True, Err)
            End If
        Loop
        Call DBA.AddToET("EOFE", LineNo, True, "C", tl, "", Err, "C")
PartsDone:
        PartErrors &= Err
        Return WTF.ToBool(Err)
    End Function
    ''' <summary>
    ''' Reads net lines until a line that is exactly "$", which is returned through tl. Lines
    ''' starting with "*" add more pins to the current net.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Line As String = ""
        Dim Net As String = ""
        Dim PadEntry As Integer = 0
        Dim Comp As String = ""
        Dim PinComp As String = ""
        Dim Pin As String = ""
        Dim LinePos As Integer = 0
        Dim CurrentNet As String = ""
        Dim NetLineNo As Integer = 0
        Dim ErrorNum As String = ""
        Dim Err As String = ""
        Dim SingleNet As String = ""
        Dim NumOfTotalItems As Integer = 0
        Dim PinStarted As Boolean = False
        Dim Badnet As Boolean = False
        Dim Extension As String = ""
        Dim TotalPinNo As Integer = 0

        Do While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "$" Then
                Exit Do
            ElseIf Trim(tl) = "" Then
            Else
                NumOfTotalItems = WTF.SplitString(tl, " ")
                ' A line not starting with "*" opens a new net. Comp takes its first field while
                ' CurrentNet keeps the whole line.
                If Not WTF.LeftStr(tl, 1) = "*" Then
                    ' The net just closed had exactly one pin, so it is reported as an
                    ' informational error against its own starting line.
                    If TotalPinNo = 1 Then Call DBA.AddToET("SNN", NetLineNo, True, "N", CurrentNet, "", Err, "I")
                    Comp = WTF.Aray(0)
                    CurrentNet = tl 'sets the current net to the most recent net.
                    NetLineNo = LineNo 'records where the net is found
                    PinStarted = True
                    TotalPinNo = 0
                    PadEntry = InStr(Comp, "-")

                    If PadEntry > 0 Then Comp = "" 'In the EDWin wire lists pins always start with 1, this is not so in the Intergraph wire list. Some Intergraph wire lists use pins starting with 0 or others where the component value 10-1 means pin 1 and others 0 would mean pin 0.
                End If

                ' Shifts the fields left by one to drop the leading field, either the net field or
                ' "*".
                For WirePinIndex = 1 To NumOfTotalItems : WTF.Aray(WirePinIndex - 1) = WTF.Aray(WirePinIndex) : Next

                NumOfTotalItems = WTF.RedimIt(WTF.Aray, NumOfTotalItems - 1)
                ' No fields remain after the first, so the net is recorded as empty.
                If NumOfTotalItems = 0 Then
                    Call DBA.AddEmptyNet(Comp, NetLineNo, CurrentNet, Err)
                Else
                    For WireNet = 0 To NumOfTotalItems - 1
                        ' A field that does not split on "-" is reported but still passed to
                        ' AddNet.
                        If Not WTF.GetSplitVals(WTF.Aray(WireNet), PinComp, Pin, "-") Then Call DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(WireNet), "-", Err, "E")
                        Call DBA.AddNet(Comp, PinComp, Pin, LineNo, NetLineNo, WTF.Aray(WireNet), CurrentNet, PinStarted, Err)
                        ' PinStarted is True only for the first pin of each net, since
                        ' continuation lines never set it again.
                        PinStarted = False
                        TotalPinNo += 1
                    Next
                End If
            End If
        Loop
        ' Catches a single-pin final net, which no later net line would report.
        If TotalPinNo = 1 Then Call DBA.AddToET("SNN", NetLineNo, True, "N", CurrentNet, "", Err, "I")
        NetErrors &= Err
        Return WTF.ToBool(Err)
    End Function
End Class
