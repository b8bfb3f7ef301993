''' <summary>
''' Keeps the translator's shared state and moves it between memory and text files: cross-reference
''' (xref) tables that tie component types and values to part, package and library entries, project
''' files and database files. The DBA arrays used here follow one convention: the last element is an
''' empty slot, so UBound equals the entry count, loops run 0 To UBound - 1, and an append fills the
''' slot at UBound and then grows the array by one. UpdateXref sets the two change flags, SaveXref
''' clears them, and CheckForSave reads them to decide what to save. LoadProject replays a file
''' written by SaveProject. It opens the wire and part lists before its sections overlay stored
''' values onto them. GetStats summarises the loaded nets and parts for display.
''' </summary>
Module DBF

#Region " Variablers "

    ''' <summary>
    ''' Set by SaveProject to the file just written and by LoadProject from that file's Project=
    ''' line.
    ''' </summary>
    Public LastProject As String = "" 'The last successfully opend project
    ''' <summary>
    ''' Length of the longest component type name seen by GetStats, in characters.
    ''' </summary>
    Public TotalTypeLen As Integer = 0 'Used for Formating the Component list
    ''' <summary>
    ''' Length of the longest net name seen by GetStats, in characters.
    ''' </summary>
    Public TotalNetsLen As Integer = 0 'Used for Formating the Net list

    ''' <summary>
    ''' One entry per distinct component type with its part count, rebuilt by GetStats and ending in
    ''' an empty slot.
    ''' </summary>
    Public TotalParts() As Prts 'Used to track component types
    ''' <summary>
    ''' One entry per run of equal net names with its node count, rebuilt by GetStats and also
    ''' ending in an empty slot.
    ''' </summary>
    Public TotalNets() As Nts 'Used to track nets
    ''' <summary>
    ''' Node count of DBA.Nets as of the last GetStats call.
    ''' </summary>
    Public TotalNodes As Integer = 0
    Public TotalAltPads As Integer = 0
    Public TotalAltPadsAssigned As Integer = 0
    ''' <summary>
    ''' This counter and the next are tallied from TotalNets after the net pass in GetStats: nets
    ''' with a count of 0 and nets with a count of 1.
    ''' </summary>
    Public TotalEmptyNets As Integer = 0
    Public TotalSingleNodeNets As Integer = 0
    Public TotalPartsRemoved As Integer = 0

    Public OutputWireListPath As String = ""
    Public OutputPartListPath As String = ""
    Public InputWireListPath As String = ""
    Public InputPartListPath As String = ""
    Public ProjectPath As String = ""
    Public ProjectName As String = ""
    Public WireListFile As String = ""
    Public PartListFile As String = ""
    ''' <summary>
    ''' These flags are set by UpdateXref when the in or out table gains or changes an entry,
    ''' cleared by SaveXref after a write, and checked by CheckForSave.
    ''' </summary>
    Public InXrefChanged As Boolean = False
    Public OutXrefChanged As Boolean = False

    Public AltPinsChanged As Boolean = False

#End Region

    ''' <summary>
    ''' Tally record for GetStats: a component type and how many parts carry it.
    ''' </summary>
    Structure Prts
        Dim Type As String
        Dim Count As Integer
    End Structure

    ''' <summary>
    ''' Tally record for GetStats: a net name and its node count, where a net whose first node is
    ''' empty starts at 0.
    ''' </summary>
    Structure Nts
        Dim Net As String
        Dim Count As Integer
    End Structure

#Region " Xref Routines "

    ''' <summary>
    ''' Copies Part, Package and Library from each OutXref entry onto every OutXrefParts entry with
    ''' the same XRefID, compared without case. With DEPO set, only OutXref entries whose Value is
    ''' the "*" wildcard apply, and the part's Value is not compared; DCTO does the same for
    ''' CompType. OutXrefParts must already be filled, as ExtractOutXref does. Later OutXref entries
    ''' overwrite earlier ones on the same part.
    ''' </summary>
    Public Function LoadOutXrefDetails() As Boolean
        Dim Prt, Pck, [Lib], CompT, Vau, XRID As String
        Dim A, B As Integer

        Prt = ""
        CompT = ""
        Vau = ""
        XRID = ""
        [Lib] = ""
        Pck = ""
        For A = 0 To UBound(DBA.OutXref) - 1
            With DBA
                Prt = .OutXref(A).Part
                Pck = .OutXref(A).Package
                [Lib] = .OutXref(A).Library
                CompT = .OutXref(A).CompType
                Vau = .OutXref(A).Value
                XRID = .OutXref(A).XRefID
            End With
            For B = 0 To UBound(DBA.OutXrefParts) - 1
                With DBA
                    If UCase(.OutXrefParts(B).XRefID) <> UCase(XRID) Then Continue For
                    ' Under DEPO an entry applies only as a wildcard: an entry with Value "10k" is
                    ' skipped even when the part's value is also "10k".
                    If DBA.DEPO Then
                        If Vau <> "*" Then Continue For
                    Else
                        If UCase(Vau) <> UCase(.OutXrefParts(B).Value) Then Continue For
                    End If
                    If DBA.DCTO Then
                        If CompT <> "*" Then Continue For
                    Else
                        If UCase(CompT) <> UCase(.OutXrefParts(B).CompType) Then Continue For
                    End If
                    .OutXrefParts(B).Part = Prt
                    .OutXrefParts(B).Package = Pck
                    .OutXrefParts(B).Library = [Lib]
                End With
            Next B
        Next A
    End Function

    ''' <summary>
    ''' Rebuilds OutXrefParts from DBA.Parts as a list of distinct CompType, Value and XRefID
    ''' combinations, compared without case. Parts with an empty XRefID are left out. DCTO drops
    ''' CompType from the comparison and DEPO drops Value, so fewer entries result. Example: parts
    ''' (RES, 10k, X1), (RES, 10K, X1) and (RES, 1k, X1) give two entries, or one with DEPO set. The
    ''' first part seen supplies the stored spelling.
    ''' </summary>
    Public Function ExtractOutXref() As Boolean
        Dim A, B As Integer

        ' Starting from a single empty slot means the inner search finds nothing for the first
        ' part.
        ReDim DBA.OutXrefParts(0)
        For A = 0 To UBound(DBA.Parts) - 1
            For B = 0 To UBound(DBA.OutXrefParts) - 1
                If Not DBA.DCTO Then
                    If UCase(DBA.Parts(A).CompType) <> UCase(DBA.OutXrefParts(B).CompType) Then Continue For
                End If
                If Not DBA.DEPO Then
                    If UCase(DBA.Parts(A).Value) <> UCase(DBA.OutXrefParts(B).Value) Then
                        Continue For
                    End If
                End If
                If UCase(DBA.Parts(A).XRefID) <> UCase(DBA.OutXrefParts(B).XRefID) Then
                    Continue For
                Else
                    ' All compared fields matched an existing entry, so the jump skips the append
                    ' and no duplicate is recorded.
                    GoTo NextPart
                End If
            Next B
            With DBA
                Dim U As Integer = UBound(.OutXrefParts)
                ' Parts without an XRefID are not listed.
                If DBA.Parts(A).XRefID <> "" Then
                    .OutXrefParts(U).CompType = DBA.Parts(A).CompType
                    .OutXrefParts(U).Value = DBA.Parts(A).Value
                    .OutXrefParts(U).XRefID = DBA.Parts(A).XRefID
                    ReDim Preserve DBA.OutXrefParts(UBound(DBA.OutXrefParts) + 1)
                End If
            End With
