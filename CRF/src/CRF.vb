' Reads and writes text netlists in four layouts: a brace layout headed "$CCF{" or "$ECF{" with a
' DEFINITION parts block and a NET block, a "NET"…"$END" list of dash-joined component-pin pairs,
' and a colon-separated layout with one quoted line per pin. Loading scans the whole file once
' through its own reader in GetFileType to classify it and check punctuation. A second reader then
' goes through ReadCCF, ReadNET or ReadOther, and each of these hands net lines to ReadNets.
' Saving picks the layout from DBA.SubOutFileFormat and writes through WriteComponents and
' WriteNets. Parts, nets, options and error text live in the DBArrays object, and string work goes
' through the Functions object, whose shared Aray receives SplitString results; SetDB and SetWTF
' must run first because every other method dereferences both fields.
Imports System.IO

Public Class CRF
    ''' <summary>
    ''' Helper for reading and writing numbered lines, splitting, trimming and the shared Aray that
    ''' split results land in; assigned by SetWTF.
    ''' </summary>
    Private WTF As WTFunctions.Functions
    ''' <summary>
    ''' Holds the parts and nets tables, the output options SubOutFileFormat, DSO and DDEN, and the
    ''' error-table builder AddToET; assigned by SetDB.
    ''' </summary>
    Private DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Punctuation a wire list may still need. GetFileType passes it through
    ''' DBA.NeedsPunctuation line by line, then through WTF.ReplaceNull for the format it
    ''' matched. LoadWireList rejects the file whenever anything is left in it. GetFileType
    ''' sets it back to this full set at the start of each scan.
    ''' </summary>
    Private needs As String = Chr(45) & "," & Chr(36) + Chr(123) & Chr(125) & ":;" & Chr(40) & Chr(41) + Chr(34)
