' Holds the shared in-memory tables for a netlist conversion (parts, nets, cross-reference
' entries, short and not-found lists) along with option flags, and provides the routines that fill
' and search those tables. Every growable array keeps one spare element at its upper bound: an
' append writes into that spare slot and then ReDim Preserve adds a fresh one. As a result, UBound
' equals the number of real entries, and loops run from 0 to UBound - 1. Each array must therefore
' hold at least one element before these routines use it. Problems are passed to AddToET with a
' code, a line number and a severity, and most routines carry on after reporting.
Partial Public Class DBArrays

    Public InFileType As String = ""
    Public BoardDatum As Coord
    Public BoardVertex() As Coord
    Public CompPosition() As CompPos
    Public DefValues() As Dflt
    Public HasPinNamesIn As Boolean = False
    Public HasPinNamesOut As Boolean = False
    Public HasPinNamesChanged As Boolean = False
    Public CLen As Integer = 0
    Public PrtLen As Integer = 0
    Public PkgLen As Integer = 0
    Public LibLen As Integer = 0
    Public ValLen As Integer = 0
    Public NetLen As Integer = 0
    Public PinLen As Integer = 0
    ''' <summary>
    ''' Result of the last GetXrefFromEDWin call: the Part, Package and Library of the matching
    ''' OutXref entry, or empty strings after a miss.
    ''' </summary>
    Public XPart As String = ""
    Public XPkg As String = ""
    Public XLib As String = ""
    Public ShortErrors() As se
    ''' <summary>
    ''' Distinct, non-empty component names that nets referred to but Parts lacked, kept by
    ''' AddNotFound with the spare-slot convention.
    ''' </summary>
    Public NotFound() As String
    Public PartsNotUsed() As String
    Public SubOutFileFormat As String = ""
    Public SubInFileFormat As String = ""

    ''' <summary>
    ''' Component table; entries 0 to UBound - 1 are real, and the last element is the spare slot
    ''' filled by the next append.
    ''' </summary>
    Public Parts() As Part
    Public TmpParts() As Part
    Public TmpParts2() As Part
    Public SortedParts() As Part
    Public OrgParts() As Part
    Public SortedAltPins() As AltPns
    Public SortedXRefs() As Xrf

    ''' <summary>
    ''' One row per component pin, or one empty row per pinless net; UpdateNet relies on the rows of
    ''' a net being adjacent so it can insert after the last of them.
    ''' </summary>
    Public Nets() As Net
    Public TmpNets() As Net 'Temporary array when sorting nets
    Public Nets1() As Net 'Nets1 and Nets2 are used to compare Net
    Public Nets2() As Net 'arrays from netlist to net XRef
    Public CNets1() As Net
    Public CNets2() As Net
    Public SortedNets() As Net
    Public SortedNets1() As Net
    Public SortedNets2() As Net
    Public OrgNets() As Net

    Public CTyp1() As String
    Public CTyp2() As String
    Public CTyp() As String
    Public InXref() As XRPart
    ''' <summary>
    ''' Cross-reference table scanned by GetXrefFromEDWin, using the same spare-slot convention.
    ''' </summary>
    Public OutXref() As XRPart
    Public OutXrefParts() As XRPart
    Public PinList() As XPin

    Public DAR As Boolean = False
    Public DAS As Boolean = False
    Public DTT As Boolean = True
    Public DLL As Boolean = False
    Public DEPI As Boolean = False
    Public DCTI As Boolean = False
    ''' <summary>
    ''' When True, GetXrefFromEDWin accepts only entries whose Value is "*" instead of comparing
    ''' them with the part's value.
    ''' </summary>
    Public DEPO As Boolean = False
    ''' <summary>
    ''' When True, GetXrefFromEDWin accepts only entries whose CompType is "*" instead of comparing
    ''' them with the part's type.
    ''' </summary>
    Public DCTO As Boolean = False
    ''' <summary>
    ''' When True, AddEmptyNet drops named nets that have no pins instead of storing them.
    ''' </summary>
    Public DDEN As Boolean = False
    Public DDDE As Boolean = True
    Public DCFP As Boolean = True
    Public DRUP As Boolean = True
    Public DSNN As Boolean = True

    Public DVTB As Boolean = True
    Public DVTBO As Boolean = True
    Public DVTBT As Boolean = True
    Public DSO As Boolean = True
    Public DRNN As Boolean = False
    Public DRNNIC As String = ""

    Public DRCN As Boolean = False
    Public DRCNIC As String = ""
    Public DRVN As Boolean = False
    Public DRVNIC As String = ""
    Public DRWITHNN As String = ""
    Public DRWITHCN As String = ""
    Public DRWITHVN As String = ""

    Public InFilnPath As String = ""
    Public InPartPath As String = ""
    Public InFilnIsNet As Boolean = True
    Public InFilnIsNetLoaded As Boolean = True
    Public ShortList() As shrt
    Public InputUnits As String = ""
    Public OutputUnits As String = ""
    Public DoConvert As Boolean = False
    Public AltPins() As AltPns
    Public Xrefs() As Xrf
    Public PunctuationErr As String = ""
    Public NetLog() As NL
    Public Sub AddShort(ByVal Net As String, ByVal comp As String, ByVal pin As String, ByVal ln As Integer, ByVal first As Boolean)
        ' Fills the spare slot at the upper bound, then grows the array so the next call has a new
        ' spare slot; ShortList must already hold at least one element.
        Dim u As Integer = UBound(ShortList)
        ShortList(u).net = Net
        ShortList(u).comp = comp
        ShortList(u).pin = pin
        ShortList(u).ln = ln
        ShortList(u).first = first
        ReDim Preserve ShortList(UBound(ShortList) + 1)
    End Sub
    Public Sub AddNotFound(ByVal C As String)
        ' Empty names are ignored, and duplicates are found by an exact, case-sensitive comparison
        ' against filled entries only, so "r1" and "R1" are both kept.
        If C = "" Then Exit Sub
        For i = 0 To UBound(NotFound) - 1
            If NotFound(i) = C Then Exit Sub
        Next i
        NotFound(UBound(NotFound)) = C
        ReDim Preserve NotFound(UBound(NotFound) + 1)
    End Sub
    ''' <summary>
    ''' Case-insensitive linear search over the filled entries; returns the first index found, or
    ''' -1, so an array holding only its spare slot yields -1.
    ''' </summary>
    Public Function ComponentIndex(ByVal Component As String, ByVal ARA() As Part) As Integer
        For x = 0 To UBound(ARA) - 1
            If UCase(Component) = UCase(ARA(x).Component) Then
                Return x
            End If
        Next x
        Return -1
    End Function

    Public Sub AddComponentValue(ByVal ChkComp As Boolean, ByVal component As String, ByVal Param As String, ByVal ChkVal As Boolean, ByVal Value As String, ByVal LineNo As Integer, ByVal WL As Boolean, ByVal Sec As String, ByVal tl As String, ByRef Errors As String)
            Dim iSys As Integer
            ' A missing value is reported under a code built from the parameter name (Param "Pkg"
            ' gives "PKGNM"), but processing continues and the empty value is still stored.
            If Value = "" And ChkVal Then
                AddToET(UCase(Param) & "NM", LineNo, WL, Sec, tl, "", Errors, "E")
            End If
            ' With ChkComp False, an empty component is not rejected and is searched for like any
            ' other name.
            If component = "" And ChkComp Then
                AddToET("CNM", LineNo, WL, Sec, tl, "", Errors, "C")
                Exit Sub
            Else
                For iSys = 0 To UBound(Parts) - 1
                    If UCase(Parts(iSys).Component) = UCase(component) Then
                        ' Param is matched case-sensitively, so "prt" falls to Case Else and is
                        ' reported with the parameter name as its argument.
                        Select Case Param
                            Case "Prt"
                                Parts(iSys).Part = Value
                            Case "Pkg"
                                Parts(iSys).Package = Value
                            Case "Lib"
                                Parts(iSys).Library = Value
                            Case "Val"
                                Parts(iSys).Value = Value
                            Case Else
                                AddToET("", LineNo, WL, Sec, tl, Param, Errors, "E")
                        End Select
                        ' Only the first matching part is changed, and leaving here also skips the
                        ' not-found report below.
                        Exit Sub
                    End If
                Next
            End If
            ' Reached only when no part with this name was found.
            AddToET("CNF", LineNo, WL, Sec, tl, component, Errors, "C")
    End Sub

    ''' <summary>
    ''' Follows the same flow as AddComponentValue, but a row must match both component and pin,
    ''' ignoring case, and the first such row in any net is the one written.
    ''' </summary>
    Public Sub AddNetValue(ByVal ChkComp As Boolean, ByVal component As String, ByVal Pin As String, ByVal Param As String, ByVal ChkVal As Boolean, ByVal Value As String, ByVal LineNo As Integer, ByVal WL As Boolean, ByVal Sec As String, ByVal tl As String, ByRef Errors As String)
            Dim iSys As Integer
            If Value = "" And ChkVal Then
                AddToET(UCase(Param) & "NM", LineNo, WL, Sec, tl, "", Errors, "E")
            End If
            If component = "" And ChkComp Then
                AddToET("CNM", LineNo, WL, Sec, tl, "", Errors, "C")
                Exit Sub
            Else
                For iSys = 0 To UBound(Nets) - 1
                    If UCase(Nets(iSys).Component) = UCase(component) And UCase(Nets(iSys).Pin) = UCase(Pin) Then
                        Select Case Param
                            Case "AltPin"
                                Nets(iSys).AltPin = Value
                            Case "PinName"
                                Nets(iSys).PinName = Value
                            Case "AltPinName"
                                Nets(iSys).AltPinName = Value
                            Case Else
                                AddToET("", LineNo, WL, Sec, tl, Param, Errors, "E")
                        End Select
                        Exit Sub
                    End If
                Next
            End If
            AddToET("CNF", LineNo, WL, Sec, tl, component, Errors, "C")
    End Sub
    Public Function GetComponentType(ByVal Component As String) As String
        ' Collects characters from the left up to the first digit: "R12" gives "R" and "U3A" gives
        ' "U", while a name with no digits is returned whole.
        GetComponentType = ""
        For i = 1 To Len(Component)
            If IsNumeric(Mid(Component, i, 1)) Then Exit For
            GetComponentType = GetComponentType & _
                                Mid(Component, i, 1)
        Next i
    End Function
    Public Function GetComponentNumber(ByVal Component As String) As String
        GetComponentNumber = ""
        Dim i As Integer = 0
        ' If there is no digit, the loop finishes with i at Len + 1.
        For i = 1 To Len(Component)
            If IsNumeric(Mid(Component, i, 1)) Then Exit For
        Next i
        ' Returns everything from the first digit onward: "R12" gives "12" and "U3A" gives "3A";
        ' with no digit, zero characters are taken and the result is empty.
        GetComponentNumber = Mid(Component, i, Len(Component) - i + 1)
    End Function
    Public Sub AddComponent(ByVal Component As String, ByVal ChkPart As Boolean, ByVal Part As String, _
                                ByVal ChkPkg As Boolean, ByVal Pkg As String, _
                                    ByVal ChkLibrary As Boolean, ByVal Library As String, _
                                        ByVal ChkValue As Boolean, ByVal Value As String, _
                                            ByVal LineNo As Integer, ByVal tl As String, ByVal WL As Boolean, ByRef Errors As String)


        Dim I As Integer

        ' Values are trimmed before both the emptiness checks and storage, so whitespace-only
        ' input counts as missing.
        Component = Trim(Component)
        Part = Trim(Part)
        Pkg = Trim(Pkg)
        Library = Trim(Library)
        Value = Trim(Value)

        ' Each missing field is reported on its own, but none of them stops the component from
        ' being added.
        If ChkPart = True And Part = "" Then AddToET("PRTNM", LineNo, WL, "C", tl, "", Errors, "E")
        If ChkPkg = True And Pkg = "" Then AddToET("PKGNM", LineNo, WL, "C", tl, "", Errors, "E")
        If ChkLibrary = True And Library = "" Then AddToET("LIBNM", LineNo, WL, "C", tl, "", Errors, "E")
        If ChkValue = True And Value = "" Then AddToET("VALNM", LineNo, WL, "C", tl, "", Errors, "E")

        If Component = "" Then AddToET("CNM", LineNo, WL, "C", tl, "", Errors, "C") : Exit Sub
        ' A name already present (compared ignoring case) is reported with severity "I", and the
        ' existing entry is left untouched.
        If ComponentIndex(Component, Parts) <> -1 Then AddToET("DC", LineNo, WL, "C", tl, Component, Errors, "I") : Exit Sub
        I = UBound(Parts)
        Parts(I).Component = Component
        ' The type prefix is derived from the name, so "C7" stores "C"; XRefID starts empty and is
        ' later used as the cross-reference key.
        Parts(I).CompType = GetComponentType(Component)
        Parts(I).Part = Part
        Parts(I).Package = Pkg
        Parts(I).Library = Library
        Parts(I).Value = Value
        Parts(I).XRefID = ""
        ReDim Preserve Parts(UBound(Parts) + 1)
    End Sub

    Public Sub UpdateComponent(ByVal Component As String, ByVal ChkPart As Boolean, ByVal Part As String, _
                                ByVal ChkPkg As Boolean, ByVal Pkg As String, _
                                    ByVal ChkLibrary As Boolean, ByVal Library As String, _
                                        ByVal ChkValue As Boolean, ByVal Value As String, _
                                            ByVal LineNo As Integer, ByVal tl As String, ByVal WL As Boolean, ByRef Errors As String)
        Dim Element As Integer = 0
        Dim Found As Integer
        Dim I As Integer

        Component = Trim(Component)
        Part = Trim(Part)
        Pkg = Trim(Pkg)
        Library = Trim(Library)
        Value = Trim(Value)

        If ChkPart = True And Part = "" Then AddToET("PRTNM", LineNo, WL, "C", tl, "", Errors, "E")
        If ChkPkg = True And Pkg = "" Then AddToET("PKGNM", LineNo, WL, "C", tl, "", Errors, "E")
        If ChkLibrary = True And Library = "" Then AddToET("LIBNM", LineNo, WL, "C", tl, "", Errors, "E")
        If ChkValue = True And Value = "" Then AddToET("VALNM", LineNo, WL, "C", tl, "", Errors, "E")

        If Component = "" Then AddToET("CNM", LineNo, WL, "C", tl, "", Errors, "C") : Exit Sub
        ' Unlike AddComponent, an existing entry is overwritten rather than reported as a
        ' duplicate.
        Found = ComponentIndex(Component, Parts)
        If Found = -1 Then GoTo CompNotFound

        Element = Found
        ' Component and CompType keep their stored form, so updating "R1" with "r1" leaves "R1" in
        ' the table; XRefID is reset.
        Parts(Element).Part = Part
        Parts(Element).Package = Pkg
        Parts(Element).Library = Library
        Parts(Element).Value = Value
        Parts(Element).XRefID = ""
        GoTo DoneUpdateComponent