NextPart:
        Next A

    End Function

    ''' <summary>
    ''' Offers to save whichever xref tables changed and reports any save that could not run. The
    ''' prompt appears only when DAS is not set; with DAS set the changed tables are saved without
    ''' asking. Cancel returns False so the caller can abandon its action, and No returns True
    ''' without saving. Any other answer falls through to saving. With neither change flag set
    ''' nothing is written and True comes back. The result is False when a save returned False,
    ''' which SaveXref does for an empty mode string.
    ''' </summary>
    Public Function CheckForSave(ByVal Can As Boolean) As Boolean
        Dim Mssg As String = "Do you want to save changes made to the Database?"
        Dim RV As Boolean = True
        Dim Ttle As String = "Save Changes"
        Dim Style As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
        Dim Res As MsgBoxResult
        If Not DBA.DAS And (InXrefChanged Or OutXrefChanged) Then
            If _LM.Visible Then _LM.Close()
            ' OkCancel Or AbortRetryIgnore combines to the value of YesNoCancel, so with Can set
            ' the box offers Yes, No and Cancel.
            If Can Then Style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
            Res = MsgBox(Mssg, Style, Ttle)
            If Res = MsgBoxResult.Cancel Then Return False
            If Res = MsgBoxResult.No Then Return True
        End If
        ' Mssg is reused to collect save failures; a non-empty result shows the error box below.
        Mssg = ""
        If InXrefChanged Then
            If Not SaveXref(InMode, True) Then
                RV = False
                Mssg &= "No input Xref available for save." & vbCrLf
            End If
        End If
        If OutXrefChanged Then
            If Not SaveXref(GenMode, False) Then
                RV = False
                Mssg &= "No output Xref avilable for save." & vbCrLf
            End If
        End If

        If Not Mssg = "" Then
            If _LM.Visible Then _LM.Close()
            Ttle = "Xref Save Error"
            Style = MsgBoxStyle.Information
            MsgBox(Mssg, Style, Ttle)
        End If
        _Main.UpdateEnables()
        Return RV
    End Function

    ''' <summary>
    ''' Writes the in or out xref table to BasePath\Xref\&lt;Mode&gt;.xref_In or .xref_Out; for
    ''' example, Mode "ABC" with InXR False gives Xref\ABC.xref_Out. Each entry becomes one
    ''' pipe-separated line in the header's field order, with alternate pin pairs appended. If
    ''' pin-name pairs exist, a "&lt;|&gt;" marker and those pairs follow. An empty Mode returns
    ''' False without writing. A completed write clears that table's change flag.
    ''' </summary>
    Public Function SaveXref(ByVal Mode As String, ByVal InXR As Boolean) As Boolean
        If Mode = "" Then Return False
        Dim Pth As String = BasePath & "Xref\" & Mode & ".xref"
        Dim S As String = ""
        Dim Cnt As Integer = 0
        Dim ARY() As DBArrays.DBArrays.XRPart

        If InXR Then
            Cnt = UBound(DBA.InXref)
            ARY = DBA.InXref
            Pth &= "_In"
        Else
            Cnt = UBound(DBA.OutXref)
            ARY = DBA.OutXref
            Pth &= "_Out"
        End If

        Dim Sw As New IO.StreamWriter(Pth)

        ' The header starts with "**", so LoadXref skips it when reading the file back.
        Sw.WriteLine("**CompType|Part|Pkg|Lib|Val|XRefID|AltPins|<|>|AltPinNames")
        ' Cnt is the table's UBound, so the trailing empty slot is not written.
        For A As Integer = 0 To Cnt - 1
            With ARY(A)
                S = .CompType & "|"
                S &= .Part & "|"
                S &= .Package & "|"
                S &= .Library & "|"
                S &= .Value & "|"
                S &= .XRefID
                ' An AltPin array with UBound 0 holds only its empty slot, so no pairs are
                ' written.
                If Not UBound(.AltPin) = 0 Then
                    For B As Integer = 0 To UBound(.AltPin) - 1
                        S &= "|" & ARY(A).AltPin(B).Pin & "|" & ARY(A).AltPin(B).AltPin
                    Next B
                End If
                If Not UBound(.AltPinName) = 0 Then
                    ' The marker separates pin pairs from pin-name pairs, and LoadXref ends its
                    ' pin loop at "<" followed by ">". Example line:
                    ' RES|P|PK|LB|10k|X1|1|A|<|>|2|B.
                    S &= "|<|>"
                    For B As Integer = 0 To UBound(.AltPinName) - 1
                        S &= "|" & ARY(A).AltPinName(B).Pin & "|" & ARY(A).AltPinName(B).AltPin
                    Next B
                End If
            End With
            Sw.WriteLine(S)
        Next A
        Sw.Close()
        Sw.Dispose()
        If InXR Then
            InXrefChanged = False
        Else
            OutXrefChanged = False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Replaces the in or out xref table with the contents of the file SaveXref writes for Mode,
    ''' one entry per line. The table is reset to one empty slot with empty AltPin and AltPinName
    ''' arrays before the file is checked, so a missing file leaves an empty table and returns
    ''' False. Blank lines and lines starting with "**" are skipped. Each append opens a fresh empty
    ''' slot with its own empty pin arrays, which the next line fills.
    ''' </summary>
    Public Function LoadXref(ByVal Mode As String, ByVal InXR As Boolean) As Boolean
        Dim A As Integer = 0
        Dim B As Integer = 0
        Dim ARY() As DBArrays.DBArrays.XRPart
        Dim Pth As String = BasePath & "Xref\" & Mode & ".xref"
        If InXR Then
            ReDim DBA.InXref(0)
            ReDim DBA.InXref(0).AltPin(0)
            ReDim DBA.InXref(0).AltPinName(0)
            ARY = DBA.InXref
            Pth &= "_In"
        Else
            ReDim DBA.OutXref(0)
            ReDim DBA.OutXref(0).AltPin(0)
            ReDim DBA.OutXref(0).AltPinName(0)
            ARY = DBA.OutXref
            Pth &= "_Out"
        End If
        If Not IO.File.Exists(Pth) Then Return False

        Dim Sr As New IO.StreamReader(Pth)
        Dim S As String = ""

        Do Until Sr.Peek = -1
            S = Sr.ReadLine
            If S = "" Then Continue Do
            If WTF.LeftStr(S, 2) = "**" Then Continue Do
            ' A receives the number of fields split into WTF.Aray.
            A = WTF.SplitString(S, "|")
            ' With fewer than six fields, WTF.RedimIt is called with 5 before indexes 0 through 5
            ' are read.
            If A < 6 Then WTF.RedimIt(WTF.Aray, 5)
            If InXR Then
                With DBA
                    Dim U As Integer = UBound(.InXref)
                    .InXref(U).CompType = WTF.Aray(0)
                    .InXref(U).Part = WTF.Aray(1)
                    .InXref(U).Package = WTF.Aray(2)
                    .InXref(U).Library = WTF.Aray(3)
                    .InXref(U).Value = WTF.Aray(4)
                    .InXref(U).XRefID = WTF.Aray(5)

                    If A > 5 Then
                        ' Fields from index 6 come in pin and alternate-pin pairs, and the B += 1
                        ' in the body plus Next moves B two places per pair. When the marker is
                        ' found, the loop exits with B on the "<". Example: for
                        ' CT|P|K|L|V|X|1|A|<|>|2|B, A is 12, the pair (1, A) is stored, and the
                        ' loop exits with B = 8.
                        For B = 6 To A - 1
                            If WTF.Aray(B) = "<" And WTF.Aray(B + 1) = ">" Then Exit For
                            .InXref(U).AltPin(UBound(.InXref(U).AltPin)).Pin = WTF.Aray(B)
                            .InXref(U).AltPin(UBound(.InXref(U).AltPin)).AltPin = WTF.Aray(B + 1)
                            ReDim Preserve .InXref(U).AltPin(UBound(.InXref(U).AltPin) + 1)
                            B += 1
                        Next B
                    End If
                    ' Starting two past the marker reads the pin-name pairs; in the example above
                    ' B runs from 10 and stores (2, B). For a line of six or more fields without a
                    ' marker, B ends at or past A and this loop does nothing.
                    For B = B + 2 To A - 1
                        .InXref(U).AltPinName(UBound(.InXref(U).AltPinName)).Pin = WTF.Aray(B)
                        .InXref(U).AltPinName(UBound(.InXref(U).AltPinName)).AltPin = WTF.Aray(B + 1)
                        ReDim Preserve .InXref(U).AltPinName(UBound(.InXref(U).AltPinName) + 1)
                        B += 1
                    Next B
                    ' This opens a new empty slot with empty pin arrays for the next line.
                    ReDim Preserve DBA.InXref(UBound(DBA.InXref) + 1)
                    ReDim Preserve DBA.InXref(UBound(DBA.InXref)).AltPin(0)
                    ReDim Preserve DBA.InXref(UBound(DBA.InXref)).AltPinName(0)
                End With
            Else
                With DBA
                    Dim U As Integer = UBound(.OutXref)
                    .OutXref(U).CompType = WTF.Aray(0)
                    .OutXref(U).Part = WTF.Aray(1)
                    .OutXref(U).Package = WTF.Aray(2)
                    .OutXref(U).Library = WTF.Aray(3)
                    .OutXref(U).Value = WTF.Aray(4)
                    .OutXref(U).XRefID = WTF.Aray(5)
                    ' Uses the same pair parsing as the in branch, writing into OutXref.
                    If A > 5 Then
                        For B = 6 To A - 1
                            If WTF.Aray(B) = "<" And WTF.Aray(B + 1) = ">" Then Exit For
                            .OutXref(U).AltPin(UBound(.OutXref(U).AltPin)).Pin = WTF.Aray(B)
                            .OutXref(U).AltPin(UBound(.OutXref(U).AltPin)).AltPin = WTF.Aray(B + 1)
                            ReDim Preserve .OutXref(U).AltPin(UBound(.OutXref(U).AltPin) + 1)
                            B += 1
                        Next B
                    End If
                    ' As for the In Xref: the pin-name pairs after the "<|>" marker.
                    For B = B + 2 To A - 1
                        .OutXref(U).AltPinName(UBound(.OutXref(U).AltPinName)).Pin = WTF.Aray(B)
                        .OutXref(U).AltPinName(UBound(.OutXref(U).AltPinName)).AltPin = WTF.Aray(B + 1)
                        ReDim Preserve .OutXref(U).AltPinName(UBound(.OutXref(U).AltPinName) + 1)
                        B += 1
                    Next B
                    ReDim Preserve DBA.OutXref(UBound(DBA.OutXref) + 1)
                    ReDim Preserve DBA.OutXref(UBound(DBA.OutXref)).AltPin(0)
                    ReDim Preserve DBA.OutXref(UBound(DBA.OutXref)).AltPinName(0)
                End With
            End If
        Loop

        Sr.Close()
        Sr.Dispose()
        Return True
    End Function

    ''' <summary>
    ''' Sets Part, Package and Library on OutXrefParts entries whose XRefID matches EDWinPart.
    ''' CompType must also match unless DCTO is set, and Value unless DEPO is set, all compared
    ''' without case. With neither flag set it stops at the first match and returns True. With
    ''' either flag set every match is updated and the result is False. False is also returned when
    ''' nothing matched.
    ''' </summary>
    Public Function UpdateXrefPart(ByRef CompType As String, ByVal Part As String, ByVal Package As String, ByVal Library As String, ByVal Value As String, ByVal EDWinPart As String) As Boolean
        Dim A As Integer
        For A = 0 To UBound(DBA.OutXrefParts) - 1
            With DBA.OutXrefParts(A)
                If UCase(.CompType) <> UCase(CompType) And Not DBA.DCTO Then Continue For
                If UCase(.Value) <> UCase(Value) And Not DBA.DEPO Then Continue For
                If UCase(.XRefID) <> UCase(EDWinPart) Then Continue For
                .Part = Part
                .Package = Package
                .Library = Library
                If Not DBA.DEPO And Not DBA.DCTO Then Return True
            End With
        Next A
        Return False
    End Function

    ''' <summary>
    ''' Records a mapping in the in table (InXR True) or the out table, either updating a matching
    ''' entry or appending a new one, and sets that table's change flag. When DCTI/DEPI (in) or
    ''' DCTO/DEPO (out) is set, CompType or Value is stored as "*", and only "*" entries match on
    ''' that field. Returns False only when an in-table entry was updated or GenMode is empty;
    ''' appends and out-table updates return True.
    ''' </summary>
    Public Function UpdateXref(ByRef CompType As String, ByVal Part As String, ByVal Package As String, ByVal Library As String, ByVal Value As String, ByVal EDWinPart As String, ByVal InXR As Boolean, ByVal All As Boolean) As Boolean
        'Do not record duplicate matches
        Dim A As Integer

        ' The in table matches on CompType and Value, and with All also on Part, Package and
        ' Library; a match has its XRefID replaced by EDWinPart. Example: with DEPI set, an entry
        ' (RES, *) matches a call with Value "10k".
        If InXR Then
            For A = 0 To UBound(DBA.InXref) - 1
                With DBA
                    If DBA.DCTI And .InXref(A).CompType <> "*" Then Continue For
                    If Not DBA.DCTI And UCase(.InXref(A).CompType) <> UCase(CompType) Then Continue For
                    If DBA.DEPI And .InXref(A).Value <> "*" Then Continue For
                    If Not DBA.DEPI And UCase(.InXref(A).Value) <> UCase(Value) Then Continue For
                    If All Then
                        If UCase(.InXref(A).Part) <> UCase(Part) Then Continue For
                        If UCase(.InXref(A).Package) <> UCase(Package) Then Continue For
                        If UCase(.InXref(A).Library) <> UCase(Library) Then Continue For
                    End If
                    If DBA.DEPI Then .InXref(A).Value = "*"
                    If DBA.DCTI Then .InXref(A).CompType = "*"
                    .InXref(A).XRefID = EDWinPart
                    InXrefChanged = True
                    Return False
                End With
            Next A
            ' With no match, the trailing slot is filled and a new one is opened with empty pin
            ' arrays.
            With DBA
                Dim U As Integer = UBound(.InXref)
                .InXref(U).CompType = CompType
                .InXref(U).Value = Value
                .InXref(U).XRefID = EDWinPart
                .InXref(U).Part = Part
                .InXref(U).Package = Package
                .InXref(U).Library = Library
                If DBA.DEPI Then .InXref(U).Value = "*"
                If DBA.DCTI Then .InXref(U).CompType = "*"
                ReDim Preserve DBA.InXref(UBound(DBA.InXref) + 1)
                ReDim Preserve DBA.InXref(UBound(DBA.InXref)).AltPin(0)
                ReDim Preserve DBA.InXref(UBound(DBA.InXref)).AltPinName(0)
                InXrefChanged = True
            End With
        Else
            ' The out table is tied to GenMode; without one, nothing is recorded.
            If GenMode = "" Then Return False
            ' The XRefID must also match here, so each EDWinPart keeps its own out entry per
            ' CompType and Value.
            For A = 0 To UBound(DBA.OutXref) - 1
                With DBA
                    If DBA.DCTO And .OutXref(A).CompType <> "*" Then Continue For
                    If Not DBA.DCTO And UCase(.OutXref(A).CompType) <> UCase(CompType) Then Continue For
                    If DBA.DEPO And .OutXref(A).Value <> "*" Then Continue For
                    If Not DBA.DEPO And UCase(.OutXref(A).Value) <> UCase(Value) Then Continue For
                    If UCase(.OutXref(A).XRefID) <> UCase(EDWinPart) Then Continue For
                    If DBA.DEPO Then .OutXref(A).Value = "*"
                    If DBA.DCTO Then .OutXref(A).CompType = "*"
                    ' With All, the part details are stored and the change flag is set; otherwise
                    ' they are blanked, and this path does not set OutXrefChanged.
                    If All Then
                        .OutXref(A).Part = Part
                        .OutXref(A).Package = Package
                        .OutXref(A).Library = Library
                        OutXrefChanged = True
                    Else
                        .OutXref(A).Package = ""
                        .OutXref(A).Part = ""
                        .OutXref(A).Library = ""
                    End If
                    Return True
                End With
            Next A

            ' The append uses the same All rule for the part details, with the wildcards applied
            ' as above.
            With DBA
                Dim U As Integer = UBound(.OutXref)
                .OutXref(U).XRefID = EDWinPart
                .OutXref(U).CompType = CompType
                .OutXref(U).Value = Value
                If DBA.DEPO Then .OutXref(U).Value = "*"
                If DBA.DCTO Then .OutXref(U).CompType = "*"
                If All Then
                    .OutXref(U).Part = Part
                    .OutXref(U).Package = Package
                    .OutXref(U).Library = Library
                Else
                    .OutXref(U).Part = ""
                    .OutXref(U).Package = ""
                    .OutXref(U).Library = ""
                End If
                ReDim Preserve DBA.OutXref(UBound(DBA.OutXref) + 1)
                ReDim Preserve DBA.OutXref(UBound(DBA.OutXref)).AltPin(0)
                ReDim Preserve DBA.OutXref(UBound(DBA.OutXref)).AltPinName(0)
                OutXrefChanged = True
            End With
        End If
        Return True
    End Function

