Imports System.IO
Imports WTFunctions

''' <summary>
''' Reads and writes netlists in the DEX, EDA and wire-list formats. SetDB and SetWTF must be called
''' first, because every member uses DBA and WTF without checking them.
''' </summary>
Public Class AutoTRAXF

    Dim WTF As Functions
    Dim DBA As DBArrays.DBArrays
    ' *********************** NetList Reading and Writing ************************
    ' Routines to read and write the complete NetList from and to a Form1.


    Dim needs As String = "" & _
                Chr(&H2F) & Chr(&H28) & Chr(&H29) & Chr(&H3C) & Chr(&H3E) & Chr(&H3D) & Chr(&H22)
    ''' <summary>
    ''' The return value is never assigned, so it is always False. Only the assignment matters.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As Functions) As Boolean
        WTF = WTFX
    End Function
    ''' <summary>
    ''' The output format comes from DBA.SubOutFileFormat, not from the extension of filn. DSO
    ''' selects the sorted arrays. Any other format value writes an empty file and still reaches
    ''' SaveEnd with Parts and Nets False.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, _
        ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        'Save the wire list in either DEX or EDA format.  "filn" is the file name to save it in
        'PartHdr, PartErrors, NetHeader, and NetErrors are the results of this procedure if it's already
        'been run or they are inputs for the procedure to run with if it hasn't already been run.
        Dim XText As String = ""
        Dim Parts As Boolean = False
        Dim Nets As Boolean = False
        Dim LineNo As Integer = 1
        Dim obw As StreamWriter = New StreamWriter(filn)
        Select Case DBA.SubOutFileFormat
            Case "NetOnly"
                ' Wire lists have no part section, so the part result counts as passed.
                Parts = True
                If DBA.DSO Then Nets = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets) Else Nets = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
            Case "NetOnlyColon"
                Parts = True
                If DBA.DSO Then Nets = WriteNets(obw, LineNo, NetErrors, DBA.SortedNets) Else Nets = WriteNets(obw, LineNo, NetErrors, DBA.Nets)
            Case "DEX"
                WriteDEXHeader(obw, LineNo)
                If DBA.DSO Then
                    Parts = WriteDEXParts(obw, LineNo, PartErrors, DBA.SortedParts)
                    Nets = WriteDEXNets(obw, LineNo, NetErrors, DBA.SortedNets)
                Else
                    Parts = WriteDEXParts(obw, LineNo, PartErrors, DBA.Parts)
                    Nets = WriteDEXNets(obw, LineNo, NetErrors, DBA.Nets)
                End If
                XText = "</DEXNetList>" : WTF.WriteLine(obw, LineNo, XText)
            Case "EDA"
                WriteEDAHeader(obw, filn, LineNo)
                If DBA.DSO Then
                    Parts = WriteEDAParts(obw, LineNo, PartErrors, DBA.SortedParts)
                    Nets = WriteEDANets(obw, LineNo, NetErrors, DBA.SortedNets)
                Else
                    Parts = WriteEDAParts(obw, LineNo, PartErrors, DBA.Parts)
                    Nets = WriteEDANets(obw, LineNo, NetErrors, DBA.Nets)
                End If
                XText = "</Netlist>" : WTF.WriteLine(obw, LineNo, XText)

        End Select

        ' The writer is closed before SaveEnd, which receives filn, so all output has been flushed
        ' by then.
        obw.Close()
        obw.Dispose()
        DBA.SaveEnd(Parts, PartHdr, PartErrors, True, "", "", Nets, NetHdr, NetErrors, WireListFile, filn, True) 'Do final checks 
    End Sub
    Private Sub WriteEDAHeader(ByVal obw As StreamWriter, ByVal filn As String, ByRef LineNo As Integer)
        Dim XText As String = ""
        XText = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>" : WTF.WriteLine(obw, LineNo, XText)
        XText = "<!--AutoTRAX EDA netlist-->" : WTF.WriteLine(obw, LineNo, XText)
        XText = "<!--Created on " & Format(Now(), "dddd, MMMM dd, yyyy") & " at " & Format(Now, "long time") & " GMT-->" : WTF.WriteLine(obw, LineNo, XText)
        XText = "<Netlist>" : WTF.WriteLine(obw, LineNo, XText)
        XText = Space(3) & "<HEAD>" : WTF.WriteLine(obw, LineNo, XText)
        XText = Space(6) & "<DocumentNumber>1</DocumentNumber>" : WTF.WriteLine(obw, LineNo, XText)
        XText = Space(6) & "<Revision>1.0</Revision>" : WTF.WriteLine(obw, LineNo, XText)
        ' The Date element is the creation time of the input file DBA.InFilnPath, not of the file
        ' being written.
        Dim ft As Date = IO.File.GetCreationTime(DBA.InFilnPath)
        XText = Space(6) & "<Date>" & Format(ft, "dddd, MMMM dd, yyyy") & "</Date>" : WTF.WriteLine(obw, LineNo, XText)
        XText = Space(6) & "<Output>" & Format(Now(), "dddd, MMMM dd, yyyy") & "</Output>" : WTF.WriteLine(obw, LineNo, XText)
        XText = Space(3) & "</HEAD>" : WTF.WriteLine(obw, LineNo, XText)

    End Sub
    Private Function WriteEDAParts(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim XText As String = ""
        Dim Errs As String = ""
        Dim [Lib] As String = ""
        Dim Pkg As String = ""
        Dim Val As String = ""
        XText = Space(3) & "<PARTS>" : WTF.WriteLine(obw, LineNo, XText)
        ' The loop stops at UBound - 1, so the last element of the array is never written.
        For I As Integer = 0 To UBound(ARAP) - 1
            ' The code below reads DBA.XPkg and DBA.XLib on either branch.
            If DBA.DSO Then
                DBA.XPkg = ARAP(I).Package
                DBA.XLib = ARAP(I).Library
            Else 'Get the package xref
                DBA.GetXrefFromEDWin(ARAP(I).XRefID, ARAP(I).Value, ARAP(I).CompType)
            End If
            XText = Space(6) & "<PART>" : WTF.WriteLine(obw, LineNo, XText)
            XText = Space(9) & "<ID>" & ARAP(I).Component & "</ID>" : DBA.ChkOutVal("C", ARAP(I).Component, LineNo, True, "C", XText, Errs) : WTF.WriteLine(obw, LineNo, XText)
            
            'Get defaults if none defined for this part
            If DBA.XLib = "" Then [Lib] = DBA.GetDefault("AutoTRAX", "Lib") Else [Lib] = DBA.XLib               'get default lib??
            If DBA.XPkg = "" Then Pkg = DBA.GetDefault("AutoTRAX", "Pkg") Else Pkg = DBA.XPkg               'get default pkg??
            If ARAP(I).Value = "" Then Val = DBA.GetDefault("AutoTRAX", "Val") Else Val = ARAP(I).Value     'get default val??

            'Add "\" to Lib name if not already added
            If [Lib] <> "" Then If WTF.RightStr([Lib], 1) <> "\" Then [Lib] = [Lib] & "\"

            ' Library and package are joined with "\", for example Lib "Std" and Pkg "DIP14" give
            ' "Std\DIP14". ReadEDAParts splits on that separator when reading back.
            XText = Space(9) & "<Footprint>" & [Lib] & Pkg & "</Footprint>"
            DBA.ChkOutVal("LIB", DBA.XLib, [Lib], LineNo, True, "C", XText, Errs)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", XText, Errs)
            WTF.WriteLine(obw, LineNo, XText)

            XText = Space(9) & "<Value>" & Val & "</Value>" : WTF.WriteLine(obw, LineNo, XText)
            XText = Space(6) & "</PART>" : WTF.WriteLine(obw, LineNo, XText)
        Next I
        XText = Space(6) & "</PARTS>" : WTF.WriteLine(obw, LineNo, XText)

        PartErrors &= Errs
        Return WTF.ToBool(Errs)

    End Function

    ''' <summary>
    ''' A new NODE starts only when Net differs from the previous entry, so each net's entries must
    ''' be adjacent or the net is split into several nodes. Index numbers run from 1 and count only
    ''' the nodes actually written.
    ''' </summary>
    Private Function WriteEDANets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim XText As String = ""
        Dim Errs As String = ""
        Dim LastNet As String = ""
        Dim FirstNet As Boolean = True
        Dim LastNetno As Integer = 1
        Dim Pin As String = ""
        Dim InNode As Boolean = False
        Dim EmptyNet As Boolean = False
        XText = Space(6) & "<NODES>" : WTF.WriteLine(obw, LineNo, XText)
        For I As Integer = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(I, ARAN)
            If LastNet <> ARAN(I).Net Then
                LastNet = ARAN(I).Net
                If FirstNet Then
                    FirstNet = False
                Else
                    ' Closed only if a node was opened, because a net skipped under DDEN opens
                    ' none.
                    XText = Space(7) & "</NODE>" : If InNode Then WTF.WriteLine(obw, LineNo, XText)
                    InNode = False
                End If
                ' With DDEN set, an empty net gets no node and uses no index. Otherwise it is
                ' logged as "EN" and written as a node with no terminals.
                If DBA.IsEmptyNet(ARAN(I).Component, Pin, I, ARAN) Then    'Don't process empty net yet (only if design express)
                    If DBA.DDEN Then        'don't allow empty nets because "Design Express Empty Net" was checked in setup
                        InNode = False
                        GoTo SkipEmptyNet
                    End If
                    DBA.AddToET("EN", LineNo, True, "N", XText, LastNet, Errs, "I")     'add to error lists if empty net
                    EmptyNet = True
                End If
                XText = Space(10) & "<NODE>" : WTF.WriteLine(obw, LineNo, XText)
                XText = Space(13) & "<Index>" & Format(LastNetno) & "</Index>"
                LastNetno += 1
                WTF.WriteLine(obw, LineNo, XText)
                InNode = True
            End If

            If Not EmptyNet Then
                XText = Space(13) & "<TERMINAL>" : WTF.WriteLine(obw, LineNo, XText)
                XText = Space(16) & "<Part>" & ARAN(I).Component & "</Part>" : DBA.ChkOutVal("C", ARAN(I).Component, LineNo, True, "C", XText, Errs) : WTF.WriteLine(obw, LineNo, XText)
                XText = Space(16) & "<Pin>" & Pin & "</Pin>" : DBA.ChkOutVal("PIN", Pin, LineNo, True, "C", XText, Errs) : WTF.WriteLine(obw, LineNo, XText)
                XText = Space(13) & "</TERMINAL>" : WTF.WriteLine(obw, LineNo, XText)
                XText = ""
            End If
SkipEmptyNet:
            ' EmptyNet suppresses only the terminal of the entry that opened the net.
            EmptyNet = False
        Next I
        If InNode Then XText = Space(8) & "</NODE>" : WTF.WriteLine(obw, LineNo, XText)
        XText = Space(4) & "</NODES>" : WTF.WriteLine(obw, LineNo, XText)

        NetErrors &= Errs
        Return WTF.ToBool(Errs)

    End Function

    Private Sub WriteDEXHeader(ByVal obw As StreamWriter, ByRef LineNo As Integer)
        Dim XText As String = ""
        XText = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "utf-8" & Chr(34) & "?>" : WTF.WriteLine(obw, LineNo, XText)
        XText = "<!--AutoTRAX Design Express netlist-->" : WTF.WriteLine(obw, LineNo, XText)
        XText = "<!--Created on " & Format(Now(), "dddd, MMMM dd, yyyy") & " at " & Format(Now, "long time") & " GMT-->" : WTF.WriteLine(obw, LineNo, XText)
        XText = "<DEXNetList>" : WTF.WriteLine(obw, LineNo, XText)
    End Sub

    Private Function WriteDEXParts(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim XText As String = ""
        Dim Errs As String = ""
        Dim Pkg As String = ""
        For I As Integer = 0 To UBound(ARAP) - 1
            If DBA.DSO Then
                DBA.XPkg = ARAP(I).Package
            Else 'Get the package xref
                DBA.GetXrefFromEDWin(ARAP(I).XRefID, ARAP(I).Value, ARAP(I).CompType)
            End If
            If DBA.XPkg = "" Then Pkg = DBA.GetDefault("AutoTrax", "Pkg") Else Pkg = DBA.XPkg               'get default pkg??
            XText = "        <Part reference=" & Chr(34) & ARAP(I).Component & Chr(34) & " value=" & Chr(34) & Pkg & Chr(34) & " />"
            DBA.ChkOutVal("C", ARAP(I).Component, LineNo, True, "C", XText, Errs)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", XText, Errs)
            WTF.WriteLine(obw, LineNo, XText)

        Next I

        PartErrors &= Errs
        Return WTF.ToBool(Errs)

    End Function

    ''' <summary>
    ''' Nand records whether the previous node line was written, which decides whether its
    ''' &lt;/Node&gt; is emitted. InNode decides the closing tag after the loop.
    ''' </summary>
    Private Function WriteDEXNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim XText As String = ""
        Dim Errs As String = ""
        Dim LastNet As String = ""
        Dim FirstNet As Boolean = True
        Dim LastNetno As Integer = 1
        Dim Pin As String = ""
        Dim InNode As Boolean = False
        Dim Nand As Boolean = True
        For I As Integer = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(I, ARAN)
            If LastNet <> ARAN(I).Net Then
                LastNet = ARAN(I).Net
                If FirstNet Then
                    FirstNet = False
                Else
                    XText = "        </Node>" : If Nand Then WTF.WriteLine(obw, LineNo, XText)
                    InNode = False
                End If
                ' The third net written, named "GND", gives <Node Index="3" name="GND">.
                XText = "        <Node Index=" & Chr(34) & Format(LastNetno) & Chr(34) & " name=" & Chr(34) & ARAN(I).Net & Chr(34) & ">"
                If DBA.IsEmptyNet(ARAN(I).Component, Pin, I, ARAN) Then    'Don't process empty net yet (only if design express)
                    If DBA.DDEN Then        ' pin (if design express) because "Design Express Empty Net" was checked in setup
                        Nand = False
                        GoTo SkipEmptyNet
                    End If
                    DBA.AddToET("EN", LineNo, True, "N", XText, LastNet, Errs, "I")     'add to error lists if empty net
                    WTF.WriteLine(obw, LineNo, XText)
                    LastNetno += 1
                    InNode = True
                    ' The empty net's node line is written but its entry gets no Terminal line,
                    ' and it still uses an index number.
                    GoTo SkipEmptyNet
                End If
                Nand = True
                LastNetno += 1
                WTF.WriteLine(obw, LineNo, XText)
                InNode = True
            End If

            XText = Space(16) & "<Terminal Device=" & Chr(34) & ARAN(I).Component & Chr(34) & " pin=" & Chr(34) & Pin & Chr(34) & " />"
            DBA.ChkOutVal("C", ARAN(I).Component, LineNo, True, "N", XText, Errs)
            DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", XText, Errs)
            WTF.WriteLine(obw, LineNo, XText)
            XText = ""
SkipEmptyNet:
        Next I

        If InNode Then XText = Space(8) & "</Node>" : WTF.WriteLine(obw, LineNo, XText)

        NetErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function

    ''' <summary>
    ''' Each net becomes one line, "/n C(p) C(p) ...", numbered from 1 in the order written. A line
    ''' is written only when the next net begins, and the last one after the loop. With no entries,
    ''' a single empty line is written.
    ''' </summary>
    Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        'Write a classic wire list (used to call it a netonly wire list
        Dim WlTxt As String = ""
        Dim Component As String = ""
        Dim Errs As String = ""
        Dim LastNet As String = ""
        Dim Pin As String = ""
        Dim FirstNet As Boolean = True
        Dim LastNetno As Integer = 1
        Dim EmptyNet As Boolean = False
        Dim NoOfPins As Integer = 0
        For I As Integer = 0 To UBound(ARAN) - 1
            Component = ARAN(I).Component
            ' For example R1 pin 2 becomes "R1:?(2)". Any ":" makes GetFileType choose
            ' NetOnlyColon and ReadNets set SubInFileFormat to "NetOnlyColon".
            If DBA.SubOutFileFormat = "NetOnlyColon" Then Component &= ":?"        ' Identify that this wire list has more to it than just nets
                                                                                    'pin always included in a net only wire list
            Pin = DBA.GetPin(I, ARAN)
            If ARAN(I).Net <> LastNet Then        ' Check to see if this is a new net
                LastNet = ARAN(I).Net
                If DBA.IsEmptyNet(ARAN(I).Component, Pin, I, ARAN) Then    'Don't process empty net yet (only if design express)
                    EmptyNet = True
                    If DBA.DDEN Then        ' pin (if design express) because "Design Express Empty Net" was checked in setup
                        ' Under DDEN the whole net is left out: no line, no number, and the
                        ' pending text is unchanged.
                        GoTo SkipEmptyNet
                    End If
                    If FirstNet Then
                        DBA.AddToET("EN", LineNo, True, "N", WlTxt, LastNet, Errs, "I")     'add to error lists if empty net
                    Else
                        ' Any net after the first lands one line further, because the previous
                        ' net's pending line is written before it.
                        DBA.AddToET("EN", LineNo + 1, True, "N", WlTxt, LastNet, Errs, "I")     'add to error lists if empty net
                    End If
                Else
                    EmptyNet = False
                End If
                If FirstNet Then     ' no net no. if first net
                    FirstNet = False
                    If EmptyNet Then
                        WlTxt = "/" & Format(LastNetno)
                    Else
                        WlTxt = "/" & Format(LastNetno) & " " & Component & "(" & Pin & ")"
                    End If
                Else
                    ' Net 4 whose only entry has a blank component and pin would be "/4 ()".
                    ' Keeping the first token reduces it to "/4".
                    If NoOfPins = 0 Then ' no net name exists so nothing in the list yet
                        WTF.SplitString(WlTxt, " ")
                        WlTxt = WTF.Aray(0) ' this strips off any net no. in case there are no pins
                    End If
                    NoOfPins = 0
                    WTF.WriteLine(obw, LineNo, WlTxt)       ' write a wire before adding the pin
                    LastNetno += 1              'increment the network no.
                    If EmptyNet Then
                        WlTxt = "/" & Format(LastNetno)
                    Else
                        WlTxt = "/" & Format(LastNetno) & " " & Component & "(" & Pin & ")"
                    End If     'add the pin number to the first wire in the network

                End If
            Else        ' same net
                WlTxt &= " " & Component & "(" & Pin & ")"
            End If        'end add "New Net" if conditions
            If Not EmptyNet Then
                DBA.ChkOutVal("C", Component, LineNo, True, "N", WlTxt, Errs)
                DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", WlTxt, Errs)
            End If
            ' Only entries with both a component and a pin count toward NoOfPins.
            If Component <> "" And Pin <> "" Then NoOfPins += 1 'only increment if component is there
SkipEmptyNet:
        Next I

        WTF.WriteLine(obw, LineNo, WlTxt)        'finally write the last net

        NetErrors &= Errs
        Return WTF.ToBool(Errs)

    End Function
    ' ************************* Partlist and Wirelist Reading and Writing ****************************
    ' The routines and functions below are used to read and write the partlist and wirelist for one design
    ' and check the syntax for both partlist and wirelist formats for tag-type lists to be correct
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, _
        ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, _
        ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        ' A missing file returns before LoadEnd, so every ByRef result keeps its incoming value.
        If Not IO.File.Exists(filn) Then Exit Sub
        'reads the Parts and Nets from the file.  filn is the file path and name to be read
        ' Routine uses file extension to determine file type (Design Express, EDA, or Traditional (netonly) Wire List
        Dim XText As String, Ign As String = ""
        Dim Colon As Boolean = False
        Dim LineNo As Integer = 0
        Dim Parts As Boolean = False
        Dim Nets As Boolean = False
        Dim Nps As Integer = 0
        Dim Prs As Integer = 0
        Dim GoodPartlistFormat As Boolean = False
        Dim GoodWirelistFormat As Boolean = False
        Dim Delims As Boolean = False
        Dim obr As StreamReader = New StreamReader(filn)
        XText = GetFileType(filn, LineNo)  'Get file type for subin file
        ' GetFileType decides the format from the file's content. It narrows the class field
        ' needs, and anything still left in it after detection is reported as required characters
        ' that were not found.
        If XText = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then DBA.AddToET("IFFN", LineNo, True, "F", Ign, needs, HeaderErrors, "C")
        Else
            ' GetFileType sets PunctuationErr and LineNo to the first line that failed its
            ' punctuation scan. A file that fails is not parsed any further.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", Ign, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' GetFileType counted lines with its own reader across the whole file. obr is
                ' still at the top, so the count starts again from zero.
                LineNo = 0
                Select Case XText
                    Case "NetOnly", "NetOnlyColon"
                        ' A wire list has no part section, so the part check counts as passed.
                        ' ReadNets takes tl as its last argument, not its second.
                        GoodWirelistFormat = ReadNets(obr, NetErrors, LineNo, Ign)
                        Nets = True
                        GoodPartlistFormat = True
                        Parts = True
                    Case "DEX"
                        Parts = True
                        ' ReadDEXParts stops on the first "<Node" line and leaves it in the shared
                        ' tl (Ign), and ReadDEXNets starts by processing that same tl without
                        ' reading again. Both must get the same reader and variable, and in this
                        ' order.
                        GoodPartlistFormat = ReadDEXParts(obr, Ign, PartErrors, LineNo)
                        GoodWirelistFormat = ReadDEXNets(obr, Ign, NetErrors, LineNo)
                        Nets = True
                    Case "EDA"
                        Parts = True
                        ' ReadEDAParts stops on "<NODES>" with that line still in Ign, and
                        ' ReadEDANets handles it on its first pass. Ign is still "" when
                        ' ReadEDAParts starts, so its first pass skips an empty line.
                        GoodPartlistFormat = ReadEDAParts(obr, Ign, PartErrors, LineNo)
                        GoodWirelistFormat = ReadEDANets(obr, Ign, NetErrors, LineNo)
                        Nets = True
                    Case Else
                        DBA.AddToET("IFF", 0, True, "N", "", "", HeaderErrors, "C")
                End Select
            End If
        End If
        obr.Close()
        obr.Dispose()

        DBA.LoadEnd(Parts, Header, HeaderErrors, GoodPartlistFormat, PartHdr, PartErrors, True, "", "", GoodWirelistFormat, NetHdr, NetErrors, Nets, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Scans the whole file in upper case and sets one flag per marker seen, then classifies once
    ''' it reaches the end. DEX and EDA can both match, in which case EDA wins because it is
    ''' assigned later. NetOnly excludes both. Returns "" when nothing matches. ln ends as the
    ''' number of lines read, unless a punctuation error replaced it.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim XText As String = "", Filetype As String = ""
        Dim Colon As Boolean = False, HasXmlDecl As Boolean = False
        Dim coln As Boolean = False
        Dim BeginNet As Boolean = False
        Dim HasNodesTag As Boolean = False
        Dim Beginnode As Boolean = False
        Dim EndNode As Boolean = False
        Dim NodeTag As Boolean = False
        Dim Index As Boolean = False
        Dim Terminal As Boolean = False
        Dim TerminalTag As Boolean = False
        Dim Partnode As Boolean = False
        Dim Pin As Boolean = False
        Dim id As Boolean = False
        Dim Netlist As Boolean = False
        Dim Head As Boolean = False
        Dim Parts As Boolean = False
        Dim Part As Boolean = False
        Dim HasFootprint As Boolean = False
        Dim HasValue As Boolean = False
        Dim NoofAraElements As Integer = 0, lwno As Integer = 0
        Dim Errtyp As String = ""
        needs = "" & Chr(&H2F) & Chr(&H28) & Chr(&H29) & Chr(&H3C) & Chr(&H3E) & Chr(&H3D) & Chr(&H22)
        Dim obr As StreamReader = New StreamReader(filn)
        While obr.Peek <> -1
            XText = UCase(WTF.ReadLine(obr, ln, True, True))
            If XText = "" Then Continue While
            NoofAraElements = WTF.SplitString(XText, " ")
            NoofAraElements = WTF.RedimIt(WTF.Aray, 4)
            ' A wire-list line starts with "/" and contains "(". A ":" on any such line selects
            ' the NetOnlyColon variant.
            If WTF.LeftStr(XText, 1) = "/" And XText.Contains("(") And NoofAraElements > 0 Then
                coln = True : If XText.Contains(":") Then Colon = True
            End If
            ' Get Design Express Results
            If WTF.Aray(0) = "<?XML" Then HasXmlDecl = True
            If XText = "<DEXNETLIST>" Then BeginNet = True
            ' A DEX part line must have "/>" as its fourth space-separated token, so reference and
            ' value cannot contain spaces.
            If WTF.Aray(0) = "<PART" And XText.Contains("REFERENCE=") And XText.Contains("VALUE=") And WTF.Aray(3) = "/>" Then Part = True
            If WTF.Aray(0) = "<NODE" And XText.Contains("INDEX=") And XText.Contains("NAME=") Then Beginnode = True
            If WTF.Aray(0) = "<TERMINAL" And XText.Contains("DEVICE=") And XText.Contains("PIN=") Then Terminal = True

            If XText = "<NETLIST>" Then Netlist = True
            If XText = "<HEAD>" Then Head = True
            If XText = "<PARTS>" Then Parts = True
            If XText = "<PART>" Then Partnode = True
            If XText = "<NODES>" Then HasNodesTag = True
            If XText = "<NODE>" Then NodeTag = True
            If XText.Contains("<INDEX>") Then Index = True
            If XText = "<TERMINAL>" Then TerminalTag = True
            If XText.Contains("<ID>") Then id = True
            If XText.Contains("<FOOTPRINT>") Then HasFootprint = True
            If XText.Contains("<PIN>") Then Pin = True

            ' Get punctuation results for both 
            If lwno = 0 And (Part Or (HasXmlDecl And Parts) Or coln) Then
                If Part And DBA.HasPuncuation(XText, "({[',:;#*|!^") Then
                    lwno = ln : Errtyp = DBA.PunctuationErr
                ElseIf HasXmlDecl And Parts And DBA.HasPuncuation(XText, "({[" & Chr(34) & "'=,:;#*|!^") Then
                    lwno = ln : Errtyp = DBA.PunctuationErr
                ElseIf coln And DBA.HasPuncuation(XText, "{[" & Chr(34) & "'=,;#*|!^") Then
                    lwno = ln : Errtyp = DBA.PunctuationErr
                End If
                needs = DBA.NeedsPunctuation(XText, needs)
            End If


        End While
        ' Each recognised format removes from needs the characters it does not require, so only
        ' characters that are really missing are left.
        If HasXmlDecl And Part And Beginnode And Terminal And (Not coln) Then
            needs = WTF.ReplaceNull(needs, Chr(40) & Chr(41))
            Filetype = "DEX"
        End If
        If HasXmlDecl And Netlist And Head And Parts And Partnode And id And HasFootprint And HasNodesTag And NodeTag And Index And TerminalTag And Pin Then
            needs = WTF.ReplaceNull(needs, Chr(40) & Chr(41) & Chr(61) & Chr(34))
            Filetype = "EDA"
        End If
        If coln And (Not Part) And (Not Beginnode) And (Not Terminal) And (Not Netlist) And (Not Head) And (Not Parts) _
            And (Not Partnode) And (Not id) And (Not HasFootprint) Then
            needs = WTF.ReplaceNull(needs, Chr(40) & Chr(41) & Chr(61) & Chr(60) & Chr(62) & Chr(34))
            If Colon Then Filetype = "NetOnlyColon" Else Filetype = "NetOnly"
        End If
        ' ln becomes the first punctuation-error line only if one was found. Otherwise it is left
        ' at the number of lines read.
        If lwno <> 0 Then ln = lwno : DBA.PunctuationErr = Errtyp

        obr.Close()
        obr.Dispose()
        Return Filetype
    End Function
    ' ********************** Reading and Chekcing Syntax Routines *****************************
    Private Function ReadEDAHeader(ByVal obr As StreamReader, ByRef tl As String, ByRef HeaderErrors As String, ByRef LineNo As Integer) As Boolean
        'Read and Check Syntax for the Header
        'Called with the Netlist file open.
        'Obr is the file being read, tl is tlhe line image returned, LineNo is a running total of lines read
        '<head> provides syntax check for the header, if properly formated nothing is returned.
        'otherwise lines in error are returned in tl
        Dim Errs As String = ""
        Dim Hd As Boolean = False
        Dim Ehd As Boolean = False
        While obr.Peek <> -1

            tl = WTF.ReadLine(obr, LineNo, True, False)
            If UCase(tl) = "<HEAD>" Then Hd = True
            If UCase(tl) = "</HEAD>" Then Ehd = True
            If UCase(tl) = "<PARTS>" Then Exit While
            If UCase(tl) = "<NODES>" Then Exit While
            If UCase(tl) = "</NETLIST>" Then Exit While
        End While
        If Not Hd Then DBA.AddToET("FMM", LineNo, True, "H", tl, "<HEAD>", Errs, "E")   'BACKWARD INCOMPATIABLE!!!!
        If Not Ehd Then DBA.AddToET("SMM", LineNo, True, "H", tl, "</HEAD>", Errs, "E")
        HeaderErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function
    ''' <summary>
    ''' Lines are matched by their leading tag. InPart is True between &lt;PART&gt; and
    ''' &lt;/PART&gt;, so a repeated &lt;PART&gt; reports a missing &lt;/PART&gt; and a stray
    ''' &lt;/PART&gt; reports a missing &lt;PART&gt;. The first pass uses the tl passed in.
    ''' </summary>
    Private Function ReadEDAParts(ByVal obr As StreamReader, ByRef tl As String, ByRef PartErrors As String, ByRef LineNo As Integer) As Boolean
        'Read and Check Syntax for the Part List
        'Called with the Netlist file open.
        'Obr is the file being read, tl is tlhe line image returned, LineNo is a running total of lines read
        'partlist reading continues until the <nodes> statement is encountered
        'parts def class instantiates the part array
        'syntax checks are performed for each line encountered
        'if properly formated nothing is returned
        'otherwise lines in error are returned in tl
        Dim Errs As String = ""
        Dim Start As Boolean = True
        Dim InPart As Boolean = True
        Dim NodePtNo As Integer = 0
        Dim Component As String = "", Pkg As String = "", [Lib] As String = "", Val As String = "", LastLn As String = ""

        While obr.Peek <> -1
            If Start Then
                Start = False
                InPart = False
            Else
                tl = WTF.ReadLine(obr, LineNo, True, False)
                LastLn = tl
            End If
            If tl = "" Then GoTo Lineagain
            If UCase(tl) = "</PART>" Then
                If Not InPart Then DBA.AddToET("PRTBM", LineNo, True, "C", tl, "<PART>", Errs, "E")    'Bad Partlist Format Part: Missing <Part> stmt at beginning of part
                InPart = False         'Missing </Part> at end of part
            End If
            If UCase(tl) = "<NODES>" Then Exit While
            If UCase(tl) = "<PART>" Then
                If InPart Then DBA.AddToET("PRTBM", LineNo, True, "C", tl, "</PART>", Errs, "E")  'Bad Partlist Format Part: Missing <Part> stmt at beginning of part
                InPart = True
            End If
            'check for Begin Component
            If UCase(WTF.LeftStr(tl, 4)) = "<ID>" Then      'get the component number
                ' "<ID>R1</ID>" becomes "R1</ID>", InStr finds "</ID>" at 3, and the left 2
                ' characters give "R1". Without a closing tag the whole remainder is used.
                tl = WTF.RightStr(tl, Len(tl) - 4)
                NodePtNo = InStr(UCase(tl), "</ID>")
                If NodePtNo = 0 Then DBA.AddToET("CBM", LineNo, True, "C", tl, "</ID>", Errs, "E") : Component = tl Else Component = WTF.LeftStr(tl, NodePtNo - 1) 'Missing </Id> stmt at end of part No.
                ' Component is kept for the Footprint and Value lines that follow. A footprint
                ' with no ID before it goes to the previous component.
                DBA.AddComponent(Component, False, "", False, "", False, "", False, "", LineNo, tl, True, Errs)
            End If
            'now to get the package
            If UCase(WTF.LeftStr(tl, 11)) = "<FOOTPRINT>" Then ' get the Pkg
                tl = WTF.RightStr(tl, Len(tl) - 11)
                NodePtNo = InStr(UCase(tl), "</FOOTPRINT>")
                If NodePtNo = 0 Then DBA.AddToET("PKGBM", LineNo, True, "C", tl, "</FOOTPRINT>", Errs, "E") Else tl = WTF.LeftStr(tl, NodePtNo - 1)
                ' "Std\DIP14" gives Lib "Std" and Pkg "DIP14". Without "\" a PKGMM error is
                ' logged, the library is empty and the whole text is the package.
                If Not WTF.GetSplitVals(tl, [Lib], Pkg, "\") Then DBA.AddToET("PKGMM", LineNo, True, "C", tl, "\", Errs, "E") : [Lib] = "" : Pkg = tl
                DBA.AddComponentValue(False, Component, "Pkg", True, Pkg, LineNo, True, "C", tl, Errs)
                DBA.AddComponentValue(False, Component, "Lib", True, [Lib], LineNo, True, "C", tl, Errs)
            End If
            'now to get the value
            If UCase(WTF.LeftStr(tl, 7)) = "<VALUE>" Then ' get the Value
                tl = WTF.RightStr(tl, Len(tl) - 7)
                NodePtNo = InStr(UCase(tl), "</VALUE>")
                If NodePtNo = 0 Then DBA.AddToET("VALBM", LineNo, True, "C", tl, "</VALUE>", Errs, "E") : Val = tl Else Val = WTF.LeftStr(tl, NodePtNo - 1)
                DBA.AddComponentValue(False, Component, "Val", False, Val, LineNo, True, "C", tl, Errs)
            End If
Lineagain:
        End While
        PartErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function
    ''' <summary>
    ''' A part line must split into four tokens: "&lt;Part", reference="...", value="...", "/&gt;".
    ''' Lines that do not start with "&lt;Part" are ignored until the first "&lt;Node" line.
    ''' </summary>
    Private Function ReadDEXParts(ByVal obr As StreamReader, ByRef tl As String, ByRef PartErrors As String, ByRef LineNo As Integer) As Boolean
        'Read and Check Syntax for the Part List
        'Called with the Netlist file open.
        'Obr is the file being read, tl is tlhe line image returned, LineNo is a running total of lines read
        'partlist reading continues until the <nodes> statement is encountered
        'parts def class instantiates the part array
        'syntax checks are performed for each line encountered
        'if properly formated nothing is returned
        'otherwise lines in error are returned in tl

        Dim Errs As String = "", Stitl As String = "", Value As String = "", StLib As String = ""
        Dim Start As Boolean = True
        Dim Parts1 As Integer
        While obr.Peek <> -1
            If Start Then Start = False Else tl = WTF.ReadLine(obr, LineNo, True, False)   'read the next line if not the first time thru
            If tl = "" Then Continue While
            Parts1 = WTF.SplitString(tl, " ", False, True, WTF.Aray)   'parse the components of a partlist line 
            If UCase(WTF.Aray(0)) = "<NODE" Then Exit While  'end partlist processing when nodes are being read
            If UCase(WTF.LeftStr(tl, 5)) = "<PART" Then     'part line syntax check  
                If Parts1 <> 4 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", Errs, "E") : Parts1 = WTF.RedimIt(WTF.Aray, 4) 'Partlist Count Error missing info on part line
                If UCase(WTF.Aray(0)) = "<PART" Then
                    If WTF.RightStr(tl, 2) <> "/>" Then DBA.AddToET("BLFBM", LineNo, True, "N", tl, "/>", Errs, "E")
                    If Not WTF.GetSplitVals(WTF.Aray(1), Stitl, StLib, "=") Then DBA.AddToET("CMM", LineNo, True, "C", tl, "=", Errs, "E")  'reference missng quotes
                    If UCase(Stitl) <> "REFERENCE" Then DBA.AddToET("PM", LineNo, True, "C", tl, "reference", Errs, "E")
                    ' Splitting on the quote character gives one more piece than there are quotes,
                    ' so reference="R1" yields 2 and passes.
                    If StLib.Split(WTF.Quote).Length - 1 <> 2 Then DBA.AddToET("CBM", LineNo, True, "C", StLib, Chr(34), Errs, "E") 'Bad Component Bad Format  Name contains bad text
                    StLib = WTF.TrimIt(StLib, Chr(34))
                    If Not WTF.GetSplitVals(WTF.Aray(2), Stitl, Value, "=") Then DBA.AddToET("PKGMM", LineNo, True, "C", tl, "=", Errs, "E")  'value missng quotes
                    If UCase(Stitl) <> "VALUE" Then DBA.AddToET("PM", LineNo, True, "C", tl, "value", Errs, "E")
                    If Value.Split(WTF.Quote).Length - 1 <> 2 Then DBA.AddToET("PKGBM", LineNo, True, "C", Value, Chr(34), Errs, "E") 'Bad Package Bad Format  Value contains bad text
                    Value = WTF.TrimIt(Value, Chr(34))

                    DBA.AddComponent(StLib, False, "", True, Value, False, "", False, "", LineNo, tl, True, Errs)

                Else
                    DBA.AddToET("BLFMM", LineNo, True, "C", tl, "<PART", Errs, "E") 'Missing <Part Bad Line Format Missing <Part 
                End If
            End If
        End While
        PartErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function
    ''' <summary>
    ''' The first pass handles the "&lt;NODES&gt;" line left in tl by ReadEDAParts and clears the
    ''' state flags. ReadNodeLine means inside &lt;NODE&gt; and SkipNextLine means inside
    ''' &lt;TERMINAL&gt;. EmptyNet becomes True once the current node has a terminal.
    ''' </summary>
    Private Function ReadEDANets(ByVal obr As StreamReader, ByRef tl As String, ByRef NetErrors As String, ByRef LineNo As Integer) As Boolean
        Dim Errs As String = "", Component As String = "", Value As String = ""
        Dim Start As Boolean = True
        Dim IsStartNode As Boolean = True
        Dim Pin As String = ""
        Dim ReadNodeLine As Boolean = True
        Dim SkipNextLine As Boolean = True
        Dim NodePtNo As Integer = 0
        Dim PinCount As Integer = 0
        Dim EmptyNet As Boolean = False
        Dim LastLn As String = "", NodeNumber As String = ""
        Dim VerifyNodeNumber As Integer = 0
        While obr.Peek <> -1
            If Start Then Start = False : ReadNodeLine = False : SkipNextLine = False : EmptyNet = False : IsStartNode = False Else tl = WTF.ReadLine(obr, LineNo, True, False)
            WTF.SplitString(tl, " ")
            If UCase(tl) = "<NODES>" Then Continue While
            If UCase(tl) = "</NODES>" Then Continue While
            If UCase(tl) = "</NETLIST>" Then GoTo EOFE
            If UCase(tl) = "</NODE>" Then         'get the index number
                If Not ReadNodeLine Then DBA.AddToET("NODEBM", LineNo, True, "N", tl, "<NODE>", Errs, "E")
                ReadNodeLine = False
                If Not EmptyNet Then
                    ' Reached only when the node closed without any terminal.
                    DBA.AddEmptyNet(NodeNumber, VerifyNodeNumber, LastLn, Errs)
                    EmptyNet = False
                End If
            ElseIf UCase(tl) = "</TERMINAL>" Then         'get the value for this component if still missing
                If Not SkipNextLine Then DBA.AddToET("NODEBM", LineNo, True, "N", tl, "<TERMINAL>", Errs, "E")
                ' The terminal is added at </TERMINAL> using the last <Part> and <Pin> values
                ' read, which carry over if a terminal leaves one out.
                DBA.AddNet(NodeNumber, Component, Pin, LineNo, VerifyNodeNumber, tl, LastLn, True, Errs)
                SkipNextLine = False
                EmptyNet = True
                PinCount += 1
            Else
                If UCase(WTF.Aray(0)) = "<NODE>" Then
                    If ReadNodeLine Then DBA.AddToET("NODEBM", LineNo, True, "N", tl, "</Node>", Errs, "E")
                    ReadNodeLine = True
                    EmptyNet = False
                End If

                If UCase(WTF.LeftStr(tl, 7)) = "<INDEX>" Then         'get the index number
                    tl = WTF.RightStr(tl, Len(tl) - 7)
                    NodePtNo = InStr(UCase(tl), "</INDEX>")
                    If NodePtNo = 0 Then DBA.AddToET("IBM", LineNo, True, "N", tl, "</Index>", Errs, "E")
                    NodeNumber = WTF.LeftStr(tl, NodePtNo - 1)
                    ' For example "<Index>3</Index>" names the net "NET3".
                    If IsNumeric(NodeNumber) Then NodeNumber = "NET" & NodeNumber
                    If PinCount = 1 Then DBA.AddToET("SNN", VerifyNodeNumber, True, "N", LastLn, "", Errs, "I")
                    LastLn = tl
                    VerifyNodeNumber = LineNo
                    PinCount = 0

                Else
                    If UCase(tl) = "<TERMINAL>" Then         'get the component if still missing
                        If SkipNextLine Then DBA.AddToET("NODEBM", LineNo, True, "N", tl, "</TERMINAL>", Errs, "E")
                        SkipNextLine = True
                    End If
                    If UCase(WTF.LeftStr(tl, 6)) = "<PART>" Then         'get the component if still missing
                        tl = WTF.RightStr(tl, Len(tl) - 6)
                        NodePtNo = InStr(UCase(tl), "</PART>")
                        If NodePtNo = 0 Then DBA.AddToET("PRTBM", LineNo, True, "N", tl, "</part>", Errs, "E")
                        Component = WTF.LeftStr(tl, NodePtNo - 1)
                    ElseIf UCase(WTF.LeftStr(tl, 5)) = "<PIN>" Then         'get the pin if still missing
                        tl = WTF.RightStr(tl, Len(tl) - 5)
                        NodePtNo = InStr(UCase(tl), "</PIN>")
                        If NodePtNo = 0 Then DBA.AddToET("PINBM", LineNo, True, "N", tl, "</Pin>", Errs, "E")
                        Pin = WTF.LeftStr(tl, NodePtNo - 1)
                    Else
                    End If
                End If
            End If
        End While

        ' Reaching end of file without </NETLIST> logs EOFE, and the GoTo at 614 skips this.
        DBA.AddToET("EOFE", LineNo, True, "N", tl, "", Errs, "E")
EOFE:
        If PinCount = 1 Then DBA.AddToET("SNN", VerifyNodeNumber, True, "N", LastLn, "", Errs, "I")
        NetErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function
    ''' <summary>
    ''' A node line must split into three tokens. The net is identified by its name attribute, and a
    ''' numeric name such as "5" becomes "NET5". The first pass handles the "&lt;Node" line left in
    ''' tl by ReadDEXParts.
    ''' </summary>
    Private Function ReadDEXNets(ByVal obr As StreamReader, ByRef tl As String, ByRef NetErrors As String, ByRef LineNo As Integer) As Boolean
        Dim Errs As String = "", Component As String = "", Value As String = ""
        Dim Start As Boolean = True
        Dim Nm As String = ""
        Dim XText As String = "", XText1 As String = ""
        Dim ReadNodeLine As Boolean = True
        Dim Parts1 As Integer = 0
        Dim EmptyNet As Boolean = False
        Dim LastLn As String = ""
        Dim VerifyNodeNumber As Integer = 0
        Dim PinCount As Integer = 0
        While obr.Peek <> -1
            If Start Then Start = False : ReadNodeLine = False : EmptyNet = False Else tl = WTF.ReadLine(obr, LineNo, True, False)
            Parts1 = WTF.SplitString(tl, " ")
            If UCase(tl) = "</NODE>" Then         'get the index number
                ReadNodeLine = False : If Not EmptyNet Then DBA.AddEmptyNet(Nm, VerifyNodeNumber, LastLn, Errs) : EmptyNet = False
            End If
            If UCase(WTF.Aray(0)) = "<NODE" Then 'node line syntax check  
                If Parts1 <> 3 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", Errs, "E") : Parts1 = WTF.RedimIt(WTF.Aray, 3) 'Partlist Count Error missing info on Node line
                If WTF.RightStr(tl, 1) <> ">" Then DBA.AddToET("BLFBM", LineNo, True, "N", tl, ">", Errs, "E")
                If ReadNodeLine Then DBA.AddToET("PM", LineNo, True, "N", tl, "</Node>", Errs, "E")
                ReadNodeLine = True
                EmptyNet = False
                If Not WTF.GetSplitVals(WTF.Aray(1), XText, Value, "=") Then DBA.AddToET("IMM", LineNo, True, "N", tl, "=", Errs, "E")
                If UCase(XText) <> "INDEX" Then DBA.AddToET("PM", LineNo, True, "N", tl, "Index", Errs, "E")
                If Not WTF.GetSplitVals(WTF.Aray(2), XText, Nm, "=") Then DBA.AddToET("NETMM", LineNo, True, "N", tl, "=", Errs, "E")
                If UCase(XText) <> "NAME" Then DBA.AddToET("PM", LineNo, True, "N", tl, "name", Errs, "E")
                If Nm.Split(WTF.Quote).Length - 1 <> 2 Then DBA.AddToET("NETBM", LineNo, True, "N", Nm, Chr(34), Errs, "E")
                Nm = WTF.TrimIt(Nm, Chr(34))
                Nm = WTF.TrimIt(Nm, ">")
                If PinCount = 1 Then DBA.AddToET("SNN", VerifyNodeNumber, True, "N", LastLn, "", Errs, "I")
                LastLn = tl
                VerifyNodeNumber = LineNo
                PinCount = 0
                If IsNumeric(Nm) Then Nm = "NET" & Nm
            ElseIf UCase(WTF.Aray(0)) = "<TERMINAL" Then 'node line syntax check  
                If Parts1 <> 4 Then DBA.AddToET("PCE", LineNo, True, "N", tl, "", Errs, "E") : Parts1 = WTF.RedimIt(WTF.Aray, 4) 'Partlist Count Error missing info on Node line
                If WTF.RightStr(tl, 2) <> "/>" Then DBA.AddToET("BLFBM", LineNo, True, "N", tl, ">", Errs, "E")
                If Not WTF.GetSplitVals(WTF.Aray(1), XText, Component, "=") Then DBA.AddToET("CMM", LineNo, True, "N", tl, "=", Errs, "E")  'reference missng quotes
                If UCase(XText) <> "DEVICE" Then DBA.AddToET("PM", LineNo, True, "N", tl, "Device", Errs, "E")
                If Component.Split(WTF.Quote).Length - 1 <> 2 Then DBA.AddToET("CBM", LineNo, True, "N", Component, Chr(34), Errs, "E") 'Bad Component Bad Format  Name contains bad text
                Component = WTF.TrimIt(Component, Chr(34))
                If Not WTF.GetSplitVals(WTF.Aray(2), XText, XText1, "=") Then DBA.AddToET("PINMM", LineNo, True, "N", tl, "=", Errs, "E")  ' pin value missng quotes
                If UCase(XText) <> "PIN" Then DBA.AddToET("PM", LineNo, True, "N", tl, "pin", Errs, "E")
                If XText1.Split(WTF.Quote).Length - 1 <> 2 Then DBA.AddToET("PINBM", LineNo, True, "N", XText1, Chr(34), Errs, "E") 'Bad Component Bad Format  Name contains bad text
                XText1 = WTF.TrimIt(XText1, Chr(34))
                ' The last argument is True only for the first terminal under a node.
                DBA.AddNet(Nm, Component, XText1, LineNo, VerifyNodeNumber, tl, LastLn, Not EmptyNet, Errs)
                EmptyNet = True : PinCount += 1
            End If
        End While
        If PinCount = 1 Then DBA.AddToET("SNN", VerifyNodeNumber, True, "N", LastLn, "", Errs, "I")
        NetErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function

    ''' <summary>
    ''' "*" lines are skipped. A token starting with "/" sets the current net name, and a line
    ''' holding only that token records an empty net. SubInFileFormat becomes "NetOnlyColon" if any
    ''' line, including a "*" line, contains ":".
    ''' </summary>
    Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        'obr is file beinig read, errs is the error(s) encountered, lines is the running line count
        'tl is the line being processed
        Dim Errs As String = "", Component As String = "", Value As String = ""
        Dim Start As Boolean = True
        Dim Sep As Integer = 0
        Dim Pin As String = "", Nm As String = ""
        Dim PinVal As String = ""
        Dim ReadNetLine As Boolean = False
        Dim VerifyNetReadNo As Integer = 0
        Dim LastNetData As String = ""
        Dim NoOfPins As Integer = 0
        DBA.SubInFileFormat = ""
        While obr.Peek <> -1
            If Start Then Start = False Else tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            If InStr(tl, ":") > 0 Then DBA.SubInFileFormat = "NetOnlyColon"
            With WTF
                If .LeftStr(tl, 1) = "*" Then Continue While
                .SplitString(tl, " ")
                If .LeftStr(.Aray(0), 1) = "/" Then
                    If NoOfPins = 1 Then
                        DBA.AddToET("SNN", VerifyNetReadNo, True, "N", LastNetData, "", Errs, "I")
                    End If
                    Nm = .Aray(0)
                    LastNetData = tl
                    VerifyNetReadNo = LineNo
                    NoOfPins = 0
                End If
                If UBound(.Aray) = 1 Then
                    DBA.AddEmptyNet(Nm, LineNo, tl, Errs)
                Else
                    ReadNetLine = True
                    For I As Integer = 1 To UBound(.Aray) - 1
                        Sep = InStr(.Aray(I), ":")
                        If Sep > 0 Then
                            ' "R1:?(2)" gives Component "R1", then "?(2)" gives Pin "?" and "2)",
                            ' which is trimmed to PinVal "2".
                            If .GetSplitVals(.Aray(I), Component, Value, ":") Then
                                If .GetSplitVals(Value, Pin, Value, "(") Then
                                    PinVal = .TrimIt(Value, ")")
                                Else
                                    PinVal = .TrimIt(Value, ")")
                                    DBA.AddToET("PINBM", LineNo, True, "N", .Aray(I), "(", Errs, "E")
                                End If
                            End If
                            If WTF.RightStr(.Aray(I), 1) <> ")" Then DBA.AddToET("PINBM", LineNo, True, "N", .Aray(I), ")", Errs, "E")
                        Else
                            ' "R1(2)" gives Component "R1" and "2)", which is trimmed to PinVal
                            ' "2". A missing "(" or ")" is logged as PINBM.
                            If .GetSplitVals(.Aray(I), Component, PinVal, "(") Then
                                PinVal = .TrimIt(PinVal, ")")
                            Else
                                PinVal = .TrimIt(PinVal, ")")
                                DBA.AddToET("PINBM", LineNo, True, "N", .Aray(I), "(", Errs, "E")
                            End If
                            If WTF.RightStr(.Aray(I), 1) <> ")" Then DBA.AddToET("PINBM", LineNo, True, "N", .Aray(I), ")", Errs, "E")
                        End If
                        ' ReadNetLine is True only for the first pin on each line.
                        DBA.AddNet(Nm, Component, PinVal, LineNo, LineNo, WTF.Aray(I), tl, ReadNetLine, Errs)
                        ReadNetLine = False
                        NoOfPins += 1
                    Next I
                End If
            End With
        End While
        If NoOfPins = 1 Then
            DBA.AddToET("SNN", VerifyNetReadNo, True, "N", LastNetData, "", Errs, "I")
        End If
        NetErrors &= Errs
        Return WTF.ToBool(Errs)
    End Function

End Class