CompNotFound:
        ' When the name is not found, the component is appended exactly as AddComponent does, into
        ' the spare slot followed by a grow.
        I = UBound(Parts)

        Parts(I).Component = Component
        Parts(I).CompType = GetComponentType(Component)
        Parts(I).Part = Part
        Parts(I).Package = Pkg
        Parts(I).Library = Library
        Parts(I).Value = Value
        Parts(I).XRefID = ""
        ReDim Preserve Parts(UBound(Parts) + 1)

DoneUpdateComponent:

    End Sub

    Public Function GetXrefPartFromComponent(ByVal comp As String) As String
        ' Stays empty unless a part with exactly this name (case-sensitive, unlike ComponentIndex)
        ' has a matching cross-reference entry.
        GetXrefPartFromComponent = ""
        For k = 0 To UBound(Parts) - 1
            If Parts(k).Component = comp Then
                ' The part's XRefID, Value and CompType form the lookup key; on success the lookup
                ' also leaves XPkg and XLib set for the caller.
                If GetXrefFromEDWin(Parts(k).XRefID, _
                                        Parts(k).Value, Parts(k).CompType) = True Then
                    GetXrefPartFromComponent = XPart
                    Exit For
                End If
            End If
        Next k
    End Function
    Public Function GetXrefFromEDWin(ByVal EDWinPart As String, ByVal Value As String, ByRef CompType As String) As Boolean
        Dim ErrorOut As String = ""
        ' Takes the first entry of the output cross-reference table that passes the type, ID and
        ' value tests.
        Dim x() As XRPart = OutXref
        For J = 0 To UBound(x) - 1
            ' With DCTO set, only "*" type entries qualify; otherwise types must be equal ignoring
            ' case, so a literal "*" then matches only a part whose type is "*".
            If DCTO Then
                If x(J).CompType <> "*" Then GoTo NextXrefEntry
            Else
                If UCase(x(J).CompType) <> UCase(CompType) Then GoTo NextXrefEntry
            End If
            ' The ID test always ignores case and has no wildcard.
            If UCase(x(J).XRefID) <> UCase(EDWinPart) Then GoTo NextXrefEntry
            ' Value uses the same rule as type, switched by DEPO.
            If DEPO Then
                If x(J).Value <> "*" Then GoTo NextXrefEntry
            Else
                If UCase(x(J).Value) <> UCase(Value) Then GoTo NextXrefEntry
            End If
            XPart = x(J).Part
            XPkg = x(J).Package
            XLib = x(J).Library
            Return True