#End Region

#Region " Database Routins "

    ''' <summary>
    ''' Resets compare list CNets1 when N is 1, and CNets2 for any other N, to a single blank slot.
    ''' </summary>
    Public Sub ClearCompareDB(ByVal N As Integer)
        If N = 1 Then
            ReDim DBA.CNets1(0)
            With DBA.CNets1(0)
                .Net = ""
                .Component = ""
                .Pin = ""
                .AltPin = ""
                .PinName = ""
                .AltPinName = ""
            End With
        Else
            ReDim DBA.CNets2(0)
            With DBA.CNets2(0)
                .Net = ""
                .Component = ""
                .Pin = ""
                .AltPin = ""
                .PinName = ""
                .AltPinName = ""
            End With
        End If
    End Sub

    ''' <summary>
    ''' Empties the part, net, xref and sorted lists to one blank slot each, then clears the sort
    ''' flags and project paths. The xref change flags and LastProject are not touched.
    ''' </summary>
    Public Function ClearDB() As Boolean
        ReDim DBA.SortedNets(0)
        ReDim DBA.SortedParts(0)
        _Sort.NetCompSort = False
        _Sort.Sorted = False

        ReDim DBA.Parts(0)
        With DBA.Parts(0)
            .CompType = ""
            .Part = ""
            .Package = ""
            .Value = ""
            .Library = ""
            .XRefID = ""
        End With
        ' Xref slots also get empty AltPin and AltPinName arrays, because SaveXref calls UBound on
        ' them, which needs an allocated array.
        ReDim DBA.InXref(0)
        ReDim DBA.InXref(0).AltPin(0)
        ReDim DBA.InXref(0).AltPinName(0)
        With DBA.InXref(0)
            .CompType = ""
            .Part = ""
            .Package = ""
            .Value = ""
            .Library = ""
            .XRefID = ""
        End With

        ReDim DBA.OutXref(0)
        ReDim DBA.OutXref(0).AltPin(0)
        ReDim DBA.OutXref(0).AltPinName(0)
        With DBA.OutXref(0)
            .CompType = ""
            .Part = ""
            .Package = ""
            .Value = ""
            .Library = ""
            .XRefID = ""
        End With

        ReDim DBA.Nets(0)
        With DBA.Nets(0)
            .Net = ""
            .Component = ""
            .Pin = ""
            .AltPin = ""
            .PinName = ""
            .AltPinName = ""
        End With

        ReDim DBA.Nets1(0)
        With DBA.Nets1(0)
            .Net = ""
            .Component = ""
            .Pin = ""
            .AltPin = ""
            .PinName = ""
            .AltPinName = ""
        End With

        ReDim DBA.Nets2(0)
        With DBA.Nets2(0)
            .Net = ""
            .Component = ""
            .Pin = ""
            .AltPin = ""
            .PinName = ""
            .AltPinName = ""
        End With
        ProjectPath = ""
        ProjectName = ""
        InputWireListPath = ""
        InputPartListPath = ""
        OutputWireListPath = ""
        OutputPartListPath = ""
    End Function

    ''' <summary>
    ''' Writes the project file as a block of Key=Value lines and a blank line, then the setting,
    ''' part and net sections. Each section is closed by a blank line, where LoadProject's section
    ''' readers stop. Order matters on load: the InputWireListPath and InputPartListPath lines
    ''' reopen the lists before the sections overlay saved values. It also records filn as
    ''' LastProject and passes it to _Main.UpdateFileList.
    ''' </summary>
    Public Function SaveProject(ByVal filn As String) As Boolean
        Dim S As String = ""
        LastProject = filn
        Dim tw As New IO.StreamWriter(filn)
        tw.WriteLine("Project=" & filn)
        tw.WriteLine("ProjectPath=" & ProjectPath)
        tw.WriteLine("ProjectName=" & ProjectName)
        tw.WriteLine("InMode=" & InMode)
        tw.WriteLine("GenMode=" & GenMode)
        tw.WriteLine("SubGenMode=" & DBA.SubOutFileFormat)
        tw.WriteLine("InputWireListPath=" & InputWireListPath)
        tw.WriteLine("InputPartListPath=" & InputPartListPath)
        S = ""
        tw.WriteLine(S)
        SaveOptionSection(tw)
        SavePartSection(tw)
        SaveNetSection(tw)
        tw.Close()
        tw.Dispose()
        _Main.UpdateFileList(filn)
    End Function

    ''' <summary>
    ''' Writes each option flag as NAME=value, with the value concatenated in its string form; the
    ''' one-argument LoadSettingSection reads these back by name.
    ''' </summary>
    Public Sub SaveOptionSection(ByVal obw As IO.StreamWriter)
        Dim S As String = ""
        S = "[SettingSection]"
        obw.WriteLine(S)

        S = "DAR=" & DBA.DAR
        obw.WriteLine(S)
        S = "DAS=" & DBA.DAS
        obw.WriteLine(S)
        S = "DTT=" & DBA.DTT
        obw.WriteLine(S)
        S = "DLL=" & DBA.DLL
        obw.WriteLine(S)
        S = "DEPI=" & DBA.DEPI
        obw.WriteLine(S)
        S = "DCTI=" & DBA.DCTI
        obw.WriteLine(S)
        S = "DEPO=" & DBA.DEPO
        obw.WriteLine(S)
        S = "DCTO=" & DBA.DCTO
        obw.WriteLine(S)
        S = "DDEN=" & DBA.DDEN
        obw.WriteLine(S)
        S = "DDDE=" & DBA.DDDE
        obw.WriteLine(S)
        S = "DRUP=" & DBA.DRUP
        obw.WriteLine(S)
        S = ""
        obw.WriteLine(S)
    End Sub

    ''' <summary>
    ''' Writes one line per net node as Net|Component|Pin|AltPin. On load the first three fields
    ''' locate the node and only AltPin is restored.
    ''' </summary>
    Public Sub SaveNetSection(ByVal obw As IO.StreamWriter)
        Dim S As String = ""
        S = "[NetSection]"
        obw.WriteLine(S)
        For A As Integer = 0 To UBound(DBA.Nets) - 1
            With DBA
                S = .Nets(A).Net & "|"
                S &= .Nets(A).Component & "|"
                S &= .Nets(A).Pin & "|"
                S &= .Nets(A).AltPin
                obw.WriteLine(S)
            End With
        Next A
        S = ""
        obw.WriteLine(S)
    End Sub

    ''' <summary>
    ''' Writes one line per part as Component|CompType|Part|Package|Library|Value|XRefID, which are
    ''' indexes 0 to 6 after splitting on load. Parts are matched back by Component.
    ''' </summary>
    Public Sub SavePartSection(ByVal obw As IO.StreamWriter)
        Dim S As String = ""

        S = "[PartSection]"
        obw.WriteLine(S)
        For A As Integer = 0 To UBound(DBA.Parts) - 1
            With DBA
                S = .Parts(A).Component & "|"
                S &= .Parts(A).CompType & "|"
                S &= .Parts(A).Part & "|"
                S &= .Parts(A).Package & "|"
                S &= .Parts(A).Library & "|"
                S &= .Parts(A).Value & "|"
                S &= .Parts(A).XRefID
                obw.WriteLine(S)
            End With
        Next A
        S = ""
        obw.WriteLine(S)
    End Sub

    ''' <summary>
    ''' Writes a standalone database file with the same base name as filn and the extension .WLDB in
    ''' the same folder; for example, board.net gives board.WLDB. An existing file is overwritten
    ''' only after a Yes answer, and No returns False. The file holds two header lines, a settings
    ''' section with only DEPI and DCTI, then part and net sections in the project file's field
    ''' order.
    ''' </summary>
    Public Function SaveDatabase(ByVal filn As String) As Boolean
        Dim F As String = IO.Path.GetFileNameWithoutExtension(filn)
        Dim D As String = IO.Path.GetDirectoryName(filn)
        Dim pt As String = D & "\" & F & ".WLDB"
        Dim s As String = ""
        Dim V As Boolean = True
        If IO.File.Exists(pt) Then
            Dim msg As String = "File " & IO.Path.GetFileName(pt) & " Exists" & vbCrLf & "Do you want to overwrite it?"
            Dim tl As String = "Save Database"
            Dim sty As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
            Dim res As MsgBoxResult = MsgBox(msg, sty, tl)
            If res = MsgBoxResult.No Then
                V = False
                Return V
            End If
        End If
        Dim sw As New IO.StreamWriter(pt)

        s = "Database for: " & IO.Path.GetFileName(filn)
        sw.WriteLine(s)
        ' Format "G" gives the general date and time pattern of the current culture.
        s = "Created: " & Format(Now, "G")
        sw.WriteLine(s)
        s = ""
        sw.WriteLine(s)

        s = "[SettingSection]"
        sw.WriteLine(s)
        s = "DEPI=" & DBA.DEPI
        sw.WriteLine(s)
        s = "DCTI=" & DBA.DCTI
        sw.WriteLine(s)
        s = ""
        sw.WriteLine(s)

        s = "[PartSection]"
        sw.WriteLine(s)
        For A As Integer = 0 To UBound(DBA.Parts) - 1
            With DBA
                s = .Parts(A).Component & "|"
                s &= .Parts(A).CompType & "|"
                s &= .Parts(A).Part & "|"
                s &= .Parts(A).Package & "|"
                s &= .Parts(A).Library & "|"
                s &= .Parts(A).Value & "|"
                s &= .Parts(A).XRefID
                sw.WriteLine(s)
            End With
        Next A
        s = ""
        sw.WriteLine(s)

        s = "[NetSection]"
        sw.WriteLine(s)
        For A As Integer = 0 To UBound(DBA.Nets) - 1
            With DBA
                s = .Nets(A).Net & "|"
                s &= .Nets(A).Component & "|"
                s &= .Nets(A).Pin & "|"
                s &= .Nets(A).AltPin
                sw.WriteLine(s)
            End With
        Next A

        sw.Close()
        sw.Dispose()
        Return V
    End Function

    ''' <summary>
    ''' Reads a file written by SaveDatabase back into the loaded parts and nets. Lines are
    ''' uppercased before the header tests, and the header lines and other unrecognised text are
    ''' ignored. A missing file shows an error box and returns False; otherwise the result is True.
    ''' </summary>
    Public Function LoadDatabase(ByVal filn As String) As Boolean
        Dim s As String = ""
        Dim V As Boolean = True
        If Not IO.File.Exists(filn) Then
            Dim msg As String = "File " & IO.Path.GetFileName(filn) & " Not found."
            Dim tl As String = "File Error"
            Dim sty As MsgBoxStyle = MsgBoxStyle.Critical
            MsgBox(msg, sty, tl)
            V = False
            Return V
        End If
        Dim sr As New IO.StreamReader(filn)
        Do Until sr.Peek = -1
            s = UCase(sr.ReadLine)
            If s = "" Then
            Else
                ' These are separate Ifs, not ElseIf. LoadPartSection returns with s set by
                ' reference to the "[NetSection]" header it consumed, still unconverted. The third
                ' test uppercases s again and so starts the net section in the same pass.
                If s = "[SETTINGSECTION]" Then LoadSettingSection(sr, s)
                If s = "[PARTSECTION]" Then LoadPartSection(sr, s)
                If UCase(s) = "[NETSECTION]" Then LoadNetSection(sr, s)
            End If
        Loop
        sr.Close()
        Return V
    End Function

    ''' <summary>
    ''' Reads uppercased NAME=value lines until a blank line and applies only DEPI and DCTI; other
    ''' names are ignored.
    ''' </summary>
    Private Sub LoadSettingSection(ByVal obr As IO.StreamReader, ByRef tl As String)
        Do Until obr.Peek = -1
            tl = UCase(obr.ReadLine)
            If tl = "" Then Exit Sub
            WTF.SplitString(tl, "=")
            If WTF.Aray(0) = "DEPI" Then DBA.DEPI = WTF.Aray(1)
            If WTF.Aray(0) = "DCTI" Then DBA.DCTI = WTF.Aray(1)
            If tl = "PARTSECTION" Then Exit Sub
            If tl = "NETSECTION" Then Exit Sub
        Loop
    End Sub

    ''' <summary>
    ''' Overlays saved fields onto the loaded parts, matching field 0 against Component with case
    ''' counted, while CompType (field 1) is kept. With no parts loaded it returns at once, and the
    ''' outer loop passes over the section's lines. Blank lines are skipped. The loop ends at the
    ''' net header and hands it back through tl.
    ''' </summary>
    Private Sub LoadPartSection(ByVal obr As IO.StreamReader, ByRef tl As String)
        If UBound(DBA.Parts) = 0 Then Exit Sub
        Do Until obr.Peek = -1
            tl = obr.ReadLine
            If tl = "" Then Continue Do
            If UCase(tl) = "[NETSECTION]" Then Exit Sub
            WTF.SplitString(tl, "|")
            ' The loop runs through UBound, so the trailing empty slot is also compared; only the
            ' first matching part is updated.
            For A As Integer = 0 To UBound(DBA.Parts)
                If DBA.Parts(A).Component = WTF.Aray(0) Then
                    DBA.Parts(A).Part = WTF.Aray(2)
                    DBA.Parts(A).Package = WTF.Aray(3)
                    DBA.Parts(A).Library = WTF.Aray(4)
                    DBA.Parts(A).Value = WTF.Aray(5)
                    DBA.Parts(A).XRefID = WTF.Aray(6)
                    Exit For
                Else
                    Continue For
                End If
            Next
        Loop
    End Sub

    ''' <summary>
    ''' Reads to the end of the file and restores AltPin on the first node whose Net, Component and
    ''' Pin equal fields 0 to 2 exactly. Does nothing when no nets are loaded.
    ''' </summary>
    Private Sub LoadNetSection(ByVal obr As IO.StreamReader, ByRef tl As String)
        If UBound(DBA.Nets) = 0 Then Exit Sub
        Do Until obr.Peek = -1
            tl = obr.ReadLine
            If tl = "" Then Continue Do
            WTF.SplitString(tl, "|")
            For A As Integer = 0 To UBound(DBA.Nets)
                If DBA.Nets(A).Net = WTF.Aray(0) And DBA.Nets(A).Component = WTF.Aray(1) And DBA.Nets(A).Pin = WTF.Aray(2) Then
                    DBA.Nets(A).AltPin = WTF.Aray(3)
                    Exit For
                Else
                    Continue For
                End If
            Next
        Loop
    End Sub

    ''' <summary>
    ''' Opens a project written by SaveProject and acts on each Key=Value line as it is read. InMode
    ''' updates tab headings and loads the in xref, and GenMode loads the out xref. The two input
    ''' paths open the wire list and the part list. These lines come before the section headers in
    ''' the file, so the section readers then find the nets and parts they overlay. Keys are
    ''' compared without case, and lines of a single space or starting with "*" are ignored. A
    ''' missing file returns at once with nothing changed.
    ''' </summary>
    Public Function LoadProject(ByVal filn As String) As Boolean
        Dim s As String = ""
        Dim S1 As String
        If Not IO.File.Exists(filn) Then
            Return False
        End If
        _Main.Cursor = Cursors.WaitCursor
        Dim sr As New IO.StreamReader(filn)

        Do Until sr.Peek = -1
            s = sr.ReadLine
            If s = " " Then
            ElseIf WTF.LeftStr(s, 1) = "*" Then
            Else
                WTF.SplitString(s, "=")
                S1 = UCase(WTF.Aray(0))
                If S1 = UCase("Project") Then
                    LastProject = WTF.Aray(1)
                ElseIf S1 = UCase("ProjectPath") Then
                    ProjectPath = WTF.Aray(1)
                ElseIf S1 = UCase("ProjectName") Then
                    ProjectName = WTF.Aray(1)
                ElseIf S1 = UCase("InMode") Then
                    InMode = WTF.Aray(1)
                    UpdateTabHeadings()
                    LoadXref(InMode, True)
                ElseIf S1 = UCase("GenMode") Then
                    GenMode = WTF.Aray(1)
                    LoadXref(GenMode, False)
                ElseIf S1 = UCase("SubGenMode") Then
                    DBA.SubOutFileFormat = WTF.Aray(1)
                ElseIf S1 = UCase("InputWireListPath") Then
                    InputWireListPath = WTF.Aray(1)
                    If InputWireListPath <> "" Then
                        _Main.OpenWireList(InputWireListPath, True, False)
                    End If
                ElseIf S1 = UCase("InputPartListPath") Then
                    InputPartListPath = WTF.Aray(1)
                    If InputPartListPath <> "" Then
                        OpenPartList(InputPartListPath, True)
                    End If
                ElseIf S1 = "[SETTINGSECTION]" Then
                    LoadSettingSection(sr)
                    _Main.UpdateOptions()
                ElseIf S1 = "[PARTSECTION]" Then
                    LoadPartSection(sr)
                ElseIf S1 = "[NETSECTION]" Then
                    LoadNetSection(sr)
                End If
            End If
        Loop
        sr.Close()

        ' ProjectLoading is True only while OpenEnd runs.
        ProjectLoading = True
        _Main.OpenEnd()
        ProjectLoading = False
        ProjectLoaded = True
        _Main.Cursor = Cursors.Default
    End Function

    ''' <summary>
    ''' Restores AltPin from Net|Component|Pin|AltPin lines until a blank line, updating every node
    ''' whose first three fields match exactly, not just the first. With fewer than three fields,
    ''' WTF.RedimIt is called with 3 before index 3 is read.
    ''' </summary>
    Private Sub LoadNetSection(ByVal obr As IO.StreamReader)
        Dim s As String = ""
        Dim Cnt As Integer = 0
        Do Until obr.Peek = -1
            s = obr.ReadLine
            If s = "" Then Exit Sub

            Cnt = WTF.SplitString(s, "|")
            If Cnt < 3 Then WTF.RedimIt(WTF.Aray, 3)
            For A As Integer = 0 To UBound(DBA.Nets) - 1
                With DBA
                    If .Nets(A).Net = WTF.Aray(0) And .Nets(A).Component = WTF.Aray(1) And .Nets(A).Pin = WTF.Aray(2) Then
                        .Nets(A).AltPin = WTF.Aray(3)
                    Else
                        Continue For
                    End If
                End With
            Next A
        Loop
    End Sub

    ''' <summary>
    ''' Overlays Component|CompType|Part|Package|Library|Value|XRefID lines onto every part whose
    ''' Component matches field 0, with case counted, including CompType. It stops at the blank line
    ''' that closes the section. Lines with fewer than six fields first go through WTF.RedimIt with
    ''' 6 before index 6 is read.
    ''' </summary>
    Private Sub LoadPartSection(ByVal obr As IO.StreamReader)
        Dim S As String = ""
        Dim Cnt As Integer = 0
        Do Until obr.Peek = -1
            S = obr.ReadLine
            If S = "" Then Exit Sub
            Cnt = WTF.SplitString(S, "|")
            If Cnt < 6 Then WTF.RedimIt(WTF.Aray, 6)

            For A As Integer = 0 To UBound(DBA.Parts) - 1
                With DBA
                    If .Parts(A).Component = WTF.Aray(0) Then
                        .Parts(A).CompType = WTF.Aray(1)
                        .Parts(A).Part = WTF.Aray(2)
                        .Parts(A).Package = WTF.Aray(3)
                        .Parts(A).Library = WTF.Aray(4)
                        .Parts(A).Value = WTF.Aray(5)
                        .Parts(A).XRefID = WTF.Aray(6)
                    Else
                        Continue For
                    End If
                End With
            Next A
        Loop
    End Sub

    ''' <summary>
    ''' Applies NAME=value lines to the option flags until a blank line. Names are compared without
    ''' case, each value is assigned as read, and unknown names are ignored.
    ''' </summary>
    Private Sub LoadSettingSection(ByVal obr As IO.StreamReader)
        Dim S As String = ""
        Do Until obr.Peek = -1
            S = obr.ReadLine
            If S = "" Then Exit Sub
            Dim s1 As String = ""
            WTF.SplitString(S, "=")
            s1 = UCase(WTF.Aray(0))
            With DBA
                If s1 = "DAR" Then
                    .DAR = WTF.Aray(1)
                ElseIf s1 = "DAS" Then
                    .DAS = WTF.Aray(1)
                ElseIf s1 = "DTT" Then
                    .DTT = WTF.Aray(1)
                ElseIf s1 = "DLL" Then
                    .DLL = WTF.Aray(1)
                ElseIf s1 = "DEPI" Then
                    .DEPI = WTF.Aray(1)
                ElseIf s1 = "DCTI" Then
                    .DCTI = WTF.Aray(1)
                ElseIf s1 = "DEPO" Then
                    .DEPO = WTF.Aray(1)
                ElseIf s1 = "DCTO" Then
                    .DCTO = WTF.Aray(1)
                ElseIf s1 = "DDEN" Then
                    .DDEN = WTF.Aray(1)
                ElseIf s1 = "DDDE" Then
                    .DDDE = WTF.Aray(1)
                ElseIf s1 = "DRUP" Then
                    .DRUP = WTF.Aray(1)
                End If
            End With
        Loop
    End Sub

    ''' <summary>
    ''' Rebuilds the display statistics from DBA.Nets and DBA.Parts. Nets are counted by runs of
    ''' equal names, so nodes of one net must be adjacent: nodes N1, N1, N2 give N1 = 2 and N2 = 1,
    ''' while N1, N2, N1 record N1 twice. Component types are tallied by exact, case-counted
    ''' CompType. The longest net name and the longest type name are kept for column widths.
    ''' </summary>
    Public Sub GetStats()
        Dim PinVal As String = ""
        Dim Match As Boolean
        Dim Sn As String = ""
        Dim Stp As Integer

        ReDim TotalNets(0)
        TotalNodes = UBound(DBA.Nets)
        ReDim TotalParts(0)
        TotalTypeLen = 0
        TotalNetsLen = 0
        TotalAltPads = 0
        TotalAltPadsAssigned = 0
        TotalEmptyNets = 0
        TotalSingleNodeNets = 0
        TotalPartsRemoved = 0
        PinVal = ""
        Match = False

        'Count Nets
        For Z As Integer = 0 To UBound(DBA.Nets) - 1
            With DBA
                ' A node that IsEmptyNet reports as empty is left out of the alternate-pad counts;
                ' otherwise a non-numeric pin counts as an alternate pad, and a non-empty AltPin
                ' counts as assigned.
                PinVal = .GetPin(Z, .Nets)
                If .IsEmptyNet(.Nets(Z).Component, PinVal, Z, .Nets) Then
                    Match = True
                Else
                    If Not IsNumeric(.Nets(Z).Pin) Then TotalAltPads += 1
                    If Not .Nets(Z).AltPin = "" Then TotalAltPadsAssigned += 1
                    Match = False
                End If
                ' A new name opens a TotalNets entry whose count starts at 0 if its first node is
                ' empty and 1 otherwise; each later node of the run adds 1, whether or not it is
                ' empty.
                If Not .Nets(Z).Net = Sn Then
                    Sn = .Nets(Z).Net
                    If Len(.Nets(Z).Net) > TotalNetsLen Then TotalNetsLen = Len(DBA.Nets(Z).Net)
                    TotalNets(UBound(TotalNets)).Net = .Nets(Z).Net
                    If Match Then
                        TotalNets(UBound(TotalNets)).Count = 0
                    Else
                        TotalNets(UBound(TotalNets)).Count = 1
                    End If
                    ReDim Preserve TotalNets(UBound(TotalNets) + 1)
                Else
                    ' Sn starts as "", so a leading node with an empty net name opens no entry;
                    ' this guard keeps the index from reaching -1 in that case.
                    If UBound(TotalNets) > 0 Then
                        TotalNets(UBound(TotalNets) - 1).Count += 1
                    End If
                End If
            End With
        Next Z

        ' PartsNotUsed follows the trailing-slot convention, so its UBound is its entry count.
        TotalPartsRemoved = UBound(DBA.PartsNotUsed)

        For Z As Integer = 0 To UBound(TotalNets) - 1
            ' Example: a net whose only node is empty has count 0 and counts as empty, while a net
            ' with one live node counts as single-node.
            If TotalNets(Z).Count = 0 Then TotalEmptyNets += 1
            If TotalNets(Z).Count = 1 Then TotalSingleNodeNets += 1
        Next Z

        'Count Parts
        For Z As Integer = 0 To UBound(DBA.Parts) - 1
            With DBA
                If Len(.Parts(Z).CompType) > TotalTypeLen Then TotalTypeLen = Len(.Parts(Z).CompType)
                ' A linear search runs over the types seen so far; a hit increments that type's
                ' count, and GoTo NextZ skips the append below.
                For a As Integer = 0 To UBound(TotalParts) - 1
                    If .Parts(Z).CompType = TotalParts(a).Type Then
                        TotalParts(a).Count += 1
                        GoTo NextZ
                    End If
                Next a
                Stp = UBound(TotalParts)
                TotalParts(Stp).Type = DBA.Parts(Z).CompType
                TotalParts(Stp).Count = 1
                ReDim Preserve TotalParts(UBound(TotalParts) + 1)
            End With
NextZ:
        Next Z
    End Sub

    ''' <summary>
    ''' Calls _Main.ExtractComponents when no parts are loaded, and fails with a NetErrors message
    ''' when the net list is empty. An empty part list alone does not make it fail.
    ''' </summary>
    Public Function ChkPrtsNets() As Boolean
        Dim RV As Boolean = True
        If UBound(DBA.Parts) = 0 Then _Main.ExtractComponents()
        If UBound(DBA.Nets) = 0 Then
            NetErrors = "WL ! Empty Net List  [NET] - Load Aborted" & vbCrLf
            RV = False
        End If
        Return RV
    End Function

#End Region

End Module