#Region "   Public Subs ----------------------------------------------------------"
    ''' <summary>
    ''' Stores the DBArrays instance that every load and save method reads, so it must be called
    ''' before them.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function
    ''' <summary>
    ''' Stores the helper instance used for all line I/O and string splitting; required before any
    ''' load or save.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' Writes the current tables to filn in the layout named by DBA.SubOutFileFormat, then passes
    ''' the section flags and error text to DBA.SaveEnd. i starts at 1 and is passed ByRef to every
    ''' writer, so line numbers keep counting across sections.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, _
                            ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, _
                            ByRef ProjectName As String)
        Dim i As Integer = 1, PartSectionOK As Boolean, OBW As StreamWriter, NodeSectionOK As Boolean
        Dim PItem As String, Item As String = ""

        PartSectionOK = False
        NodeSectionOK = False
        PItem = ""
        ' The writer creates or overwrites filn; a format not listed below leaves the file empty
        ' and both section flags False, and SaveEnd still receives them.
        OBW = New StreamWriter(filn)
        Select Case DBA.SubOutFileFormat
            ' Brace layout: header and DEFINITION block from WriteComponents, then "  NET{", the
            ' nets in CCF pin syntax, WriteNets' closing "  }", and the final "}" written here.
            Case "3000", "5000CCF", "8000CCF"
                PItem = "$CCF{"
                PartSectionOK = WriteComponents(OBW, PItem, i, PartErrors)
                Item = "  NET{"
                Call WTF.WriteLine(OBW, i, Item)
                ' WriteNets starts a new net declaration whenever the Net name differs from the
                ' previous entry, so entries of one net must be adjacent in whichever array DSO
                ' selects.
                If DBA.DSO = True Then
                    NodeSectionOK = WriteNets(OBW, "CCF", i, NetErrors, DBA.SortedNets)
                Else
                    NodeSectionOK = WriteNets(OBW, "CCF", i, NetErrors, DBA.Nets)
                End If
                Item = "}"
                Call WTF.WriteLine(OBW, i, Item)
            ' ECF differs only in its header line; its nets are still written in the CCF pin
            ' syntax.
            Case "5000ECF"
                PItem = "$ECF{"
                PartSectionOK = WriteComponents(OBW, PItem, i, PartErrors)
                Item = "  NET{"
                Call WTF.WriteLine(OBW, i, Item)
                If DBA.DSO = True Then
                    NodeSectionOK = WriteNets(OBW, "CCF", i, NetErrors, DBA.SortedNets)
                Else
                    NodeSectionOK = WriteNets(OBW, "CCF", i, NetErrors, DBA.Nets)
                End If
                Item = "}"
                Call WTF.WriteLine(OBW, i, Item)
            ' This layout has no parts block, so PartSectionOK is forced True; components appear
            ' only inside the net lines.
            Case "2000"
                If DBA.DSO = True Then
                    NodeSectionOK = WriteNets(OBW, "NET", i, NetErrors, DBA.SortedNets)
                Else
                    NodeSectionOK = WriteNets(OBW, "NET", i, NetErrors, DBA.Nets)
                End If
                PartSectionOK = True
            ' One line per pin, with package and value looked up per component inside WriteNets,
            ' so no parts block is written and PartSectionOK is True.
            Case "5000BD", "8000NDF"
                If DBA.DSO = True Then
                    NodeSectionOK = WriteNets(OBW, "OTHER", i, NetErrors, DBA.SortedNets)
                Else
                    NodeSectionOK = WriteNets(OBW, "OTHER", i, NetErrors, DBA.Nets)
                End If
                PartSectionOK = True
        End Select
        ' Close flushes the buffered writer to filn before SaveEnd is given the file name.
        OBW.Close()
        OBW.Dispose()
        Call DBA.SaveEnd(PartSectionOK, PartHdr, PartErrors, True, "", "", NodeSectionOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub
#End Region
#Region "   Private Functions -----------------------------------------------------"
    ''' <summary>
    ''' Walks ARAN from index 0 to UBound-1, so the slot at UBound is not read, and emits a net
    ''' declaration each time the Net name changes, in the syntax chosen by FileType. Errors from
    ''' ChkOutVal and AddToET collect in ETHeader, which is appended to NetErrors and turned into
    ''' the returned flag by WTF.ToBool. LineNo advances with each WriteLine, so error entries point
    ''' at output lines.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByVal FileType As String, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        'Objective: write the nets to the output file.  The nets may be written to the CCF, ECF, NET or other file
        'This routine calculates the pin list for a net
        '---Local variables---
        Dim NewNetName As String = ""               'the net we are supposed to be adding pins to currently
        Dim PinList As String = ""                  'the pin list we are currently building
        Dim pin As String = ""              'possibly the correct sequence # for the current pin on the current net
        Dim ETHeader As String = ""                 'the error message we are currently building if applicable
        ' itemcount counts the pins on the current output line; at six the line is written and a
        ' continuation line begins.
        Dim itemcount As Integer = 0          'randomly used as a count
        Dim IsFirstNet As Boolean = True              'if this is the first net written then no previous pin list is finished
        Dim IsEmptyNet As Boolean = False            'set when the current net is empty.  When empty net, pinlist is entered differently
        Dim IsWrote As Boolean = False            'set to True when the empty net error was already reported for this line
        Dim Rref As String = ""
        Dim CompValue As String = ""
        Dim CompType As String = ""
        Dim Package As String = ""

        Select Case FileType
            Case "CCF"
                ' Example: entries U1 pin 1, U2 pin 7 and U3 pin 2 on net GND give "
                ' GND:U1(1),U2(7),U3(2);". The trailing comma becomes ";" only when the net ends,
                ' so a line cut at six pins keeps its comma and ReadNets reads it as continued.
                For x As Integer = 0 To UBound(ARAN) - 1
                    ' The pin is fetched before the name test because IsEmptyNet needs it for the
                    ' first entry of a net.
                    pin = DBA.GetPin(x, ARAN)
                    If ARAN(x).Net <> NewNetName Then     'write a new net declaration line  
                        If IsFirstNet Then
                            IsFirstNet = False
                        Else
                            ' The previous net is flushed only here, when the name changes: its
                            ' trailing comma is removed and ";" is appended.
                            If PinList <> "" Then
                                If WTF.RightStr(PinList, 1) = "," Then
                                    PinList = WTF.TrimItRight(PinList, ",")
                                End If
                                PinList = WTF.TrimItRight(PinList, ",") + ";"
                                If PinList <> "" Then
                                    Call WTF.WriteLine(obw, LineNo, PinList)
                                End If
                            End If
                        End If
                        NewNetName = ARAN(x).Net
                        IsEmptyNet = False
                        ' Only the first entry of each net is tested. With DDEN the buffer is left
                        ' empty and the net is dropped. Otherwise an "EN" notice is logged and the
                        ' declaration is kept with no pins, so it is later written as "
                        ' NAME:;", which ReadNets reads back as an empty net.
                        If DBA.IsEmptyNet(ARAN(x).Component, pin, x, ARAN) Then
                            If DBA.DDEN Then
                                PinList = ""
                                GoTo Bot
                            Else
                                IsEmptyNet = True
                                Call DBA.AddToET("EN", LineNo, True, "N", PinList, NewNetName, ETHeader, "I")
                                PinList = "    " + NewNetName + ":"
                                GoTo Bot
                            End If
                        Else
                            PinList = "    " + NewNetName + ":"
                        End If
                        itemcount = 0
                    End If
                    PinList = PinList + ARAN(x).Component + "(" + pin + "),"
                    ' ChkOutVal gets the line as built so far, so any entry it logs carries that
                    ' text.
                    Call DBA.ChkOutVal("C", ARAN(x).Component, LineNo, True, "N", PinList, ETHeader)
                    Call DBA.ChkOutVal("PIN", pin, LineNo, True, "N", PinList, ETHeader)
                    itemcount = itemcount + 1
                    ' Example: eight pins on net VCC give a first line holding six pins and ending
                    ' in ",", then "         U7(1),U8(1);" on a line indented nine spaces.
                    If itemcount = 6 Then
                        Call WTF.WriteLine(obw, LineNo, PinList)
                        PinList = "         "
                        itemcount = 0
                    End If
Bot:
                Next
                ' After the last entry, the pending net is finished with ";" and "  }" closes the
                ' NET block.
                If PinList <> "" Then
                    PinList = WTF.TrimItRight(PinList, ",") + ";"
                    Call WTF.WriteLine(obw, LineNo, PinList)
                End If
                PinList = "  }"
                Call WTF.WriteLine(obw, LineNo, PinList)
            ' NET layout: a "NET" line, one "NAME COMP-pin,COMP-pin" line per net, a continuation
            ' line after every six pins, and "$END". Trailing commas are removed before every
            ' write, because in this layout a leading comma marks continuation.
            Case "NET"
                PinList = "NET"
                Call WTF.WriteLine(obw, LineNo, PinList)
                PinList = ""

                For x As Integer = 0 To UBound(ARAN) - 1
                    pin = DBA.GetPin(x, ARAN)
                    If ARAN(x).Net <> NewNetName Then     'write a new net declaration line  
                        If IsFirstNet Then
                            IsFirstNet = False
                        Else
                            If PinList <> "" Then
                                If WTF.RightStr(PinList, 1) = "," Then
                                    PinList = WTF.TrimItRight(PinList, ",")
                                End If
                                If PinList <> "" Then
                                    Call WTF.WriteLine(obw, LineNo, PinList)
                                End If
                            End If
                        End If
                        NewNetName = ARAN(x).Net
                        IsEmptyNet = False
                        If DBA.IsEmptyNet(ARAN(x).Component, pin, x, ARAN) Then
                            If DBA.DDEN Then
                                PinList = ""
                                GoTo Bot2
                            Else
                                IsEmptyNet = True
                                Call DBA.AddToET("EN", LineNo, True, "N", PinList, NewNetName, ETHeader, "I")
                                ' An empty net is written as its bare name, which ReadNets reads
                                ' as a name with no pin list.
                                PinList = NewNetName + " "
                                GoTo Bot2
                            End If
                        Else
                            PinList = NewNetName + " "
                        End If
                        itemcount = 0
                    End If
                    PinList = PinList + ARAN(x).Component + "-" + pin + ","
                    Call DBA.ChkOutVal("C", ARAN(x).Component, LineNo, True, "N", PinList, ETHeader)
                    Call DBA.ChkOutVal("PIN", pin, LineNo, True, "N", PinList, ETHeader)
                    itemcount = itemcount + 1
                    If itemcount = 6 Then
                        If WTF.RightStr(PinList, 1) = "," Then
                            PinList = WTF.TrimItRight(PinList, ",")
                        End If
                        Call WTF.WriteLine(obw, LineNo, PinList)
                        ' Continuation lines begin with six spaces and a comma; ReadNets trims the
                        ' line, strips that comma and keeps the current net name.
                        PinList = "      ,"
                        itemcount = 0
                    End If
Bot2:
                Next
                If PinList <> "" Then
                    If WTF.RightStr(PinList, 1) = "," Then
                        PinList = WTF.TrimItRight(PinList, ",")
                    End If
                    Call WTF.WriteLine(obw, LineNo, PinList)
                End If
                PinList = "$END"
                Call WTF.WriteLine(obw, LineNo, PinList)
            ' Each entry becomes its own line of ten colon-separated fields: quoted net, blank,
            ' quoted package, quoted value, quoted component, quoted pin, three blanks and
            ' PACKAGESYMBOL. For example "GND" :  : "SO8" : "10K" : "U1" : "4" :::: PACKAGESYMBOL;
            ' and ReadNets takes fields 0, 2, 3, 4 and 5 from it.
            Case "OTHER"
                For i As Integer = 0 To UBound(ARAN) - 1
                    pin = DBA.GetPin(i, ARAN)
                    ' IsWrote is reset for every entry, but IsEmptyNet stays set until the name
                    ' changes. Every entry of an empty net therefore gets a blank package, while
                    ' only the entry that logged the notice skips the checks.
                    IsWrote = False
                    If NewNetName <> ARAN(i).Net Then
                        NewNetName = ARAN(i).Net
                        IsEmptyNet = False
                        If DBA.IsEmptyNet(ARAN(i).Component, pin, i, ARAN) Then
                            ' With DDEN the entry is skipped and no line is written for it.
                            If DBA.DDEN Then
                                GoTo EndNet
                            Else
                                IsWrote = True
                                Call DBA.AddToET("EN", LineNo, True, "N", PinList, NewNetName, ETHeader, "I")
                                IsEmptyNet = True
                            End If
                        End If
                    End If
                    ' Package and value come from a cross-reference lookup keyed by the
                    ' component's xref ID, value and type. DBA.XPkg holds the package found, and
                    ' an empty package or value falls back to a DBA.GetDefault entry.
                    Rref = DBA.GetXrefID(ARAN(i).Component)
                    CompValue = DBA.GetCompValue(ARAN(i).Component)
                    CompType = DBA.GetComponentType(ARAN(i).Component)
                    Call DBA.GetXrefFromEDWin(Rref, CompValue, CompType)
                    If DBA.XPkg = "" Then
                        Package = DBA.GetDefault("Accel", "Pkg")
                    Else
                        Package = DBA.XPkg
                    End If
                    If CompValue = "" Then
                        CompValue = DBA.GetDefault("Accel", "Val")
                    End If
                    If IsEmptyNet Then
                        Package = ""
                    End If
                    PinList = Chr(34) + ARAN(i).Net + Chr(34) + " :  : "
                    PinList = PinList + Chr(34) + Package + Chr(34) + " : " + Chr(34) + CompValue + Chr(34) + " : "
                    PinList = PinList + Chr(34) + ARAN(i).Component + Chr(34) + " : "
                    PinList = PinList + Chr(34) + pin + Chr(34) + " :::: PACKAGESYMBOL;"
                    ' The checks are skipped on the line whose empty-net notice was just logged.
                    If Not IsWrote Then
                        Call DBA.ChkOutVal("C", ARAN(i).Component, LineNo, True, "N", PinList, ETHeader)
                        Call DBA.ChkOutVal("PIN", pin, LineNo, True, "N", PinList, ETHeader)
                        Call DBA.ChkOutVal("PKG", DBA.XPkg, Package, LineNo, True, "N", PinList, ETHeader)
                    End If
                    Call WTF.WriteLine(obw, LineNo, PinList)
EndNet:
                Next
        End Select
        ' The error text is appended, not assigned, so entries from earlier calls remain in
        ' NetErrors.
        NetErrors = NetErrors + ETHeader
        Return WTF.ToBool(ETHeader)
    End Function
    ''' <summary>
    ''' Writes the parts block: the header given, "  DEFINITION{", one declaration per run of
    ''' DBA.SortedParts sharing Package and CompType, then "  }". Each declaration is "    PKG:"
    ''' followed by names, seven per line; errors go to PartLine, and ETHeader is only the output
    ''' buffer here. Example: R1 to R9 of one package and type give "    R0805:R1,…,R7," then "
    ''' R8,R9;".
    ''' </summary>
    Private Function WriteComponents(ByVal obw As StreamWriter, ByVal Hdr As String, ByRef LineNo As Integer, ByRef PartErrors As String) As Boolean
        'HOG accepts a very specific format for the parts defn
        'Each line has 7 components max all having the same package and component type
        Dim ETHeader As String = ""
        ' Start values compared with the first part's Package and CompType; any difference opens a
        ' new declaration.
        Dim OLDFrom As String = "-----", OLDpart As String = "-----"
        Dim k As Integer = 0
        Dim PartLine As String = ""
        Dim Pkg As String = ""

        Call WTF.WriteLine(obw, LineNo, Hdr)
        ETHeader = "  DEFINITION{"
        Call WTF.WriteLine(obw, LineNo, ETHeader)
        ETHeader = ""
        ' The loop stops at UBound-1, which keeps the look-ahead to SortedParts(i + 1) inside the
        ' array.
        For i As Integer = 0 To UBound(DBA.SortedParts) - 1
            ' An empty package is written as the default package, but grouping compares the raw
            ' Package field, so parts with an empty package form their own run.
            If DBA.SortedParts(i).Package = "" Then
                Pkg = DBA.GetDefault("CR", "Pkg")
            Else
                Pkg = DBA.SortedParts(i).Package
            End If
            ' A change in either Package or CompType flushes the pending declaration with ";" and
            ' resets k, so parts of one package but different types get separate declarations.
            If OLDFrom <> DBA.SortedParts(i).Package Or OLDpart <> DBA.SortedParts(i).CompType Then
                OLDFrom = DBA.SortedParts(i).Package
                OLDpart = DBA.SortedParts(i).CompType
                k = 0
                If ETHeader <> "" Then
                    If WTF.RightStr(ETHeader, 1) = "," Then
                        ETHeader = WTF.LeftStr(ETHeader, Len(ETHeader) - 1)
                    End If
                    ETHeader = WTF.TrimItRight(ETHeader, ",") + ";"
                    Call WTF.WriteLine(obw, LineNo, ETHeader)
                End If
                ETHeader = "    " + Pkg + ":"
                Call DBA.ChkOutVal("PKG", DBA.SortedParts(i).Package, Pkg, LineNo, True, "C", ETHeader, PartLine)
            End If

            'check for possible empty component name
            ETHeader = ETHeader + DBA.SortedParts(i).Component + ","
            Call DBA.ChkOutVal("C", DBA.SortedParts(i).Component, LineNo, True, "C", ETHeader, PartLine)
            k = k + 1
            ' At seven names the line is written with its trailing comma and an eight-space
            ' continuation starts, but only if the next part is in the same run. Otherwise k stays
            ' at seven and the group change on the next pass flushes the line with ";" and resets
            ' k.
            If k = 7 Then
                If DBA.SortedParts(i + 1).Package = DBA.SortedParts(i).Package And DBA.SortedParts(i + 1).CompType = DBA.SortedParts(i).CompType Then
                    Call WTF.WriteLine(obw, LineNo, ETHeader)
                    ETHeader = Space(8)
                    k = 0
                End If
            End If
        Next
        ' Final flush; with no parts nothing is pending, and only "  }" follows the DEFINITION
        ' line.
        If ETHeader <> "" Then
            If WTF.RightStr(ETHeader, 1) = "," Then
                ETHeader = WTF.LeftStr(ETHeader, Len(ETHeader) - 1)
            End If
            ETHeader = WTF.TrimItRight(ETHeader, ",") + ";"
            Call WTF.WriteLine(obw, LineNo, ETHeader)
        End If
        ETHeader = "  }"
        Call WTF.WriteLine(obw, LineNo, ETHeader)
        ' PartLine, not ETHeader, holds the errors from ChkOutVal in this method, and it is
        ' appended so earlier entries are kept.
        PartErrors = PartErrors + PartLine
        Return WTF.ToBool(PartLine)
    End Function
#End Region
#Region "   Read Wire List --------------------------------------------------------"
    ''' <summary>
    ''' Loads filn into the DBA tables; a missing file does nothing. An existing file is classified,
    ''' rejected with header errors if its type is unknown or its punctuation is wrong, and
    ''' otherwise parsed by the reader for its type. In every case the section flags, error texts,
    ''' brace balance Pcount and last line read then go to DBA.LoadEnd.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, _
                            ByRef PartHdr As String, ByRef PartErrors As String, ByRef ValueHdr As String, _
                            ByRef ValueErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, _
                            ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, _
                            ByRef ProjectName As String)
        Dim PtrnCnt As Integer
        Dim L As Integer, TypeLine As String
        Dim PartSectionOK As Boolean, OBR As StreamReader, PartPunctuationErrors As Boolean
        Dim NodeSectionOK As Boolean
        Dim EndSectionOK As Boolean, Pcount As Integer, IFFLine As Integer
        Dim tmp As String
        Dim IsPartList As Boolean

        If Not File.Exists(filn) Then
            'wire list does not exist
        Else
            PartPunctuationErrors = False
            tmp = ""
            L = 0
            PtrnCnt = 0
            Pcount = 0
            IFFLine = 0
            IsPartList = False
            PartSectionOK = False
            NodeSectionOK = False
            EndSectionOK = False
            ' OBR stays at the start of the file while GetFileType reads the same file through its
            ' own reader, so the section readers still see every line.
            OBR = New StreamReader(filn)

            ' IFFLine comes back as the first line with disallowed punctuation, or else as
            ' whatever value the scan left in the line counter.
            TypeLine = GetFileType(filn, IFFLine)            'read file to get file type
            ' Rejected when no layout matched or when Needs still holds characters after the scan;
            ' the IFFN entry quotes those leftover characters.
            If TypeLine = "" Or Needs <> "" Then
                Call DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C") 'file was not recognized as a wire list
                If Needs <> "" Then
                    Call DBA.AddToET("IFFN", IFFLine, True, "F", tmp, Needs, HeaderErrors, "C")
                End If
            Else
                ' GetFileType sets PunctuationErr when a line held a character not allowed for the
                ' markers seen so far; the IFFP entry points at that line.
                If DBA.PunctuationErr <> "" Then
                    Call DBA.AddToET("IFFP", IFFLine, True, "F", tmp, DBA.PunctuationErr, HeaderErrors, "C")
                Else
                    ' Reset so the counter numbers lines for the section readers from the top of
                    ' the file.
                    IFFLine = 0
                    ' These case strings must match GetFileType's return values exactly.
                    Select Case TypeLine
                        Case "3000/5000CCF/8000CCF", "5000ECF"             ' a cable connection file
                            IsPartList = True
                            Call ReadCCF(filn, OBR, HeaderErrors, IsPartList, PartErrors, PartSectionOK, NetErrors, NodeSectionOK, EndErrors, EndSectionOK, IFFLine, Pcount, tmp)
                        Case "2000"                    ' a wire list
                            IsPartList = True
                            Call ReadNET(filn, OBR, HeaderErrors, IsPartList, NetErrors, NodeSectionOK, EndErrors, EndSectionOK, IFFLine, tmp)
                            PartSectionOK = True
                        ' ReadOther sets PartSectionOK from the net result, but it is then forced
                        ' True along with EndSectionOK, because this layout has no separate parts
                        ' block or end marker.
                        Case "5000BD/8000NDF"                 'a breadboard part file
                            IsPartList = True
                            Call ReadOther(filn, OBR, PartSectionOK, NetErrors, NodeSectionOK, IFFLine, tmp)
                            IsPartList = True
                            EndSectionOK = True
                            PartSectionOK = True
                        Case Else
                            Call DBA.AddToET("IFF", 0, True, "N", "", "", HeaderErrors, "C") 'file was not recognized as a wire list
                    End Select
                End If
            End If
            OBR.Close()
            OBR.Dispose()
            ' For an existing file, LoadEnd also runs after a rejection, with all section flags
            ' and IsPartList still False.
            Call DBA.LoadEnd(IsPartList, Header, HeaderErrors, PartSectionOK, PartHdr, PartErrors, True, "", "", NodeSectionOK, NetHdr, NetErrors, _
                             EndSectionOK, EndHdr, EndErrors, Pcount, "()", 0, "", WireListFile, filn, True)
        End If
    End Sub
