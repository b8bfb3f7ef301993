' Maintains the shared netlist arrays and checks their contents for output. Connections in Nets
' are kept grouped by net name, and the Nets loops stop one short of UBound. UpdateNet inserts a
' new pin right after the last entry of its net and records problems through AddToET while
' building. The lookups search InXref or Parts linearly and return the first match, or an empty
' string if nothing matches. The CleanAltPin routines compact the pin arrays that UpdateInXref*
' assigns, and ChkOutVal turns empty output values into error codes.
Partial Public Class DBArrays
    Public Sub UpdateNet(ByVal Net As String, ByVal Component As String, ByVal SkipDupPin As Boolean, ByVal Pin As String, ByVal AltPin As String, ByVal PinName As String, ByVal AltPinName As String, ByVal LineNo As Integer, ByVal NetLineNumber As Integer, ByVal tl As String, ByVal NetLine As String, ByRef NewNet As Boolean, ByRef Errors As String)
        ' An empty net name on a new net is reported once against the net line, and clearing
        ' NewNet stops a repeat report for later pins of the same net.
        If Net = "" And NewNet Then
            AddToET("NETNM", NetLineNumber, True, "N", NetLine, "", Errors, "C")
            NewNet = False
            Exit Sub
        End If
        ' With no real entries yet there is no group to insert into, so the pin is simply added.
        If UBound(Nets) = 0 Then
            AddNet(Net, Component, Pin, AltPin, PinName, LineNo, NetLineNumber, tl, NetLine, NewNet, Errors)   'the first net
            Exit Sub
        End If

        ' The duplicate is reported but still inserted unless SkipDupPin is set.
        If ChkForDupPin(Net, Component, Pin) Then   'duplicate pin
            If SkipDupPin Then Exit Sub
            AddToET("PINDF", LineNo, True, "N", tl, Pin, Errors, "E")
        End If

        For j As Integer = 0 To UBound(Nets) - 1
            ' Finds the last entry of this net's group, where the next entry belongs to another
            ' net. For example, with [A, A, B, empty] and net A, j = 1 matches. The array grows by
            ' one, and the loop shifts B and the trailing slot up, giving [A, A, A(copy), B,
            ' empty]. Slot 2 is then overwritten with the new pin.
            If Nets(j).Net = Net And Nets(j + 1).Net <> Net Then
                ReDim Preserve Nets(UBound(Nets) + 1)
                For i As Integer = UBound(Nets) - 1 To j + 1 Step -1
                    Nets(i) = Nets(i - 1)
                Next
                ' Missing or unknown components and missing pins are logged, but the entry is
                ' still filled in below. The lookup in Parts is skipped while Parts holds no real
                ' entries.
                If Component = "" Then
                    AddToET("CNM", LineNo, True, "N", tl, "", Errors, "E")
                ElseIf UBound(Parts) > 0 Then
                    If ComponentIndex(Component, Parts) = -1 Then   'not found
                        AddNotFound(Component)
                        AddToET("CNF", LineNo, True, "N", tl, Component, Errors, "E")   'the component is not defined in the netlist, but has pins connected to the net
                    End If
                End If
                If Pin = "" Then AddToET("PINNM", LineNo, True, "N", tl, "", Errors, "E")  'the pin is required for the connections
                If Net = "" Then    'check for new net
                    If NewNet Then
                        AddToET("NETNM", NetLineNumber, True, "N", NetLine, "", Errors, "C")
                        NewNet = False
                    End If
                    Exit Sub
                End If
                Dim h As Integer = j + 1
                With Nets(h)
                    .Net = Net
                    .Component = Component
                    .Pin = Pin
                    .AltPin = AltPin
                    .PinName = PinName
                    .AltPinName = AltPinName
                    .LineNo = LineNo
                    .tl = tl
                End With
                Exit Sub
            End If
        Next
        ' No existing group for this net, so it is added as a new net.
        AddNet(Net, Component, Pin, AltPin, PinName, LineNo, NetLineNumber, tl, NetLine, NewNet, Errors)
    End Sub
    ''' <summary>
    ''' Exact, case-sensitive match on net, component and pin.
    ''' </summary>
    Private Function ChkForDupPin(ByVal net As String, ByVal C As String, ByVal P As String) As Boolean
        For i As Integer = 0 To UBound(Nets) - 1
            If Nets(i).Net = net And Nets(i).Component = C And Nets(i).Pin = P Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Matching ignores case. When DCTI is set, only entries whose CompType is "*" match, and
    ''' [type] is ignored. DEPI does the same for value.
    ''' </summary>
    Public Function GetEDWinPartFormXref(ByVal [type] As String, ByVal part As String, ByVal package As String, ByVal value As String, ByVal library As String) As String
        For i As Integer = 0 To UBound(InXref) - 1
            If DCTI Then
                If InXref(i).CompType <> "*" Then Continue For
            Else
                If UCase(InXref(i).CompType) <> UCase([type]) Then Continue For
            End If
            If UCase(InXref(i).Part) <> UCase(part) Then Continue For
            If UCase(InXref(i).Package) <> UCase(package) Then Continue For
            If DEPI Then
                If InXref(i).Value <> "*" Then Continue For
            Else
                If UCase(InXref(i).Value) <> UCase(value) Then Continue For
            End If
            If UCase(InXref(i).Library) <> UCase(library) Then Continue For
            Return InXref(i).XRefID
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Every matching entry receives the same array object, so a later change through one entry is
    ''' seen by all of them. Here matching is case-sensitive.
    ''' </summary>
    Public Sub UpdateInXrefAltPins(ByVal Part As String, ByVal Pkg As String, ByVal Library As String, ByVal tap() As Pin)
        For i As Integer = 0 To UBound(InXref) - 1
            If InXref(i).Part = Part And InXref(i).Package = Pkg And InXref(i).Library = Library Then InXref(i).AltPin = tap
        Next
    End Sub
    Public Sub UpdateInXrefAltPinNames(ByVal Part As String, ByVal Pkg As String, ByVal Library As String, ByVal tap() As Pin)
        For i As Integer = 0 To UBound(InXref) - 1
            If InXref(i).Part = Part And InXref(i).Package = Pkg And InXref(i).Library = Library Then InXref(i).AltPinName = tap
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the list with only pins that have an alternate, keeps their order and leaves one
    ''' empty trailing slot. For example, [(1,"A"), (2,""), (3,"B"), empty] becomes [(1,"A"),
    ''' (3,"B"), empty].
    ''' </summary>
    Public Sub CleanAltPin(ByVal n As Integer)
        Dim tap(0) As Pin

        With InXref(n)
            For i As Integer = 0 To UBound(.AltPin) - 1
                If .AltPin(i).AltPin <> "" Then
                    tap(UBound(tap)).Pin = .AltPin(i).Pin
                    tap(UBound(tap)).AltPin = .AltPin(i).AltPin
                    ReDim Preserve tap(UBound(tap) + 1)
                End If
            Next
            .AltPin = tap
        End With
    End Sub
    ''' <summary>
    ''' Same compaction for AltPinName. The test uses each element's AltPin field.
    ''' </summary>
    Public Sub CleanAltPinName(ByVal n As Integer)
        Dim tap(0) As Pin

        With InXref(n)
            For i As Integer = 0 To UBound(.AltPinName) - 1
                If .AltPinName(i).AltPin <> "" Then
                    tap(UBound(tap)).Pin = .AltPinName(i).Pin
                    tap(UBound(tap)).AltPin = .AltPinName(i).AltPin
                    ReDim Preserve tap(UBound(tap) + 1)
                End If
            Next
            .AltPinName = tap
        End With
    End Sub
    ''' <summary>
    ''' Unlike the Nets loops, these Parts loops include the last slot. The match is case-sensitive
    ''' and the first hit wins.
    ''' </summary>
    Public Function GetXrefID(ByVal Comp As String) As String
        For i As Integer = 0 To UBound(Parts)
            If Parts(i).Component = Comp Then Return Parts(i).XRefID
        Next
        Return ""
    End Function
    Public Function GetCompValue(ByVal Comp As String) As String
        For i As Integer = 0 To UBound(Parts)
            If Parts(i).Component = Comp Then Return Parts(i).Value
        Next
        Return ""
    End Function
    Public Function GetCompXrefID(ByVal Comp As String) As String
        For i As Integer = 0 To UBound(Parts)
            If Parts(i).Component = Comp Then Return Parts(i).XRefID
        Next
        Return ""
    End Function
    Public Function GetCompPkg(ByVal Comp As String) As String
        For i As Integer = 0 To UBound(Parts)
            If Parts(i).Component = Comp Then Return Parts(i).Package
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Collects this component's pins in Nets order, across all nets. The pin name falls back to
    ''' the pin itself, and every pin gets the same EDIF200 default direction. The four arrays grow
    ''' together, so each ends with one empty slot, and the pin count equals UBound.
    ''' </summary>
    Public Sub GetPinList(ByVal Comp As String, ByRef PinA() As String, ByRef NameA() As String, ByRef DirA() As String, ByRef dDirA() As String)
        Dim PinArray(0) As String, PinNArray(0) As String, Dir(0) As String, dDir(0) As String
        Dim Pin As String = ""
        Dim PinName As String = ""
        Dim PinAttribute As String = ""
        Dim PinDefault As String = ""

        For i As Integer = 0 To UBound(Nets) - 1
            If Comp = Nets(i).Component Then
                Pin = GetPin(i, Nets)
                PinArray(UBound(PinArray)) = Pin
                PinName = GetPinName(i, Nets)
                If PinName = "" Then PinName = Pin
                PinNArray(UBound(PinNArray)) = PinName
                PinAttribute = GetPinAttribute(i, Nets)
                PinDefault = GetDefault("EDIF200", "Dir")
                Dir(UBound(Dir)) = PinAttribute
                ' Indexing with UBound(Dir) works because all four arrays have the same length.
                dDir(UBound(Dir)) = PinDefault

                ReDim Preserve PinArray(UBound(PinArray) + 1)
                ReDim Preserve PinNArray(UBound(PinNArray) + 1)
                ReDim Preserve Dir(UBound(Dir) + 1)
                ReDim Preserve dDir(UBound(dDir) + 1)
            End If
        Next

        PinA = PinArray
        NameA = PinNArray
        DirA = Dir
        dDirA = dDir
    End Sub
    ''' <summary>
    ''' An empty value is logged as an error with the code Param plus "NM"; for example, "dir" gives
    ''' "DIRNM".
    ''' </summary>
    Public Sub ChkOutVal(ByVal Param As String, ByVal Value As String, ByVal ln As Integer, ByVal WL As Boolean, ByVal Sec As String, ByRef tl As String, ByRef Errors As String)
        Dim St As String = UCase(Param) & "NM"

        If Value = "" Then AddToET(St, ln, WL, Sec, tl, "", Errors, "E")
    End Sub
    ''' <summary>
    ''' This overload logs an informational "NMDU" code instead and passes the default value that
    ''' will be used.
    ''' </summary>
    Public Sub ChkOutVal(ByVal Param As String, ByVal Value As String, ByVal DefaultValue As String, ByVal ln As Integer, ByVal WL As Boolean, ByVal Sec As String, ByRef tl As String, ByRef Errors As String)
        Dim St As String = UCase(Param) & "NMDU"

        If Value = "" Then AddToET(St, ln, WL, Sec, tl, DefaultValue, Errors, "I")
    End Sub
End Class
