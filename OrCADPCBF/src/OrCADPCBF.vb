' Converts between six text netlist layouts, keyed Capture, iscf, MAX, PCBII, Netlist and
' Wirelist, and the part and net arrays held in a shared DBArrays object. SaveWireList picks a
' writer from DBA.SubOutFileFormat, gives it the sorted or unsorted arrays, and reports the error
' text through DBA.SaveEnd. LoadWireList has GetFileType classify the file in its own pass, then
' hands a fresh reader to the matching loader, whose section readers fill DBA through
' AddComponent, AddNet and UpdateNet before LoadEnd gets the section flags. SetDB and SetWTF must
' be called first. Loaders share the reader, line counter and last line by reference, so a line
' ending one section is tested again by the caller.
Imports WTFunctions
Imports System.IO

Public Class OrCADPCBF

    ''' <summary>
    ''' Helper object for reading, writing, splitting, trimming and padding lines; set through
    ''' SetWTF and used by the writers and loaders for all file and string work.
    ''' </summary>
    Dim WTF As Functions
    ''' <summary>
    ''' Holds the part and net arrays, the cross-reference fields XPart, XPkg and XLib, the flags
    ''' DSO and DDEN, and the error table that every writer and loader adds to; set through SetDB.
    ''' </summary>
    Dim DBA As DBArrays.DBArrays
    ''' <summary>
    ''' Pin and net pairs of the part currently being written by WriteNetlist; it is rebuilt for
    ''' each part and ends in one unfilled slot, because each store is followed by a ReDim Preserve
    ''' that adds a slot.
    ''' </summary>
    Public CL() As Cs
    ''' <summary>
    ''' Reference and package pairs recorded by WriteWirelist while it writes the component list,
    ''' then searched for each node line to fill its last column.
    ''' </summary>
    Private plst() As pl

    ''' <summary>
    ''' GetFileType rewrites this through NeedsPunctuation and ReplaceNull, and LoadWireList rejects
    ''' the file while it is non-empty. It is instance state, and GetFileType sets it back to this
    ''' full set at the start of each call.
    ''' </summary>
    Private needs As String = "#(),*""=.{}<>[]"

    ''' <summary>
    ''' Must be called before any save or load, since those members read and write DBA throughout
    ''' and fail without it.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    ''' <summary>
    ''' Must be called before any save or load; the writers and loaders reach lines, splits and
    ''' padding only through WTF.
    ''' </summary>
    Public Function SetWTF(ByVal WTFX As Functions) As Boolean
        WTF = WTFX
    End Function

    ''' <summary>
    ''' Creates or overwrites filn and chooses the writer from DBA.SubOutFileFormat, with DSO
    ''' selecting the sorted arrays. For formats with both sections, each section flag is true only
    ''' when that section's error text came back empty. PCBII and Netlist have no separate part
    ''' section, so the part flag is forced true and the net flag is the writer's own result. The
    ''' writers replace PartErrors and NetErrors rather than appending. A format key that matches no
    ''' case leaves an empty file and reports both sections as failed.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String, ByVal Version As String)

        Dim outline As String = ""
        Dim LineNo As Integer = 1
        Dim PartSectionOK As Boolean = False
        Dim NetSectionOK As Boolean = False
        Dim sw As StreamWriter

        sw = New StreamWriter(filn)

        Select Case DBA.SubOutFileFormat
            Case "Capture"
                If DBA.DSO Then 'Data sorted for output
                    WriteCapture(sw, LineNo, PartErrors, NetErrors, DBA.SortedParts, DBA.SortedNets)
                Else
                    WriteCapture(sw, LineNo, PartErrors, NetErrors, DBA.Parts, DBA.Nets)
                End If
                If PartErrors = "" Then PartSectionOK = True
                If NetErrors = "" Then NetSectionOK = True
            Case "iscf"
                If DBA.DSO Then 'Data sorted for output
                    Writeiscf(sw, LineNo, PartErrors, NetErrors, DBA.SortedParts, DBA.SortedNets)
                Else
                    Writeiscf(sw, LineNo, PartErrors, NetErrors, DBA.Parts, DBA.Nets)
                End If
                If PartErrors = "" Then PartSectionOK = True
                If NetErrors = "" Then NetSectionOK = True
            Case "MAX"
                If DBA.DSO Then 'Data sorted for output
                    WriteMAX(sw, LineNo, PartErrors, NetErrors, DBA.SortedParts, DBA.SortedNets)
                Else
                    WriteMAX(sw, LineNo, PartErrors, NetErrors, DBA.Parts, DBA.Nets)
                End If
                If PartErrors = "" Then PartSectionOK = True
                If NetErrors = "" Then NetSectionOK = True
            Case "PCBII"
                If DBA.DSO Then 'Data sorted for output
                    NetSectionOK = WritePCBII(sw, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
                Else
                    NetSectionOK = WritePCBII(sw, LineNo, NetErrors, DBA.Parts, DBA.Nets)
                End If

                PartSectionOK = True

            Case "Netlist"
                If DBA.DSO Then 'Data sorted for output
                    NetSectionOK = WriteNetlist(sw, LineNo, NetErrors, DBA.SortedParts, DBA.SortedNets)
                Else
                    NetSectionOK = WriteNetlist(sw, LineNo, NetErrors, DBA.Parts, DBA.Nets)
                End If

                PartSectionOK = True
            Case "Wirelist"
                If DBA.DSO Then 'Data sorted for output
                    WriteWirelist(sw, LineNo, PartErrors, NetErrors, DBA.SortedParts, DBA.SortedNets)
                Else
                    WriteWirelist(sw, LineNo, PartErrors, NetErrors, DBA.Parts, DBA.Nets)
                End If

                If PartErrors = "" Then PartSectionOK = True
                If NetErrors = "" Then NetSectionOK = True
        End Select

        ' The writer is closed before SaveEnd is called, so the file is complete on disk when
        ' SaveEnd receives its name.
        sw.Close()
        sw.Dispose()

        DBA.SaveEnd(PartSectionOK, PartHdr, PartErrors, True, "", "", NetSectionOK, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Writes the Capture layout: a (PATH wrapper, a (COMPONENTS block with one line per part, and
    ''' a (NODES block with one parenthesised group per net. For part U1 with package DIP14 the part
    ''' line is four spaces, U1, a tab, then ,DIP14; node U1 pin 1 is six spaces, U1, a tab, then
    ''' ,1. Part checks collect in PartError and net checks in NetError, and both are handed back
    ''' through the ByRef strings at the end.
    ''' </summary>
    Private Function WriteCapture(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim sline As String = ""
        Dim comp As String = ""
        Dim Pin As String = ""
        Dim Pkg As String = ""
        Dim tNet As String = ""
        Dim First As Boolean = True
        Dim PartError As String = ""
        Dim NetError As String = ""
        Dim EmptyNet As Boolean = False

        sline = "(PATH,OrCAD()"
        WTF.WriteLine(obw, LineNo, sline)

        sline = "  (COMPONENTS"
        WTF.WriteLine(obw, LineNo, sline)

        ' Like the other loops over these arrays, it stops one short of UBound, so the last slot
        ' of each array is never written.
        For i As Integer = 0 To UBound(ARAP) - 1

            ' With sorted data the package comes straight from the part record; otherwise
            ' GetXrefFromEDWin is called first and DBA.XPkg is read after it, so XPkg is state
            ' shared between that lookup and this loop.
            If DBA.DSO Then
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If

            ' An empty package falls back to the default from GetDefault; ChkOutVal then receives
            ' both the raw XPkg and the substituted Pkg together with the finished line.
            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("OrCAD", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If

            sline = "    " & ARAP(i).Component & vbTab & "," & Pkg

            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", sline, PartError)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", sline, PartError)

            WTF.WriteLine(obw, LineNo, sline)
        Next
        sline = "  )"
        WTF.WriteLine(obw, LineNo, sline)

        sline = "  (NODES"
        WTF.WriteLine(obw, LineNo, sline)

        For i As Integer = 0 To UBound(ARAN) - 1
            ' GetPin works from the index and the array rather than the record, and its result
            ' feeds both the empty-net test and the node line.
            Pin = DBA.GetPin(i, ARAN)

            ' Nets are grouped by consecutive entries: a group starts whenever the net name
            ' differs from the previous entry's, so entries of one net separated by another would
            ' give two groups with the same name.
            If tNet <> ARAN(i).Net Then
                tNet = ARAN(i).Net
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    EmptyNet = True
                    ' EmptyNet stays set until the next net starts. With DDEN on, neither the header
                    ' nor any entry of an empty net is written. With DDEN off, the header is
                    ' written and EN logged, but no node lines.
                    If DBA.DDEN Then Continue For
                Else
                    EmptyNet = False
                End If

                ' First suppresses the closing parenthesis before the first group written; each
                ' later group closes the previous one here, and the last group is closed after the
                ' loop.
                If First Then
                    First = False
                    If EmptyNet Then
                        DBA.AddToET("EN", LineNo, True, "N", "", tNet, NetError, "I")
                    End If
                Else
                    If EmptyNet Then
                        DBA.AddToET("EN", LineNo, True, "N", "", tNet, NetError, "I")
                    End If
                    sline = "    )"
                    WTF.WriteLine(obw, LineNo, sline)
                End If

                sline = "    (" & ARAN(i).Net
                WTF.WriteLine(obw, LineNo, sline)
            End If

            ' Only entries of a non-empty net produce node lines, and CheckCP is given the
            ' finished line before it is written.
            If Not EmptyNet Then
                sline = "      " & ARAN(i).Component & vbTab & "," & Pin
                DBA.CheckCP(ARAN(i).Component, Pin, i, LineNo, sline, NetError, ARAN)
                WTF.WriteLine(obw, LineNo, sline)
            End If
        Next

        ' Closes the last net group, then the NODES block, then the PATH wrapper.
        sline = "    )"
        WTF.WriteLine(obw, LineNo, sline)

        sline = "  )"
        WTF.WriteLine(obw, LineNo, sline)

        sline = "), OrCAD"
        WTF.WriteLine(obw, LineNo, sline)

        NetErrors = NetError
        PartErrors = PartError

        ' Returns WTF.ToBool of the combined error text; SaveWireList ignores this return for
        ' Capture and tests the error strings itself.
        Return WTF.ToBool(NetError & PartError)

    End Function

    ''' <summary>
    ''' Writes the iscf layout as BEGIN_/END_ sections: component properties, component pins, an
    ''' empty E-NETS section, a BUSES section holding only its comment line, then three net
    ''' sections. Nets named GND or VCC, matched regardless of case, are moved out of the ordinary
    ''' nets into DBA.Nets1 and DBA.Nets2 and written under BEGIN_GROUND and BEGIN_POWER. Part, pin
    ''' and direction checks go to PartError; empty nets and missing pin names are logged in
    ''' NetError.
    ''' </summary>
    Private Function Writeiscf(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim sline As String = ""
        Dim comp As String = ""
        Dim Pin As String = ""
        Dim Pkg As String = ""
        Dim Part As String = ""
        Dim First As Boolean = True
        Dim PartError As String = ""
        Dim NetError As String = ""
        Dim EmptyNet As Boolean = False
        Dim Dir As String
        Dim PinName As String

        ' Nets1 and Nets2 start as one empty slot each; every stored entry fills the last slot and
        ' a ReDim Preserve adds another, so both arrays end in one unfilled slot while they are
        ' built here.
        DBA.Nets1 = New DBArrays.DBArrays.Net(0) {}
        DBA.Nets2 = New DBArrays.DBArrays.Net(0) {}

        Dim pnum As String = ""
        Dim pname As String = ""
        Dim ptype As String = ""
        Dim tnet1 As String
        Dim PinInfo As String = ""
        pnum = ""


        sline = "BEGIN_COMPPROPS"
        WTF.WriteLine(obw, LineNo, sline)

        sline = "##RefDes:Value,ID,Name,PCB Footprint,Part Number"
        WTF.WriteLine(obw, LineNo, sline)

        ' For each part, the part name and package fall back to GetDefault when the
        ' cross-reference leaves them empty; with DSO set they come from the part record instead.
        For i As Integer = 0 To UBound(ARAP) - 1
            If DBA.DSO Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If

            If DBA.XPart = "" Then
                Part = DBA.GetDefault("OrCAD", "Part")
            Else
                Part = DBA.XPart
            End If

            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("OrCAD", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If

            ' The layout is Reference:Part,,,Package,Value, e.g. U1:7400,,,DIP14,74HC00.
            ' ReadiscfComponents reads fields 0, 3 and 4 after the colon.
            sline = ARAP(i).Component & ":" & Part & ",,," & Pkg & "," & ARAP(i).Value

            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", sline, PartError)
            DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, True, "C", sline, PartError)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", sline, PartError)

            WTF.WriteLine(obw, LineNo, sline)
        Next
        sline = "END_COMPPROPS"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)
        sline = "BEGIN_COMPPINS"
        WTF.WriteLine(obw, LineNo, sline)
        sline = "##RefDes((Number:Name:Type),(...),...,(...))"
        WTF.WriteLine(obw, LineNo, sline)
        ' For each part, every net entry with the same reference adds one pin entry, so the work
        ' grows with parts times entries. Pin 1 named CLK of type IN is written (1:CLK:IN);
        ' without a name it becomes (1:1:IN), and an empty attribute takes the default direction.
        For i As Integer = 0 To UBound(ARAP) - 1
            sline = ARAP(i).Component & "("
            For j As Integer = 0 To UBound(ARAN) - 1
                If ARAP(i).Component = ARAN(j).Component Then
                    Pin = DBA.GetPin(j, ARAN)
                    PinName = DBA.GetPinName(j, ARAN)
                    ptype = DBA.GetPinAttribute(j, ARAN)
                    If ptype = "" Then
                        Dir = DBA.GetDefault("OrCAD", "Dir")
                    Else
                        Dir = ptype
                    End If
                    If PinName = "" Then
                        PinInfo = Pin & ":" & Dir
                    Else
                        PinInfo = PinName & ":" & Dir
                    End If

                    sline = sline & "(" & Pin & ":" & PinInfo & "),"

                    DBA.ChkOutVal("PIN", Pin, LineNo, True, "C", sline, PartError)
                    DBA.ChkOutVal("PIN", PinName, Pin, LineNo, True, "C", sline, PartError)
                    DBA.ChkOutVal("DIR", ptype, Dir, LineNo, True, "C", sline, PartError)

                End If
            Next

            ' The comma after the last pin is cut before the closing parenthesis; a part with no
            ' entries becomes U1(), which ReadiscfComponents accepts as a part without pins.
            If WTF.RightStr(sline, 1) = "," Then sline = WTF.LeftStr(sline, Len(sline) - 1)
            sline = sline & ")"
            WTF.WriteLine(obw, LineNo, sline)
        Next
        sline = "END_COMPPINS"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)
        sline = "BEGIN_E-NETS"
        WTF.WriteLine(obw, LineNo, sline)
        sline = "END_E-NETS"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)
        sline = "BEGIN_BUSES"
        WTF.WriteLine(obw, LineNo, sline)
        sline = "##NetName-1,NetName-2,,,,,,NetName-N"
        WTF.WriteLine(obw, LineNo, sline)
        sline = "END_BUSES"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)

        tnet1 = ""

        sline = "BEGIN_NETS"
        WTF.WriteLine(obw, LineNo, sline)
        sline = "##NetName:RefDes(pinNumber:pinLabel),RefDes(pinNumber:pinLabel),...,RefDes(pinNumber:pinLabel);"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        ' This loop runs to UBound inclusive, but nodes are only added below UBound; a net change
        ' seen at the last index still writes the pending line.
        For i As Integer = 0 To UBound(ARAN)
            Select Case UCase(ARAN(i).Net)
                Case "GND"
                    DBA.Nets1(UBound(DBA.Nets1)) = ARAN(i)
                    ReDim Preserve DBA.Nets1(UBound(DBA.Nets1) + 1)
                Case "VCC"
                    DBA.Nets2(UBound(DBA.Nets2)) = ARAN(i)
                    ReDim Preserve DBA.Nets2(UBound(DBA.Nets2) + 1)
                Case Else
                    ' A net line accumulates as NET1:U1(1:CLK),U2(3:3), and is written with its
                    ' trailing comma trimmed when the next ordinary net begins. Because the
                    ' comparison is with the last ordinary net, a GND or VCC entry between two
                    ' entries of one net does not split it.
                    If tnet1 <> ARAN(i).Net Then

                        If sline <> "" Then
                            sline = WTF.TrimItRight(sline, ",")
                            WTF.WriteLine(obw, LineNo, sline)
                        End If

                        ' For an empty net with DDEN set, nothing is pending and nothing is
                        ' written; otherwise the bare NET1: prefix becomes the pending line and EN
                        ' is logged. Either way Continue For skips adding the entry itself.
                        If DBA.IsEmptyNet(ARAN(i).Component, ARAN(i).Pin, i, ARAN) Then
                            If DBA.DDEN Then
                                sline = ""
                                tnet1 = ARAN(i).Net
                                Continue For
                            Else
                                sline = ARAN(i).Net & ":"
                                tnet1 = ARAN(i).Net
                                DBA.AddToET("EN", LineNo, True, "N", "", tnet1, NetError, "I")
                                Continue For
                            End If
                        Else
                            sline = ARAN(i).Net & ":"
                            tnet1 = ARAN(i).Net
                        End If
                    End If

                    ' A missing pin name is replaced by the pin number and logged as PINNMDU, so
                    ' U1 pin 3 with no name is written U1(3:3).
                    If i < UBound(ARAN) Then
                        Pin = DBA.GetPin(i, ARAN)
                        PinName = DBA.GetPinName(i, ARAN)
                        If PinName = "" Then
                            PinName = Pin
                            DBA.AddToET("PINNMDU", LineNo, True, "N", sline, PinName, NetError, "I")
                        End If

                        sline = sline & ARAN(i).Component & "(" & Pin & ":" & PinName & "),"
                    End If

            End Select
        Next
        sline = "END_NETS"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)
        sline = "BEGIN_GROUND"
        WTF.WriteLine(obw, LineNo, sline)
        sline = "##NetName:RefDes(pinNumber:pinLabel),RefDes(pinNumber:pinLabel),...,RefDes(pinNumber:pinLabel);"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        tnet1 = ""
        ' The GROUND and POWER loops repeat the ordinary-net logic on Nets1 and Nets2 from a
        ' cleared net name and pending line. Their last index is the unfilled slot, whose net name
        ' differs from the stored one and so writes the final pending line; the i < UBound guard
        ' keeps it from adding a node.
        For i As Integer = 0 To UBound(DBA.Nets1)

            If tnet1 <> DBA.Nets1(i).Net Then

                If sline <> "" Then
                    sline = WTF.TrimItRight(sline, ",")
                    WTF.WriteLine(obw, LineNo, sline)
                End If

                If DBA.IsEmptyNet(DBA.Nets1(i).Component, DBA.Nets1(i).Pin, i, DBA.Nets1) Then
                    If DBA.DDEN Then
                        sline = ""
                        tnet1 = DBA.Nets1(i).Net
                        Continue For
                    Else
                        sline = DBA.Nets1(i).Net & ":"
                        tnet1 = DBA.Nets1(i).Net
                        DBA.AddToET("EN", LineNo, True, "N", "", tnet1, NetError, "I")
                        Continue For
                    End If
                Else
                    sline = DBA.Nets1(i).Net & ":"
                    tnet1 = DBA.Nets1(i).Net
                End If
            End If

            If i < UBound(DBA.Nets1) Then
                Pin = DBA.GetPin(i, DBA.Nets1)
                PinName = DBA.GetPinName(i, DBA.Nets1)
                If PinName = "" Then
                    PinName = Pin
                    DBA.AddToET("PINNMDU", LineNo, True, "N", sline, PinName, NetError, "I")
                End If
                sline = sline & DBA.Nets1(i).Component & "(" & Pin & ":" & PinName & "),"

            End If
        Next
        sline = "END_GROUND"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)
        sline = "BEGIN_POWER"
        WTF.WriteLine(obw, LineNo, sline)
        sline = "##NetName:RefDes(pinNumber:pinLabel),RefDes(pinNumber:pinLabel),...,RefDes(pinNumber:pinLabel);"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        tnet1 = ""
        ' Same handling as the GROUND loop, applied to the VCC entries collected in Nets2.
        For i As Integer = 0 To UBound(DBA.Nets2)

            If tnet1 <> DBA.Nets2(i).Net Then

                If sline <> "" Then
                    sline = WTF.TrimItRight(sline, ",")
                    WTF.WriteLine(obw, LineNo, sline)
                End If

                If DBA.IsEmptyNet(DBA.Nets2(i).Component, DBA.Nets2(i).Pin, i, DBA.Nets2) Then
                    If DBA.DDEN Then
                        sline = ""
                        tnet1 = DBA.Nets2(i).Net
                        Continue For
                    Else
                        sline = DBA.Nets2(i).Net & ":"
                        tnet1 = DBA.Nets2(i).Net
                        DBA.AddToET("EN", LineNo, True, "N", "", tnet1, NetError, "I")
                        Continue For
                    End If
                Else
                    sline = DBA.Nets2(i).Net & ":"
                    tnet1 = DBA.Nets2(i).Net
                End If

            End If

            If i < UBound(DBA.Nets2) Then
                Pin = DBA.GetPin(i, DBA.Nets2)
                PinName = DBA.GetPinName(i, DBA.Nets2)
                If PinName = "" Then
                    PinName = Pin
                    DBA.AddToET("PINNMDU", LineNo, True, "N", sline, PinName, NetError, "I")
                End If

                sline = sline & DBA.Nets2(i).Component & "(" & Pin & ":" & PinName & "),"

            End If
        Next
        sline = "END_POWER"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)

        ' Both side arrays are set back to a single empty slot so no entries from this output stay
        ' on DBA.
        DBA.Nets1 = New DBArrays.DBArrays.Net(0) {}
        DBA.Nets2 = New DBArrays.DBArrays.Net(0) {}

        NetErrors = NetError
        PartErrors = PartError

        Return WTF.ToBool(NetError & PartError)

    End Function

    ''' <summary>
    ''' Writes the MAX layout: a *MASSTECK and *START header, one *COMP line per part each followed
    ''' by a blank line, then a *NET header per net with its nodes on tab-indented lines, and *END.
    ''' A part line reads *COMP U1 "7400" Footprint="DIP14" with a trailing space, and a node is
    ''' written as U1."1" followed by a space.
    ''' </summary>
    Private Function WriteMAX(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim sline As String = ""
        Dim comp As String = ""
        Dim Pin As String = ""
        Dim Pkg As String = ""
        Dim Part As String = ""
        Dim tNet As String = ""
        Dim NeedsLine As Boolean = True
        Dim tcnt As Integer = 0
        Dim PartError As String = ""
        Dim NetError As String = ""
        Dim EmptyNet As Boolean = False

        sline = "*MASSTECK"
        WTF.WriteLine(obw, LineNo, sline)

        sline = "*START"
        WTF.WriteLine(obw, LineNo, sline)

        sline = ""
        WTF.WriteLine(obw, LineNo, sline)

        For i As Integer = 0 To UBound(ARAP) - 1

            If DBA.DSO Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If

            If DBA.XPart = "" Then
                Part = DBA.GetDefault("OrCAD", "Part")
            Else
                Part = DBA.XPart
            End If

            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("OrCAD", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If

            sline = "*COMP " & ARAP(i).Component & " """ & Part & """ Footprint=""" & Pkg & """ "

            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", sline, PartError)
            DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, True, "C", sline, PartError)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", sline, PartError)

            WTF.WriteLine(obw, LineNo, sline)
            sline = ""
            WTF.WriteLine(obw, LineNo, sline)
        Next

        sline = ""
        WTF.WriteLine(obw, LineNo, sline)

        For i As Integer = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(i, ARAN)

            ' Net groups begin at each change of net name, as in WriteCapture; an empty net logs
            ' EN and, under DDEN, skips its header.
            If tNet <> ARAN(i).Net Then
                tNet = ARAN(i).Net
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    EmptyNet = True
                    If DBA.DDEN Then Continue For
                Else
                    EmptyNet = False
                End If

                ' NeedsLine marks the first net. For each later one, the previous net's pending
                ' node line is written without its trailing space, followed by two blank lines,
                ' before the new *NET header.
                If NeedsLine Then
                    NeedsLine = False
                    If EmptyNet Then
                        DBA.AddToET("EN", LineNo, True, "N", "", tNet, NetError, "I")
                    End If
                Else
                    If WTF.RightStr(sline, 1) = " " Then
                        sline = WTF.LeftStr(sline, Len(sline) - 1)
                    End If
                    ' A pending line that is empty, or is only a tab followed by an entry with
                    ' empty reference and pin, is dropped rather than written.
                    If sline <> "" And sline <> vbTab & ".""""" Then
                        WTF.WriteLine(obw, LineNo, sline)
                    End If
                    sline = ""
                    WTF.WriteLine(obw, LineNo, sline)
                    WTF.WriteLine(obw, LineNo, sline)
                    If EmptyNet Then
                        DBA.AddToET("EN", LineNo, True, "N", "", tNet, NetError, "I")
                    End If
                End If

                ' The net name is written in quotes, the per-line node count is cleared, and the
                ' pending node line restarts as a single tab.
                sline = "*NET """ & ARAN(i).Net & """"
                WTF.WriteLine(obw, LineNo, sline)
                tcnt = 0
                sline = vbTab
            End If

            sline = sline & ARAN(i).Component & ".""" & Pin & """ "

            DBA.CheckCP(ARAN(i).Component, Pin, i, LineNo, sline, NetError, ARAN)

            tcnt = tcnt + 1

            ' After the tenth node on a line, if the next entry belongs to the same net, the line
            ' is written and a new tab-indented one begun, so a net of 23 nodes spans lines of 10,
            ' 10 and 3. ARAN(i + 1) stays in range because the loop stops one short of UBound.
            If tcnt = 10 And ARAN(i + 1).Net = ARAN(i).Net Then
                If WTF.RightStr(sline, 1) = " " Then
                    sline = WTF.LeftStr(sline, Len(sline) - 1)
                End If
                WTF.WriteLine(obw, LineNo, sline)
                tcnt = 0
                sline = vbTab
            End If
        Next

        ' The final pending line is written under the same rules, then three blank lines precede
        ' *END.
        If WTF.RightStr(sline, 1) = " " Then
            sline = WTF.LeftStr(sline, Len(sline) - 1)
        End If
        If sline <> "" And sline <> vbTab & ".""""" Then
            WTF.WriteLine(obw, LineNo, sline)
        End If
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)

        WTF.WriteLine(obw, LineNo, sline)
        WTF.WriteLine(obw, LineNo, sline)

        sline = "*END"
        WTF.WriteLine(obw, LineNo, sline)

        NetErrors = NetError
        PartErrors = PartError

        Return WTF.ToBool(NetError & PartError)

    End Function

    ''' <summary>
    ''' Writes the PCBII layout: a comment line, an opening parenthesis, and for each part a header
    ''' line followed by its pin lines, each part closed by "  )" when the next begins or, for the
    ''' last, after the loop, then a final ) and *. Every check logs into NetError under section N,
    ''' since this format has no separate part section.
    ''' </summary>
    Private Function WritePCBII(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim sline As String = ""
        Dim comp As String = ""
        Dim Pin As String = ""
        Dim Pkg As String = ""
        Dim LibName As String = ""
        Dim LC As Integer = 1
        Dim First As Boolean = True
        Dim NetError As String = ""
        Dim Val As String = ""

        sline = "# EESchema Netlist"
        WTF.WriteLine(obw, LineNo, sline)

        sline = "("
        WTF.WriteLine(obw, LineNo, sline)

        ' First suppresses the closing line before the first part; each later part closes the one
        ' before it.
        For i As Integer = 0 To UBound(ARAP) - 1
            If First Then
                First = False
            Else
                sline = "  )"
                WTF.WriteLine(obw, LineNo, sline)
            End If


            If DBA.DSO Then
                DBA.XPkg = ARAP(i).Package
                DBA.XLib = ARAP(i).Library
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If

            ' Library, package and value each fall back to GetDefault when empty, and ChkOutVal
            ' receives both the raw and the substituted value.
            If DBA.XLib = "" Then
                LibName = DBA.GetDefault("OrCAD", "Lib")
            Else
                LibName = DBA.XLib
            End If

            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("OrCAD", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If

            If ARAP(i).Value = "" Then
                Val = DBA.GetDefault("OrCAD", "Val")
            Else
                Val = ARAP(i).Value
            End If

            ' LC numbers the parts from 1 with at least four digits: the first part line reads two
            ' spaces, then ( 0001 DIP14 U1 74HC00 {Lib=X}, and part 10000 is numbered 10000.
            sline = "  ( " & Format(LC, "0000") & " " & Pkg & " " & ARAP(i).Component & " " & Val & " {Lib=" & LibName & "}"
            LC = LC + 1

            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "N", sline, NetError)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "N", sline, NetError)
            DBA.ChkOutVal("VAL", ARAP(i).Value, Val, LineNo, True, "N", sline, NetError)
            DBA.ChkOutVal("LIB", DBA.XLib, LibName, LineNo, True, "N", sline, NetError)

            WTF.WriteLine(obw, LineNo, sline)

            ' Each net entry with this reference gives a pin line such as four spaces then ( 1
            ' NET1 ); the whole net array is rescanned for every part.
            For j As Integer = 0 To UBound(ARAN) - 1
                If ARAN(j).Component = ARAP(i).Component Then
                    Pin = DBA.GetPin(j, ARAN)
                    sline = "    ( " & Pin & " " & ARAN(j).Net & " )"
                    DBA.ChkOutVal("PIN", Pin, LineNo, True, "N", sline, NetError)
                    DBA.ChkOutVal("NET", ARAN(j).Net, LineNo, True, "N", sline, NetError)
                    WTF.WriteLine(obw, LineNo, sline)
                End If
            Next
        Next
        sline = "  )"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ")"
        WTF.WriteLine(obw, LineNo, sline)
        sline = "*"
        WTF.WriteLine(obw, LineNo, sline)

        NetErrors = NetError

        Return WTF.ToBool(NetError)

    End Function
    ''' <summary>
    ''' Writes the plain Netlist: an opening (, then per part a line (U1 DIP14 U1 and one pin line
    ''' per entry such as two spaces then (1 NET1), the last pin line carrying an extra ) that
    ''' closes the part, and a final ). The reference appears first and last on the part line
    ''' because LoadNetlist tells part lines from pin lines by comparing the first token, bracket
    ''' removed, with the last.
    ''' </summary>
    Private Function WriteNetlist(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim sline As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim Pkg As String = ""
        Dim First As Boolean = True
        Dim NetError As String = ""

        sline = "("
        WTF.WriteLine(obw, LineNo, sline)

        For i As Integer = 0 To UBound(ARAP) - 1
            If First Then
                First = False
            Else
                sline = "  )"
            End If

            ' Unlike the other writers, the package here always comes from the GetXrefFromEDWin
            ' lookup, whether or not DSO is set.
            DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)

            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("OrCAD", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If

            sline = "(" & ARAP(i).Component & " " & Pkg & " " & ARAP(i).Component

            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "N", sline, NetError)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "N", sline, NetError)

            WTF.WriteLine(obw, LineNo, sline)

            ' CL is cut back to one slot, and each matching entry fills the last slot before
            ' another is added, so its final slot stays empty and the write loop stops before it.
            ReDim CL(0)
            For j As Integer = 0 To UBound(ARAN) - 1
                If ARAN(j).Component = ARAP(i).Component Then
                    Pin = DBA.GetPin(j, ARAN)
                    CL(UBound(CL)).Nt = ARAN(j).Net
                    CL(UBound(CL)).Pn = Pin
                    ReDim Preserve CL(UBound(CL) + 1)
                End If
            Next

            For j As Integer = 0 To UBound(CL) - 1
                sline = "  (" & CL(j).Pn & " " & CL(j).Nt & ")"
                ' j = UBound(CL) - 1 is the last filled slot, so only that pin line gets the )
                ' that closes the part.
                If j = UBound(CL) - 1 Then
                    sline = sline & ")"
                End If
                DBA.ChkOutVal("PIN", CL(j).Pn, LineNo, True, "N", sline, NetError)
                DBA.ChkOutVal("NET", CL(j).Nt, LineNo, True, "N", sline, NetError)
                WTF.WriteLine(obw, LineNo, sline)
            Next

        Next
        sline = ")"
        WTF.WriteLine(obw, LineNo, sline)

        NetErrors = NetError

        Return WTF.ToBool(NetError)

    End Function

    ''' <summary>
    ''' Writes the Wirelist report: a Wire List title, a &lt;&lt;&lt; Component List &gt;&gt;&gt;
    ''' section of fixed-width value, reference and package columns, then a &lt;&lt;&lt; Wire List
    ''' &gt;&gt;&gt; section with a column heading, a numbered header per net and one padded line
    ''' per node. The package of each reference is recorded in plst while the component lines are
    ''' written and looked up again for every node line.
    ''' </summary>
    Private Function WriteWirelist(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef NetErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean

        Dim sline As String = ""
        Dim Comp As String = ""
        Dim Part As String = ""
        Dim Cnt As Integer = 1
        Dim Pin As String = ""
        Dim PinName As String = ""
        Dim Pn As String = ""
        Dim PinAtt As String = ""
        Dim PinType As String = ""
        Dim First As Boolean = True
        Dim NetError As String = ""
        Dim PartError As String = ""
        Dim Pkg As String = ""
        Dim tNet As String = ""
        Dim sec2 As Boolean = False


        sline = "Wire List"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)
        WTF.WriteLine(obw, LineNo, sline)

        sline = "<<< Component List >>>"
        WTF.WriteLine(obw, LineNo, sline)

        ' plst gets one slot per index of DBA.Parts, and slot i records the reference and package
        ' of ARAP(i).
        ReDim plst(UBound(DBA.Parts))
        For i As Integer = 0 To UBound(ARAP) - 1

            DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)

            If DBA.XPkg = "" Then
                Pkg = DBA.GetDefault("OrCAD", "Pkg")
            Else
                Pkg = DBA.XPkg
            End If

            If ARAP(i).Value = "" Then
                Part = DBA.GetDefault("OrCAD", "Val")
            Else
                Part = ARAP(i).Value
            End If

            ' Value is padded to 30 characters and reference to 10, so the reference starts at
            ' column 31 and the package at column 41, matching the defaults that LoadWirelistParts
            ' uses until it can measure a line.
            Part = WTF.PadRight(Part, 30)
            Comp = WTF.PadRight(ARAP(i).Component, 10)

            sline = Part & Comp & Pkg

            ' ChkOutVal gets the trimmed padded value, so when the default was substituted it sees
            ' the default beside the raw value.
            DBA.ChkOutVal("VAL", ARAP(i).Value, Trim(Part), LineNo, True, "C", sline, PartError)
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", sline, PartError)
            DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", sline, PartError)

            plst(i).comp = ARAP(i).Component
            plst(i).pkg = Pkg

            WTF.WriteLine(obw, LineNo, sline)
        Next
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)

        sline = "<<< Wire List >>>"
        WTF.WriteLine(obw, LineNo, sline)
        sline = ""
        WTF.WriteLine(obw, LineNo, sline)

        sline = "  NODE  REFERENCE    PIN #   PIN NAME           PIN TYPE       PART VALUE"
        WTF.WriteLine(obw, LineNo, sline)

        sline = ""

        WTF.WriteLine(obw, LineNo, sline)


        For i As Integer = 0 To UBound(ARAN) - 1
            Pin = DBA.GetPin(i, ARAN)

            ' Each new net writes a header numbered from 1 as five digits in brackets, such as
            ' [00001] NET1. An empty net, unless DDEN skips it, logs EN, gets its header and a
            ' blank line, and Continue For skips its node line.
            If tNet <> ARAN(i).Net Then
                tNet = ARAN(i).Net
                If DBA.IsEmptyNet(ARAN(i).Component, Pin, i, ARAN) Then
                    If DBA.DDEN Then Continue For
                    DBA.AddToET("EN", LineNo, True, "N", "", tNet, NetError, "I")
                    sec2 = True
                Else
                    sec2 = False
                End If
                sline = Format(Cnt, "[00000]") & " " & tNet

                WTF.WriteLine(obw, LineNo, sline)
                Cnt = Cnt + 1
                If sec2 Then
                    sline = ""

                    WTF.WriteLine(obw, LineNo, sline)
                    Continue For
                End If
            End If

            Comp = WTF.PadRight(ARAN(i).Component, 16)
            ' The package for the node line is taken from the first plst entry whose reference
            ' matches.
            For j As Integer = 0 To UBound(plst)
                If plst(j).comp = ARAN(i).Component Then
                    Pkg = plst(j).pkg
                    Exit For
                End If
            Next
            Pin = DBA.GetPin(i, ARAN)
            PinName = DBA.GetPinName(i, ARAN)
            PinAtt = DBA.GetPinAttribute(i, ARAN)

            ' The pin name falls back to the pin number, and the pin type to the default direction
            ' from GetDefault.
            If PinName = "" Then
                Pn = Pin
            Else
                Pn = PinName
            End If

            If PinAtt = "" Then
                PinType = DBA.GetDefault("OrCAD", "Dir")
            Else
                PinType = PinAtt
            End If

            Pin = WTF.PadRight(Pin, 8)
            PinType = WTF.PadRight(PinType, 15)
            Pn = WTF.PadRight(Pn, 16)

            ' The line is an 8-space indent, the reference padded to 16, pin number to 8, pin name
            ' to 16, pin type to 15, then the package, under a heading whose last column reads
            ' PART VALUE.
            sline = Space(8) & Comp & Pin & Pn & PinType & Pkg

            ' An entry with an empty reference gets no line, though the checks below still run for
            ' it.
            If ARAN(i).Component <> "" Then WTF.WriteLine(obw, LineNo, sline)

            ' CheckCP receives the trimmed reference and pin; the pin-name and direction checks
            ' log into PartError even though they concern node lines.
            DBA.CheckCP(Trim(Comp), Trim(Pin), i, LineNo, sline, NetError, ARAN)
            DBA.ChkOutVal("PIN", Trim(PinName), Pn, LineNo, True, "N", sline, PartError)
            DBA.ChkOutVal("DIR", PinAtt, PinType, LineNo, True, "N", sline, PartError)

            ' From the second node on, a blank line follows a node whose next entry is in another
            ' net; ARAN(i + 1) stays in range because the loop stops one short of UBound.
            If First Then
                First = False
            Else
                If ARAN(i).Net <> ARAN(i + 1).Net Then
                    sline = ""
                    WTF.WriteLine(obw, LineNo, sline)
                End If
            End If
        Next

        NetErrors = NetError
        PartErrors = PartError

        Return WTF.ToBool(NetError & PartError)

    End Function

    ''' <summary>
    ''' Reads filn into DBA: GetFileType classifies the file and checks its punctuation in a
    ''' separate pass, then a reader opened here goes to the loader for that format. A missing file
    ''' returns at once and LoadEnd is not called. An unknown type or missing punctuation logs IFF,
    ''' plus IFFN with the missing characters; a punctuation fault logs IFFP. In those cases no data
    ''' is read, but LoadEnd still runs with every section flag false.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)

        If Not File.Exists(filn) Then
            Exit Sub
        End If

        Dim HeaderOK As Boolean = False
        Dim err As String = ""
        Dim PinCount As Integer = 0
        Dim tt As Integer = 0
        Dim NCnt As Integer = 0
        Dim NGCnt As Integer = 0
        Dim PCount As Integer = 0
        Dim LineNo As Integer = 0
        Dim CompSectionOK As Boolean = False
        Dim NetSectionOK As Boolean = False
        Dim EndSectionOK As Boolean = False
        Dim ifile As StreamReader
        Dim FType As String
        Dim Ftype2 As Boolean = False
        Dim Section As Integer = 0

        ' The Finally block closes this reader whether the file was rejected, loaded, or a loader
        ' threw.
        ifile = New StreamReader(filn)
        Try

        FType = GetFileType(filn, LineNo)

        If FType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If needs <> "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", err, needs, HeaderErrors, "C")
            End If
        Else
            ' PunctuationErr holds what GetFileType recorded for the first offending line, and
            ' LineNo already points at that line for the IFFP entry.
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", err, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' GetFileType advanced LineNo over the whole file, so it is reset before the
                ' loader counts lines from this fresh reader.
                LineNo = 0
                ProjectName = Path.GetFileNameWithoutExtension(filn)
                Select Case FType
                    Case "Capture"
                        ' Section starts at PinCount, which is 0, and is updated by the Capture,
                        ' PCBII and Netlist loaders through their UpdateCount calls; LoadEnd
                        ' receives it together with "()".
                        Section = PinCount
                        DBA.SubInFileFormat = "Capture"
                        LoadCapture(ifile, LineNo, HeaderOK, CompSectionOK, PartErrors, NetSectionOK, NetErrors, EndSectionOK, Section, err)
                    Case "iscf"
                        DBA.SubInFileFormat = "iscf"
                        Loadiscf(ifile, LineNo, CompSectionOK, PartErrors, NetSectionOK, NetErrors)
                        ' Loadiscf sets only the component and net flags, so the header and end
                        ' flags are granted here without a check.
                        HeaderOK = True
                        EndSectionOK = True
                    Case "MAX"
                        DBA.SubInFileFormat = "MAX"
                        LoadMAX(ifile, LineNo, HeaderOK, CompSectionOK, PartErrors, NetSectionOK, NetErrors, EndSectionOK, err)
                    Case "PCBII"
                        Section = PinCount
                        HeaderOK = True
                        DBA.SubInFileFormat = "PCBII"
                        NetSectionOK = LoadPCBII(ifile, NetErrors, LineNo, Section, err)
                        ' PCBII has no separate component section: it counts as present when
                        ' DBA.Parts has more than one slot, and its end is accepted only if the
                        ' last line read was exactly *, the line LoadPCBII stops on.
                        If UBound(DBA.Parts) > 0 Then
                            CompSectionOK = True
                        End If
                        If err = "*" Then
                            EndSectionOK = True
                        Else
                            DBA.AddToET("EOFM", LineNo, True, "E", err, "*", EndErrors, "E")
                        End If
                    Case "Netlist"
                        DBA.SubInFileFormat = "Netlist"
                        Section = PinCount
                        ' LoadNetlist reads to end of file, so err holds the last line read; the
                        ' end section is accepted only when that line is a lone ).
                        LoadNetlist(ifile, LineNo, NetSectionOK, NetErrors, err, Section)
                        HeaderOK = True
                        CompSectionOK = True
                        If err = ")" Then
                            EndSectionOK = True
                        End If
                    Case "Wirelist"
                        DBA.SubInFileFormat = "Wirelist"
                        HeaderOK = True
                        ' The private overload takes LineNo by value, so line numbers counted
                        ' while loading do not flow back into LineNo here.
                        LoadWireList(ifile, LineNo, CompSectionOK, PartErrors, NetSectionOK, NetErrors, err)
                        EndSectionOK = True
                    Case Else
                        DBA.AddToET("IFF", 0, True, "N", "", "", HeaderErrors, "C")
                End Select
            End If
        End If

        Finally
            ifile.Close()
            ifile.Dispose()
        End Try


        DBA.LoadEnd(HeaderOK, Header, HeaderErrors, CompSectionOK, PartHdr, PartErrors, True, "", "", NetSectionOK, NetHdr, NetErrors, EndSectionOK, EndHdr, _
       EndErrors, Section, "()", 0, "", WireListFile, filn, True)

    End Sub

    ''' <summary>
    ''' Classifies filn by reading it to the end in upper case, raising a flag for each marker seen
    ''' on any line, then choosing in fixed order: Capture, iscf, MAX, PCBII, Wirelist, and last
    ''' Netlist for any other file with both parentheses and none of the excluding markers. It also
    ''' records the first line that breaks the punctuation rules of a recognised format, reporting
    ''' it through ln and DBA.PunctuationErr, and rebuilds needs for the caller. An empty result
    ''' means no format matched.
    ''' </summary>
    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        Dim PathP As Boolean = False
        Dim NODES As Boolean = False
        Dim Comps As Boolean = False
        Dim CloseParen As Boolean = False
        Dim OpenParen As Boolean = False
        Dim StarComp As Boolean = False
        Dim StarStart As Boolean = False
        Dim StarNet As Boolean = False
        Dim EESchema As Boolean = False
        Dim OpenParenSpace As Boolean = False
        Dim Brackets As Boolean = False
        Dim SquareBrac As Boolean = False
        Dim jo As Boolean = False
        Dim MassTeck As Boolean = False
        Dim IsWirelist As Boolean = False
        Dim WireList2 As Boolean = False
        Dim CompList As Boolean = False
        Dim IsCapture As Boolean = False
        Dim IsMAX As Boolean = False
        Dim IsPCBII As Boolean = False
        Dim NetList As Boolean = False
        Dim ErrLine As Integer = 0
        Dim ErrStr As String = ""
        Dim IsIscf As Boolean = False
        Dim BeginProps As Boolean = False
        Dim BeginPins As Boolean = False
        Dim BeginNets As Boolean = False
        Dim EndProps As Boolean = False
        Dim EndPins As Boolean = False
        Dim EndNets As Boolean = False
        Dim StarPads As Boolean = False
        Dim DotPart As Boolean = False
        Dim DotNet As Boolean = False
        Dim HasTab As Boolean = False
        Dim HasEOS As Boolean = False
        Dim NetPartPad As Boolean = False
        Dim StarParts As Boolean = False
        Dim StarNets As Boolean = False
        Dim Place As Boolean = False
        Dim Device As Boolean = False
        Dim Slash As Boolean = False

        Dim FileType As String = ""
        Dim UCline As String = ""

        Dim ifile As StreamReader

        ' needs is reset to the full set on every call, narrowed line by line by NeedsPunctuation
        ' once a format marker has been seen, and finally passed through ReplaceNull with the set
        ' that belongs to the chosen format.
        needs = "#(),*""=.{}<>[]"
        ifile = New StreamReader(filn)
        Do While ifile.Peek <> -1
            UCline = UCase(WTF.ReadLine(ifile, ln, False, False))
            If UCline = "" Then Continue Do

            ' A line that is exactly ENDHEADING, ENDPLACE or ENDWIRES ends the scan with an empty
            ' result, since FileType is only set after the loop; ln and PunctuationErr are then
            ' left as they are.
            If UCline = "ENDHEADING" Or UCline = "ENDPLACE" Or UCline = "ENDWIRES" Then
                ifile.Close()
                ifile.Dispose()
                Return FileType
            End If

            If UCline.Contains("FRESH") Then Place = True
            If UCline.Contains("DEVICE") Then Device = True
            If WTF.LeftStr(UCline, 1) = "/" Then Slash = True
            If UCline = "*PARTS" Then StarParts = True
            If UCline = "*NETS" Then StarNets = True
            If UCline.Contains("*PADS") Then StarPads = True
            ' A *PART* marker counts the same as *PADS, which keeps the file from being taken as
            ' MAX.
            If UCline.Contains("*PART*") Then StarPads = True
            If UCline.Contains("(PATH") Then PathP = True
            If UCline.Contains(")") Then CloseParen = True
            If UCline.Contains("(NODES") Then NODES = True
            If UCline.Contains("(COMPONENTS") Then Comps = True
            If UCline.Contains("MASSTECK") Then MassTeck = True
            If UCline.Contains("*COMP") Then StarComp = True
            If UCline.Contains("*START") Then StarStart = True
            If UCline.Contains("*NET") Then StarNet = True
            If UCline.Contains("EESCHEMA") Then EESchema = True
            If UCline.Contains("PCB II") Then EESchema = True
            If UCline.Contains("PCBII") Then EESchema = True
            If UCline.Contains("(") Then OpenParen = True
            If UCline.Contains("( ") Then OpenParenSpace = True
            If UCline.Contains("WIRE LIST") Then WireList2 = True
            If UCline.Contains("COMPONENT LIST") Then CompList = True
            If UCline.Contains("NET LIST") Then NetList = True
            If UCline.Contains("<<<") Then Brackets = True
            If UCline.Contains("[") Then SquareBrac = True
            If UCline.Contains("BEGIN_COMPPROPS") Then BeginProps = True
            If UCline.Contains("END_COMPPROPS") Then EndProps = True
            If UCline.Contains("BEGIN_COMPPINS") Then BeginPins = True
            If UCline.Contains("END_COMPPINS") Then EndPins = True
            If UCline.Contains("BEGIN_NETS") Then BeginNets = True
            If UCline.Contains("END_NETS") Then EndNets = True
            If UCline.Contains(".PART ") Then DotPart = True
            If UCline.Contains(".NET ") Then DotNet = True
            If UCline.Contains(vbTab) Then HasTab = True
            If UCline.Contains("EOS") Then HasEOS = True
            ' NetPartPad needs NET followed by a space together with both PART and PAD on one
            ' line, and it rules out the Netlist choice.
            If UCline.Contains("NET ") Then
                If UCline.Contains("PART") And UCline.Contains("PAD") Then NetPartPad = True
            End If

            ' The Is flags are recomputed after every line from the markers gathered so far, so a
            ' format can be recognised partway through the file and its punctuation check applies
            ' from that line on.
            If PathP And NODES And Comps And HasTab Then IsCapture = True
            If BeginProps And EndProps And BeginPins And EndPins And BeginNets And EndNets Then IsIscf = True
            ' Any of MASSTECK, *COMP, *START or *NET raises IsMAX here, but the final choice of
            ' MAX also needs both *COMP and *NET and neither *PARTS nor *NETS.
            If (MassTeck Or StarComp Or StarStart Or StarNet) And Not StarPads Then IsMAX = True
            ' PCBII is raised by a name line or simply by any "( " together with ( and ), which is
            ' why Capture, iscf and MAX are tried before it in the final choice.
            If EESchema Or (OpenParenSpace And OpenParen And CloseParen) Then IsPCBII = True
            If (WireList2 Or CompList) And Brackets Then IsWirelist = True
            ' After more than 12 lines with parentheses and none of the other markers, NetList is
            ' raised, as it also is by NET LIST text; it only switches on the Netlist punctuation
            ' check and NeedsPunctuation, while the final Netlist choice uses its own conditions.
            If ln > 12 And Not IsCapture And Not IsMAX And Not IsPCBII And OpenParen And Not IsWirelist And Not Brackets And Not PathP And Not Comps And Not BeginProps And Not SquareBrac And Not DotNet And Not DotPart Then NetList = True

            ' While no offending line has been found, each format already recognised checks this
            ' line against its own forbidden characters. All matching checks run, so on a line
            ' that breaks two formats' rules the text from the last one is kept; a Capture file,
            ' for example, is stopped at the first line holding =.
            If ErrLine = 0 Then 'get status of first lines
                If IsCapture Then
                    If DBA.HasPuncuation(UCline, "{[""=:;#|!^") Then
                        ErrLine = ln
                        ErrStr = DBA.PunctuationErr
                    End If
                End If

                If IsIscf Then
                    If DBA.HasPuncuation(UCline, "{[""=|!^") Then
                        ErrLine = ln
                        ErrStr = DBA.PunctuationErr
                    End If
                End If

                If IsMAX Then
                    If DBA.HasPuncuation(UCline, "({[,:;#|!^") Then
                        ErrLine = ln
                        ErrStr = DBA.PunctuationErr
                    End If
                End If

                If IsPCBII Then
                    If DBA.HasPuncuation(UCline, "["",:;|!^") Then
                        ErrLine = ln
                        ErrStr = DBA.PunctuationErr
                    End If
                End If

                If IsWirelist Then
                    If DBA.HasPuncuation(UCline, "({""=,:;|!^") Then
                        ErrLine = ln
                        ErrStr = DBA.PunctuationErr
                    End If
                End If

                If NetList Then
                    If DBA.HasPuncuation(UCline, "{[""=,:;#|!^") Then
                        ErrLine = ln
                        ErrStr = DBA.PunctuationErr
                    End If
                End If

            End If

            ' needs is only narrowed after one of these markers has appeared, so lines before it
            ' do not count toward the required punctuation.
            If PathP Or Brackets Or EESchema Or IsMAX Or NetList Or BeginProps Then
                needs = DBA.NeedsPunctuation(UCline, needs)
            End If
        Loop

        ' The first matching branch wins and ReplaceNull is given that format's punctuation set;
        ' with no match, needs keeps its scanned value and FileType stays empty.
        If IsCapture Then
            needs = WTF.ReplaceNull(needs, "#*""=.{}<>[]")
            FileType = "Capture"
        ElseIf IsIscf Then
            needs = WTF.ReplaceNull(needs, "*""={}<>[]")
            FileType = "iscf"
        ElseIf IsMAX And Not StarParts And Not StarNets And StarComp And StarNet Then
            needs = WTF.ReplaceNull(needs, "#(),{}<>[]")
            FileType = "MAX"
        ElseIf IsPCBII Then
            needs = WTF.ReplaceNull(needs, ",*"".<>[]")
            FileType = "PCBII"
        ElseIf IsWirelist Then
            needs = WTF.ReplaceNull(needs, "#(),*""=.{}")
            FileType = "Wirelist"
        ElseIf OpenParen And CloseParen And Not HasEOS And Not NetPartPad And Not Place And Not Device And Not StarParts And Not StarNets And Not Slash Then
            needs = WTF.ReplaceNull(needs, "#(),*""=.{}<>[]")
            FileType = "Netlist"
        End If

        ' ln is set to the first offending line, and PunctuationErr to the text recorded with it.
        If ErrLine <> 0 Then
            ln = ErrLine
            DBA.PunctuationErr = ErrStr
        End If

        ifile.Close()
        ifile.Dispose()
        Return FileType
    End Function

    ''' <summary>
    ''' Scans the Capture file, handing off to ReadCaptureComponents at (COMPONENTS and to
    ''' ReadCaptureNodes at (NODES. Because tl is shared by reference, a (NODES line that ends the
    ''' component reader is tested again by the next check in the same pass, so the node section is
    ''' not lost. Any non-empty line sets HeaderOK, and a line starting ), ends the file section. It
    ''' always returns True.
    ''' </summary>
    Private Function LoadCapture(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef HeaderOK As Boolean, ByRef CompSectionOK As Boolean, ByRef PartErrors As String, _
            ByRef NetSectionOK As Boolean, ByRef NetErrors As String, ByRef EndSectionOK As Boolean, ByRef PCount As Integer, ByRef tl As String) As Boolean

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While

            ' The running count in PCount goes on into both section readers, which update it for
            ' every line they read.
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            HeaderOK = True

            If UCase(tl) = "(COMPONENTS" Then
                CompSectionOK = ReadCaptureComponents(obr, LineNo, PCount, tl, PartErrors)
            End If

            If UCase(tl) = "(NODES" Then
                NetSectionOK = ReadCaptureNodes(obr, LineNo, PCount, tl, NetErrors)
            End If

            If WTF.LeftStr(tl, 2) = ")," Then EndSectionOK = True
        End While

        Return True

    End Function

    ''' <summary>
    ''' Looks for the component and net section markers and passes the current line to the section
    ''' readers, which use it as their first line. ReadiscfComponents stops at BEGIN_E-NETS,
    ''' BEGIN_BUSES or BEGIN_NETS and leaves that line in tl; for the E-NETS or NETS marker the node
    ''' check below hands it straight to ReadiscfNodes, which then reads to end of file, while after
    ''' BUSES the scan goes on until a net marker appears.
    ''' </summary>
    Private Function Loadiscf(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef CompSectionOK As Boolean, ByRef PartErrors As String, ByRef NetSectionOK As Boolean, ByRef NetErrors As String) As Boolean
        'String tl of a line of input data to be parsed
        Dim tl As String = ""

        'Read to end of file
        While obr.Peek <> -1

            'Try to get a line
            tl = WTF.ReadLine(obr, LineNo, True, False)

            'If tl empty, check for next line
            If tl = "" Then Continue While

            'If line starts the component section
            If UCase(tl) = "BEGIN_COMPPROPS" Then
                CompSectionOK = ReadiscfComponents(obr, LineNo, PartErrors, tl)
            End If

            'If line starts a net section
            If UCase(tl) = "BEGIN_NETS" Or UCase(tl) = "BEGIN_E-NETS" Or UCase(tl) = "BEGIN_GROUND" Or UCase(tl) = "BEGIN_POWER" Then
                NetSectionOK = ReadiscfNodes(obr, LineNo, NetErrors, tl)
            End If

        End While

        Return True

    End Function
    ''' <summary>
    ''' Reads the component property and pin sections: property lines become parts through
    ''' AddComponent, and pin lines fill DBA.PinList, which ReadiscfNodes later searches for each
    ''' node's pin type. t1 makes the first pass reuse the BEGIN_COMPPROPS line already read by the
    ''' caller, and lines starting with # are skipped. Errors gather in tlt and are appended to
    ''' PartErrors rather than replacing them.
    ''' </summary>
    Private Function ReadiscfComponents(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef tl As String) As Boolean
        'Flags for section type
        Dim CS As Boolean = False
        Dim NS As Boolean = False
        Dim NSE As Boolean = False
        Dim CSE As Boolean = False

        'String to accumulate errors
        Dim tlt As String = ""

        'Temporary variables
        Dim tstr As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim PinName As String = ""
        Dim Part As String = ""
        Dim Pkg As String = ""
        Dim Val As String = ""
        Dim cntp As Integer = 0
        Dim t1 As Boolean = True

        ' PinList is reset to one empty slot; each parsed pin fills the last slot and adds
        ' another, so its last slot always stays unused and ReadiscfNodes searches one short of
        ' UBound.
        ReDim DBA.PinList(0)

        Dim Pn As String = ""
        While obr.Peek <> -1

            If t1 Then t1 = False Else tl = WTF.ReadLine(obr, LineNo, True, True)
            If tl = "" Then Continue While
            If WTF.LeftStr(tl, 1) = "#" Then Continue While

            If UCase(tl) = "BEGIN_COMPPROPS" Then
                CS = True
                Continue While
            End If
            ' END_COMPPROPS does not skip ahead, so the marker falls through to the checks below;
            ' with CSE now set it is not parsed as a property line.
            If UCase(tl) = "END_COMPPROPS" Then CSE = True

            If UCase(tl).Contains("BEGIN_COMPPINS") Then
                NS = True
                Continue While
            End If
            If UCase(tl).Contains("END_COMPPINS") Then
                NSE = True
                Continue While
            End If

            ' Stops at the first section after the pins and leaves that line in tl for Loadiscf.
            If UCase(tl) = "BEGIN_E-NETS" Or UCase(tl) = "BEGIN_BUSES" Or UCase(tl) = "BEGIN_NETS" Then Exit While

            'Parse components properties
            If CS And Not CSE Then

                'No ":" in component line? Write error message.
                If Not WTF.GetSplitVals(tl, Comp, tstr, ":") Then
                    DBA.AddToET("CMM", LineNo, True, "C", tl, ":", tlt, "C")
                    Continue While
                End If

                ' A property line laid out as U1:7400,,,DIP14,74HC00 yields Part from field 0, Pkg
                ' from field 3 and Val from field 4 after the colon. Fewer than four fields is
                ' flagged, and RedimIt sizes the list to five before fields 3 and 4 are read.
                cntp = WTF.SplitString(tstr, ",")
                If cntp < 4 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", tlt, "E")
                WTF.RedimIt(WTF.Aray, 5)
                Part = WTF.Aray(0)
                Pkg = WTF.Aray(3)
                Val = WTF.Aray(4)

                DBA.AddComponent(Comp, True, Part, False, Pkg, False, "", False, Val, LineNo, tl, True, tlt)

            End If

            If NS And Not NSE Then
                ' A pin line has the form U1((1:1:IN),(2:CLK:IN)). It splits at the first "(" into
                ' the reference and a comma list of pin entries. U1() is a part with no pins.
                If Not WTF.GetSplitVals(tl, Comp, tstr, "(") Then
                    DBA.AddToET("CMM", LineNo, True, "C", tl, "(", tlt, "E")
                ElseIf tstr <> ")" Then
                    ' Entry (1:CLK:IN) splits at its first colon into (1 and CLK:IN; once TrimIt
                    ' has taken off the brackets, the remainder splits again into pin name CLK and
                    ' type IN, stored as PinName CLK and AltPin 1:IN.
                    cntp = WTF.SplitString(tstr, ",")

                    For i As Integer = 0 To cntp - 1
                        If Not WTF.GetSplitVals(WTF.Aray(i), Pin, PinName, ":") Then
                            DBA.AddToET("CMM", LineNo, True, "C", tl, "(", tlt, "E")
                        Else
                            With DBA.PinList(UBound(DBA.PinList))
                                .Comp = Comp
                                .Pin = WTF.TrimIt(Pin, "(")
                                .PinName = WTF.TrimIt(PinName, ")")
                                WTF.GetSplitVals(.PinName, Pn, tstr, ":")
                                .AltPin = .Pin & ":" & tstr
                                .PinName = Pn
                            End With
                            ReDim Preserve DBA.PinList(UBound(DBA.PinList) + 1)
                        End If

                    Next
                End If
            End If
        End While

        ' A missing BEGIN_COMPPROPS logs SMM and a missing END_COMPPROPS logs EOSNF; the result is
        ' WTF.ToBool of the errors from this call only.
        If Not CS Then DBA.AddToET("SMM", LineNo, True, "C", tl, "BEGIN_COMPPROPS", tlt, "C")
        If Not CSE Then DBA.AddToET("EOSNF", LineNo, True, "C", tl, "", tlt, "C")
        PartErrors &= tlt
        Return WTF.ToBool(tlt)
    End Function

    ''' <summary>
    ''' Reads net lines from the NETS, GROUND and POWER sections until end of file and adds one
    ''' entry per node; lines inside E-NETS or outside those sections are ignored. Line
    ''' NET1:U1(1:CLK),U2(3:3) splits at the first colon into the net and a comma list; node
    ''' U1(1:CLK) splits at ( into U1 and 1:CLK), then at : into pin 1 and label CLK), whose closing
    ''' bracket is checked and removed. The pin type comes from PinList as AltPin.
    ''' </summary>
    Private Function ReadiscfNodes(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef NodeErrors As String, ByRef tl As String) As Boolean
        'String to hold punctuation error in line
        Dim perr As String = ""

        'String datum to accumulate data from line1 into format of neutral file
        Dim Datum As String = ""

        'Flags for section type
        Dim CS As Boolean = False
        Dim CSE As Boolean = False
        Dim NS As Boolean = False
        Dim SNE As Boolean = False
        Dim NSE As Boolean = False
        Dim GndS As Boolean = False
        Dim GndE As Boolean = False
        Dim PwrS As Boolean = False
        Dim PwrE As Boolean = False

        'Temporary variables
        Dim tstr2 As String = ""
        Dim Temp As String = ""
        Dim Net As String = ""
        Dim onet As String = ""
        Dim Pin As String = ""
        Dim Comp As String = ""
        Dim AltPin As String = ""
        Dim tstr As String = ""
        Dim cntn As Integer = 0
        Dim uo As Boolean = False
        Dim ncnt As Integer = 0
        Dim nline As Boolean = False
        Dim t1 As Boolean = True
        Dim tlt As String = ""
        Dim cntp As Integer = 0

        While obr.Peek <> -1

            If t1 Then t1 = False Else tl = WTF.ReadLine(obr, LineNo, True, True)

            'If new line is empty, read next line
            If tl = "" Then Continue While
            If WTF.LeftStr(tl, 1) = "#" Then Continue While

            ' Marker tests use Contains and come before the data branch, so a section marker line
            ' is never parsed as a net line.
            If UCase(tl).Contains("BEGIN_NETS") Then
                NS = True
            ElseIf UCase(tl).Contains("END_NETS") Then
                NSE = True
            ElseIf UCase(tl).Contains("BEGIN_GROUND") Then
                GndS = True
            ElseIf UCase(tl).Contains("END_GROUND") Then
                GndE = True
            ElseIf UCase(tl).Contains("BEGIN_POWER") Then
                PwrS = True
            ElseIf UCase(tl).Contains("END_POWER") Then
                PwrE = True
            ElseIf UCase(tl).Contains("BEGIN_E-NETS") Then
                CS = True
            ElseIf UCase(tl).Contains("END_E-NETS") Then
                CSE = True
            ElseIf (NS And Not NSE) Or (GndS And Not GndE) Or (PwrS And Not PwrE) Then

                If Not WTF.GetSplitVals(tl, Net, tstr, ":") Then
                    DBA.AddToET("NETMM", LineNo, True, "N", tl, ":", tlt, "C")
                    Continue While
                End If

                'Set onet to Net in case net spans multiple lines
                onet = Net
                nline = True
                cntn = WTF.SplitString(tstr, ",")

                ' One node on a net line gets an SNN note; no nodes, as in NET1: alone, is skipped
                ' under DDEN or otherwise added as an empty net.
                If cntn = 1 And nline Then DBA.AddToET("SNN", LineNo, True, "N", tl, "", tlt, "I")

                If cntn = 0 Then

                    If DBA.DDEN Then Continue While

                    WTF.GetSplitVals(tl, onet, tstr, ":")
                    DBA.AddEmptyNet(onet, LineNo, tl, tlt)
                    Continue While
                End If

                For i As Integer = 0 To cntn - 1

                    If Not WTF.GetSplitVals(WTF.Aray(i), Comp, tstr2, "(") Then
                        DBA.AddToET("NODEMM", LineNo, True, "N", tl, "(", tlt, "C")
                        Continue For
                    End If

                    If Not WTF.GetSplitVals(tstr2, Net, tstr, ":") Then
                        DBA.AddToET("NODEMM", LineNo, True, "N", tl, "(", tlt, "C")
                        Continue For
                    End If

                    tstr2 = Net : Temp = tstr
                    If Not Temp.Contains(")") Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, ")", tlt, "E")
                    Temp = WTF.TrimIt(Temp, ")")
                    Pin = DBA.GetPinName(Comp, tstr2)

                    If Pin = "" Then Pin = Temp
                    ' PinList is searched up to its unused last slot, and the first entry matching
                    ' both reference and pin number supplies AltPin, such as 1:IN.
                    For k As Integer = 0 To UBound(DBA.PinList) - 1
                        If DBA.PinList(k).Comp = Comp And DBA.PinList(k).Pin = tstr2 Then
                            AltPin = DBA.PinList(k).AltPin
                            Exit For
                        End If
                    Next

                    DBA.AddNet(onet, Comp, tstr2, AltPin, Temp, LineNo, LineNo, tl, tl, nline, tlt)

                    ncnt += 1

                Next
            End If
        End While

        NodeErrors &= tlt
        Return WTF.ToBool(tlt)

    End Function

    ''' <summary>
    ''' Reads component lines after (COMPONENTS until a lone ) closes the block, the only ending
    ''' counted as complete, or until (NODES, which is left in tl for LoadCapture. A line of U1, a
    ''' tab, then ,DIP14 splits at the comma into reference and package. A line without a comma logs
    ''' CMM but is still passed to AddComponent. Errors are appended to PartErrors.
    ''' </summary>
    Private Function ReadCaptureComponents(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String, ByRef PartErrors As String) As Boolean
        Dim Part As String = ""
        Dim CompSectionOK As Boolean = False
        Dim tstr As String = ""
        Dim cdata As String = ""
        Dim p2 As Integer = 0

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, True)
            ' UpdateCount runs before the empty-line test, so every line read here, blank or not,
            ' passes through it.
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")

            If tl = "" Then Continue While
            If tl = ")" Then
                CompSectionOK = True
                Exit While
            End If

            If UCase(tl) = "(NODES" Then Exit While

            p2 = WTF.SplitString(tl, " ")

            If Not WTF.GetSplitVals(tl, Part, cdata, ",") Then
                DBA.AddToET("CMM", LineNo, True, "C", tl, ",", tstr, "E")
            End If
            Part = Trim(Part)
            cdata = Trim(cdata)
            DBA.AddComponent(Part, False, "", True, cdata, False, "", False, "", LineNo, tl, True, tstr)
        End While

        If Not CompSectionOK Then DBA.AddToET("EOSNF", LineNo, True, "C", tl, "", tstr, "C")
        PartErrors &= tstr
        Return WTF.ToBool(tstr)
    End Function

    ''' <summary>
    ''' Reads the (NODES block. A net opens with a one-token line starting with (, and the block
    ''' ends at the second ) in a row: the first closes the last net and the second the block, since
    ''' NetCnt is cleared at each net header. Node lines split at the comma; the text before it is
    ''' held in Pin and passed as the reference, the text after in PinName and passed as the pin.
    ''' Errors are appended to NodeErrors.
    ''' </summary>
    Private Function ReadCaptureNodes(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String, ByRef NodeErrors As String) As Boolean
        Dim Pin As String = ""
        Dim IsEmptyNet As Boolean = False
        Dim tstr As String = ""
        Dim cdata As String = ""
        Dim ONetName As String = ""
        Dim p1 As Integer = 0
        Dim p2 As Integer = 0
        Dim p3 As Integer = 0
        Dim NetOpen As Boolean = False
        Dim NetCnt As Integer = 0
        Dim bline As String = ""
        Dim nline As Integer = 0
        Dim NewNet As Boolean = False
        Dim PinName As String = ""
        Dim rnum As Integer = 0
        Dim ncnt As Integer = 0

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, True)
            cdata = tl
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            If tl = "" Then Continue While
            If tl = ")" Then 'end of nodes
                NetOpen = False
                NetCnt += 1
                If NetCnt = 2 Then Exit While
                Continue While
            End If

            If UCase(tl) = "(NODES" Then Exit While

            rnum = WTF.SplitString(tl, " ")

            'This checks for net name and offnet names
            p1 = InStr(cdata, vbTab)
            p2 = InStr(tl, " ")
            p3 = InStr(cdata, ",")

            ' A line with no tab, space or comma and a single token is taken as a net name, and
            ' one written without its ( is still accepted after NETBM is logged.
            If p1 = 0 And p2 = 0 And p3 = 0 And rnum = 1 Then
                If WTF.LeftStr(tl, 1) <> "(" Then 'This is for a net name on a separate line
                    tl = "(" & tl
                    DBA.AddToET("NETBM", LineNo, True, "N", tl, "(", tstr, "E")
                End If
            End If

            ' A new net closes the previous one. No nodes makes it an empty net, and exactly one
            ' node a single-node net. If NetOpen is still set, the previous net never got its
            ' closing parenthesis.
            If WTF.LeftStr(tl, 1) = "(" And rnum = 1 Then
                If IsEmptyNet Then DBA.AddEmptyNet(ONetName, nline, bline, tstr)
                If ncnt = 1 Then DBA.AddToET("SNN", nline, True, "N", bline, "", tstr, "I")
                ONetName = WTF.TrimIt(tl, "(") : bline = tl : nline = LineNo : NewNet = True : ncnt = 0
                If NetOpen Then DBA.AddToET("NETBM", LineNo, True, "N", tl, ")", tstr, "E")
                NetOpen = True
                IsEmptyNet = True
                NetCnt = 0
            Else
                IsEmptyNet = False
                If Not WTF.GetSplitVals(tl, Pin, PinName, ",") Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, ",", tstr, "E")
                Pin = Trim(Pin)
                PinName = Trim(PinName)
                DBA.AddNet(ONetName, Pin, PinName, LineNo, nline, tl, bline, NewNet, tstr)
                NewNet = False
                ncnt += 1
            End If
        End While

        ' The last net is settled after the loop the same way each one is at the next header: one
        ' node logs SNN and none adds an empty net.
        If ncnt = 1 Then DBA.AddToET("SNN", nline, True, "N", bline, "", tstr, "I")
        If IsEmptyNet Then DBA.AddEmptyNet(ONetName, nline, bline, tstr)

        NodeErrors &= tstr
        Return WTF.ToBool(tstr)

    End Function

    ''' <summary>
    ''' Reads the MAX file, passing the current line to ReadMAXComponents at *COMP and to
    ''' ReadMAXNodes at *NET. The component reader stops at the first line whose first token starts
    ''' with *NET and leaves it in tl, so the next test in the same pass starts the node reader,
    ''' which stops at *END and leaves that for the end test. *START sets HeaderOK. It always
    ''' returns True.
    ''' </summary>
    Private Function LoadMAX(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef HeaderOK As Boolean, ByRef PartSectionOK As Boolean, ByRef PartErrors As String, ByRef NetSectionOK As Boolean, ByRef NetErrors As String, ByRef EndSectionOK As Boolean, ByRef tl As String) As Boolean
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While
            If UCase(tl) = "*START" Then HeaderOK = True
            If WTF.LeftStr(UCase(tl), 5) = "*COMP" Then PartSectionOK = ReadMAXComponents(obr, LineNo, tl, PartErrors)
            If WTF.LeftStr(UCase(tl), 4) = "*NET" Then NetSectionOK = ReadMAXNodes(obr, LineNo, tl, NetErrors)
            If UCase(tl) = "*END" Then EndSectionOK = True
        End While

        Return True

    End Function

    ''' <summary>
    ''' Parses *COMP lines of four space-separated tokens: in *COMP U1 "7400" Footprint="DIP14" the
    ''' reference is U1, the part "7400" must hold exactly two quotes, and the fourth token splits
    ''' at = into a keyword that must read FOOTPRINT in any case and the quoted package. Quotes are
    ''' removed before AddComponent. FirstLine makes the first pass reuse the *COMP line the caller
    ''' already read.
    ''' </summary>
    Private Function ReadMAXComponents(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef PartErrors As String) As Boolean
        Dim Comp As String = ""
        Dim tstr As String = ""
        Dim FirstLine As Boolean = True
        Dim cdata As String = ""
        Dim lp As Integer = 0
        Dim Part As String = ""
        Dim Pkg As String = ""
        Dim cntp As Integer = 0

        While obr.Peek <> -1
            If FirstLine Then FirstLine = False Else tl = WTF.ReadLine(obr, LineNo, True, False)

            If tl = "" Then Continue While

            cntp = WTF.SplitString(tl, " ")

            If WTF.LeftStr(UCase(WTF.Aray(0)), 4) = "*NET" Then Exit While

            ' A token count other than four logs PCE, and RedimIt is applied with 4 before
            ' positions 1 to 3 are read, whatever the count was.
            If cntp <> 4 Then DBA.AddToET("PCE", LineNo, True, "C", tl, "", tstr, "E")
            cntp = WTF.RedimIt(WTF.Aray, 4)
            ' A line whose first token is not *COMP logs BLFMM and is skipped.
            If UCase(WTF.Aray(0)) <> "*COMP" Then DBA.AddToET("BLFMM", LineNo, True, "C", tl, "*COMP", tstr, "C") : Continue While
            lp = InStr(tl, "***ERROR", CompareMethod.Binary)

            ' A line containing ***ERROR, matched case-sensitively, keeps only its reference; part
            ' and package are left empty.
            If lp > 0 Then
                Comp = WTF.Aray(1)
                Part = ""
                Pkg = ""
            Else
                Comp = WTF.Aray(1)
                Part = WTF.Aray(2)
                Pkg = WTF.Aray(3)

                ' Splitting on the quote character gives one more piece than there are quotes, so
                ' "7400" yields three pieces and a count of 2.
                lp = Part.Split(WTF.Quote).Length - 1

                If lp <> 2 Then DBA.AddToET("PRTBM", LineNo, True, "C", Part, """", tstr, "E")

                Part = WTF.TrimIt(Part, """")

                If Not WTF.GetSplitVals(WTF.Aray(3), cdata, Pkg, "=") Then DBA.AddToET("PKGMM", LineNo, True, "C", WTF.Aray(3), "=", tstr, "E")

                If UCase(cdata) <> "FOOTPRINT" Then DBA.AddToET("PM", LineNo, True, "C", WTF.Aray(3), "Footprint", tstr, "E")

                lp = Pkg.Split(WTF.Quote).Length - 1

                If lp <> 2 Then DBA.AddToET("PKGBM", LineNo, True, "C", Pkg, """", tstr, "E")

                Pkg = WTF.TrimIt(Pkg, """")

            End If
            DBA.AddComponent(Comp, True, Part, True, Pkg, False, "", False, "", LineNo, tl, True, tstr)
        End While

        PartErrors &= tstr

        Return WTF.ToBool(tstr)
    End Function

    ''' <summary>
    ''' Reads nets until *END: a *NET "NET1" line names the net, and every other line holds
    ''' space-separated nodes such as U1."1", split at the first dot into reference and quoted pin.
    ''' Net names and pins must each hold exactly two quotes. nlines marks the first node of a net
    ''' for AddNet and is cleared once it is used. The *NET line LoadMAX already read is reused on
    ''' the first pass.
    ''' </summary>
    Private Function ReadMAXNodes(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef tl As String, ByRef NodeErrors As String) As Boolean
        Dim Pin As String = ""
        Dim PR As String = ""
        Dim PD As String = ""
        Dim lp2 As Integer = 0
        Dim FirstLine As Boolean = True
        Dim tstr As String = ""
        Dim cntn As Integer = 0
        Dim nCnt1 As Integer = 0
        Dim nCnt As Integer = 0
        Dim ONet As String = ""
        Dim tstr1 As String = ""
        Dim bline As String = ""
        Dim nline As Integer = 0
        Dim nlines As Boolean = False
        Dim NetOpen As Boolean = False

        While obr.Peek <> -1
            If FirstLine Then FirstLine = False Else tl = WTF.ReadLine(obr, LineNo, True, True)
            If tl = "" Then Continue While
            cntn = WTF.SplitString(tl, " ")
            If UCase(WTF.Aray(0)) = "*END" Then Exit While

            ' *NET "NET1" starts a net. NetOpen is set here and cleared by the first node, so
            ' finding it still set at the next header, or at the end, means the previous net had
            ' no nodes.
            If UCase(WTF.Aray(0)) = "*NET" Then
                'A net name has been found
                cntn = WTF.RedimIt(WTF.Aray, 2)
                If NetOpen Then DBA.AddEmptyNet(ONet, nline, bline, tstr)
                NetOpen = True

                ' nCnt still at 1 when the next header arrives means the previous net had a single
                ' node, which is logged as SNN.
                If nCnt = 1 Then DBA.AddToET("SNN", nline, True, "N", bline, "", tstr, "I")

                ONet = WTF.Aray(1)
                bline = tl : nline = LineNo : nlines = True : nCnt = 0

                lp2 = ONet.Split(WTF.Quote).Length - 1
                If lp2 <> 2 Then DBA.AddToET("NETBM", LineNo, True, "N", tl, """", tstr, "E")

                ONet = WTF.TrimIt(ONet, """")
            Else
                'No net name
                For i As Integer = 0 To cntn - 1

                    'Get ref and pin
                    If Not WTF.GetSplitVals(WTF.Aray(i), Pin, tstr1, ".") Then DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(i), ".", tstr, "E")

                    lp2 = tstr1.Split(WTF.Quote).Length - 1
                    If lp2 <> 2 Then DBA.AddToET("PINBM", LineNo, True, "N", WTF.Aray(i), """", tstr, "E")

                    'Deal with this pin
                    tstr1 = WTF.TrimIt(tstr1, """")

                    DBA.AddNet(ONet, Pin, tstr1, LineNo, nline, WTF.Aray(i), bline, nlines, tstr)

                    nlines = False : NetOpen = False

                    nCnt += 1
                Next i

            End If

        End While

        ' The last net gets the same checks after the loop: one node logs SNN, and NetOpen still
        ' set means it had none.
        If nCnt = 1 Then DBA.AddToET("SNN", nline, True, "N", bline, "", tstr, "I")
        If NetOpen Then DBA.AddEmptyNet(ONet, nline, bline, tstr)

        NodeErrors &= tstr

        Return WTF.ToBool(tstr)


    End Function

    ''' <summary>
    ''' Reads the plain Netlist, telling part lines from pin lines by comparing the first token,
    ''' with ( removed, to the last: (U1 DIP14 U1 has U1 at both ends and is a part, while (1 NET1)
    ''' ends in NET1) and is a pin. Pin lines belong to the last part line read and are stored
    ''' through UpdateNet and LogNet. Empty lines and lines that are only ( or ) are skipped.
    ''' NodeSectionOK is set true at the start and not changed.
    ''' </summary>
    Private Function LoadNetlist(ByVal obr As StreamReader, ByRef LineNo As Integer, ByRef NodeSectionOK As Boolean, ByRef NetErrors As String, ByRef tl As String, ByRef PCount As Integer) As Boolean
        Dim Name As String = ""
        Dim IsVal As Boolean = False
        Dim tstr As String = ""
        Dim Net As String = ""
        Dim Margin As Boolean = False
        Dim DupEr As Boolean = False
        Dim cntn As Integer = 0
        Dim Pin As String = ""
        Dim strComp As String = ""
        Dim cntp As Integer = 0

        ReDim DBA.NetLog(0)

        NodeSectionOK = True
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)

            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            If tl = "" Then Continue While
            If tl = "(" Then Continue While
            If tl = ")" Then Continue While      'Could be data past continuation before E.O.F

            cntp = WTF.SplitString(tl, " ")

            'Test to see if line is either a com spec or a net spec
            If WTF.TrimIt(WTF.Aray(0), "(") = WTF.Aray(cntp - 1) Then
                If WTF.LeftStr(WTF.Aray(0), 1) <> "(" Then
                    DBA.AddToET("CBM", LineNo, True, "N", tl, "(", tstr, "E")
                End If
                ' Margin is set by a part line and cleared by a pin line ending in )); a part line
                ' arriving while it is still set means the previous part never closed, logged as
                ' CBM with ).
                If Margin Then DBA.AddToET("CBM", LineNo, True, "N", tl, ")", tstr, "E")
                Margin = True 'so that now, the ending paren will be checked
                ' Two tokens give a part with no package, three take the middle token as the
                ' package, and any other count keeps only the name.
                If cntp = 2 Then
                    Name = WTF.TrimIt(WTF.Aray(0), "(")
                    strComp = ""
                    IsVal = False
                Else
                    If cntp = 3 Then
                        Name = WTF.TrimIt(WTF.Aray(0), "(")
                        strComp = WTF.Aray(1)
                        IsVal = True
                    Else
                        Name = WTF.TrimIt(WTF.Aray(0), "(")
                        strComp = ""
                        IsVal = False
                    End If
                End If
                DBA.AddComponent(Name, False, "", IsVal, strComp, False, "", False, "", LineNo, tl, True, tstr)
            Else
                'Line is a net spec
                If WTF.LeftStr(Trim(tl), 1) <> "(" Then DBA.AddToET("NETBM", LineNo, True, "N", tl, "(", tstr, "E")
                If WTF.RightStr(Trim(tl), 1) <> ")" Then DBA.AddToET("NETBM", LineNo, True, "N", tl, ")", tstr, "E")

                ' This split only tests for the separating space; pin and net are then taken from
                ' the first and second tokens with ( and ) removed.
                If Not WTF.GetSplitVals(Trim(tl), Pin, Net, " ") Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, "space", tstr, "E")

                If WTF.RightStr(tl, 2) = "))" Then Margin = False
                Pin = WTF.TrimIt(WTF.Aray(0), "(")
                Net = WTF.TrimIt(WTF.Aray(1), ")")
                DBA.UpdateNet(Net, Name, False, Pin, LineNo, LineNo, tl, tl, True, tstr)
                DBA.LogNet(Net, tl, LineNo)
            End If

        End While

        ' NetLog is scanned up to its last slot, and each entry whose Count is 1 gets an SNN note
        ' at the line it records.
        For i As Integer = 0 To UBound(DBA.NetLog) - 1
            With DBA.NetLog(i)
                If .Count = 1 Then DBA.AddToET("SNN", .NetLineNo, True, "N", .NetLine, "", tstr, "I")
            End With
        Next

        NetErrors &= tstr
        Return WTF.ToBool(tstr)
    End Function

    ''' <summary>
    ''' Reads the PCBII file up to a line starting with *. After brackets are tightened, so ( 1 NET1
    ''' ) becomes (1 NET1), a line with more than one space is a part line and any other a pin line.
    ''' In (0001 DIP14 U1 74HC00 {Lib=X}, once ( is removed, positions 1 to 4 give package DIP14,
    ''' reference U1, value 74HC00 and the library entry. Comment, bracket-only and } lines are
    ''' skipped.
    ''' </summary>
    Private Function LoadPCBII(ByVal obr As StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef PCount As Integer, ByRef tl As String) As Boolean
        Dim Net As String = ""
        Dim NodeSectionOK As Boolean = False
        Dim ComponentSectionOK As Boolean = False
        Dim tstr As String = ""
        Dim LibKey As String = ""
        Dim tNet As String = ""
        Dim cntn As Integer = 0
        Dim p1 As Integer = 0
        Dim p2 As Integer = 0
        Dim p3 As Integer = 0
        Dim Pkg As String = ""
        Dim Comp As String = ""
        Dim Pin As String = ""
        Dim Val As String = ""
        Dim LibEntry As String = ""
        Dim IsVal As Boolean = False
        Dim p4 As Integer = 0
        Dim IsLib As Boolean = False
        Dim cntp As Integer = 0

        ' NetLog is cleared so the single-node check at the end counts only nets from this file.
        ReDim DBA.NetLog(0)

        While obr.Peek <> -1
            tl = Trim(WTF.ReadLine(obr, LineNo, True, False))
            PCount = WTF.UpdateCount(tl, PCount, "(", ")")
            If WTF.LeftStr(tl, 1) = "#" Then Continue While
            If tl = "" Then Continue While
            If tl = ")" Then Continue While
            If WTF.LeftStr(tl, 1) = "}" Then Continue While
            If WTF.LeftStr(tl, 1) = "*" Then Exit While      'End of file
            If tl = "(" Then Continue While

            ' Tightening the brackets first means the space count below counts only separators
            ' between fields: a pin line has one, a part line at least three.
            tl = tl.Replace("( ", "(")
            tl = tl.Replace(" )", ")")

            cntn = tl.Split(WTF.Spc).Length - 1
            If cntn > 1 Then
                'Line is a device line
                If WTF.LeftStr(tl, 1) <> "(" Then DBA.AddToET("BLFMM", LineNo, True, "N", tl, "(", tstr, "E")
                tl = WTF.TrimIt(tl, "(")
                cntp = WTF.SplitString(tl, " ", False, False, WTF.Aray)
                cntp = WTF.RedimIt(WTF.Aray, 4)
                Pkg = WTF.Aray(1)
                Comp = WTF.Aray(2)
                Val = WTF.Aray(3)
                LibEntry = WTF.Aray(4)

                'Check for lib vs no lib:
                If LibEntry <> "" Then
                    'This is a lib entry
                    cntn = InStr(UCase(LibEntry), "LIB")
                    ' A library entry must mention LIB and be wrapped in braces; once the braces
                    ' are removed, Lib=X splits at = into key Lib and entry X, and X is what
                    ' AddComponent receives.
                    If cntn = 0 Then DBA.AddToET("PM", LineNo, True, "N", LibEntry, "Lib", tstr, "E")
                    If WTF.LeftStr(LibEntry, 1) <> "{" Then DBA.AddToET("LIBBM", LineNo, True, "N", LibEntry, "{", tstr, "E")
                    If WTF.RightStr(LibEntry, 1) <> "}" Then DBA.AddToET("LIBBM", LineNo, True, "N", LibEntry, "}", tstr, "E")
                    LibEntry = WTF.TrimIt(LibEntry, "{")
                    LibEntry = WTF.TrimIt(LibEntry, "}")
                    If Not WTF.GetSplitVals(LibEntry, LibKey, LibEntry, "=") Then DBA.AddToET("LIBMM", LineNo, True, "N", LibEntry, "=", tstr, "E")
                    IsLib = True
                Else
                    IsLib = False
                End If
                DBA.AddComponent(Comp, False, "", True, Pkg, IsLib, LibEntry, False, Val, LineNo, tl, True, tstr)
            Else
                'Line is a node line
                If WTF.LeftStr(tl, 1) <> "(" Then DBA.AddToET("NODEBM", LineNo, True, "N", tl, "(", tstr, "E")
                If WTF.RightStr(tl, 1) <> ")" Then DBA.AddToET("NODEBM", LineNo, True, "N", tl, ")", tstr, "E")
                tl = WTF.TrimIt(tl, "(")
                tl = WTF.TrimIt(tl, ")")
                If Not WTF.GetSplitVals(tl, Pin, Net, " ") Then DBA.AddToET("NODEMM", LineNo, True, "N", tl, "space", tstr, "E")
                ' Pin lines are attached to the reference of the last part line read; any that
                ' come before the first part line are ignored.
                If Comp <> "" Then
                    DBA.UpdateNet(Net, Comp, False, Pin, LineNo, LineNo, tl, tl, True, tstr)
                    DBA.LogNet(Net, tl, LineNo)
                End If
            End If

        End While

        ' Each NetLog entry whose Count is 1 gets an SNN note at the line it records.
        For i As Integer = 0 To UBound(DBA.NetLog) - 1
            With DBA.NetLog(i)
                If .Count = 1 Then DBA.AddToET("SNN", .NetLineNo, True, "N", .NetLine, "", tstr, "I")
            End With
        Next

        NetErrors &= tstr
        Return WTF.ToBool(tstr)
    End Function

    ''' <summary>
    ''' Dispatches the two Wirelist sections by their exact marker lines. LoadWirelistParts stops at
    ''' &lt;&lt;&lt; WIRE LIST &gt;&gt;&gt; and leaves it in tl, so the second test in the same pass
    ''' starts the net reader.
    ''' </summary>
    Private Sub LoadWireList(ByVal obr As StreamReader, ByVal LineNo As Integer, ByRef PartSectionOK As Boolean, ByRef PartErrors As String, ByRef NetSectionOK As Boolean, ByRef NetErrors As String, ByRef tl As String)
        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, True, False)
            If tl = "" Then Continue While

            If UCase(tl) = "<<< COMPONENT LIST >>>" Then PartSectionOK = LoadWirelistParts(obr, tl, LineNo, PartErrors)
            If UCase(tl) = "<<< WIRE LIST >>>" Then NetSectionOK = LoadWirelistNets(obr, tl, LineNo, NetErrors)
        End While

    End Sub

    ''' <summary>
    ''' Reads fixed-column component lines. Columns come from the first line that splits into three
    ''' fields on double spaces; until then the defaults 30 and 40 match WriteWirelist's padding.
    ''' For value 74HC00 padded to 30, U1 padded to 10, then DIP14, the scans find the double space
    ''' at 7, the reference at 31 so p1 = 30, the space after U1 at 33, and the package at 41 so lc
    ''' = 40.
    ''' </summary>
    Private Function LoadWirelistParts(ByVal obr As StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef PartErrors As String) As Boolean
        Dim Part As String = ""
        Dim Comp As String = ""
        Dim cdata As String = ""
        Dim FirstLine As Boolean = True
        Dim p1 As Integer = 0
        Dim lc As Integer = 0
        Dim i As Integer = 0
        Dim tstr As String = ""
        Dim hts As Integer = 0

        While obr.Peek <> -1
            tl = WTF.ReadLine(obr, LineNo, False, False)
            If tl = "" Then Continue While

            If UCase(tl) = "<<< WIRE LIST >>>" Then Exit While

            hts = WTF.SplitString(tl, "  ")    'At this point I can verify this is a properly formatted line

            If FirstLine Then
                If hts <> 3 Then
                    p1 = 30   'Location where the component field starts
                    lc = 40   'Location where the package field starts
                Else
                    FirstLine = False
                    p1 = Len(tl)
                    lc = Len(tl)
                    For i = 1 To Len(tl) - 1
                        If Mid(tl, i, 2) = "  " Then Exit For
                    Next
                    For i = i + 1 To Len(tl)
                        If Mid(tl, i, 1) <> " " Then p1 = i - 1 : Exit For
                    Next

                    For i = i + 1 To Len(tl) - 1
                        If Mid(tl, i, 1) = " " Then Exit For
                    Next

                    For i = i + 1 To Len(tl)
                        If Mid(tl, i, 1) <> " " Then lc = i - 1 : Exit For
                    Next
                End If
            End If

            ' Short lines are padded past the package column so the Mid and Right calls below stay
            ' inside the string; Comp is then the 10 characters from p1, and cdata whatever
            ' follows lc.
            If Len(tl) < lc Then tl = WTF.PadRight(tl, lc + 1)
            Part = Trim(WTF.LeftStr(tl, p1))
            Comp = Trim(Mid(tl, p1, lc - p1))
            If lc > Len(tl) Then cdata = "" Else cdata = Trim(WTF.RightStr(tl, Len(tl) - lc))
            DBA.AddComponent(Comp, False, "", True, cdata, False, "", True, Part, LineNo, tl, True, tstr)
        End While

        PartErrors &= tstr

        Return WTF.ToBool(tstr)
    End Function

    ''' <summary>
    ''' Reads the wire section: a line whose first token is in square brackets starts a net named by
    ''' its second token, the NODE REFERENCE heading is skipped, and every other line is a node.
    ''' Five fields are expected; fewer log PCE and RedimIt is applied before the fields are read.
    ''' Errors are appended to NetErrors.
    ''' </summary>
    Private Function LoadWirelistNets(ByVal obr As StreamReader, ByRef tl As String, ByRef LineNo As Integer, ByRef NetErrors As String) As Boolean

        Dim bline As String = ""
        Dim Comp As String = ""
        Dim p2 As Integer = 0
        Dim p3 As Integer = 0
        Dim NetT As Boolean = False
        Dim tstr As String = ""
        Dim nextonenet As String = ""
        Dim nline As Integer = 0
        Dim margin As Boolean = False
        Dim PinName As String = ""
        Dim Net As String = ""
        Dim hts As Integer = 0
        Dim p4 As Integer = 0
        Dim p5 As Integer = 0
        Dim npl As Integer = 0
        Dim ncnt As Integer = 0
        Dim Net2 As String = ""

        While obr.Peek <> -1

            tl = WTF.ReadLine(obr, LineNo, False, False)

            If tl = "" Then Continue While

            'If line started with NODE REFERENCE then move on
            npl = WTF.SplitString(tl, " ")

            If UCase(WTF.Aray(0)) = "NODE" And UCase(WTF.Aray(1)) = "REFERENCE" Then Continue While

            If WTF.LeftStr(WTF.Aray(0), 1) = "[" And WTF.RightStr(WTF.Aray(0), 1) = "]" Then

                ' NetT is set by a header and cleared by the first node, so finding it still set
                ' at the next header or at the end marks an empty net; ncnt of 1 there marks a
                ' single-node net.
                If NetT Then DBA.AddEmptyNet(bline, nline, nextonenet, tstr)
                If ncnt = 1 Then DBA.AddToET("SNN", nline, True, "N", nextonenet, "", tstr, "I")
                bline = WTF.Aray(1)
                nline = LineNo
                nextonenet = tl
                NetT = True
                margin = True
                ncnt = 0

            Else
                If npl < 5 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", tstr, "E")
                    WTF.RedimIt(WTF.Aray, 5)
                End If

                ' The first field is the reference and the second the pin; the third, or the pin
                ' when it is empty, is passed as the pin name, and the pin joined to the fourth
                ' field with a colon fills the argument that ReadiscfNodes fills with AltPin.
                Comp = Trim(WTF.Aray(0))
                PinName = Trim(WTF.Aray(1))
                Net = PinName & ":" & WTF.Aray(3)
                Net2 = Trim(WTF.Aray(2))
                If Net2 = "" Then Net2 = PinName

                NetT = False

                ' margin marks only the first node after a header and is cleared once AddNet has
                ' received it.
                DBA.AddNet(bline, Comp, PinName, Net, Net2, LineNo, nline, tl, nextonenet, margin, tstr)
                margin = False
                ncnt = ncnt + 1
            End If
        End While

        If ncnt = 1 Then DBA.AddToET("SNN", nline, True, "N", nextonenet, "", tstr, "I")
        If NetT Then DBA.AddEmptyNet(bline, nline, nextonenet, tstr)

        NetErrors &= tstr
        Return WTF.ToBool(tstr)
    End Function

    ''' <summary>
    ''' One pin of the part being written by WriteNetlist: the net it is on and its pin number.
    ''' </summary>
    Public Structure Cs
        Dim Nt As String
        Dim Pn As String
    End Structure

    ''' <summary>
    ''' Reference and package of one part, recorded by WriteWirelist for its node lines.
    ''' </summary>
    Private Structure pl
        Dim comp As String
        Dim pkg As String
    End Structure

End Class