#End Region
#Region "   Private Functions -----------------------------------------------------"
    ''' <summary>
    ''' Reads lines until the stream ends, keeping Pcount as the running brace balance, and calls
    ''' the section readers on "DEFINITION{" and "NET{" lines. Those readers consume lines from the
    ''' same reader, so this loop resumes after each section. The last line read must be "}" or EOFM
    ''' is logged. The method returns True in every case; results travel through the ByRef flags.
    ''' </summary>
    Private Function ReadCCF(ByVal filn As String, ByVal obr As StreamReader, ByRef HeaderErrors As String, _
                             ByRef HeaderSectionOK As Boolean, ByRef PartErrors As String, ByRef PartSectionOK As Boolean, _
                             ByRef NodeErrors As String, ByRef NodeSectionOK As Boolean, ByRef EndErrors As String, _
                             ByRef EndSectionOK As Boolean, ByRef LineNo As Integer, ByRef Pcount As Integer, _
                             ByRef tl As String) As Boolean
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)     'read the next line from the file
            Pcount = WTF.UpdateCount(tl, Pcount, "{", "}")
            If tl = "" Then
                'do nothing
            Else
                If Trim(UCase(tl)) = "DEFINITION{" Then       'was this the parts section
                    PartSectionOK = ReadComponents(obr, PartErrors, LineNo, Pcount, tl)
                End If
                ' A separate If, not ElseIf: ReadComponents stops on a "NET{" line and leaves it
                ' in tl, so the nets section starts in the same pass.
                If Trim(UCase(tl)) = "NET{" Then
                    NodeSectionOK = ReadNets(obr, NodeErrors, LineNo, Pcount, tl, "CCF")
                End If
            End If
        End While
        ' tl holds the last line read by whichever reader read last.
        If tl = "}" Then
            EndSectionOK = True
        Else
            EndSectionOK = False
            Call DBA.AddToET("EOFM", LineNo, True, "E", tl, "}", EndErrors, "E")
        End If
        Return True
    End Function
    ''' <summary>
    ''' On each non-blank line it hands off to ReadNets, which consumes lines up to "$END" or the
    ''' end of the stream, so the body usually runs once; the triggering line is not parsed as a
    ''' net. A "NET" line sets HeaderSectionOK. After ReadNets returns, tl must be "$END" or EOFM is
    ''' logged, and any later non-blank line starts another pass that is judged the same way.
    ''' </summary>
    Private Function ReadNET(ByVal filn As String, ByVal obr As StreamReader, ByRef HeaderErrors As String, _
                             ByRef HeaderSectionOK As Boolean, ByRef NodeErrors As String, ByRef NodeSectionOK As Boolean, _
                             ByRef EndErrors As String, ByRef EndSectionOK As Boolean, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)     'read the next line from the file

            If tl = "" Then
                'do nothing
            Else
                If UCase(tl) = "NET" Then
                    HeaderSectionOK = True
                End If
                NodeSectionOK = ReadNets(obr, NodeErrors, LineNo, 0, tl, "NET")
                If tl = "$END" Then
                    EndSectionOK = True
                Else
                    EndSectionOK = False
                    Call DBA.AddToET("EOFM", LineNo, True, "N", tl, "$END", EndErrors, "E")
                End If
            End If
        End While
        Return True
    End Function
    ''' <summary>
    ''' This layout holds only net lines, so ReadNets reads the whole stream; components are added
    ''' from those lines, so the component flag copies the net flag.
    ''' </summary>
    Private Function ReadOther(ByVal filn As String, ByVal obr As StreamReader, _
                               ByRef ComponentSectionOK As Boolean, ByRef NodeErrors As String, _
                               ByRef NodeSectionOK As Boolean, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        NodeSectionOK = ReadNets(obr, NodeErrors, LineNo, 0, tl, "OTHER")
        ComponentSectionOK = NodeSectionOK
        Return True
    End Function
    ''' <summary>
    ''' Reads filn once through its own StreamReader, uppercasing each line, noting marker lines and
    ''' punctuation, and narrowing Needs with DBA.NeedsPunctuation. It returns
    ''' "3000/5000CCF/8000CCF", "5000ECF", "5000BD/8000NDF", "2000", or "" when no signature fits.
    ''' ln is the line counter; on a punctuation error it is set to the first offending line and
    ''' DBA.PunctuationErr to that line's error.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim TypeLine As StreamReader = New StreamReader(filn), line As String = "", ftype As String = "", HasColon As Boolean = False
        Dim HasOpenBrace As Boolean = False, HasComma As Boolean = False, HasSemiColon As Boolean = False
        Dim HasQuote As Boolean = False, HasDash As Boolean = False
        Dim HasCCF As Boolean = False, HasECF As Boolean = False, HasNETSection As Boolean = False
        Dim iff As Integer = 0, IFFerror As String = ""
        ' Reset to the full set on every call, so characters removed by a previous scan are tested
        ' again.
        Needs = Chr(45) & "," & Chr(36) + Chr(123) & Chr(125) & ":;" & Chr(40) & Chr(41) + Chr(34)

        'Determine file type
        While TypeLine.Peek <> -1
            line = UCase(WTF.ReadLine(TypeLine, ln, False, False))
            If line = "" Then
                'possibly a blank line
            Else
                If line = "$CCF{" Then HasCCF = True
                If line = "$ECF{" Then HasECF = True
                If line = "NET" Then HasNETSection = True
                If InStr(line, ":") > 0 Then HasColon = True
                If InStr(line, "{") > 0 Then HasOpenBrace = True
                If InStr(line, ",") > 0 Then HasComma = True
                If InStr(line, ";") > 0 Then HasSemiColon = True
                If InStr(line, Chr(34)) > 0 Then HasQuote = True
                If InStr(line, "-") > 0 Then HasDash = True
                ' Only the first offending line is recorded. The banned set depends on markers
                ' seen so far, including on this line: after "NET", brackets, quotes, colons and
                ' semicolons are banned. After "$CCF{" or "$ECF{", braces, colons, commas and
                ' parentheses are allowed. Before any marker, commas, parentheses and braces are
                ' banned while quotes, colons and semicolons pass.
                If iff = 0 Then
                    If HasNETSection Then
                        If DBA.HasPuncuation(line, "({[" + Chr(34) + "'=:;#*|!^") Then
                            iff = ln
                            IFFerror = DBA.PunctuationErr
                        End If
                    ElseIf HasCCF Or HasECF Then
                        If DBA.HasPuncuation(line, "[" + Chr(34) + "'=#*|!^") Then
                            iff = ln
                            IFFerror = DBA.PunctuationErr
                        End If
                    Else
                        If DBA.HasPuncuation(line, "({['=,#*|!^") Then
                            iff = ln
                            IFFerror = DBA.PunctuationErr
                        End If
                    End If
                End If
                Needs = DBA.NeedsPunctuation(line, Needs)
            End If
        End While
        ' Brace layout signature: a "$CCF{" line plus colons, braces, commas and semicolons, with
        ' no dash or quote anywhere. Dash and quote, which this layout never uses, are passed to
        ' ReplaceNull with Needs.
        If (HasCCF And Not HasDash And HasColon And HasOpenBrace And Not HasQuote And HasComma And _
            HasSemiColon) Then
            Needs = WTF.ReplaceNull(Needs, "-" + Chr(34))
            ftype = "3000/5000CCF/8000CCF"
        End If
        ' Same test with "$ECF{"; if both headers appear and the signature fits, this later
        ' assignment wins.
        If (HasECF And Not HasDash And HasColon And HasOpenBrace And Not HasQuote And HasComma And _
            HasSemiColon) Then
            Needs = WTF.ReplaceNull(Needs, "-" + Chr(34))
            ftype = "5000ECF"
        End If
        ' Quoted line-per-pin signature: no marker line, and colons, quotes and semicolons with no
        ' dash, brace or comma.
        If Not (HasCCF Or HasECF Or HasNETSection) And Not HasDash And HasColon And Not HasOpenBrace And HasQuote And Not HasComma And _
            HasSemiColon Then
            Needs = WTF.ReplaceNull(Needs, "-,$" + Chr(123) + Chr(125) + ",()")
            ftype = "5000BD/8000NDF"
        End If
        ' NET layout signature: a "NET" line, dashes and commas, with no colon, brace, quote or
        ' semicolon. Only the two brace tests can both pass; this one and the quoted one exclude
        ' each other and the brace ones.
        If (HasNETSection And HasNETSection And HasDash And Not HasColon And Not HasOpenBrace And Not HasQuote And HasComma And _
            Not HasSemiColon) Then
            Needs = WTF.ReplaceNull(Needs, Chr(123) + Chr(125) + ":;()" + Chr(34))
            ftype = "2000"
        End If
        ' The saved text is restored so the caller sees the error for the reported line.
        If iff <> 0 Then
            ln = iff
            DBA.PunctuationErr = IFFerror
        End If
        TypeLine.Close()
        TypeLine.Dispose()
        Return ftype
    End Function
    ''' <summary>
    ''' Parses net lines in the syntax named by ft until the stream ends or, for CCF and NET, an end
    ''' line is met. Each pin goes to DBA.AddNet and each empty net to DBA.AddEmptyNet. itemcount
    ''' counts pins on the current net; if it is 1 when a new net starts or input ends, an SNN
    ''' notice is logged at the previous net's start line XNet. Errors are appended to NetErrors and
    ''' become the returned flag.
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, _
                              ByRef tl As String, ByVal ft As String) As Boolean
        Dim ETHeader As String = "", oldnet As String = ""
        Dim loc As String = "", tempdesc As String = "", holdname As String = ""
        Dim part As String = "", desc As String = ""
        Dim IsFirstNet As Boolean = False, XNet As Integer = 0
        Dim x As Integer = 0, y As Integer = 0, IsName As Boolean = False
        Dim loctemp As String = ""
        Dim itemcount As Integer = 0, OldTL As String = ""
        Dim Ln1 As String = ""

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            OldTL = tl
            PCount = WTF.UpdateCount(tl, PCount, "{", "}")

            If tl = "" Then
                'do nothing--skip the line

            ElseIf WTF.LeftStr(Trim(tl), 1) = "*" Then
            Else
                ' For CCF and NET, a line ending in ";" is trimmed and loses it; OTHER checks its
                ' own ";" below so that a missing one can be reported.
                If ft <> "OTHER" Then                    'other filetypes have punctuation at end of line
                    If WTF.RightStr(Trim(tl), 1) = ";" Then
                        tl = WTF.LeftStr(Trim(tl), Len(Trim(tl)) - 1)
                    End If
                End If
                Select Case ft
                    Case "CCF"
                        If WTF.LeftStr(Trim(tl), 1) = "}" Then                 'this is end of nets
                            Exit While
                        Else             'must be continuation line
                            ' The raw line must end in ";" for the last line of a net or "," for a
                            ' continued one; OldTL is tested because tl has already lost its ";".
                            Ln1 = WTF.RightStr(OldTL, 1)
                            If Ln1 <> ";" And Ln1 <> "," Then
                                Call DBA.AddToET("BLFMM", LineNo, True, "N", OldTL, "; or ,", ETHeader, "E")
                            End If

                            x = InStr(tl, ":")       'are items being added to the net
                            If x > 0 Then            'this is a new net.  Split name from list
                                ' The text before the colon becomes the net name tempdesc and tl
                                ' keeps only the pin list; oldnet stores that pin list text for
                                ' later SNN notices.
                                Call WTF.GetSplitVals(tl, tempdesc, tl, ":")
                                If itemcount = 1 Then
                                    Call DBA.AddToET("SNN", XNet, True, "N", oldnet, "", ETHeader, "I")
                                End If
                                oldnet = tl
                                XNet = LineNo     'this is the line to report if net is empty
                                IsName = True
                                itemcount = 0
                            Else
                                ' IsFirstNet here means the previous line ended with a comma, so a
                                ' line without a colon is accepted only as a continuation;
                                ' otherwise NETMM asks for ":".
                                If Not IsFirstNet Then
                                    Call DBA.AddToET("NETMM", LineNo, True, "N", tl, ":", ETHeader, "E")
                                End If
                            End If
                            If WTF.RightStr(tl, 1) = "," Then        'is there a comma at end of this line
                                IsFirstNet = True              'then pinlist is continued
                            Else
                                IsFirstNet = False
                            End If
                            tl = WTF.TrimItRight(tl, ";")
                            tl = WTF.TrimItRight(tl, ",")
                            ' SplitString leaves the items in WTF.Aray and returns their count; a
                            ' count of 0 is posted as an empty net.
                            y = WTF.SplitString(tl, ",")

                            If y = 0 Then               'the case of an empty net with no component pins
                                Call DBA.AddEmptyNet(tempdesc, LineNo, tl, ETHeader)
                            Else
                                ' Example: "GND:U1(1),U2(7);" gives tempdesc "GND" and items
                                ' "U1(1)" and "U2(7)", which become AddNet calls for U1 pin 1 and
                                ' U2 pin 7. Only the first call after a declaration passes IsName
                                ' True.
                                For i As Integer = 0 To y - 1         'loop thru each item in list
                                    ' A missing "(" or ")" is reported, but the item is still
                                    ' split and added.
                                    If Not WTF.GetSplitVals(WTF.Aray(i), part, loctemp, "(") Then
                                        Call DBA.AddToET("PINBM", LineNo, True, "N", WTF.Aray(i), "(", ETHeader, "E")
                                    End If
                                    If WTF.RightStr(WTF.Aray(i), 1) <> ")" Then
                                        Call DBA.AddToET("PINBM", LineNo, True, "N", WTF.Aray(i), ")", ETHeader, "E")
                                    End If
                                    WTF.Aray(i) = WTF.TrimIt(WTF.Aray(i), ")")
                                    Call WTF.GetSplitVals(WTF.Aray(i), part, loctemp, "(")    ' put each component (pin) pair into part and pin
                                    Call DBA.AddNet(tempdesc, part, loctemp, LineNo, XNet, WTF.Aray(i), oldnet, IsName, ETHeader)
                                    IsName = False        'set the net name only first time thru
                                    itemcount = itemcount + 1         'increment # of pins seen on net
                                Next
                            End If
                        End If
                    Case "NET"
                        tl = Trim(tl)
                        If UCase(tl) = "$END" Then     'the nets are done
                            Exit While
                        Else
                            ' A leading comma marks a continuation line, so tempdesc keeps the
                            ' name from the last declaration line.
                            If WTF.LeftStr(tl, 1) = "," Then
                                tl = WTF.TrimItLeft(tl, ",")       'remove leading comma
                            Else          ' the next net is being defined on the line
                                ' The first space separates the net name from its pin list; with
                                ' no space the whole line is the name, and unless it holds commas
                                ' the pin list is emptied.
                                x = InStr(tl, " ")                'split netname and pinlist
                                If x > 0 Then
                                    tempdesc = WTF.LeftStr(tl, x - 1)                  'get net name
                                    tl = Trim(WTF.RightStr(tl, Len(tl) - x))    'pinlist
                                    IsName = True       'pinlist not empty
                                Else
                                    tempdesc = tl     'tempdesc is  net name
                                    y = WTF.SplitString(tl, ",")              'if only 1 return then no pins
                                    If y = 1 Then tl = ""           'set to no pins
                                End If
                                ' The dash separates component from pin in this layout; a name
                                ' containing one is blanked before AddNet sees it.
                                x = InStr(tempdesc, "-")                'netnames cannot contain a "-"
                                If x > 0 Then tempdesc = ""
                                If itemcount = 1 Then
                                    Call DBA.AddToET("SNN", XNet, True, "N", oldnet, "", ETHeader, "I")
                                End If
                                oldnet = tl
                                XNet = LineNo
                                IsName = True
                                itemcount = 0
                            End If
                            ' Example: "GND U1-1,U2-7" gives net GND with pairs U1/1 and U2/7, and
                            ' a following "      ,U3-2" adds U3/2 to GND.
                            y = WTF.SplitString(tl, ",")   'catch empty net with junk in pinlist section (comma's)
                            If y = 0 Then
                                Call DBA.AddEmptyNet(tempdesc, LineNo, tl, ETHeader)
                            Else
                                For i As Integer = 0 To y - 1         'loop thru each item in list
                                    x = InStr(WTF.Aray(i), "-")
                                    If Not WTF.GetSplitVals(WTF.Aray(i), part, loctemp, "-") Then    ' put each pn pair into part and pin
                                        Call DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), "-", ETHeader, "E")
                                    End If
                                    Call DBA.AddNet(tempdesc, part, loctemp, LineNo, XNet, WTF.Aray(i), oldnet, IsName, ETHeader)
                                    IsName = False
                                    itemcount = itemcount + 1
                                Next
                            End If
                        End If
                    Case "OTHER"
                        ' OTHER lines must end in ";"; a missing one is reported, but the line is
                        ' still parsed.
                        If WTF.RightStr(Trim(tl), 1) = ";" Then
                            tl = WTF.LeftStr(Trim(tl), Len(Trim(tl)) - 1)
                        Else
                            Call DBA.AddToET("NODEMM", LineNo, True, "N", tl, ";", ETHeader, "E")
                        End If
                        ' Fields are split on ":" into WTF.Aray. Fewer than ten is reported, and
                        ' the array is grown to indexes 0 to 10 so the reads of indexes 0 to 5
                        ' below stay in range.
                        y = WTF.SplitString(tl, ":", False, True, WTF.Aray)      'get the pin list
                        If y < 10 Then
                            Call DBA.AddToET("PCE", LineNo, True, "N", tl, "", ETHeader, "E") 'pinlist count error 
                            ReDim Preserve WTF.Aray(10)
                        End If
                        ' A new net is detected by comparing the previous entry's unquoted name
                        ' with field 0 stripped of quotes; the start line XNet and the SNN check
                        ' move with it.
                        If tempdesc <> WTF.TrimIt(WTF.Aray(0), Chr(34)) Then
                            If itemcount = 1 Then
                                Call DBA.AddToET("SNN", XNet, True, "N", oldnet, "", ETHeader, "I")
                            End If
                            oldnet = tl
                            XNet = LineNo
                            itemcount = 0
                        End If
                        tempdesc = WTF.Aray(0)
                        part = WTF.Aray(2)
                        desc = WTF.Aray(3)
                        loc = WTF.Aray(4)
                        holdname = WTF.Aray(5)
                        ' Each of the five fields used must hold exactly two quote marks, counted
                        ' as the pieces from splitting on WTF.Quote minus one; each mismatch has
                        ' its own error code.
                        x = tempdesc.Split(WTF.Quote).Length - 1           'so must be 2
                        If x <> 2 Then Call DBA.AddToET("NETBM", LineNo, True, "N", tempdesc, Chr(34), ETHeader, "E")
                        tempdesc = WTF.TrimIt(tempdesc, Chr(34))
                        x = part.Split(WTF.Quote).Length - 1           'so must be 2
                        If x <> 2 Then Call DBA.AddToET("PRTBM", LineNo, True, "N", part, Chr(34), ETHeader, "E")
                        part = WTF.TrimIt(part, Chr(34))
                        x = desc.Split(WTF.Quote).Length - 1           'so must be 2
                        If x <> 2 Then Call DBA.AddToET("VALBM", LineNo, True, "N", desc, Chr(34), ETHeader, "E")
                        desc = WTF.TrimIt(desc, Chr(34))
                        x = loc.Split(WTF.Quote).Length - 1           'so must be 2
                        If x <> 2 Then Call DBA.AddToET("CBM", LineNo, True, "N", loc, Chr(34), ETHeader, "E")
                        loc = WTF.TrimIt(loc, Chr(34))
                        x = holdname.Split(WTF.Quote).Length - 1           'so must be 2
                        If x <> 2 Then Call DBA.AddToET("PINBM", LineNo, True, "N", holdname, Chr(34), ETHeader, "E")
                        holdname = WTF.TrimIt(holdname, Chr(34))

                        ' Empty pin and component fields mean an empty net, which is added unless
                        ' DDEN is set.
                        If holdname = "" And loc = "" Then
                            If Not DBA.DDEN Then     'Disregard empty nets is not set so add it
                                Call DBA.AddEmptyNet(tempdesc, LineNo, tl, ETHeader)
                            End If
                        Else
                            ' A component seen for the first time is added with the package and
                            ' value from this line; later lines naming it leave those unchanged.
                            If DBA.ComponentIndex(loc, DBA.Parts) = -1 Then
                                Call DBA.AddComponent(loc, False, "", True, part, False, "", False, desc, LineNo, tl, True, ETHeader)
                            End If
                            ' Each line is its own declaration to AddNet: the line serves as both
                            ' the net text and the pin text, with IsName True.
                            Call DBA.AddNet(tempdesc, loc, holdname, LineNo, LineNo, tl, tl, True, ETHeader)
                            itemcount = itemcount + 1
                        End If
                End Select
            End If
        End While

        ' Covers the last net, which no following declaration checked.
        If itemcount = 1 Then
            Call DBA.AddToET("SNN", XNet, True, "N", oldnet, "", ETHeader, "I")
        End If
        NetErrors = NetErrors + ETHeader
        Return WTF.ToBool(ETHeader)
    End Function
    ''' <summary>
    ''' Reads the DEFINITION block up to a line starting with "}" or an exact "NET{" line, adding
    ''' each part through DBA.AddComponent. "R0805:R1,R2;" sets compval to "R0805" and adds R1 and
    ''' R2; a following "R3,R4;" without a colon adds R3 and R4 under the same package. Reaching the
    ''' end of the stream without either end line logs EOFE, which the GoTo otherwise skips.
    ''' </summary>
    Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        '--Local variables--
        Dim PartToDB As String = ""         'the component value to post to the DB or report to ETable
        Dim assoc As String = ""        'the pkg name to associate with partname
        Dim compval As String = ""        'the component value that goes with the pkg
        Dim itemcount As Integer = 0    'position of the package separator on the line
        Dim ETHeader As String = ""     'the error message to add to the error table if pkg or comp is empty
        Dim partline As String = ""     'one line of the parts defn built one part at a time
        Dim FirstPart As Boolean = False    'set for the first part on a line
        Dim partcount As Integer = 0    'the # of parts on a line

        'get parts
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            PCount = WTF.UpdateCount(tl, PCount, "{", "}")
            If tl = "" Then
                'do nothing--skip the line
            ElseIf WTF.LeftStr(tl, 1) = "*" Then
                'part is commented out for this config
            ElseIf WTF.LeftStr(tl, 1) = "}" Then               'separates parts def from nets defn
                GoTo DoneWithComponents
            ElseIf tl = "NET{" Then                     'signals next section
                GoTo DoneWithComponents
            Else
                ' Either ";" or "," is accepted; a missing one logs BLFMM and the whole line is
                ' kept.
                If WTF.RightStr(tl, 1) = ";" Or WTF.RightStr(tl, 1) = "," Then   'ignore end of line punctuation
                    tl = WTF.LeftStr(tl, Len(tl) - 1)
                Else
                    Call DBA.AddToET("BLFMM", LineNo, True, "N", tl, "; or ,", ETHeader, "E")
                End If
                itemcount = InStr(tl, ":")
                If itemcount > 0 Then      ' This component has a package name
                    compval = WTF.LeftStr(tl, itemcount - 1)
                    partline = WTF.RightStr(tl, Len(tl) - itemcount)
                Else                  'previous package name still associated
                    partline = tl
                End If
                partcount = WTF.SplitString(partline, ",", False, True, WTF.Aray)
                ' FirstPart is True only for the first name on each line, continuation lines
                ' included.
                FirstPart = True
                For i As Integer = 0 To partcount - 1
                    partline = WTF.Aray(i)
                    Call DBA.AddComponent(partline, False, "", FirstPart, compval, False, "", False, "", LineNo, tl, True, ETHeader)
                    FirstPart = False
                Next
            End If
        End While
        Call DBA.AddToET("EOFE", LineNo, True, "C", tl, "", ETHeader, "C")
DoneWithComponents:
        PartErrors = PartErrors + ETHeader
        Return WTF.ToBool(ETHeader)
    End Function
#End Region
End Class
