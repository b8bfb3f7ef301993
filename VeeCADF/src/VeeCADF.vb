' Writes and reads circuit wire lists in two plain-text layouts. "CompPins" has a component line
' followed by indented "pin - net" lines. "Nodes" has a net line followed by indented
' "component,pin,pin" lines. Every save and load uses the DBArrays and Functions objects passed in
' through SetDB and SetWTF, so both must be set first. Saving takes the layout from
' DBA.SubOutFileFormat and ends in DBA.SaveEnd. Loading first scans the whole file in GetFileType
' to find the layout and the needed punctuation, then feeds each entry to DBA and ends in
' DBA.LoadEnd.
Imports System.IO
Imports WTFunctions

Public Class VeeCADF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation the last scanned file still needs. GetFileType resets it to ",-" and strikes the
    ''' separator the detected layout does not use, and LoadWireList reads nothing while any
    ''' character remains.
    ''' </summary>
    Private needs As String = ",-"

#Region "Setters for External Objects"

    Public Function SetDB(DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(WTFX As Functions) As Boolean
        WTF = WTFX
    End Function

#End Region

#Region "Save Wire List"

    Public Sub SaveWireList(filn As String, ByRef NetHdr As String, ByRef NetErrors As String,
        ByRef WireListFile As String, ByRef ProjectName As String)
        Dim sline As String = ""
        Dim Success As Boolean = False
        Dim LineNo As Integer = 1
        ' Creating the writer truncates filn before the format is checked, so an unrecognised
        ' SubOutFileFormat leaves an empty file and Success False.
        Dim obw As New System.IO.StreamWriter(filn)
        Select Case DBA.SubOutFileFormat
            Case "CompPins"
                ' DSO picks the sorted copies of the parts and nets arrays over the unsorted ones.
                If DBA.DSO Then
                    Success = WriteCompPinsNets(obw, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
                Else
                    Success = WriteCompPinsNets(obw, LineNo, NetErrors, DBA.Parts, DBA.Nets)
                End If
            Case "Nodes"
                If DBA.DSO Then
                    Success = WriteNodesNets(obw, LineNo, NetErrors, DBA.SortedNets)
                Else
                    Success = WriteNodesNets(obw, LineNo, NetErrors, DBA.Nets)
                End If
        End Select
        ' Closing before SaveEnd means every buffered line is already in filn when SaveEnd is
        ' handed its name.
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(True, "", "", True, "", "", Success,
                    NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' For each part, writes its name, then one line per net entry of that part: the pin passed
    ''' through WTF.PadLeft with width 13, " - ", and the net. Every net entry is compared with
    ''' every part. Both loops stop at UBound - 1, so the top slot of each array is not written.
    ''' ChkOutVal may change sline and append text to feerr, which is added to NetErrors and passed
    ''' to WTF.ToBool for the result.
    ''' </summary>
    Private Function WriteCompPinsNets(obw As System.IO.StreamWriter, ByRef LineNo As Integer,
              ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part,
              ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim sline As String = ""
        Dim ssline As String = ""
        Dim feerr As String = ""
        Dim Pin As String = ""
        Dim LCpin As String = ""
        Dim pp As Integer
        Dim nn As Integer

        For pp = 0 To UBound(ARAP) - 1
            Pin = ARAP(pp).Component
            sline = Pin
            WTF.WriteLine(obw, LineNo, sline)
            'also write the nets, all pins relating to this comp
            For nn = 0 To UBound(ARAN) - 1
                If ARAN(nn).Component = ARAP(pp).Component Then
                    LCpin = DBA.GetPin(nn, ARAN)
                    sline = WTF.PadLeft(LCpin, 13) & " - " & ARAN(nn).Net
                    DBA.ChkOutVal("NET", ARAN(nn).Net, LineNo, True, "N", sline, feerr)
                    DBA.ChkOutVal("PIN", LCpin, LineNo, True, "N", sline, feerr)
                    WTF.WriteLine(obw, LineNo, sline)
                End If
            Next nn
        Next pp
        NetErrors += feerr
        Return WTF.ToBool(feerr)
    End Function

    ''' <summary>
    ''' A net header is written at each entry whose Net differs from the previous entry's, so
    ''' entries of one net must be adjacent or the net gets a second header.
    ''' </summary>
    Private Function WriteNodesNets(obw As System.IO.StreamWriter, ByRef LineNo As Integer,
                   ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim sline As String = ""
        Dim lastnet As String = ""
        Dim SaveEN As Boolean = False
        Dim Errs As String = ""
        Dim Pin As String = ""
        Dim feerr As String = ""
        Dim pp As Integer
        For pp = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(pp, ARAN)
            'force empty net message to come before Net name.
            If ARAN(pp).Net <> lastnet Then
                lastnet = ARAN(pp).Net
                sline = lastnet
                ' The empty-net test runs only on a net's first entry, and SaveEN carries its
                ' outcome to the rest of that net's entries.
                If DBA.IsEmptyNet(ARAN(pp).Component, Pin, pp, ARAN) Then
                    ' With DDEN set, an empty net is dropped entirely. Otherwise it is reported.
                    ' Either way SaveEN keeps its nodes out of the file.
                    If DBA.DDEN Then
                        ' Cleared because Continue skips the reset below; otherwise the next entry
                        ' of this net would write the dropped net's name.
                        sline = ""
                        SaveEN = True
                        Continue For
                    Else
                        DBA.AddToET("EN", LineNo, True, "N", "", lastnet, Errs, "I")
                        SaveEN = True
                    End If
                Else
                    SaveEN = False
                End If
            End If
            If sline <> "" Then WTF.WriteLine(obw, LineNo, sline)
            sline = ""
            ' Called before the SaveEN and "-1" tests so GetNodePins' remembered pair stays
            ' current even for entries that are not written.
            Pin = GetNodePins(lastnet, ARAN(pp).Component, ARAN)
            If Pin = "-1" Or SaveEN Then Continue For
            ' For entries GND/R1/1, GND/R1/2, GND/C1/1, if GetPin returns 1 and 2, the first R1
            ' entry writes "      R1,1,2", the second gets "-1" and is skipped, and C1 writes "
            ' C1,1".
            sline = "      " & ARAN(pp).Component & Pin
            ' Errs gathers the error text that is added to NetErrors.
            DBA.ChkOutVal("C", ARAN(pp).Component, LineNo, True, "N", sline, Errs)
            DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", sline, Errs)
            If sline <> "" Then WTF.WriteLine(obw, LineNo, sline)
            sline = ""
        Next pp

        NetErrors += Errs
        Return WTF.ToBool(Errs)
    End Function
    ''' <summary>
    ''' Returns a comma-led list of comp's pins on net, gathered from every matching entry, or "-1"
    ''' when the pair equals the previous call's. The pair is kept in Static locals that last
    ''' between calls on this instance. Only back-to-back repeats are suppressed, so a component
    ''' whose entries in a net are not adjacent is listed again in full.
    ''' </summary>
    Private Function GetNodePins(net As String, comp As String, ARA() As DBArrays.DBArrays.Net) As String
        Static LastComp As String = ""
        Static LastNet As String = ""
        Dim s As String = ""
        Dim f As Integer
        Dim p As Integer
        If LastComp = comp And LastNet = net Then Return "-1"
        LastComp = comp
        LastNet = net
        For f = 0 To UBound(ARA) - 1
            p = f
            If ARA(p).Net = net And ARA(p).Component = comp Then
                s &= "," & DBA.GetPin(f, ARA)
            End If
        Next f
        Return s
    End Function
#End Region

#Region "Load Wire List"

    ''' <summary>
    ''' A missing file returns at once, without calling LoadEnd.
    ''' </summary>
    Public Sub LoadWireList(filn As String, ByRef NetHdr As String, ByRef NetErrors As String,
             ByRef WireListFile As String, ByRef InputWireListPath As String, ByRef ProjectName As String)
        If Not File.Exists(filn) Then Exit Sub
        Dim ImportStarted = False
        Dim sln As String = ""
        Dim LastValdLn As Integer = 0
        Dim LineNo As Integer = 0
        Dim Success As Boolean = False
        Dim obr As New System.IO.StreamReader(filn)
        ' GetFileType reads through its own reader, so obr still starts at the top; GetFileType
        ' also sets needs and moves LineNo.
        Dim ft As String = GetFileType(filn, LineNo)
        ' Nothing is read when no layout was found or punctuation is still needed. IFFN is only
        ' reported in the second case, at the line number GetFileType left.
        If ft = "" Or needs <> "" Then
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", sln, needs, NetErrors, "C")
        Else
            ' When GetFileType found a line with a forbidden character, this holds that line's
            ' error text and LineNo holds its number.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", sln, DBA.PunctuationErr, NetErrors, "C")
            Else
                ' Reset because GetFileType left LineNo past the last line or at the punctuation
                ' line, and the readers count from the start.
                LineNo = 0
                DBA.SubInFileFormat = ft
                Select Case ft
                    Case "CompPins"
                        Success = ReadCompPinsNets(obr, NetErrors, LineNo)
                    Case "Nodes"
                        Success = ReadNodesNets(obr, NetErrors, LineNo)
                End Select
            End If
        End If
        obr.Close()
        obr.Dispose()
        ' LoadEnd runs once the reader is closed, whether the file was read or refused, with
        ' Success still False when nothing was read.
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", Success,
                    NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Reads each non-blank line in upper case and sets three flags. A header is unindented with no
    ''' "-" or ",". A pin line is indented and splits on "-" into a numeric left part and a
    ''' non-empty right part. A node line is indented and splits on "," into at least two fields,
    ''' the second numeric, as in "      R1,1,2". Header plus pin lines gives "CompPins", header
    ''' plus node lines gives "Nodes", Nodes wins when both appear, and neither gives "".
    ''' </summary>
    Public Function GetFileType(filn As String, ByRef ln As Integer) As String
        Dim sl As String = ""
        Dim errs As String = ""
        Dim sline As String = ""
        Dim s1 As String = ""
        Dim s2 As String = ""
        Dim fndcomp As Boolean = False
        Dim fndpin As Boolean = False
        Dim fndnode As Boolean = False
        Dim nfields As Integer = 0
        Dim Lastln As Integer = 0
        ' Reset on each call so an earlier file's result does not carry over; NeedsPunctuation
        ' then updates it for every non-blank line.
        needs = ",-"
        Dim obr As New System.IO.StreamReader(filn)
        Do While obr.Peek <> -1
            sline = UCase(WTF.ReadLine(obr, ln, False, False))
            If sline = "" Then Continue Do

            If Not fndcomp Then
                If WTF.LeftStr(sline, 1) <> " " And Not sline.Contains("-") And
                   Not sline.Contains(",") Then fndcomp = True
            End If
            If Not fndpin Then
                If WTF.LeftStr(sline, 1) = " " Then
                    If WTF.GetSplitVals(sline, s1, s2, "-") Then
                        If IsNumeric(s1) And s2 <> "" Then fndpin = True
                    End If
                End If
            End If
            If Not fndnode Then
                If WTF.LeftStr(sline, 1) = " " Then
                    nfields = WTF.SplitString(sline, ",", False, False, WTF.Aray)
                    If nfields > 1 Then
                        If WTF.Aray(0) <> "" And IsNumeric(WTF.Aray(1)) Then _
                                fndnode = True
                    End If
                End If
            End If

            ' Only the first offending line is kept: its number and the PunctuationErr text of
            ' that moment are saved and restored after the scan.
            If Lastln = 0 And DBA.HasPuncuation(sline, "{[""'=:;#*|!^") Then
                Lastln = ln
                errs = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(sline, needs)
        Loop

        If fndcomp And fndpin Then
            ' The layout's unused separator is struck, so a CompPins file is not asked for a comma
            ' and a Nodes file is not asked for a dash.
            needs = needs.Replace(",", "")
            sl = "CompPins"
        End If
        If fndcomp And fndnode Then
            needs = needs.Replace("-", "")
            sl = "Nodes"
        End If
        ' Without a punctuation line, ln keeps the count left after the last line read.
        If Lastln <> 0 Then
            ln = Lastln
            DBA.PunctuationErr = errs
        End If
        obr.Close()
        obr.Dispose()

        Return sl
    End Function

    ''' <summary>
    ''' The last unindented line, trimmed, is the current component; each indented line is split on
    ''' "-" into pin and net and passed to UpdateNet. Indented lines before any component line get
    ''' an empty component. A line without "-" is reported as NODEMM yet still passed on with
    ''' whatever Pin and Net hold after the failed split.
    ''' </summary>
    Private Function ReadCompPinsNets(obr As System.IO.StreamReader, ByRef NetErrors As String,
       ByRef LineNo As Integer) As Boolean
        Dim sline As String = ""
        Dim Net As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim feerr As String = ""
        While obr.Peek <> -1
            sline = WTF.ReadLine(obr, LineNo, False, False)
            If sline = "" Then Continue While
            If WTF.LeftStr(sline, 1) <> " " Then
                Comp = Trim(sline)
            Else
                If Not WTF.GetSplitVals(sline, Pin, Net, "-") Then DBA.AddToET(
                    "NODEMM", LineNo, True, "N", sline, "-", feerr, "E")
                Pin = Trim(Pin)
                Net = Trim(Net)
                DBA.UpdateNet(Net, Comp, False, Pin, "", "", "", LineNo, LineNo,
                              sline, sline, True, feerr)
            End If
        End While
        NetErrors += feerr
        Return WTF.ToBool(feerr)
    End Function

    Private Function ReadNodesNets(obr As System.IO.StreamReader, ByRef NetErrors As String,
       ByRef LineNo As Integer) As Boolean
        Dim sline As String = ""
        Dim NetName As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim feerr As String = ""
        Dim NetLine As String = ""
        Dim NetLineNo As Integer = 0
        Dim NewCompFLR As Boolean = False
        ' nn counts the pins added to the current net; -1 means no header yet, so the first header
        ' closes nothing and a file without one reports nothing.
        Dim nn As Integer = -1
        Dim ff As Integer
        While obr.Peek <> -1
            sline = WTF.ReadLine(obr, LineNo, False, False)
            If sline = "" Then Continue While
            ' In this format an unindented line is a net name, kept in NetName. Reaching it closes
            ' the previous net, whose count nn decides whether that net is reported as empty or
            ' single-node.
            If WTF.LeftStr(sline, 1) <> " " Then
                If nn <> -1 Then
                    If nn = 0 Then
                        ' With DDEN set an empty net is not recorded at all.
                        If Not DBA.DDEN Then DBA.AddEmptyNet(NetName, NetLineNo, NetLine, feerr)
                    End If
                    If nn = 1 Then DBA.AddToET("SNN", NetLineNo,
                               True, "N", NetLine, "", feerr, "I")
                End If

                NetName = Trim(sline)
                NetLine = sline
                NetLineNo = LineNo
                nn = 0
                ' Only the first AddNet call after a header receives True.
                NewCompFLR = True
            Else
                Call WTF.SplitString(sline, ",")
                Comp = WTF.Aray(0)
                ' Field 0 is the component and fields 1 through UBound - 1 are taken as pins.
                For ff = 1 To UBound(WTF.Aray) - 1
                    Pin = WTF.Aray(ff)
                    DBA.AddNet(NetName, Comp, Pin, LineNo,
                        NetLineNo, sline, NetLine, NewCompFLR, feerr)
                    NewCompFLR = False
                    nn += 1
                Next
            End If
        End While
        ' The last net has no following header, so it is closed here under the same empty and
        ' single-node rules.
        If nn = 0 Then
            If Not DBA.DDEN Then DBA.AddEmptyNet(NetName, NetLineNo, NetLine, feerr)
        End If
        If nn = 1 Then DBA.AddToET("SNN", NetLineNo,
                   True, "N", NetLine, "", feerr, "I")

        NetErrors += feerr
        Return WTF.ToBool(feerr)
    End Function

#End Region

End Class
