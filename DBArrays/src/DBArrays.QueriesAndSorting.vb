' Lookup, measurement and sorting helpers over the class's shared record arrays: Nets, Parts,
' PinList, NetLog, DefValues, CompPosition and AltPins. Each array keeps one empty slot at its
' end, so loops stop at UBound - 1, and appends write at UBound and then ReDim Preserve one more
' slot. The sort routines load records into a DataTable, add padded key columns so component and
' pin numbers order numerically, and let a DataView sort them by the caller's expression. They
' then rebuild SortedParts, SortedNets or SortedAltPins, each with its own empty trailing slot.
' RegroupNets rewrites Nets in place, and GetBoardVertex derives a rectangular outline from
' CompPosition.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Text.RegularExpressions

Partial Public Class DBArrays

  ''' <summary>
  ''' Returns the pin text used for sorting: AltPin when set, otherwise Pin, cut at the first colon.
  ''' For example, AltPin "AP13:D" gives "AP13". Only the AltPin path can lose its colon suffix,
  ''' because Pin is used as it stands.
  ''' </summary>
  Public Function GetPin(ByVal X As Integer, ByVal ARA() As Net) As String

    Dim PinString As String
    Dim whereat As Integer

    If ARA(X).AltPin <> "" Then PinString = ARA(X).AltPin Else PinString = ARA(X).Pin
    'Possible to have a colon suffix - eg. AP13:D
    whereat = InStr(PinString, ":")
    ' Mid keeps the characters before the colon. An AltPin such as ":D" becomes empty here and
    ' falls back to Pin on the next line.
    If whereat > 0 Then PinString = Mid(PinString, 1, whereat - 1)
    If PinString = "" Then PinString = ARA(X).Pin
    Return PinString

  End Function

  ''' <summary>
  ''' Counts how many consecutive rows from Start belong to one net. It reads ARA(Start + 1), so
  ''' Start must be below UBound(ARA). For example, rows 5 to 7 on "GND" and row 8 on "VCC" with
  ''' Start = 5 return 3.
  ''' </summary>
  Public Function GetNodeCount(ByVal Start As Integer, ByVal net As String, ByRef ARA() As Net) As Integer

    Dim Counter As Integer = 0
    Dim MyIndex As Integer = 0

    ' A lone row whose net differs from the next row counts as 0 if it is an empty placeholder (no
    ' pin and no component), otherwise as 1.
    If ARA(Start).Net <> ARA(Start + 1).Net Then
      If ARA(Start).Pin = "" And ARA(Start).Component = "" Then
        MyIndex = Start
      Else
        MyIndex = Start + 1
      End If
    Else
      ' If no differing net is found, the For leaves MyIndex at UBound(ARA), so the count runs up
      ' to the trailing slot.
      For MyIndex = Start To UBound(ARA) - 1
        If ARA(MyIndex).Net <> net Then
          Counter = MyIndex - Start
          If Counter < 0 Then Counter = 0
          Return Counter
        End If
      Next MyIndex
    End If

    Counter = MyIndex - Start
    If Counter < 0 Then Counter = 0
    Return Counter

  End Function

  ''' <summary>
  ''' Finds the longest text in each part field over all filled Parts slots, giving column widths.
  ''' All five results are reset to 0 first, so an empty array yields zeros.
  ''' </summary>
  Public Sub GetPartLengths(ByRef CL As Integer, ByRef PrtL As Integer, ByRef PkgL As Integer, _
    ByRef LibL As Integer, ByRef ValL As Integer)

    Dim Counter As Integer

    CL = 0
    PrtL = 0
    PkgL = 0
    LibL = 0
    ValL = 0

    For Counter = 0 To UBound(Parts) - 1
      If Len(Parts(Counter).Component) > CL Then CL = Len(Parts(Counter).Component)
      If Len(Parts(Counter).Part) > PrtL Then PrtL = Len(Parts(Counter).Part)
      If Len(Parts(Counter).Package) > PkgL Then PkgL = Len(Parts(Counter).Package)
      If Len(Parts(Counter).Library) > LibL Then LibL = Len(Parts(Counter).Library)
      If Len(Parts(Counter).Value) > ValL Then ValL = Len(Parts(Counter).Value)
    Next Counter

  End Sub

  Public Sub GetNetLengths(ByRef NetL As Integer, ByRef CL As Integer, ByRef PinL As Integer)

    'Purpose: Get the longest lengths of the scanned netlist data

    Dim Counter As Integer

    NetL = 0
    CL = 0
    PinL = 0

    For Counter = 0 To UBound(Nets) - 1
      If Len(Nets(Counter).Net) > NetL Then NetL = Len(Nets(Counter).Net)
      If Len(Nets(Counter).Component) > CL Then CL = Len(Nets(Counter).Component)
      If Len(Nets(Counter).Pin) > PinL Then PinL = Len(Nets(Counter).Pin)
      ' Pin and AltPin share one width, so PinL fits whichever is longer.
      If Len(Nets(Counter).AltPin) > PinL Then PinL = Len(Nets(Counter).AltPin)
    Next Counter

  End Sub

  ''' <summary>
  ''' Reports whether ts contains any character of chars, and stores the offending character in
  ''' PunctuationErr. When DCFP is off, it returns False at once with PunctuationErr cleared. The
  ''' loop does not stop at a hit, so the last matching character in chars is kept. For example, ts
  ''' "A-B.C" with chars ".-" leaves "-".
  ''' </summary>
  Public Function HasPuncuation(ByVal ts As String, ByVal chars As String) As Boolean

    Dim Counter As Integer

    PunctuationErr = ""
    If Not DCFP Then Exit Function
    HasPuncuation = False
    For Counter = 0 To Len(chars) - 1
      If ts.Contains(chars(Counter)) Then
        PunctuationErr = chars(Counter)
        HasPuncuation = True
      End If
    Next Counter

  End Function

  ''' <summary>
  ''' Returns chars with every character that occurs in ts removed. For example, ts "R1.2" with
  ''' chars ".-_" returns "-_". An empty chars returns "".
  ''' </summary>
  Public Function NeedsPunctuation(ByVal ts As String, ByVal chars As String) As String

    'Purpose: remove all punctuation from the comps element as it fouls database ops

    Dim Counter As Integer
    Dim TmpChars As String = chars

    If chars = "" Then Return TmpChars

    For Counter = 0 To Len(chars) - 1
      If ts.Contains(chars(Counter)) Then
        TmpChars = TmpChars.Replace(chars(Counter), "")
      End If
    Next Counter
    Return TmpChars

  End Function

  ''' <summary>
  ''' Tallies occurrences of each net name in NetLog. NetLog must already hold at least its empty
  ''' trailing slot.
  ''' </summary>
  Public Sub LogNet(ByVal NetName As String, ByVal NetLine As String, ByVal NetLineNo As Integer)

    Dim MyIndex As Integer
    'Cumulate the count of the number of traces between two nodes.

    'Double entries sometimes occur... can't eliminate by checking at the netlist load or when the 
    'LogNEt is loaded as the strings themselves may be incorrect leading to double entires.
    For MyIndex = 0 To UBound(NetLog) - 1
      If NetLog(MyIndex).NetName = NetName Then
        With NetLog(MyIndex)
          ' A repeated name only raises Count. NetLine and NetLineNo keep the values from the
          ' first time the name was logged.
          .Count += 1
        End With
        Exit Sub
      End If
    Next MyIndex

    ' A new name fills the spare slot at UBound, then the array grows so a fresh empty slot stays
    ' at the end.
    MyIndex = UBound(NetLog)
    NetLog(MyIndex).NetName = NetName
    NetLog(MyIndex).Count = 1
    NetLog(MyIndex).NetLine = NetLine
    NetLog(MyIndex).NetLineNo = NetLineNo
    ReDim Preserve NetLog(UBound(NetLog) + 1)

  End Sub

  ''' <summary>
  ''' Returns the net of the first node whose component matches and whose Pin or AltPin equals Pin,
  ''' or "" if none matches. The comparison is case-sensitive.
  ''' </summary>
  Public Function GetNetName(ByVal Comp As String, ByVal Pin As String) As String

    'Purpose: return the netname of an node based on the componanet and pin name

    Dim MyIndex As Integer

    GetNetName = ""
    For MyIndex = 0 To UBound(Nets) - 1
      If Nets(MyIndex).Component = Comp And (Nets(MyIndex).Pin = Pin Or Nets(MyIndex).AltPin = Pin) Then
        GetNetName = Nets(MyIndex).Net
        Exit For
      End If
    Next MyIndex

  End Function

  ''' <summary>
  ''' Case-sensitive, first-match lookup of a pin name in PinList by component and pin, returning ""
  ''' when nothing matches.
  ''' </summary>
  Public Function GetPinName(ByVal c As String, ByVal Pin As String) As String

    'Purpose: Get the external pin name of passed node.
    Dim Mindex As Integer

    GetPinName = ""

    For Mindex = 0 To UBound(PinList) - 1
      If PinList(Mindex).Comp = c And PinList(Mindex).Pin = Pin Then
        GetPinName = PinList(Mindex).PinName
        Exit For
      End If
    Next Mindex

  End Function

  ''' <summary>
  ''' Sets the input flag (_IN True) or the output flag to HasPN. HasPinNamesChanged is reset on
  ''' every call and becomes True only when the chosen flag actually changes value.
  ''' </summary>
  Public Sub ChangeHasPinName(ByVal HasPN As Boolean, ByVal _IN As Boolean)

    HasPinNamesChanged = False

    If _IN Then
      If HasPinNamesIn = HasPN Then Exit Sub
      HasPinNamesChanged = True
      HasPinNamesIn = HasPN
    Else
      If HasPinNamesOut = HasPN Then Exit Sub
      HasPinNamesChanged = True
      HasPinNamesOut = HasPN
    End If

  End Sub

  Public Sub ChkNetPinNames()

    'Purpose: If pin names are sparse then set them with pin numbers

    Dim MyIndex As Integer

    For MyIndex = 0 To UBound(Nets) - 1
      ' Rows with no pin name take their pin number, so later code always has a name to show.
      If Nets(MyIndex).PinName = "" Then Nets(MyIndex).PinName = Nets(MyIndex).Pin
    Next MyIndex

  End Sub

  ''' <summary>
  ''' Matches on Pin only, unlike GetNetName, which also accepts AltPin.
  ''' </summary>
  Public Function NodeExists(ByVal Net As String, ByVal Comp As String, ByVal Pin As String) As Boolean

    Dim MyIndex As Integer
    For MyIndex = 0 To UBound(Nets) - 1
      If Nets(MyIndex).Net = Net And Nets(MyIndex).Component = Comp And Nets(MyIndex).Pin = Pin Then _
        Return True
    Next MyIndex
    Return False

  End Function

  ''' <summary>
  ''' By is a DataView sort expression. The whole word Comp is rewritten to the padded key column C,
  ''' so a component sort orders numerically.
  ''' </summary>
  Public Sub SortParts(ByVal By As String, ByVal Base As Boolean)

    Dim Tsort As String
    Dim t As DataTable = New DataTable("DB")
    Dim Comp As String = ""
    Dim Start As Integer = 0
    Dim DV As DataView
    Dim Drv As DataRowView
    Dim Index As Integer
    Dim MyIndex As Integer

    Tsort = ""
    By = Regex.Replace(By, "\bComp\b", "C")

    t.Columns.Add("Comp", GetType(String))
    t.Columns.Add("CompType", GetType(String))
    t.Columns.Add("Part", GetType(String))
    t.Columns.Add("Pkg", GetType(String))
    t.Columns.Add("Lib", GetType(String))
    t.Columns.Add("Val", GetType(String))
    t.Columns.Add("EDW", GetType(String))
    t.Columns.Add("C", GetType(String))
    t.Clear()
    For MyIndex = 0 To UBound(Parts) - 1
      With Parts(MyIndex)

        'Discard entires that have misisng components - this should never happ[en but as a 
        'fail safe it is more often OK to assume they do than not.
        Tsort = .Component.Replace(.CompType, "")
        ' A part whose name is nothing but its type has no number. It is left out of SortedParts
        ' entirely.
        If Tsort = "" Then Continue For
        Tsort = "        " & Tsort
        Start = Tsort.Length - 8
        ' A remainder longer than 8 characters keeps only its last 8.
        Tsort = Tsort.Substring(Start, 8)
        Comp = .CompType & Tsort
        If Base Then
          t.Rows.Add(.Component, .CompType, .Part, .Package, .Library, .Value, .XRefID, Comp)
        Else
          ' Outside base mode, Part, Package and Library come from the XPart, XPkg and XLib values
          ' that GetXrefFromEDWin leaves behind for this part.
          GetXrefFromEDWin(.XRefID, .Value, .CompType)
          t.Rows.Add(.Component, .CompType, XPart, XPkg, XLib, .Value, .XRefID, Comp)
        End If
      End With
    Next MyIndex
    DV = New DataView(t)
    DV.Sort = By
    ' SortedParts is rebuilt from scratch, one slot per sorted row plus an empty trailing slot.
    ' The helper key C is not copied back.
    ReDim SortedParts(0)
    For Each Drv In DV
      Index = UBound(SortedParts)
      SortedParts(Index).Component = Drv.Item("Comp")
      SortedParts(Index).CompType = Drv.Item("CompType").ToString
      SortedParts(Index).Part = Drv.Item("Part").ToString
      SortedParts(Index).Package = Drv.Item("Pkg").ToString
      SortedParts(Index).Library = Drv.Item("Lib").ToString
      SortedParts(Index).Value = Drv.Item("Val").ToString
      SortedParts(Index).XRefID = Drv.Item("EDW").ToString
      ReDim Preserve SortedParts(UBound(SortedParts) + 1)
    Next
    t.Dispose()
    DV.Dispose()

  End Sub

  ''' <summary>
  ''' Sorts the given net rows into SortedNets. The words Pin and Comp in By are rewritten to the
  ''' padded key columns P and C.
  ''' </summary>
  Public Sub SortNets(ByVal By As String, ByVal ARA() As Net)

    Dim Tsort As String
    Dim t As DataTable = New DataTable("DB")
    Dim Comp As String = ""
    Dim Pin As String = ""
    Dim Tc As String = ""
    Dim Start As Integer = 0
    Dim DV As DataView
    Dim Drv As DataRowView
    Dim Index As Integer
    Dim C As String = ""
    Dim MyIndex As Integer

    Tsort = ""
    By = Regex.Replace(By, "\bPin\b", "P")
    By = Regex.Replace(By, "\bComp\b", "C")

    t.Columns.Add("Net", GetType(String))
    t.Columns.Add("Comp", GetType(String))
    t.Columns.Add("Pin", GetType(String))
    t.Columns.Add("AltPin", GetType(String))
    t.Columns.Add("PinName", GetType(String))
    t.Columns.Add("AltPinName", GetType(String))
    t.Columns.Add("P", GetType(String))
    t.Columns.Add("C", GetType(String))
    t.Columns.Add("tag", GetType(String))
    t.Clear()
    For MyIndex = 0 To UBound(ARA) - 1
      If ARA(MyIndex).Component <> "" Then
        ' The pin key is right-aligned to 16 characters, so "3" sorts before "12".
        Pin = Right(Space(16) & GetPin(MyIndex, ARA), 16)
        C = GetComponentType(ARA(MyIndex).Component)
        Tc = ARA(MyIndex).Component.Replace(C, "")
        ' A component that is only its type keeps the bare type as its key and skips the padding.
        ' Unlike in SortParts, the row is still added.
        If Tc = "" Then Comp = C : GoTo skipadd
        Tc = "        " & Tc
        Start = Tc.Length - 8
        Tc = Tc.Substring(Start, 8)
        Comp = C & Tc
      Else
        ' Rows without a component get empty keys and still take part in the sort.
        Comp = ""
        Pin = ""
      End If
skipadd:
      t.Rows.Add(ARA(MyIndex).Net, ARA(MyIndex).Component, ARA(MyIndex).Pin, ARA(MyIndex).AltPin, ARA(MyIndex).PinName, _
                 ARA(MyIndex).AltPinName, Pin, Comp, ARA(MyIndex).tag)
    Next MyIndex
    DV = New DataView(t)
    DV.Sort = By
    ReDim SortedNets(0)
    For Each Drv In DV
      Index = UBound(SortedNets)
      SortedNets(Index).Net = Drv.Item("Net").ToString
      SortedNets(Index).Component = Drv.Item("Comp").ToString
      SortedNets(Index).Pin = Drv.Item("Pin").ToString
      SortedNets(Index).AltPin = Drv.Item("AltPin").ToString
      SortedNets(Index).PinName = Drv.Item("PinName").ToString
      SortedNets(Index).AltPinName = Drv.Item("AltPinName").ToString
      SortedNets(Index).tag = Drv.Item("tag").ToString
      ReDim Preserve SortedNets(UBound(SortedNets) + 1)
    Next
    t.Dispose()
    DV.Dispose()

  End Sub

  ''' <summary>
  ''' Walks Nets in order and copies rows into SortedNets. When the net name changes, every row from
  ''' that point on with the new name is gathered at once. Their Net is then blanked in Nets so they
  ''' are not copied again, and blank-net rows are never copied at all.
  ''' </summary>
  Public Sub RegroupNets()

    'Purpose: After sorting nets we need to rebuild the net structure of same netnames grouped together in a list
    'This is because the sort function just sorts everything and puts every pin in a column into 1 net until the
    'net value changes.
    Dim rcd As Integer
    Dim LastNet As String = ""
    Dim RCD2 As Integer

    ReDim SortedNets(0)
    For rcd = 0 To UBound(Nets) - 1
      If LastNet <> Nets(rcd).Net And LastNet <> "" Then
        LastNet = Nets(rcd).Net
        For RCD2 = rcd To UBound(Nets) - 1
          If Nets(RCD2).Net = LastNet And Nets(RCD2).Net <> "" Then
            SortedNets(UBound(SortedNets)) = Nets(RCD2)
            ReDim Preserve SortedNets(UBound(SortedNets) + 1)
            Nets(RCD2).Net = ""
          End If
        Next RCD2
      Else
        If Nets(rcd).Net <> "" Then
          SortedNets(UBound(SortedNets)) = Nets(rcd)
          ReDim Preserve SortedNets(UBound(SortedNets) + 1)
        End If
        If LastNet = "" Then LastNet = Nets(rcd).Net
      End If
    Next rcd
    ' CopyTo overwrites Nets from index 0. Slots past SortedNets' length keep whatever they held,
    ' including the blanked nets.
    SortedNets.CopyTo(Nets, 0)
    ReDim SortedNets(0)

  End Sub

  ''' <summary>
  ''' Looks up a default by format and parameter name, both compared case-insensitively. The first
  ''' row with a matching format decides the result: an unknown Param returns "" without checking
  ''' later rows. A format with no match also returns "".
  ''' </summary>
  Public Function GetDefault(ByVal Format As String, ByVal Param As String) As String

    'Purpose: Get a default from th edefaults array given the
    Dim MyIndex As Integer
    Dim UF As String
    GetDefault = ""
    UF = UCase(Format)
    For MyIndex = 0 To UBound(DefValues) - 1
      If UCase(DefValues(MyIndex).Format) = UF Then
        With DefValues(MyIndex)
          Select Case UCase(Param)
            Case "PART"
              Return .Part
            Case "PKG"
              Return .Package
            Case "LIB"
              Return .Library
            Case "VAL"
              Return .Value
            Case "TYPE"
              Return .Type
            Case "DIR"
              Return .Direction
            Case "DEV"
              Return .Device
            Case Else
              Return ""
          End Select
        End With
      End If
    Next MyIndex

  End Function

  ''' <summary>
  ''' Case-insensitive search of CompPosition that returns the index of the first match, or -1.
  ''' </summary>
  Public Function GetCompPosition(ByVal comp As String) As Integer

    'Purpose: Get the array element for a component from the component name
    Dim MyIndex As Integer

    For MyIndex = 0 To UBound(CompPosition) - 1
      If UCase(comp) = UCase(CompPosition(MyIndex).comp) Then Return MyIndex
    Next MyIndex
    Return -1

  End Function

  ''' <summary>
  ''' Builds a rectangular board outline from component extents. xs is the smallest x1 or x2, and
  ''' xExtent is the largest. The width is xExtent + xs, so the margin below the first part is
  ''' repeated beyond the last. For example, coordinates from 2 to 45 give a width of 47. The same
  ''' holds for y.
  ''' </summary>
  Public Sub GetBoardVertex()

    'Purpose: Calculate the vertices of the board

    Dim xmin As Double = 1.0E+16  'self amplifying minimum search
    Dim xminPos As Double = 0.0
    ' xmax and ymax track the smallest x2 and y2, not maxima, so they start high like xmin and
    ' ymin.
    Dim xmax As Double = 1.0E+16
    Dim xmaxPos As Double = 0.0
    Dim ymin As Double = 1.0E+16
    Dim yminPos As Double = 0.0
    Dim ymax As Double = 1.0E+16
    Dim ymaxPos As Double = 0.0
    Dim MyIndex As Integer
    ' The running maxima start at 0, so coordinates that are all negative leave the extent at 0.
    Dim xHigh As Double = 0.0
    Dim xExtent As Double = 0.0
    Dim yExtent As Double = 0.0
    Dim yLow As Double = 0.0
    Dim xe As Double = 0.0
    Dim xs As Double = 0.0
    Dim yE As Double = 0.0
    Dim ys As Double = 0.0

    'for x
    For MyIndex = 0 To UBound(CompPosition) - 1
      If CompPosition(MyIndex).x1 < xmin Then xmin = CompPosition(MyIndex).x1
      If CompPosition(MyIndex).x1 > xHigh Then xHigh = CompPosition(MyIndex).x1
      If CompPosition(MyIndex).y1 < ymin Then ymin = CompPosition(MyIndex).y1
      If CompPosition(MyIndex).y1 > yLow Then yLow = CompPosition(MyIndex).y1
      If CompPosition(MyIndex).x2 < xmax Then xmax = CompPosition(MyIndex).x2
      If CompPosition(MyIndex).x2 > xe Then xe = CompPosition(MyIndex).x2
      If CompPosition(MyIndex).y2 < ymax Then ymax = CompPosition(MyIndex).y2
      If CompPosition(MyIndex).y2 > yE Then yE = CompPosition(MyIndex).y2
    Next MyIndex
    'For minimum X
    If xmin < xmax Then xs = xmin Else xs = xmax
    'For minimum Y
    If ymin < ymax Then ys = ymin Else ys = ymax
    'For max X
    If xHigh > xe Then xExtent = xHigh Else xExtent = xe
    'For max Y
    If yLow > yE Then yExtent = yLow Else yExtent = yE

    'Now place origin and set board to xmax and ymax. Easy.
    xminPos = 0.0
    yminPos = 0.0
    xmaxPos = xExtent + xs
    ymaxPos = yExtent + ys

    ' An empty CompPosition leaves the minima at their start value. In that case the board
    ' collapses to a zero-size rectangle at the origin.
    If xmin = 1.0E+16 Or xmax = 1.0E+16 Or ymin = 1.0E+16 Or ymax = 1.0E+16 Then
      xmaxPos = 0.0
      ymaxPos = 0.0
    End If


    ' Six slots hold four corners with ID "1", a closing point back at the origin with ID "0", and
    ' the usual empty trailing slot. Coordinates are text with four decimals, such as "47.0000".
    ReDim BoardVertex(5)
    BoardVertex(0).ID = "1"
    BoardVertex(0).x = Format(0, "0.0000")
    BoardVertex(0).y = Format(0, "0.0000")
    BoardVertex(1).ID = "1"
    BoardVertex(1).x = Format(xmaxPos, "0.0000")
    BoardVertex(1).y = Format(0, "0.0000")
    BoardVertex(2).ID = "1"
    BoardVertex(2).x = Format(xmaxPos, "0.0000")
    BoardVertex(2).y = Format(ymaxPos, "0.0000")
    BoardVertex(3).ID = "1"
    BoardVertex(3).x = Format(0, "0.0000")
    BoardVertex(3).y = Format(ymaxPos, "0.0000")
    BoardVertex(4).ID = "0"
    BoardVertex(4).x = Format(0, "0.0000")
    BoardVertex(4).y = Format(0, "0.0000")

  End Sub

  ''' <summary>
  ''' Blanks the datum and shrinks BoardVertex to its single empty slot.
  ''' </summary>
  Public Sub ClearBoardDatum()

    BoardDatum.ID = ""
    BoardDatum.x = ""
    BoardDatum.y = ""
    ReDim BoardVertex(0)

  End Sub

  ''' <summary>
  ''' Unlike SortParts and SortNets, no key columns are added, so By must name these columns
  ''' directly and sorting is plain string order.
  ''' </summary>
  Public Sub SortAltPins(ByVal By As String)

    'Purpose: Sort the Altpins array into SortedAltPins

    Dim t As New DataTable("DB")
    Dim DV As DataView
    Dim Drv As DataRowView
    Dim Index As Integer
    Dim MyIndex As Integer

    t.Columns.Add("Part", GetType(String))
    t.Columns.Add("Package", GetType(String))
    t.Columns.Add("Library", GetType(String))
    t.Columns.Add("Value", GetType(String))
    t.Columns.Add("Type", GetType(String))
    t.Columns.Add("Comp", GetType(String))
    t.Columns.Add("Pin", GetType(String))
    t.Columns.Add("AltPin", GetType(String))
    t.Clear()
    For MyIndex = 0 To UBound(AltPins) - 1
      t.Rows.Add(AltPins(MyIndex).Part, AltPins(MyIndex).Package, AltPins(MyIndex).Library, _
                 AltPins(MyIndex).value, AltPins(MyIndex).Type, AltPins(MyIndex).Comp, _
                 AltPins(MyIndex).Pin, AltPins(MyIndex).AltPin)
    Next MyIndex
    DV = New DataView(t)
    DV.Sort = By
    ' SortedAltPins gets one slot per row plus an empty trailing slot.
    ReDim SortedAltPins(0)
    For Each Drv In DV
      Index = UBound(SortedAltPins)
      SortedAltPins(Index).Part = Drv.Item("Part").ToString
      SortedAltPins(Index).Package = Drv.Item("Package").ToString
      SortedAltPins(Index).Library = Drv.Item("Library").ToString
      SortedAltPins(Index).value = Drv.Item("Value").ToString
      SortedAltPins(Index).Type = Drv.Item("Type").ToString
      SortedAltPins(Index).Comp = Drv.Item("Comp").ToString
      SortedAltPins(Index).Pin = Drv.Item("Pin").ToString
      SortedAltPins(Index).AltPin = Drv.Item("AltPin").ToString
      ReDim Preserve SortedAltPins(UBound(SortedAltPins) + 1)
    Next
    t.Dispose()
    DV.Dispose()

  End Sub

End Class
