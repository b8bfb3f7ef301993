' Writes and reads Mentor Board Station wire lists and part lists, moving data between text files
' and the shared DBArrays instance. SetDB and SetWTF must run first, because the other methods use
' DBA for storage, lookups and error collection, and WTF for reading, splitting and writing lines.
' Saving picks the sorted or unsorted arrays by DBA.DSO, formats the rows, and passes the outcome
' to DBA.SaveEnd. Loading a wire list first scans the whole file in GetFileType to choose hyphen
' or period node separators and to check punctuation, then reads the file again through ReadNets
' and reports to DBA.LoadEnd.
Option Strict Off
Option Explicit On
Imports DBArrays.DBArrays
Public Class MentorF

    ''' <summary>
    ''' Both helpers stay unset until SetWTF and SetDB supply them.
    ''' </summary>
    Dim WTF As WTFunctions.Functions
    Dim DBA As DBArrays.DBArrays

    ''' <summary>
    ''' Punctuation the wire-list scan still expects. GetFileType resets it, narrows it through
    ''' DBA.NeedsPunctuation line by line, and drops the unused separator. LoadWireList treats
    ''' anything left over as a format error.
    ''' </summary>
    Dim needs As String = "'-."

    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Public Sub SaveWireList(ByVal filn As String, _
                            ByRef NetHdr As String, _
                            ByRef NetErrors As String, _
                            ByRef WireListFile As String, _
                            ByRef ProjectName As String)
        Dim bf As String = ""
        Dim WriteOk As Boolean = False
        Dim LineNo As Integer = 1
        Dim obw As New System.IO.StreamWriter(filn)
        ' DSO selects the sorted copy of the nets. WriteParts tests the same flag again for each
        ' row.
        If DBA.DSO Then
            WriteOk = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets)
        Else
            WriteOk = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
        End If
        obw.Close()
        obw.Dispose()
        ' WriteOk, NetHdr and NetErrors fill the net slots of SaveEnd, and the part slots get True
        ' and empty strings. SavePartsList fills the opposite slots.
        DBA.SaveEnd(True, "", "", True, "", "", WriteOk, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub


#Region " Save PartList "

    Public Sub SavePartsList(ByVal filn As String, _
                             ByRef PartHdr As String, _
                             ByRef PartErrors As String, _
                             ByRef WireListFile As String, _
                             ByRef ProjectName As String)

        Dim bf As String = ""
        Dim Wval As Integer = 0
        Dim Pval As Integer = 0
        Dim Kval As Integer = 0
        Dim ARlen As Integer = 0
        Dim Comp As Integer = 0
        Dim Part As String = ""
        Dim Pkg As String = ""
        Dim Refdes As String = ""
        Dim Value As String = ""
        Dim Descr As String = ""
        Dim bvstr As String = ""
        Dim LineNo As Integer = 1
        Dim WriteOk As Boolean = False

        Dim obw As New System.IO.StreamWriter(filn)

        ' Both header lines begin with "#", so LoadPartList skips them when it reads the file
        ' back.
        bf = "# Formatted Partlist for MENTOR Board Station V6"
        WTF.WriteLine(obw, LineNo, bf)
        bf = "# Reference              Value               Module"
        WTF.WriteLine(obw, LineNo, bf)

        If DBA.DSO Then
            WriteOk = WriteParts(obw, LineNo, PartErrors, DBA.SortedParts)
        Else
            WriteOk = WriteParts(obw, LineNo, PartErrors, DBA.Parts)

        End If

        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(WriteOk, PartHdr, PartErrors, True, "", "", True, "", "", WireListFile, filn, True)
    End Sub

    Private Function WriteParts(ByVal obw As System.IO.StreamWriter, _
                                ByRef LineNo As Integer, _
                                ByRef PartErrors As String, _
                                ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean


        Dim i As Integer = 0
        Dim bvstr As String = ""
        Dim Aline As String = ""
        Dim Part As String = ""
        Dim Pkg As String = ""


        ' The loop stops one short of UBound, so the last slot is never written. An array ReDim'd
        ' to (0) produces no rows.
        For i = 0 To UBound(ARAP) - 1

            ' Sorted entries already carry part and package. Otherwise GetXrefFromEDWin is
            ' expected to leave them in DBA.XPart and DBA.XPkg, which are read next.
            If DBA.DSO Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If

            ' An empty cross-reference falls back to the Mentor defaults held by DBA, so the
            ' written column is never blank because of a missing lookup.
            If DBA.XPart = "" Then
                Part = DBA.GetDefault("Mentor", "Part")
            Else
                Part = DBA.XPart
            End If
            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("Mentor", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If

            ' Each column is padded to 20 characters. For component R1 this gives "R1" plus 18
            ' spaces, then "PART ", then the padded part and package. LoadPartList later splits on
            ' spaces and expects exactly these four tokens.
            Aline = WTF.PadRight(ARAP(i).Component, 20) & "PART " & _
            WTF.PadRight(Part, 20) & WTF.PadRight(Pkg, 20)

            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, False, "C", Aline, bvstr)
            ' The raw cross-reference value and the value actually written are both passed, so the
            ' check sees whether a default was substituted.
            DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, False, "C", Aline, bvstr)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, False, "C", Aline, bvstr)

            WTF.WriteLine(obw, LineNo, Aline)

        Next i
        ' Problems gathered in bvstr are appended to the caller's error text, and the result comes
        ' from WTF.ToBool on that same text.
        PartErrors = PartErrors & bvstr
        Return (WTF.ToBool(bvstr))
    End Function


