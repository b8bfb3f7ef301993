' Writes a netlist from the shared DBArrays data and reads one back. It handles two text forms: an
' XML form, and a plain form built from COMPONENT, OPTION and NET statements that the code calls
' "Standard". SaveWireList writes a header, then calls WriteComponents and WriteNets on one
' writer, and hands their error text and flags to DBA.SaveEnd. LoadWireList first calls
' GetFileType, which classifies the file and fills the shared needs field. Only a file that passes
' this check is read a second time, and ReadComponents and ReadNets share that reader, the line
' counter and the current line by reference. SetDB and SetWTF must run before either path, because
' every method dereferences DBA and WTF.
Imports WTFunctions.Functions.frm
Public Class TinyCADF
    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' GetFileType resets this to the same full set on every call and then narrows it. LoadWireList
    ''' tests it straight after that call, and any character still left makes the file rejected and
    ''' reported as missing punctuation.
    ''' </summary>
    Private needs As String = ";=',()<>""/" ' Punctuation turned on but not allowed

    ''' <summary>
    ''' Stores the DBArrays instance used for all data, defaults, format settings and error entries.
    ''' It must be called before any save or load.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    ''' <summary>
    ''' Stores the helper instance used for line I/O, splitting and trimming. Every save and load
    ''' method calls through it, so it must be set first.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
#Region "Save Wire List"
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, _
                          ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        ' ln is the running output line number. It is passed ByRef through WTF.WriteLine and both
        ' writer helpers, so error entries point at the line being written.
        Dim tl As String = "", ln As Integer = 1 : Dim PartOK As Boolean = False : Dim NetOK As Boolean = False


        ' The StreamWriter opens filn for writing. It stays open until both sections and the
        ' closing tag are written at 48.
        Dim obw As New System.IO.StreamWriter(filn)
        ' Only the exact value "xml" selects the XML layout. Any other DBA.SubOutFileFormat
        ' produces the plain layout with ';' comment lines.
        Select Case DBA.SubOutFileFormat
            Case "xml"
                tl = "<?xml version=""1.0"" encoding=""utf-8""?>"
                WTF.WriteLine(obw, ln, tl)
                tl = "<!--TinyCAD netlist-->"
                WTF.WriteLine(obw, ln, tl)
                tl = "<!--Created on " & Format(Now, "dddd, MMMM dd, yyyy") & " at " & Format(Now, "long time") & " GMT-->"
                WTF.WriteLine(obw, ln, tl)
                tl = "<netlist design=""" & filn & """>"
                WTF.WriteLine(obw, ln, tl)
            Case Else
                tl = "; ====+  Net List for " & filn & "  +===="
                WTF.WriteLine(obw, ln, tl)
                tl = ""
                WTF.WriteLine(obw, ln, tl)
        End Select
        ' DBA.DSO chooses the sorted or the unsorted arrays. Components are always written before
        ' nets, and the loader depends on that order to hand over from ReadComponents to ReadNets.
        If DBA.DSO Then
            PartOK = WriteComponents(obw, ln, PartErrors, DBA.SortedParts)
            NetOK = WriteNets(obw, ln, NetErrors, DBA.SortedNets)
        Else
            PartOK = WriteComponents(obw, ln, PartErrors, DBA.Parts)
            NetOK = WriteNets(obw, ln, NetErrors, DBA.Nets)
        End If
        ' The root element is closed only in XML. The plain form has no end marker.
        If DBA.SubOutFileFormat = "xml" Then
            tl = "</netlist>"
            WTF.WriteLine(obw, ln, tl)
        End If
        obw.Close()
        obw.Dispose()

        ' Both pass flags, headers and accumulated error texts go to DBA.SaveEnd together after
        ' the file is closed.
        DBA.SaveEnd(PartOK, PartHdr, PartErrors, True, "", "", NetOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Consecutive entries of ARAN that share the same Net value are treated as one net, so the
    ''' array must be grouped by net. A new net starts whenever Net differs from the previous
    ''' entry's Net.
    ''' </summary>
    Private Function WriteNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim tl As String = "" : Dim i As Integer = 0 : Dim NetName As String = "" : Dim FirstLoop As Boolean = True : Dim Ln As Integer = 0
        Dim p As Integer = 0 : Dim tn As String = "" : Dim NetWasEmpty As Boolean = False : Dim Pin As String = "" : Dim PinType As String = ""
        Dim Errs As String = ""
        Select Case DBA.SubOutFileFormat
            Case "xml"
                ' tl is cleared after the <nets> line. From here on, a non-empty tl means a <net>
                ' element is open and a </net> is still owed.
                tl = vbTab & "<nets>"
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                ' The XML loop covers indexes 0 to UBound(ARAN) - 1. The plain loop at 103 runs to
                ' UBound(ARAN).
                For i = 0 To UBound(ARAN) - 1
                    Pin = DBA.GetPin(i, ARAN)
                    PinType = DBA.GetPinAttribute(i, ARAN)
                    ' tn is the type actually written: the pin's own attribute, or the configured
                    ' default when that is empty. The raw PinType still goes to ChkOutVal at 86,
                    ' so the check sees both the original and the substitute.
                    If PinType = "" Then tn = DBA.GetDefault("TinyCAD", "Type") Else tn = PinType
                    If NetName <> ARAN(i).Net Then
                        If tl <> "" Then
                            tl = vbTab & vbTab & "</net>"
                            WTF.WriteLine(obw, LineNo, tl)
                        End If
                        NetName = ARAN(i).Net
                        ' When DBA.DDEN is set, an empty net is skipped entirely and tl is cleared
                        ' so no </net> is emitted for it. Otherwise an EN entry is logged and the
                        ' net is still written.
                        If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                            If DBA.DDEN Then
                                tl = ""
                                GoTo Skipline
                            End If
                            DBA.AddToET("EN", LineNo, True, "N", "", NetName, Errs, "I")
                        End If
                        ' Ln (capital L) numbers nets in output order from 0 and is separate from
                        ' LineNo. The first net written gets number="0", the next number="1".
                        tl = vbTab & vbTab & "<net name=""" & NetName & """ number=""" & Format(Ln, "") & """>"
                        Ln += 1
                        WTF.WriteLine(obw, LineNo, tl)
                    End If
                    ' An entry with an empty Component only opens its net and produces no <pin>
                    ' line. The name attribute is always written empty.
                    If ARAN(i).Component <> "" Then
                        tl = vbTab & vbTab & vbTab & "<pin part=""" & ARAN(i).Component & """ name="""" number=""" & Pin & """ type=""" & tn & """/>"
                        ' CheckCP and ChkOutVal receive the finished pin line and the local error
                        ' text before the line is written, so any entry they add refers to this
                        ' output line.
                        DBA.CheckCP(ARAN(i).Component, Pin, i, LineNo, tl, Errs, ARAN)
                        DBA.ChkOutVal("TYPE", PinType, tn, LineNo, True, "N", tl, Errs)
                        WTF.WriteLine(obw, LineNo, tl)
                    End If
Skipline:
                Next i
                ' Closes the last net if one is still open. No </net> is owed when the final net
                ' was skipped or none was written.
                If tl <> "" Then
                    tl = vbTab & vbTab & "</net>"
                    WTF.WriteLine(obw, LineNo, tl)
                End If
                tl = vbTab & "</nets>"
                WTF.WriteLine(obw, LineNo, tl)
            Case Else
                tl = "; ======+ The net list"
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                ' Each plain net is built up in tl as one line, for example NET  'VCC' =
                ' (R1,2),(C3,1),. That line is only written when the next net name appears, after
                ' its trailing comma is stripped at 120.
                For p = 0 To UBound(ARAN)
                    Pin = DBA.GetPin(p, ARAN)
                    With ARAN(p)
                        If ARAN(p).Net <> NetName Then
                            NetName = ARAN(p).Net
                            ' With DDEN set, the jump happens after NetName is updated. This skips
                            ' both the flush of the pending line and the start of a new NET
                            ' header.
                            If DBA.IsEmptyNet(ARAN(p).Component, Pin, p, ARAN) Then
                                If DBA.DDEN Then GoTo SkipNet
                                ' For the first net there is no pending line, so the empty net is
                                ' reported at LineNo. For later nets the previous net's line is
                                ' still to be written at 121 ahead of this one, so the report uses
                                ' LineNo + 1.
                                If FirstLoop Then
                                    DBA.AddToET("EN", LineNo, True, "N", "", NetName, Errs, "I")
                                Else
                                    DBA.AddToET("EN", LineNo + 1, True, "N", "", NetName, Errs, "I")
                                End If
                                NetWasEmpty = True
                            End If
                            If FirstLoop Then
                                FirstLoop = False
                            Else
                                If WTF.RightStr(tl, 1) = "," Then tl = WTF.LeftStr(tl, Len(tl) - 1)
                                WTF.WriteLine(obw, LineNo, tl)
                            End If
                            tl = "NET  '" & NetName & "' =  "
                        End If
                        ' NetWasEmpty suppresses the node text only for the entry that opened an
                        ' empty net, then resets. Later entries of the same net append normally.
                        If NetWasEmpty Then
                            NetWasEmpty = False
                        Else
                            tl += "(" & .Component & "," & Pin & "),"
                            DBA.CheckCP(ARAN(p).Component, Pin, p, LineNo, tl, Errs, ARAN)
                        End If
                    End With
SkipNet:
                Next p
        End Select
        ' Only this call's Errs decides the return value. Text already in the caller's NetErrors
        ' is appended to but has no effect on the result.
        NetErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function
    ''' <summary>
    ''' For each part, the part name and package come from the array fields when DBA.DSO is set.
    ''' Otherwise they come from the cross-reference lookup, which fills DBA.XPart and DBA.XPkg. The
    ''' result is written as one part block or one COMPONENT group.
    ''' </summary>
    Private Function WriteComponents(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim tl As String = "", tn As String = "", Part As String = "", pk As String = ""
        Select Case DBA.SubOutFileFormat
            Case "xml"
                tl = vbTab & "<parts>"
                WTF.WriteLine(obw, LineNo, tl)
            Case Else
                tl = "; ======+ The component list"
                WTF.WriteLine(obw, LineNo, tl)
                tl = ""
                WTF.WriteLine(obw, LineNo, tl)
        End Select
        ' Like the XML net loop, this covers indexes 0 to UBound(ARAP) - 1.
        For j As Integer = 0 To UBound(ARAP) - 1
            With ARAP(j)
                If DBA.DSO Then
                    DBA.XPart = .Part
                    DBA.XPkg = .Package
                Else
                    DBA.GetXrefFromEDWin(.XRefID, .Value, .CompType)
                End If
                ' Empty values fall back to configured defaults. The raw DBA.XPart and DBA.XPkg
                ' are still passed to ChkOutVal at 164/179 and 172/187, so the check can tell a
                ' substituted value from a real one.
                If DBA.XPart = "" Then Part = DBA.GetDefault("Tango", "Part") Else Part = DBA.XPart
                If DBA.XPkg = "" Then pk = DBA.GetDefault("Tango", "Pkg") Else pk = DBA.XPkg
                Select Case DBA.SubOutFileFormat
                    Case "xml"
                        tl = vbTab & vbTab & "<part ref=""" & ARAP(j).Component & """ name=""" & Part & """>"
                        ' tn collects every component error for this call. It is appended to
                        ' PartErrors and also decides the return value at 201-202.
                        DBA.ChkOutVal("C", ARAP(j).Component, LineNo, True, "C", tl, tn)
                        DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, True, "C", tl, tn)
                        WTF.WriteLine(obw, LineNo, tl)
                        ' Every part gets the same two priority attributes with value 5, in both
                        ' formats. Only the Package attribute varies per part.
                        tl = vbTab & vbTab & vbTab & "<attribute name=""$$SPICE_PROLOG_PRIORITY"">5</attribute>"
                        WTF.WriteLine(obw, LineNo, tl)
                        tl = vbTab & vbTab & vbTab & "<attribute name=""$$SPICE_EPILOG_PRIORITY"">5</attribute>"
                        WTF.WriteLine(obw, LineNo, tl)

                        tl = vbTab & vbTab & vbTab & "<attribute name=""Package"">" & pk & "</attribute>"
                        DBA.ChkOutVal("PKG", DBA.XPkg, pk, LineNo, True, "C", tl, tn)
                        WTF.WriteLine(obw, LineNo, tl)
                        tl = vbTab & vbTab & "</part>"
                        WTF.WriteLine(obw, LineNo, tl)
                    Case Else
                        tl = "COMPONENT '" & ARAP(j).Component & "' = " & Part
                        DBA.ChkOutVal("C", ARAP(j).Component, LineNo, True, "C", tl, tn)
                        DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, True, "C", tl, tn)
                        WTF.WriteLine(obw, LineNo, tl)
                        tl = vbTab & "OPTION '$$SPICE_PROLOG_PRIORITY' = 5"
                        WTF.WriteLine(obw, LineNo, tl)
                        tl = vbTab & "OPTION '$$SPICE_EPILOG_PRIORITY' = 5"
                        WTF.WriteLine(obw, LineNo, tl)

                        ' The reader checks this exact OPTION 'Package' = form. Any other OPTION
                        ' name not starting with '$ is reported as an error on load.
                        tl = vbTab & "OPTION 'Package' = " & pk
                        DBA.ChkOutVal("PKG", DBA.XPkg, pk, LineNo, True, "C", tl, tn)
                        WTF.WriteLine(obw, LineNo, tl)
                End Select
            End With
        Next j
        Select Case DBA.SubOutFileFormat
            Case "xml"
                tl = vbTab & "</parts>"
                WTF.WriteLine(obw, LineNo, tl)
            ' The plain component section ends with two blank lines before the net list.
            Case Else
                tl = ""
                WTF.WriteLine(obw, LineNo, tl)
                WTF.WriteLine(obw, LineNo, tl)
        End Select
        PartErrors &= tn
        Return WTF.ToBool(tn)
    End Function
#End Region
#Region "Load Wire List"

    ''' <summary>
    ''' Returns without calling DBA.LoadEnd if the file does not exist. Otherwise it validates the
    ''' whole file with GetFileType before the second, parsing pass below.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, _
                   ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        If Not System.IO.File.Exists(filn) Then Exit Sub
        Dim PartHeaderError As Boolean = False
        Dim ErrorLine As String = "" : Dim XmlPunctuation As String : Dim ln As Integer = 0 : Dim errln As Integer = 0
        Dim FileType As Boolean = False : Dim xml As Boolean = False : Dim part As Boolean = False : Dim net As Boolean = False

        ' This reader is opened before GetFileType, which opens its own reader on the same path.
        ' This one stays at the start of the file until the loop at 226.
        Dim obr As New System.IO.StreamReader(filn)
        XmlPunctuation = GetFileType(filn, errln)
        ' The file is rejected when no format was recognised or any required punctuation is still
        ' listed in needs. ErrorLine is still empty at this point, and errln is the line count
        ' GetFileType left behind.
        If XmlPunctuation = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", errln, True, "F", ErrorLine, needs, HeaderErrors, "C")
        Else
            ' A non-empty DBA.PunctuationErr means GetFileType found a disallowed character. In
            ' that case errln holds the first offending line.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", errln, True, "F", ErrorLine, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' GetFileType advanced errln through the whole file, so it is reset here and this
                ' pass counts lines again from the start.
                errln = 0
                DBA.SubInFileFormat = XmlPunctuation
                If XmlPunctuation = "xml" Then FileType = True
                Do While obr.Peek <> -1
                    ErrorLine = WTF.ReadLine(obr, errln, True, True)
                    If ErrorLine = "" Then
                        'Do nothing
                    ElseIf WTF.LeftStr(ErrorLine, 1) = ";" Then
                        ' Do nothing
                    Else
                        WTF.SplitString(ErrorLine, " ")
                        ' ReadComponents stops at the first NET, <NET or </PARTS> line and leaves
                        ' it in ErrorLine and WTF.Aray. For the plain form the check on the next
                        ' line then passes that same NET line to ReadNets as its first line. For
                        ' XML, </PARTS> matches neither keyword, and the outer loop moves on to
                        ' the <net> lines.
                        If UCase(WTF.Aray(0)) = "COMPONENT" Or UCase(WTF.Aray(0)) = "<PART" Then part = ReadComponents(obr, PartErrors, errln, ErrorLine, FileType)
                        If UCase(WTF.Aray(0)) = "NET" Or UCase(WTF.Aray(0)) = "<NET" Then net = ReadNets(obr, NetErrors, errln, ErrorLine, FileType)
                        ' For XML, success requires the outer loop to see </netlist>. ReadNets
                        ' returns with that tag left in ErrorLine. For the plain form, any
                        ' processed line sets the flag.
                        If FileType Then
                            If UCase(ErrorLine) = "</NETLIST>" Then xml = True
                        Else
                            xml = True
                        End If
                    End If
                Loop
            End If
        End If
        ' Also reached when the file was rejected above, so a rejected file gets an EOFM entry as
        ' well as its header errors.
        If Not xml Then DBA.AddToET("EOFM", errln, True, "E", ErrorLine, "</netlist>", EndErrors, "E")
        obr.Close()
        obr.Dispose()
        DBA.LoadEnd(True, "", "", part, PartHdr, PartErrors, True, "", "", net, NetHdr, NetErrors, xml, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)
    End Sub
    ''' <summary>
    ''' Makes one full pass over the file in upper case and sets sticky flags for each structural
    ''' feature. It returns "Standard" when every COMPONENT/NET feature was seen, "xml" when every
    ''' XML feature was seen, and "" otherwise. ln comes back as either the last line read or the
    ''' first line with disallowed punctuation.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim XmlNetList As Boolean = False : Dim xml_start As Boolean = False
        Dim fl As String = "" : Dim FType As String = "" : Dim obr As System.IO.StreamReader : Dim comp As Boolean = False
        Dim HasQuote As Boolean = False : Dim HasEqual As Boolean = False : Dim HasApos As Boolean = False : Dim HasParenthesis As Boolean = False
        Dim HasComma As Boolean = False : Dim xml_part As Boolean = False : Dim HasNetEqual As Boolean = False : Dim HasPartEqual As Boolean = False
        Dim xml_parts As Boolean = False : Dim xml_pins As Boolean = False : Dim HasName As Boolean = False : Dim HasPartQuote As Boolean = False
        Dim HasValue As Boolean = False : Dim HasNumber As Boolean = False : Dim HasType As Boolean = False
        Dim net As Boolean = False : Dim attribute As Boolean = False
        Dim SplitVal As Integer = 0
        Dim eln As String = ""
        ' Resets needs to the full set on every call, so an earlier file's result never carries
        ' over.
        needs = ";=',()<>""/"
        obr = New System.IO.StreamReader(filn)
        ' Is File Standard?
        Do While obr.Peek <> -1
            ' Upper-casing makes every keyword and attribute test below case-insensitive. Each
            ' ReadLine call advances ln through the ByRef argument.
            fl = UCase(WTF.ReadLine(obr, ln, True, True))
            If fl = "" Then
            ElseIf WTF.LeftStr(fl, 1) = ";" Then
            Else
                WTF.SplitString(fl, " ")
                If WTF.Aray(0) = "COMPONENT" Then comp = True
                ' The flags never reset. Once a COMPONENT line has been seen, every later line
                ' counts toward HasApos and HasEqual, including NET lines.
                If comp Then
                    If fl.Contains("'") Then HasApos = True
                    If fl.Contains("=") Then HasEqual = True
                End If
                If WTF.Aray(0) = "NET" Then net = True
                If net Then
                    If fl.Contains("'") Then HasQuote = True
                    If fl.Contains("=") Then HasNetEqual = True
                    If fl.Contains("(") Then HasParenthesis = True
                    If fl.Contains(",") Then HasComma = True
                End If
                If WTF.Aray(0) = "<?XML" Then xml_start = True
                If WTF.Aray(0) = "<NETLIST" Then XmlNetList = True
                If WTF.Aray(0) = "<PARTS>" Then xml_parts = True
                If WTF.Aray(0) = "<PART" Then xml_part = True
                If xml_part Then
                    If fl.Contains("=") Then HasPartEqual = True
                    If fl.Contains("""") Then HasPartQuote = True
                    If fl.Contains("NAME=") Then HasName = True
                End If
                If WTF.Aray(0) = "<ATTRIBUTE" Then attribute = True
                If attribute Then
                    If fl.Contains("NAME=") Then HasValue = True
                End If
                ' <NETS> also sets net, so the XML condition at 330 can be met without any plain
                ' NET line.
                If WTF.Aray(0) = "<NETS>" Then net = True
                If WTF.Aray(0) = "<PIN" Then xml_pins = True
                If xml_pins Then
                    If fl.Contains("""") Then HasPartQuote = True
                    If fl.Contains("PART=") Then xml_part = True
                    If fl.Contains("NAME=") Then HasName = True
                    If fl.Contains("NUMBER=") Then HasNumber = True
                    If fl.Contains("TYPE=") Then HasType = True
                End If
                ' Only the first offending line is recorded. The disallowed set depends on the
                ' section. XML parts may not contain ( ' or ,. Plain components may not contain "
                ' ( or ,. Plain nets may contain ( , and ', because their nodes look like (R1,2).
                If SplitVal = 0 Then
                    If xml_start And xml_parts Then
                        If DBA.HasPuncuation(fl, "({[',:;#*|!^") Then
                            SplitVal = ln
                            eln = DBA.PunctuationErr
                        End If
                    ElseIf comp And Not net Then
                        If DBA.HasPuncuation(fl, "({["",:;#*|!^") Then
                            SplitVal = ln
                            eln = DBA.PunctuationErr
                        End If
                    ElseIf comp And net Then
                        If DBA.HasPuncuation(fl, "{["":;#*|!^") Then
                            SplitVal = ln
                            eln = DBA.PunctuationErr
                        End If
                    End If
                End If
                ' From the first component or parts line onward, each line is passed to
                ' DBA.NeedsPunctuation with the current needs set, and the returned set replaces
                ' it.
                If xml_parts Or comp Then
                    needs = DBA.NeedsPunctuation(fl, needs)
                End If
            End If
        Loop
        ' Must have everything
        If comp And HasApos And HasEqual And net And HasQuote And HasNetEqual And HasParenthesis And HasComma Then
            ' For Standard files, needs is passed through WTF.ReplaceNull with the marks only the
            ' XML form uses. What remains is what LoadWireList tests.
            needs = WTF.ReplaceNull(needs, ";<>""/")
            FType = "Standard"
        ElseIf xml_start And XmlNetList And xml_parts And xml_part And HasPartEqual And HasPartQuote And HasName And attribute And HasValue And net And xml_pins And HasPartQuote And xml_part And HasName And HasNumber And HasType Then
            needs = WTF.ReplaceNull(needs, ";',()")
            FType = "xml"
        End If
        ' Replaces the line count with the first offending line. It also restores the error text
        ' captured for that line into DBA.PunctuationErr.
        If SplitVal <> 0 Then
            ln = SplitVal
            DBA.PunctuationErr = eln
        End If
        obr.Close()
        obr.Dispose()
        Return FType
    End Function
    ''' <summary>
    ''' Handles three kinds of input. A plain NET 'name' = (ref,pin) (ref,pin) line. An XML &lt;net
    ''' name="..."&gt; or &lt;net number="..."&gt; followed by &lt;pin .../&gt; lines. A
    ''' &lt;/net&gt; closer. count holds the pins added to the current net, and when a net closes
    ''' with exactly one pin an SNN entry is logged against its opening line el and text en.
    ''' </summary>
    Private Function ReadNets(ByVal obr As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByVal xml As Boolean) As Boolean
        Dim Net As String = "" : Dim NetFound As Boolean = False : Dim NoEndNet As Boolean = True
        Dim Ref As String = "" : Dim FirstPin As String = "'" : Dim FirstLine As Boolean = True : Dim lbn As String = "'"
        Dim pv As String = "" : Dim en As String = "" : Dim el As Integer = 0 : Dim WasEmpty As Boolean = False
        Dim sp As Integer = 0 : Dim Np As String = "" : Dim it As Integer = 0 : Dim vl As String = "" : Dim count As Integer = 0
        Dim Errs As String = ""
        ' The first iteration uses the tl passed in, which is the line that made the caller
        ' dispatch here.
        Do While FirstLine Or obr.Peek <> -1
            If FirstLine Then
                FirstLine = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, True)
            End If
            If tl = "" Then
                'Ignore
            ElseIf WTF.LeftStr(tl, 1) = ";" Then
                'Also ingore
            Else
                ' </netlist> jumps past the EOFE check at 468 and leaves the tag in tl for
                ' LoadWireList to see.
                If UCase(tl) = "</NETLIST>" Then GoTo NetsDone
                If UCase(Trim(tl)) = "</NET>" Then
                    ' NoEndNet is still True when no <pin> came after the <net> opened, so the net
                    ' is recorded as empty.
                    If NoEndNet Then DBA.AddEmptyNet(Net, el, en, Errs)
                Else
                    sp = WTF.SplitString(tl, " ")
                    ' Lines such as <nets> or </nets> are skipped. A plain NET line goes through
                    ' the name checks at 365 and then lands in the final Else branch to parse its
                    ' nodes.
                    If UCase(WTF.Aray(0)) <> "NET" And UCase(WTF.Aray(0)) <> "<NET" And UCase(WTF.Aray(0)) <> "<PIN" Then Continue Do
                    If UCase(WTF.Aray(0)) = "NET" Then
                        ' A short line is padded to three elements so Aray(1) can be read after
                        ' the PCE error.
                        If sp < 3 Then
                            DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errs, "E")       'Error 8
                            WTF.RedimIt(WTF.Aray, 3)
                        End If
                        Net = WTF.Aray(1)
                        ' Counts apostrophes in the name token. For example, 'VCC' splits into
                        ' three pieces, so it = 2 and no NETBM error is logged.
                        it = Net.Split(WTF.Apostrophe).Length - 1
                        If it <> 2 Then DBA.AddToET("NETBM", LineNo, True, "N", Net, "'", Errs, "E")      'Error # 9
                        If count = 1 Then
                            DBA.AddToET("SNN", el, True, "N", en, "", Errs, "I")
                        End If
                        Net = WTF.TrimIt(Net, "'")
                        en = tl
                        el = LineNo
                        count = 0
                        ' A line without "=" cannot carry nodes, so it is logged and the rest of
                        ' it is skipped.
                        If Not WTF.GetSplitVals(tl, pv, Np, "=") Then
                            DBA.AddToET("BLFMM", LineNo, True, "N", tl, "=", Errs, "C")
                            Continue Do
                        End If

                    End If
                    If UCase(WTF.Aray(0)) = "<NET" Then
                        ' Aray(1) is split at "=". A name attribute keeps the quoted name. Any
                        ' other attribute is treated as a number: number="5" becomes N000005
                        ' through the six-digit format.
                        If Not WTF.GetSplitVals(WTF.Aray(1), pv, Net, "=") Then DBA.AddToET("NETMM", LineNo, True, "N", tl, "=", Errs, "E")
                        If UCase(pv) = "NAME" Then
                            it = Net.Split(WTF.Quote).Length - 1
                            If it <> 2 Then DBA.AddToET("NETBM", LineNo, True, "N", Net, """", Errs, "E")        'Error # 9
                            If count = 1 Then
                                DBA.AddToET("SNN", el, True, "N", en, "", Errs, "I")
                            End If
                            Net = WTF.TrimIt(Net, """")
                            en = tl
                            el = LineNo
                            NetFound = True
                            NoEndNet = True
                            count = 0
                        Else
                            Net = WTF.TrimIt(Net, ">")
                            it = Net.Split(WTF.Quote).Length - 1
                            If it <> 2 Then DBA.AddToET("NETBM", LineNo, True, "N", Net, """", Errs, "E")        'Error # 9
                            Net = WTF.TrimIt(Net, """")
                            If IsNumeric(Net) Then it = CInt(Net)
                            If count = 1 Then
                                DBA.AddToET("SNN", el, True, "N", en, "", Errs, "I")
                            End If
                            Net = "N" & Format(it, "000000")
                            en = tl
                            el = LineNo
                            NetFound = True
                            NoEndNet = True
                            count = 0
                        End If
                    ElseIf UCase(WTF.Aray(0)) = "<PIN" Then
                        ' Pin lines as written by WriteNets are <pin part="R1" name="" number="2"
                        ' type="..."/>. Padding guarantees indexes 1 (part), 3 (pin number) and 4
                        ' (type) exist.
                        If UBound(WTF.Aray) < 4 Then WTF.RedimIt(WTF.Aray, 4)   'Error # 15
                        NoEndNet = False
                        WTF.GetSplitVals(WTF.Aray(1), pv, Ref, "=")
                        it = Ref.Split(WTF.Quote).Length - 1         'Error # 5
                        If it <> 2 Then DBA.AddToET("CBM", LineNo, True, "N", Ref, """", Errs, "E")     'Error # 4
                        Ref = WTF.TrimIt(Ref, """")
                        WTF.GetSplitVals(WTF.Aray(3), pv, FirstPin, "=")         'Error # 6
                        it = FirstPin.Split(WTF.Quote).Length - 1                'Error # 5
                        If it <> 2 Then DBA.AddToET("PRTBM", LineNo, True, "N", FirstPin, """", Errs, "E")     'Error # 4
                        FirstPin = WTF.TrimIt(FirstPin, """")
                        WTF.GetSplitVals(WTF.Aray(4), pv, vl, "=")
                        it = vl.Split(WTF.Quote).Length - 1                          'Error # 5
                        If it <> 2 Then DBA.AddToET("TYPEBM", LineNo, True, "N", vl, """", Errs, "E")             'Error # 4
                        vl = WTF.TrimIt(vl, """")
                        vl = WTF.TrimIt(vl, "/")
                        vl = WTF.TrimIt(vl, ">")
                        If vl <> "" Then
                            ' lbn combines the pin number and its type, for example pin 2 of type
                            ' IN gives "2:IN". It is empty when no type was given.
                            lbn = FirstPin & ":" & vl
                        Else : lbn = ""
                        End If
                        DBA.AddNet(Net, Ref, FirstPin, lbn, "", LineNo, el, tl, en, NetFound, Errs)
                        ' NetFound is True only for the first node added after a net opens. It is
                        ' cleared once that node is added.
                        NetFound = False
                        count = count + 1
                    Else
                        ' A plain NET line with nothing after "=" records an empty net.
                        sp = WTF.SplitString(tl, "=")
                        If sp = 1 Then
                            DBA.AddEmptyNet(Net, el, en, Errs)
                            Continue Do
                        End If
                        ' Old method of storing netlists adjusting for bug
                        WTF.Aray(1) = WTF.Aray(1).Replace("),(", ") (")
                        sp = WTF.SplitString(WTF.Aray(1), " ")
                        NetFound = True
                        ' Each node must hold exactly one comma and both parentheses. After the
                        ' parentheses are trimmed, the part before the comma becomes Ref and the
                        ' part after becomes FirstPin.
                        For n As Integer = 0 To sp - 1
                            it = WTF.Aray(n).Split(WTF.Comma).Length - 1
                            If it <> 1 Then DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(n), "),(", Errs, "E")
                            it = WTF.Aray(n).Split(WTF.OpenParenthesis).Length - 1
                            If it = 0 Then DBA.AddToET("NODEBM", LineNo, True, "N", WTF.Aray(n), "(", Errs, "E")
                            it = WTF.Aray(n).Split(WTF.CloseParenthesis).Length - 1
                            If it = 0 Then DBA.AddToET("NODEBM", LineNo, True, "N", WTF.Aray(n), ")", Errs, "E")
                            WTF.Aray(n) = WTF.TrimIt(WTF.Aray(n), "(")
                            WTF.Aray(n) = WTF.TrimIt(WTF.Aray(n), ")")
                            If Not WTF.GetSplitVals(WTF.Aray(n), Ref, FirstPin, ",") Then DBA.AddToET("CMM", LineNo, True, "N", WTF.Aray(n), ",", Errs, "E")
                            DBA.AddNet(Net, Ref, FirstPin, LineNo, el, WTF.Aray(n), en, NetFound, Errs)
                            NetFound = False
                            count = count + 1
                        Next n
                    End If
                End If
            End If
        Loop
        ' Reached only when the stream ends without </netlist>. In XML mode that is an error.
        If xml Then DBA.AddToET("EOFE", LineNo, True, "N", tl, "", Errs, "E")
NetsDone:
        ' Handles the last net, which has no following net header to trigger the single-pin check.
        If count = 1 Then DBA.AddToET("SNN", el, True, "N", en, "", Errs, "I")
        NetErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function
    ''' <summary>
    ''' Reads part definitions and their package values until the first net line or &lt;/PARTS&gt;.
    ''' Each package line applies to the most recent Ref, so OPTION and attribute lines must follow
    ''' their component.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As System.IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String, ByVal xml As Boolean) As Boolean
        Dim Part As String = "", PkgName As String = "", Ref As String = "", q As Integer = 0, pt As Boolean = True : Dim fl As String = ""
        Dim fv As String = "" : Dim ar As Integer = 0 : Dim tn As String = ""
        Do While obr.Peek <> -1
            ' pt makes the first pass use the tl handed in by LoadWireList instead of reading a
            ' new line.
            If pt Then pt = False Else tl = WTF.ReadLine(obr, LineNo, True, True)
            If tl = "" Then
                'Ignore
            ElseIf WTF.LeftStr(tl, 1) = ";" Then
                ' Nor this
            Else
                ar = WTF.SplitString(tl, " ")
                ' Jumping to Skipline leaves the stopping line in tl and WTF.Aray for the caller
                ' and skips the EOFE entry. EOFE is logged only when the file ends inside the
                ' component section.
                If UCase(WTF.Aray(0)) = "NET" Or UCase(WTF.Aray(0)) = "<NET" Or UCase(WTF.Aray(0)) = "</PARTS>" Then GoTo Skipline
                If UCase(WTF.Aray(0)) = "<PART" Then
                    If WTF.RightStr(tl, 1) <> ">" Then DBA.AddToET("PRTBM", LineNo, True, "C", tl, ">", tn, "E")
                    ar = WTF.SplitString(tl, " ")
                    If ar < 3 Then
                        ar = WTF.RedimIt(WTF.Aray, 3)
                        DBA.AddToET("PCE", LineNo, True, "C", tl, "", tn, "E")       'Error 8
                    End If
                    If Not WTF.GetSplitVals(WTF.Aray(1), fl, Ref, "=") Then DBA.AddToET("CMM", LineNo, True, "C", tl, "=", tn, "E")
                    q = Ref.Split(WTF.Quote).Length - 1
                    If q <> 2 Then DBA.AddToET("CBM", LineNo, True, "C", Ref, """", tn, "E")      'Error # 9
                    Ref = WTF.TrimIt(Ref, """")
                    ' These two splits drop the <part and ref="..." tokens, which overwrites tl.
                    ' For <part ref="R1" name="10k">, tl ends as name="10k">, and Part becomes 10k
                    ' after the quotes and ">" are trimmed.
                    WTF.GetSplitVals(Trim(tl), fl, fv, " ")
                    WTF.GetSplitVals(fv, fl, tl, " ")
                    If Not WTF.GetSplitVals(tl, fl, Part, "=") Then DBA.AddToET("CMM", LineNo, True, "C", Part, "=", tn, "E")
                    q = Part.Split(WTF.Quote).Length - 1
                    If q <> 2 Then DBA.AddToET("PRTBM", LineNo, True, "C", Part, """", tn, "E")      'Error # 9
                    Part = WTF.TrimIt(Part, """")
                    Part = WTF.TrimIt(Part, ">")
                    DBA.AddComponent(Ref, True, Part, False, "", False, "", False, "", LineNo, tl, True, tn)
                Else
                    ' Plain form COMPONENT 'R1' = 10k. Aray(1) gives the quoted reference, and the
                    ' text after "=" gives the part name.
                    If UCase(WTF.Aray(0)) = "COMPONENT" Then  ' Assume Second Line is always a component definition
                        If ar < 4 Then
                            ar = WTF.RedimIt(WTF.Aray, 4)
                            DBA.AddToET("PCE", LineNo, True, "C", tl, "", tn, "E")       'Error 8
                        End If
                        Ref = WTF.Aray(1)
                        If Not WTF.GetSplitVals(tl, fl, Part, "=") Then DBA.AddToET("BLFMM", LineNo, True, "C", tl, "=", tn, "E")
                        q = Ref.Split(WTF.Apostrophe).Length - 1
                        If q <> 2 Then DBA.AddToET("CMM", LineNo, True, "C", Ref, "'", tn, "E")      'Error # 9
                        Ref = WTF.TrimIt(Ref, "'")
                        DBA.AddComponent(Ref, True, Part, False, "", False, "", False, "", LineNo, tl, True, tn)
                    End If
                    ' The 15-character prefix is name="Package"> in upper case. For
                    ' name="Package">DIP8</attribute>, the split at ">" and then at "<" leaves
                    ' DIP8.
                    If UCase(WTF.Aray(0)) = "<ATTRIBUTE" And UCase(WTF.LeftStr(WTF.Aray(1), 15)) = "NAME=""PACKAGE"">" Then
                        If WTF.RightStr(UCase(tl), 12) <> "</ATTRIBUTE>" Then DBA.AddToET("PRTBM", LineNo, True, "C", tl, "</attribute>", tn, "E")
                        If Not WTF.GetSplitVals(WTF.Aray(1), fl, PkgName, ">") Then DBA.AddToET("BLFMM", LineNo, True, "C", tl, ">", tn, "E")
                        If Not WTF.GetSplitVals(PkgName, PkgName, fv, "<") Then DBA.AddToET("BLFMM", LineNo, True, "C", tl, "<", tn, "E")
                        DBA.AddComponentValue(False, Ref, "Pkg", True, PkgName, LineNo, True, "C", tl, tn)
                    End If
                    ' OPTION names starting with '$, such as the two priority options the writer
                    ' emits, are accepted silently. Any other name except 'Package' is a PM error.
                    If UCase(WTF.Aray(0)) = "OPTION" And WTF.LeftStr(WTF.Aray(1), 2) <> "'$" Then
                        If UCase(WTF.Aray(1)) <> "'PACKAGE'" Then DBA.AddToET("PM", LineNo, True, "C", tl, "'Package'", tn, "E")     'Error 10
                    End If
                    If UCase(WTF.Aray(0)) = "OPTION" And UCase(WTF.Aray(1)) = "'PACKAGE'" Then
                        If Not WTF.GetSplitVals(tl, fl, PkgName, "=") Then DBA.AddToET("BLFMM", LineNo, True, "C", tl, "=", tn, "E") 'Error # 7
                        DBA.AddComponentValue(False, Ref, "Pkg", True, PkgName, LineNo, True, "C", tl, tn)
                    End If
                End If
            End If

        Loop
        ' Only reached when the stream runs out while still in the component section.
        DBA.AddToET("EOFE", LineNo, True, "C", tl, "", tn, "E")
Skipline:
        ' The return value depends only on the errors collected in this call, which are also
        ' appended to the caller's PartErrors.
        PartErrors &= tn
        Return WTF.ToBool(tn)
    End Function
#End Region
End Class