NextXrefEntry:
        Next J
        ' A miss clears the shared outputs, so callers never read values left over from an earlier
        ' match.
        XPart = "" : XPkg = "" : XLib = ""
        Return False
    End Function
    Public Sub AddEmptyNet(ByVal Net As String, ByVal ln As Integer, ByVal tl As String, ByRef Errors As String)
        Dim I As Integer
        ' An unnamed net is reported and never stored, whatever DDEN says.
        If Net = "" Then
            AddToET("NETNM", ln, True, "N", tl, Net, Errors, "C")
            Exit Sub
        Else
            If DDEN Then Exit Sub
            ' A named pinless net is reported with severity "I" and stored as one row with empty
            ' component and pin.
            AddToET("EN", ln, True, "N", "", Net, Errors, "I")
            I = UBound(Nets)
            Nets(I).Net = Net
            Nets(I).Component = ""
            Nets(I).Pin = ""
            Nets(I).AltPin = ""
            Nets(I).PinName = ""
            Nets(I).AltPinName = ""
            ReDim Preserve Nets(UBound(Nets) + 1)
        End If

    End Sub
    Public Sub AddNet(ByVal Net As String, ByVal Component As String, ByVal Pin As String, _
                            ByVal LineNo As Integer, ByVal NetLineNumber As Integer, ByVal tl As String, ByVal NetLine As String, _
                                ByRef NewNet As Boolean, ByRef Errors As String)
        Dim I As Integer
        If Net = "" Then
            ' NewNet lets only the first line of an unnamed net raise the missing-name report, and
            ' clearing it through ByRef keeps later lines of that net quiet; no row is stored
            ' without a net name.
            If NewNet Then
                AddToET("NETNM", NetLineNumber, True, "N", NetLine, "", Errors, "C")
                NewNet = False
            End If
        Else
            I = UBound(Nets)
            Nets(I).Net = Net
            Nets(I).Component = Component
            Nets(I).Pin = Pin
            Nets(I).AltPin = ""
            Nets(I).PinName = ""
            Nets(I).AltPinName = ""
            Nets(I).LineNo = LineNo
            Nets(I).tl = tl
            ReDim Preserve Nets(UBound(Nets) + 1)
        End If
        ' The component and pin checks run even when no row was stored.
        If Component = "" Then
            AddToET("CNM", LineNo, True, "N", tl, "", Errors, "E")
        Else
            ' The existence check is skipped while Parts holds only its spare slot, so nets read
            ' before any parts report no unknown components.
            If UBound(Parts) > 0 Then
                If ComponentIndex(Component, Parts) = -1 Then
                    AddNotFound(Component)
                    AddToET("CNF", LineNo, True, "N", tl, Component, Errors, "E")
                End If
            End If
        End If
        If Pin = "" Then AddToET("PINNM", LineNo, True, "N", tl, "", Errors, "E")
    End Sub
    ''' <summary>
    ''' Same as the overload above, but also stores the alternate pin and pin name supplied with the
    ''' row.
    ''' </summary>
    Public Sub AddNet(ByVal Net As String, ByVal Component As String, ByVal Pin As String, _
                        ByVal AltPin As String, ByVal PinName As String, _
                            ByVal LineNo As Integer, ByVal NetLineNumber As Integer, ByVal tl As String, ByVal NetLine As String, _
                                ByRef NewNet As Boolean, ByRef Errors As String)
        Dim I As Integer

        If Net = "" Then
            If NewNet Then
                AddToET("NETNM", NetLineNumber, True, "N", NetLine, "", Errors, "C")
                NewNet = False
            End If
        Else
            I = UBound(Nets)
            Nets(I).Net = Net
            Nets(I).Component = Component
            Nets(I).Pin = Pin
            Nets(I).AltPin = AltPin
            Nets(I).PinName = PinName
            Nets(I).AltPinName = ""
            Nets(I).LineNo = LineNo
            Nets(I).tl = tl
            ReDim Preserve Nets(UBound(Nets) + 1)
        End If
        If Component = "" Then
            AddToET("CNM", LineNo, True, "N", tl, "", Errors, "E")
        Else
            If UBound(Parts) > 0 Then
                If ComponentIndex(Component, Parts) = -1 Then
                    AddNotFound(Component)
                    AddToET("CNF", LineNo, True, "N", tl, Component, Errors, "E")
                End If
            End If
        End If
        If Pin = "" Then AddToET("PINNM", LineNo, True, "N", tl, "", Errors, "E")
    End Sub

    Public Sub UpdateNet(ByVal Net As String, ByVal Component As String, ByVal SkipDupPin As Boolean, ByVal Pin As String, _
                            ByVal LineNo As Integer, ByVal NetLineNumber As Integer, ByVal tl As String, ByVal NetLine As String, _
                                ByRef NewNet As Boolean, ByRef Errors As String)

        ' When the missing-name report fires, the method leaves at once; with NewNet already
        ' False, an empty name carries on to the search below.
        If Net = "" And NewNet Then
            AddToET("NETNM", NetLineNumber, True, "N", NetLine, "", Errors, "C")
            NewNet = False
            Exit Sub
        End If


        ' With no rows yet there is nothing to insert after, so the pin is appended directly and
        ' the duplicate check is skipped.
        If UBound(Nets) = 0 Then GoTo UpdateDone
        ' Depending on SkipDupPin, a duplicate pin is either dropped silently or reported and then
        ' still stored.
        If ChkForDupPin(Net, Component, Pin) Then
            If SkipDupPin Then Exit Sub
            AddToET("PINDF", LineNo, True, "N", tl, Pin, Errors, "E")
        End If

        For J = 0 To UBound(Nets) - 1
            ' Finds the last row of the first run of this net, comparing the name exactly; J + 1
            ' may be the spare slot, so a run ending at the last real row still matches.
            If Nets(J).Net = Net And Nets(J + 1).Net <> Net Then
                ' Grows the array by one and shifts rows from J + 1 up a place to open slot J + 1.
                ' For rows A, A, B plus spare with J = 1, the result is A, A, copy of A, B plus
                ' spare, and the copy is then overwritten.
                ReDim Preserve Nets(UBound(Nets) + 1)
                For K As Integer = UBound(Nets) - 1 To J + 1 Step -1
                    Nets(K) = Nets(K - 1)
                Next K
                ' Applies the same component and pin checks as AddNet to the inserted row.
                If Component = "" Then
                    AddToET("CNM", LineNo, True, "N", tl, "", Errors, "E")
                Else
                    If UBound(Parts) > 0 Then
                        If ComponentIndex(Component, Parts) = -1 Then
                            AddNotFound(Component)
                            AddToET("CNF", LineNo, True, "N", tl, Component, Errors, "E")
                        End If
                    End If
                End If
                If Pin = "" Then AddToET("PINNM", LineNo, True, "N", tl, "", Errors, "E")
                If Net = "" Then
                    If NewNet Then
                        AddToET("NETNM", NetLineNumber, True, "N", NetLine, "", Errors, "C")
                        NewNet = False
                    End If
                Else
                    Dim I As Integer = J + 1
                    Nets(I).Net = Net
                    Nets(I).Component = Component
                    Nets(I).Pin = Pin
                    Nets(I).AltPin = ""
                    Nets(I).PinName = ""
                    Nets(I).AltPinName = ""
                    Nets(I).LineNo = LineNo
                    Nets(I).tl = tl
                End If
                Exit Sub
            End If
        Next J
UpdateDone:
        ' No run of this net exists (or the table is empty), so AddNet appends the row at the end,
        ' starting a new run, and runs its own checks.
        AddNet(Net, Component, Pin, LineNo, NetLineNumber, tl, NetLine, NewNet, Errors)
    End Sub
End Class