#End Region

#Region " Save Net List "

    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, _
                               ByRef LineNo As Integer, _
                               ByRef NetErrors As String, _
                               ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim Aline As String = ""
        Dim TOnet As String = ""
        Dim Told As String = ""
        Dim FirstNet As Boolean = True
        Dim bvstr As String = ""
        Dim Tnode As String = ""
        Dim FN As Integer = 0
        Dim Delim As String = "."
        Dim NC As Integer = 0

        Dim i As Integer

        ' The output separator defaults to a period and becomes a hyphen only when
        ' SubOutFileFormat is exactly "Hyphen".
        If DBA.SubOutFileFormat = "Hyphen" Then Delim = "-"
        For i = 0 To UBound(ARAN) - 1
            Tnode = DBA.GetPin(i, ARAN)
            ' A change of net name starts a new NET line. Entries for one net must therefore be
            ' adjacent in the array.
            If Told <> ARAN(i).Net Then
                Told = ARAN(i).Net
                NC = 0
                If DBA.IsEmptyNet(ARAN(i).Component, Tnode, i, ARAN) Then
                    ' When DDEN is set, an empty net is dropped entirely. The jump skips the flush
                    ' and the new NET line, and the previous net's pending line is written by the
                    ' next name change or after the loop.
                    If DBA.DDEN Then GoTo NextNet
                    ' After the first net, the previous net's pending line is still written ahead
                    ' of the new NET line, hence the one-line offset.
                    If FirstNet Then
                        DBA.AddToET("EN", LineNo, True, "N", "", Told, bvstr, "I")
                    Else
                        DBA.AddToET("EN", LineNo + 1, True, "N", "", Told, bvstr, "I")
                    End If
                End If
                ' The previous net's last line is trimmed, so only a net's non-final lines end
                ' with a space.
                If Aline <> "" Then
                    Aline = Trim(Aline)
                    WTF.WriteLine(obw, LineNo, Aline)
                End If
                Aline = "NET '" & Told & "'"
            Else
                NC = NC + 1
                ' NC counts entries after the first in a net. With 15 nodes, entry 8 finds NC = 7
                ' and writes the NET line holding nodes 1–7. Entry 15 writes nodes 8–14, and the
                ' final flush writes node 15.
                If NC = 7 Then
                    If ARAN(i - 1).Net = ARAN(i).Net Then
                        Aline = Aline & " "
                        WTF.WriteLine(obw, LineNo, Aline)
                        Aline = ""
                        NC = 0
                    End If
                End If
            End If
            ' An entry with neither component nor pin adds only a space and no node.
            If ARAN(i).Component = "" And ARAN(i).Pin = "" Then
                Aline = Aline & " "
            Else
                Aline = Aline & " " & ARAN(i).Component & Delim & Tnode
            End If
            ' Empty-net entries are not checked, so they add nothing to bvstr beyond the EN
            ' notice.
            If Not DBA.IsEmptyNet(ARAN(i).Component, Tnode, i, ARAN) Then
                DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", Aline, bvstr)
                DBA.ChkOutVal("PIN", Tnode, LineNo, True, "N", Aline, bvstr)
            End If

