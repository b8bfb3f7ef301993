' Writes and reads a text wire list in which each part is one line of reference, quoted part and
' quoted package, and each net is a Net "name" header followed by one Component.Pin line per node.
' Saving walks the part and net arrays held by DBA and writes through WTF, carrying one line
' counter from the part section into the net section. Loading first scans the whole file with
' GetFileType to check its shape and punctuation, then reopens it and passes the part lines to
' ReadComponents and the rest to ReadNets. SetDB and SetWTF must be called first, because every
' routine uses both fields directly.
#Region "Namespace Imports"

Imports System.IO
Imports Microsoft.VisualBasic
#End Region

Public Class PCBAartistF

#Region "Class level data"
  Private WTF As WTFunctions.Functions
  Private DBA As DBArrays.DBArrays

  ''' <summary>
  ''' Starts as a quote mark and a period; GetFileType resets it on each call and narrows it through
  ''' DBA.NeedsPunctuation, and LoadWireList rejects the file when anything is left in it.
  ''' </summary>
  Dim needs As String = Chr(34) & "."

#End Region 'Class level data

#Region "Setup"

  ''' <summary>
  ''' The return value is never assigned, so callers always get False; only the stored reference
  ''' matters.
  ''' </summary>
  Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
    DBA = DBX
  End Function

  Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
    WTF = WTFX
  End Function

#End Region 'Setup