NextNet:    FirstNet = False

        Next i
        ' The last net's line is never followed by a name change, so it is flushed here.
        If Aline <> "" Then
            Aline = Trim(Aline)
            WTF.WriteLine(obw, LineNo, Aline)
        End If
        NetErrors = NetErrors & bvstr
        Return (WTF.ToBool(bvstr))
    End Function

#End Region

#Region " Load WireList "

    Public Sub LoadWireList(ByVal filn As String, _
                            ByRef Header As String, _
                            ByRef HeaderErrors As String, _
                            ByRef NetHdr As String, _
                            ByRef NetErrors As String, _
                            ByRef WireListFile As String, _
                            ByRef ProjectName As String)

        ' A missing file returns before LoadEnd, leaving every ByRef argument unchanged.
        If Not System.IO.File.Exists(filn) Then Exit Sub
        Dim CORE As Boolean = False
        Dim tl As String = ""

        Dim ln As Integer = 0
        Dim ibr As Boolean = False

        Dim obr As New System.IO.StreamReader(filn)

        ' GetFileType reads through its own reader, so obr is still at the start of the file.
        Dim ftyp As String = GetFileType(filn, ln)

        ' An unknown file type or leftover punctuation takes precedence over a punctuation error,
        ' and in either case no nets are read.
        If ftyp = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", ln, True, "F", tl, needs, HeaderErrors, "C")
            End If
        ElseIf DBA.PunctuationErr <> "" Then
            DBA.AddToET("IFFP", ln, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
        Else
            ' The line count restarts because ReadNets reads from the top again.
            ln = 0
            ibr = ReadNets(obr, NetErrors, ln, tl)
        End If
        obr.Close()
        obr.Dispose()

        ' ibr goes into the net slots with NetHdr and NetErrors. The other slots get True and
        ' empty values.
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", _
                        ibr, NetHdr, NetErrors, True, "", "", 0, "", _
                        0, "", WireListFile, filn, True)
    End Sub

    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim TYP As String = ""
        Dim tl As String = ""
        Dim NetLine As Boolean = False
        Dim found As Boolean = False
        Dim AssignLine As Integer = 0
        Dim AssignErr As String = ""

        Dim erral As Boolean = False

        ' Reset on each call so that leftovers from an earlier file do not carry over.
        needs = "'-."
        Dim obr As New System.IO.StreamReader(filn)
        Dim ln2 As Integer = 0
        While (obr.Peek() <> -1)
            tl = UCase(WTF.ReadLine(obr, ln, False, False))
            If tl = "" Then
                GoTo nextline
            End If
            ln2 = WTF.SplitString(tl, " ")
            ' NetLine stays true once any line starts with NET, so separator detection only
            ' applies from that line onward.
            If WTF.Aray(0) = "NET" Then NetLine = True
            If InStr(tl, "-") > 0 And ln2 > 1 Then
                If NetLine And Not found Then
                    ' A hyphen file is recognised when token 1 holds two apostrophes and the
                    ' hyphen count equals the token count minus two. "NET 'GND' U1-1 U2-7" has 4
                    ' tokens and 2 hyphens, so it matches. "NET 'A-B' U1-1" has 3 tokens but 2
                    ' hyphens, so it does not.
                    If WTF.Aray(1).Split(WTF.Apostrophe).Length - 1 = 2 And tl.Split(WTF.Hyphen).Length - 1 = ln2 - 2 Then
                        found = True
                    End If
                End If
            End If
            If InStr(tl, ".") > 0 And ln2 > 1 Then
                If NetLine And Not found Then
                    ' The same rule for periods. Because found is already set after a hyphen
                    ' match, a line satisfying both rules counts as hyphen.
                    If WTF.Aray(1).Split(WTF.Apostrophe).Length - 1 = 2 And tl.Split(WTF.Period).Length - 1 = ln2 - 2 Then
                        found = True
                        erral = True
                    End If
                End If
            End If
            ' Only the first line holding one of these characters is recorded.
            If AssignLine = 0 And DBA.HasPuncuation(tl, "({[""=,:;#*|!^") Then
                AssignLine = ln
                AssignErr = DBA.PunctuationErr
            End If
            needs = DBA.NeedsPunctuation(tl, needs)