#Region "WireList Save Routines"

  ''' <summary>
  ''' The counter ln starts at 1 and is passed ByRef, so net lines continue the numbering where the
  ''' part lines stopped and error entries point at real output lines. DBA.DSO selects the sorted
  ''' arrays or the unsorted ones, and the same choice applies to both parts and nets. The writer is
  ''' closed before DBA.SaveEnd receives the two pass flags.
  ''' </summary>
  Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, _
                          ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, _
                          ByRef ProjectName As String)
    Dim ln As Integer           '//the WriteLine positioner
    Dim obw As StreamWriter     '//object that will write to the output file
    Dim PartsOK As Boolean
    Dim NetsOK As Boolean
    Dim tStr As String = ""

    PartsOK = False
    NetsOK = False
    ln = 1
    obw = New StreamWriter(filn)

    If DBA.DSO Then
      PartsOK = WriteComponents(obw, ln, PartErrors, DBA.SortedParts)
      NetsOK = WriteNets(obw, ln, NetErrors, DBA.SortedNets)
    Else
      PartsOK = WriteComponents(obw, ln, PartErrors, DBA.Parts)
      NetsOK = WriteNets(obw, ln, NetErrors, DBA.Nets)
    End If
    obw.Close()
    obw.Dispose()
    DBA.SaveEnd(PartsOK, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)
  End Sub

  ''' <summary>
  ''' Records must be grouped by Net, because a new header is written only when the Net field
  ''' differs from the previous record. For example, (N1,U1,1), (N1,R1,2), (N2,C1,1) produce a blank
  ''' line, Net "N1", U1.1, R1.2, a blank line, Net "N2", C1.1. The loop stops at UBound-1, so the
  ''' last array slot is not written.
  ''' </summary>
  Private Function WriteNets(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, _
                             ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
    Dim net As String
    Dim first As Boolean
    Dim DsgPin As String
    Dim wl As String
    Dim i As Integer
    Dim NoName As Boolean
    Dim NetErr As String

    wl = ""
    net = ""
    first = True
    NetErr = ""
    DsgPin = ""
    NoName = False
#Region "Loop through ARAN, making sure each record is unique"
    For i = 0 To UBound(ARAN) - 1     'zero based, so subtract 1
      DsgPin = DBA.GetPin(i, ARAN)
#Region "Check for net is same with previous record"
      If (ARAN(i).Net <> net) Then
#Region "check for an empty net"
        ' When DBA.DDEN is set, an empty net's record is skipped before net is updated, so no
        ' header is written for it. Otherwise the net is kept and flagged.
        If DBA.IsEmptyNet(ARAN(i).Component, DsgPin, i, ARAN) Then
          If DBA.DDEN Then
            Continue For
          Else
            NoName = True     'set the flag which will be used later
          End If
        End If
#End Region   'check for an empty net

        net = ARAN(i).Net
#Region "output the Net name"
        wl = ""
        WTF.WriteLine(obw, LineNo, wl)
        wl = "Net " & Chr(34) & ARAN(i).Net & Chr(34)
        If NoName Then
          ' The EN entry is logged after the blank line and before the header line, so LineNo at
          ' this point is the header's line.
          DBA.AddToET("EN", LineNo, True, "N", "", net, NetErr, "I")
          NoName = False
        End If
        WTF.WriteLine(obw, LineNo, wl)

#End Region   'output the Net name
      End If
#End Region   'Check for net is same with previous record
#Region "output the component name and pin number"
      wl = ARAN(i).Component & "." & DsgPin
      ' CheckCP may rewrite wl; a result of "." marks a policy error, and the node line is then
      ' left out.
      DBA.CheckCP(ARAN(i).Component, DsgPin, i, LineNo, wl, NetErr, ARAN)
      If wl <> "." Then       'if in wl there is a part policy error, skip adding to wl
        WTF.WriteLine(obw, LineNo, wl)
      End If

#End Region   'output the component name and pin number
    Next   '//end For-NExt loop of net array
#End Region
    NetErrors = NetErrors & NetErr
    Return WTF.ToBool(NetErr)
  End Function

  ''' <summary>
  ''' In DSO mode the part and package come straight from the record. Otherwise the cross-reference
  ''' lookup runs with XRefID, Value and CompType before XPart and XPkg are read. An empty value
  ''' falls back to the PCBArtist default; for example, R1 with RES and 0805 gives R1 "RES" "0805".
  ''' </summary>
  Private Function WriteComponents(ByVal obw As StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, _
                                   ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean


    Dim line As String
    Dim PartErr As String

    Dim pt As String
    Dim pk As String
    Dim i As Integer
    line = ""
    PartErr = ""
    pt = ""
    pk = ""

    For i = 0 To UBound(ARAP) - 1   'needed to subtract 1 because array is zero-based
      If DBA.DSO Then
        DBA.XPart = ARAP(i).Part
        DBA.XPkg = ARAP(i).Package
      Else
        DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
      End If
      If DBA.XPart = "" Then
        pt = DBA.GetDefault("PCBArtist", "Part")
      Else
        pt = DBA.XPart
      End If
      If DBA.XPkg = "" Then
        pk = DBA.GetDefault("PCBArtist", "Pkg")
      Else
        pk = DBA.XPkg
      End If
      line = ARAP(i).Component & " " & Chr(34) & pt & Chr(34) & " " & Chr(34) & pk & Chr(34)

      DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", line, PartErr)
      ' The raw XPart and the resolved pt are both passed, so the check can tell a defaulted value
      ' from a looked-up one.
      DBA.ChkOutVal("PRT", DBA.XPart, pt, LineNo, True, "C", line, PartErr)
      DBA.ChkOutVal("PKG", DBA.XPkg, pk, LineNo, True, "C", line, PartErr)
      WTF.WriteLine(obw, LineNo, line)
    Next i
    PartErrors = PartErrors & PartErr
    Return WTF.ToBool(PartErr)
  End Function

#End Region   'WireList Save Routines

#Region "WireList Load Routines"

  Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, _
                          ByRef PartHdr As String, ByRef PartErrors As String, _
                          ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, _
                          ByRef ProjectName As String)

    Dim spf1 As Boolean         'indicates the variable was already set
    Dim spf3 As Boolean
    Dim spf4 As Boolean
    Dim ft As String
    Dim tl As String
    Dim ln As Integer           '//the ReadLine positioner

    ' A missing file returns at once: the ByRef outputs stay unchanged and LoadEnd is not called.
    If (Not File.Exists(filn)) Then
      Exit Sub
    End If
    spf1 = False
    tl = ""
    ln = 0
    spf3 = False
    spf4 = False
    Dim ibr As New StreamReader(filn)
    ' GetFileType opens its own reader and scans the whole file, so ln is reset to 0 before this
    ' reader starts.
    ft = GetFileType(filn, ln)

    ' Any shape other than Standard, or required punctuation that was never found, rejects the
    ' file before any data is read. A punctuation error is reported only when the shape check
    ' passes.
    If ft = "" Or needs <> "" Then
      DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
      If needs <> "" Then DBA.AddToET("IFFN", ln, True, "F", tl, needs, HeaderErrors, "C")
    ElseIf DBA.PunctuationErr <> "" Then
      DBA.AddToET("IFFP", ln, True, "F", tl, DBA.PunctuationErr, HeaderErrors, "C")
    Else
      'start reading file and writing to strings
      ln = 0
      Do While ibr.Peek <> -1
        'reads and checks for line contents
        tl = WTF.ReadLine(ibr, ln, True, False)
        If tl = "" Then Continue Do
        If WTF.LeftStr(tl, 1) = "*" Then Continue Do

        ' ReadComponents consumes lines until it reaches a NET line and leaves that line in tl.
        ' ReadNets then starts from it and reads to the end of the file, so this loop usually runs
        ' only once.
        spf3 = ReadComponents(ibr, PartErrors, ln, tl)
        If UCase(WTF.LeftStr(tl, 3)) = "NET" Then
          spf4 = ReadNets(ibr, NetErrors, ln, tl)
        End If
      Loop
    End If
    ibr.Close()
    ibr.Dispose()

    'check to see what sections of info need to be taken
    DBA.LoadEnd(True, "", "", spf3, PartHdr, PartErrors, True, "", "", spf4, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)

  End Sub

  ''' <summary>
  ''' Every line is uppercased and classified by its count of space-separated words and its count of
  ''' WTF.Quote or WTF.Period occurrences. Only a file that shows all three line shapes returns
  ''' "Standard"; otherwise the result is an empty string.
  ''' </summary>
  Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String


    Dim ft As String
    Dim tl As String
    Dim wds As Integer
    Dim Net, MAtch, prt As Boolean      'controls for which test to apply
    Dim NOpunct As Integer
    Dim PunctError As String

    ft = ""
    tl = ""
    wds = 0
    Net = False
    prt = False
    MAtch = False
    NOpunct = 0
    PunctError = ""
    needs = Chr(34) & "."

    Dim ibr As New StreamReader(filn)
    Do While ibr.Peek <> -1

#Region "Read lines of wirelist file"
      tl = UCase(WTF.ReadLine(ibr, ln, False, False))
      'reads and checks for line contents
      If tl = "" Then Continue Do
#End Region   'Read lines of wirelist file

      'checks how many words are in current line
      wds = WTF.SplitString(tl, Chr(32))

#Region "Determines if this is the Standard wire list"
      If Not Net Then     '//Net name
        ' Three words with four quotes is the shape of a component line, even though it sets Net.
        If wds = 3 And tl.Split(WTF.Quote).Length - 1 = 4 Then Net = True
      End If
      If Not prt Then     ' // component name
        ' Two words with two quotes is the shape of a Net header line.
        If wds = 2 And tl.Split(WTF.Quote).Length - 1 = 2 Then prt = True
      End If
      If Not MAtch Then
        ' One word with one period is the shape of a Component.Pin node line.
        If wds = 1 And tl.Split(WTF.Period).Length - 1 = 1 Then MAtch = True
      End If
#End Region 'Determines if this is the Standard wire list

      'looks for illegal characters in wirelist file
      If NOpunct = 0 And DBA.HasPuncuation(tl, "({['=,:;#*|!^") Then
        ' Only the first offending line is kept. Its error text is saved because later
        ' HasPuncuation calls can overwrite DBA.PunctuationErr, and it is restored at the end.
        NOpunct = ln
        PunctError = DBA.PunctuationErr
      End If
      needs = DBA.NeedsPunctuation(tl, needs)
    Loop
    ibr.Close()
    ibr.Dispose()

#Region "Determines the return value"
    If Net And prt And MAtch Then ft = "Standard"
    If NOpunct <> 0 Then
      ln = NOpunct
      DBA.PunctuationErr = PunctError
    End If
#End Region   'Determines the return value
    Return ft
  End Function

  ''' <summary>
  ''' The first pass uses the NET line already held in tl instead of reading a new one. FoundOne
  ''' starts True, so the first header does not add an empty net. Each later header closes the
  ''' previous net: with no nodes it is added as empty, and with exactly one node an SNN note is
  ''' logged at its header line. The same two checks run after the loop for the last net.
  ''' </summary>
  Private Function ReadNets(ByVal obr As StreamReader, ByRef NetErrors As String, _
                            ByRef LineNo As Integer, ByRef tl As String) As Boolean

    Dim f As Integer = 0
    Dim wststr As String = ""   'used for initiating first variables
    Dim NetErr As String = ""

    Dim ptnum As String = ""

    Dim Netline As String = ""
    Dim fstNet As Integer = 0
    Dim AddNet As Boolean = False
    Dim FoundOne As Boolean = True
    Dim NoName As Boolean = True
    Dim net As String = ""
    Dim count As Integer = 0
    Dim ix As Integer = 0

    Do While obr.Peek <> -1
      If NoName Then
        NoName = False
      Else
        tl = WTF.ReadLine(obr, LineNo, True, False)
      End If

      If tl = "" Then Continue Do
      If WTF.LeftStr(tl, 1) = "*" Then Continue Do  'a comment line, so go on
      count = WTF.SplitString(tl, Chr(32))
      If UCase(WTF.Aray(0)) = "NET" Then    'could be a NET line
#Region "Add any Empty nets"
        count = WTF.RedimIt(WTF.Aray, 2)
        If Not FoundOne Then        'check for an empty net and add
          DBA.AddEmptyNet(net, fstNet, Netline, NetErr)
        End If
        If ix = 1 Then
          DBA.AddToET("SNN", fstNet, True, "N", Netline, "", NetErr, "I")
        End If
#End Region 'Add any Empty nets

        net = WTF.Aray(1)
        Netline = tl
        fstNet = LineNo
        AddNet = True
        FoundOne = False
        ix = 0
        f = net.Split(WTF.Quote).Length - 1
        ' The net name must carry exactly two quote marks; a NETBM error is logged, and the name
        ' is still trimmed and used.
        If f <> 2 Then DBA.AddToET("NETBM", LineNo, True, "N", tl, Chr(34), NetErr, "E")
        net = WTF.TrimIt(net, Chr(34))
      Else  'there is a node line
        If Not WTF.GetSplitVals(tl, wststr, ptnum, ".") Then
          DBA.AddToET("NODEMM", LineNo, True, "N", tl, ".", NetErr, "E")
        End If
        ' AddNet is True only for the first node after a header, which lets DBA.AddNet tell a
        ' net's first node from the rest.
        DBA.AddNet(net, wststr, ptnum, LineNo, fstNet, tl, Netline, AddNet, NetErr)
        AddNet = False
        FoundOne = True
        ix += 1
      End If
    Loop
    If ix = 1 Then
      DBA.AddToET("SNN", fstNet, True, "N", Netline, "", NetErr, "I")
    End If

    'add an empty net at end of array if necc.
    If Not FoundOne Then
      DBA.AddEmptyNet(net, fstNet, Netline, NetErr)
    End If
    NetErrors = NetErrors & NetErr
    Return WTF.ToBool(NetErr)
  End Function

  ''' <summary>
  ''' The first pass uses the line passed in. Reading stops at the first line that starts with NET,
  ''' leaving that line in tl for ReadNets. A line without three words logs PCE and has its word
  ''' array resized to three entries.
  ''' </summary>
  Private Function ReadComponents(ByVal obr As StreamReader, ByRef PartErrors As String, _
                                  ByRef LineNo As Integer, ByRef tl As String) As Boolean


    Dim ref As String = ""
    Dim PartErr As String = ""
    Dim wds As Integer          'keeps track of the number of words in each string

    Dim part As String = ""
    Dim pkg As String = ""
    Dim qts As Integer = 0
    Dim NoName As Boolean = True
    Dim AtNet As Boolean = False

    'read comp data
    Do While obr.Peek <> -1
      If NoName Then
        NoName = False
      Else
        tl = WTF.ReadLine(obr, LineNo, True, False)
      End If

      If tl = "" Then Continue Do
      If WTF.LeftStr(tl, 1) = "*" Then Continue Do  'this is a comment line, so go to next line
      If UCase(WTF.LeftStr(tl, 3)) = "NET" Then
        AtNet = True
        Exit Do
      End If
      wds = WTF.SplitString(tl, Chr(32))
      If wds <> 3 Then
        DBA.AddToET("PCE", LineNo, True, "C", tl, "", PartErr, "E")
        wds = WTF.RedimIt(WTF.Aray, 3)

      End If
#Region "Check for missing part- move fields over if necessary"
      qts = WTF.Aray(0).Split(WTF.Quote).Length - 1
      ' A quote in the first word means the reference is missing, so the fields shift right; for
      ' example, "RES" "0805" becomes reference "", part "RES", package "0805".
      If qts > 0 Then
        WTF.Aray(2) = WTF.Aray(1)
        WTF.Aray(1) = WTF.Aray(0)
        WTF.Aray(0) = ""
      End If
#End Region
      ref = WTF.Aray(0)
      part = WTF.Aray(1)
      pkg = WTF.Aray(2)
      qts = part.Split(WTF.Quote).Length - 1
      If qts <> 2 Then DBA.AddToET("PRTBM", LineNo, True, "C", part, Chr(34), PartErr, "E")
      part = WTF.TrimIt(part, Chr(34))
      qts = pkg.Split(WTF.Quote).Length - 1
      If qts <> 2 Then DBA.AddToET("PKGBM", LineNo, True, "C", pkg, Chr(34), PartErr, "E")
      pkg = WTF.TrimIt(pkg, Chr(34))
      DBA.AddComponent(ref, True, part, True, pkg, False, "", False, "", LineNo, tl, True, PartErr)
    Loop
    ' Reaching the end of the file without a NET line is logged as EOFE.
    If Not AtNet Then
      DBA.AddToET("EOFE", LineNo, True, "C", tl, "", PartErr, "C")
    End If
    PartErrors = PartErrors & PartErr
    Return WTF.ToBool(PartErr)
  End Function

#End Region 'WireList Load Routines

End Class