nextline:
        End While

        ' A matching line is needed to fix the type. Otherwise TYP stays empty, and the separator
        ' removed from needs is the one not in use.
        If NetLine And found Then
            If erral Then
                TYP = "Period"
                needs = needs.Replace("-", "")
            Else
                TYP = "Hyphen"
                needs = needs.Replace(".", "")
            End If
        End If

        ' PunctuationErr is put back to the first finding, so later lines' checks do not change
        ' what is reported.
        If AssignLine <> 0 Then ln = AssignLine : DBA.PunctuationErr = AssignErr
        obr.Close()
        obr.Dispose()
        Return (TYP)
    End Function


#End Region


#Region " Load PartList "

    Public Sub LoadPartList(ByVal filn As String, _
                            ByRef ProjectName As String, _
                            ByRef PartHdr As String, _
                            ByRef PartErrors As String, _
                            ByRef PartListFile As String)
        If Not System.IO.File.Exists(filn) Then Exit Sub
        Dim CORE As Boolean = False
        Dim Check As Boolean = True
        Dim tl As String = ""
        Dim ln As Integer = 0
        Dim tn As String = ""
        Dim sval As String = ""

        ' Any previously loaded parts are discarded before reading.
        ReDim DBA.Parts(0)

        Dim Comp As String = ""
        Dim Value As String = ""
        Dim Descr As String = ""
        Dim Buf As String = ""

        Dim LineNo As Integer = 0
        Dim obr As New System.IO.StreamReader(filn)


        While (obr.Peek() <> -1)
            tl = WTF.ReadLine(obr, ln, False, False)
            If tl = "" Then

            ElseIf WTF.LeftStr(tl, 1) = "#" Then
                GoTo nextpart
            Else
                LineNo = WTF.SplitString(tl, " ")
                ' Rows must split into reference, PART, part and package. Other counts are
                ' reported and forced to four entries so the indexes below exist.
                If LineNo <> 4 Then
                    DBA.AddToET("PCE", ln, False, "C", tl, "", Buf, "E")
                    LineNo = WTF.RedimIt(WTF.Aray, 4)
                End If
                If UCase(WTF.Aray(1)) <> "PART" Then
                    DBA.AddToET("PMM", ln, False, "C", tl, "PART", Buf, "E")
                End If
                ' The part column becomes the component's value and the package column its
                ' description.
                Comp = WTF.Aray(0)
                Value = WTF.Aray(2)
                Descr = WTF.Aray(3)
                DBA.AddComponent(Comp, True, Value, True, Descr, False, "", False, "", ln, tl, False, Buf)
            End If
nextpart:
        End While
        obr.Close()
        obr.Dispose()
        PartErrors = PartErrors & Buf
        ' Check comes from the collected part errors and fills the part slot of LoadEnd.
        Check = WTF.ToBool(Buf)

        DBA.LoadEnd(True, "", "", Check, PartHdr, PartErrors, True, "", "", True, "", "", True, "", "", 0, "()", _
                0, "", PartListFile, filn, False)

    End Sub


#End Region

#Region " Read Routines "

    Private Function ReadNets(ByVal obr As System.IO.StreamReader, _
                              ByRef NetErrors As String, _
                              ByRef LineNo As Integer, _
                              ByRef tl As String) As Boolean

        Dim Net As String = ""
        Dim bvstr As String = ""
        Dim TC As Integer = 0
        Dim Delim As String = ""
        Dim Comp As String = ""
        Dim Tnode As String = ""
        Dim InfTxt As String = ""

        Dim ln2 As Integer = 0
        Dim ibr2 As Boolean = False

        Dim ln As Integer = 0
        Dim NetCtr As Integer = 0
        Dim i As Integer

        While (obr.Peek() <> -1)
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then GoTo nextline

            ' A line holding only "$" ends the net section, and anything after it is not read.
            If Trim(tl) = "$" Then Exit While

            ln2 = WTF.SplitString(tl, " ")
            If UCase(WTF.Aray(0)) = "NET" Then
                If ln2 < 2 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", bvstr, "E")
                    ln2 = WTF.RedimIt(WTF.Aray, 2)
                End If
                ' A new NET line means the previous net is finished. Exactly one node there is
                ' reported as information, against the previous NET line's number and text.
                If NetCtr = 1 Then
                    DBA.AddToET("SNN", ln, True, "N", InfTxt, "", bvstr, "I")
                End If
                Net = WTF.Aray(1)
                InfTxt = tl
                ln = LineNo
                ' ibr2 marks only the first node after a NET line, and it is cleared once AddNet
                ' receives it.
                ibr2 = True
                NetCtr = 0
                ' The net name must carry exactly two apostrophes. Otherwise an error is logged,
                ' but the trimmed name is still used.
                TC = Net.Split(WTF.Apostrophe).Length - 1
                If TC <> 2 Then
                    DBA.AddToET("NETBM", LineNo, True, "N", Net, "'", bvstr, "E")
                End If
                Net = WTF.TrimIt(Net, "'")
            End If

            If UCase(WTF.Aray(0)) = "NET" Then
                ' A NET line with only a name is recorded as an empty net and contributes no
                ' nodes.
                If ln2 = 2 Then
                    DBA.AddEmptyNet(Net, LineNo, tl, bvstr)
                    GoTo nextline
                End If
                ' The NET keyword and name are removed, so the node loop sees the same token
                ' layout as a continuation line.
                ln2 = WTF.RedimDown(WTF.Aray, 2)
            End If

            ' The separator is fixed by the first node token that reaches here. A period wins if
            ' that token holds both.
            If Delim = "" Then
                ' Until a token holding either character arrives, Delim stays empty and the test
                ' repeats on later lines.
                TC = InStr(WTF.Aray(0), "-")
                If TC > 0 Then Delim = "-"
                TC = InStr(WTF.Aray(0), ".")
                If TC > 0 Then Delim = "."
            End If

            For i = 0 To ln2 - 1
                ' A token that does not split on Delim is reported, but it is still passed to
                ' AddNet.
                If Not WTF.GetSplitVals(WTF.Aray(i), Comp, Tnode, Delim) Then
                    DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), Delim, bvstr, "E")
                End If
                DBA.AddNet(Net, Comp, Tnode, LineNo, ln, WTF.Aray(i), InfTxt, ibr2, bvstr)
                ibr2 = False
                NetCtr = NetCtr + 1

            Next

nextline:
        End While

        ' The last net has no following NET line to trigger the single-node check, so it is
        ' repeated here.
        If NetCtr = 1 Then
            DBA.AddToET("SNN", ln, True, "N", InfTxt, "", bvstr, "I")
        End If
        ' SubInFileFormat is only changed when a separator was actually detected.
        If Delim = "." Then DBA.SubInFileFormat = "Period"
        If Delim = "-" Then DBA.SubInFileFormat = "Hyphen"
        NetErrors = NetErrors & bvstr
        Return (WTF.ToBool(bvstr))
    End Function


#End Region

End Class
