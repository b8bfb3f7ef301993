Imports WTFunctions
Public Class AlmeTec

    Private WTF As WTFunctions.Functions
    Private DBA As DBArrays.DBArrays
    Private needs As String = "*-"

    ''' <summary>
    ''' DBA and WTF are used by every other member, so SetDB and SetWTF must both be called first.
    ''' The return value is never set, so callers always get False.
    ''' </summary>
    Public Function SetDB(ByVal DBX As DBArrays.DBArrays) As Boolean
        DBA = DBX
    End Function

    Public Function SetWTF(ByVal WTFX As WTFunctions.Functions) As Boolean
        WTF = WTFX
    End Function

    Sub SaveWireList(ByVal filn As String, _
                     ByRef PartHdr As String, _
                     ByRef PartErrors As String, _
                     ByRef NetHdr As String, _
                     ByRef NetErrors As String, _
                     ByRef WireListFile As String, _
                     ByRef ProjectName As String)
        '***************************************************************************************
        'Arguments:     None
        'Purpose:       Save a design file
        'Return:        None
        'Inputs:        filn - the file to be saved
        '               Part - Array of Part classes
        '               Net - Array of Net classes
        'Outputs        None
        '***************************************************************************************

        Dim Line As String = ""
        Dim Term As String
        Dim MyDate As String = ""
        Dim LineNo As Integer
        Dim PartsOK As Boolean
        Dim NetsOK As Boolean
        Dim cofw As IO.StreamWriter

        PartsOK = False
        NetsOK = False
        LineNo = 1

        'Open the file for output
        cofw = New IO.StreamWriter(filn)

        MyDate = Format(Now, "dddd, MMMM dd, yyyy ")
        Term = Format(Now, "Short Time")

        '*****************
        'File Header
        '*****************

        Line = "***COMMENT***"
        'Write the file header
        WTF.WriteLine(cofw, LineNo, Line)

        Line = "Schematic: " & IO.Path.GetFileNameWithoutExtension(filn) & " " & _
               MyDate & " " & Term
        WTF.WriteLine(cofw, LineNo, Line)
        Line = "***LAYERS***"
        WTF.WriteLine(cofw, LineNo, Line)

        ' DSO selects the sorted arrays for both parts and nets, so the two sections always follow
        ' the same ordering.
        If DBA.DSO Then
            PartsOK = WriteComponents(cofw, LineNo, PartErrors, DBA.SortedParts)
            NetsOK = WriteNets(cofw, LineNo, NetErrors, DBA.SortedNets)
        Else
            PartsOK = WriteComponents(cofw, LineNo, PartErrors, DBA.Parts)
            NetsOK = WriteNets(cofw, LineNo, NetErrors, DBA.Nets)
        End If
        'Put the router in

        WriteRouter(cofw, filn, LineNo)

        '*************
        'File footer
        '*************
        Line = "***DONE***"
        WTF.WriteLine(cofw, LineNo, Line)
        'Close the file
        cofw.Close()
        ' The file is closed before SaveEnd, so it is complete on disk when SaveEnd receives filn.
        cofw.Dispose()

        DBA.SaveEnd(PartsOK, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)

    End Sub

    Private Sub WriteRouter(ByVal obw As IO.StreamWriter, ByVal filn As String, ByRef LineNo As Integer)
        Dim MyDate As String
        Dim Line As String = ""
        Dim Term As String
        Dim DataFile As String = ""

        Line = "***ROUTER***"
        WTF.WriteLine(obw, LineNo, Line)
        Line = "*" & vbCrLf & _
               "* This is the default routing method" & vbCrLf & _
               "*" & vbCrLf & _
               "* Set Spacing on all layers" & vbCrLf & _
               "GRID = 25" & vbCrLf & _
               "WIDTH = 12" & vbCrLf & _
               "TOLERANCE = 0" & vbCrLf & _
               "* Set Solder side" & vbCrLf & _
               "LAYER 0" & vbCrLf & _
               "VERT = 1" & vbCrLf & _
               "HORZ = 2" & vbCrLf & _
               "BEND = 10" & vbCrLf & _
               "* Set Component side" & vbCrLf & _
               "LAYER 1" & vbCrLf & _
               "VERT = 2" & vbCrLf & _
               "HORZ = 1" & vbCrLf & _
               "BEND = 10" & vbCrLf & _
               "* Set colors" & vbCrLf & _
               "LAYER 0 RED" & vbCrLf & _
               "LAYER 1 GREEN" & vbCrLf & _
               "* Select all layers again" & vbCrLf & _
               "LAYER ALL" & vbCrLf & _
                "* Thru-vias only" & vbCrLf & _
                "THRU 10" & vbCrLf & _
                "BURY 0" & vbCrLf & _
               "* Name the files" & vbCrLf
        ' Output names come from the design's base name: "BOARD.NET" gives "BOARD.REP" here and
        ' "BOARD.01" for the save.
        DataFile = IO.Path.GetFileNameWithoutExtension(filn) & ".REP"
        Line = Line & "REPORT ? " & Chr(34) & DataFile & Chr(34) & vbCrLf & _
               "LOAD ? " & vbCrLf
        DataFile = IO.Path.GetFileNameWithoutExtension(filn) & ".01"
        Line = Line & "SAVE 0,1 ? " & Chr(34) & DataFile & Chr(34) & vbCrLf & _
               "* Show the Rats nest" & vbCrLf & _
               "DRAW RAT" & vbCrLf & _
               "* Report " & vbCrLf
        'Set the date and time
        MyDate = Format(Now, "dddd, MMMM dd, yyyy ")
        Term = Format(Now, "Short Time")
        Line = Line & "PRINT Schematic: " & IO.Path.GetFileNameWithoutExtension(filn) & " " & _
               MyDate & " " & Term & vbCrLf & _
               "PRINT Route Method: Default" & vbCrLf & _
               "PRINT DATE TIME " & Chr(34) & "Routed on: " & Chr(34) & vbCrLf & _
               "PRINT VERSION " & Chr(34) & "Autorouter version: " & Chr(34) & vbCrLf & _
               "CHECK" & vbCrLf & _
               "DRAW" & vbCrLf & _
               "* Route the board" & vbCrLf & _
               "PITCH 100" & vbCrLf & _
               "CLEARANCE 100" & vbCrLf & _
               "ROUTE" & vbCrLf & _
               "Beep" & vbCrLf & _
               "Beep" & vbCrLf & _
               "PITCH 25" & vbCrLf & _
               "CLEARANCE 0" & vbCrLf & _
               "MAXIMUM 0" & vbCrLf & _
               "ROUTE" & vbCrLf & _
               "Beep" & vbCrLf & _
               "DRAW" & vbCrLf & _
               "PAUSE 4" & vbCrLf & _
               "CYAN" & vbCrLf & _
               "DRAW RAT" & vbCrLf & _
               "PAUSE 10" & vbCrLf & _
               "END"
        ' The whole script goes out as one string with embedded line breaks.
        WTF.WriteLine(obw, LineNo, Line)
    End Sub

    Private Function WriteNets(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        'Local Declarations
        Dim Line As String = ""
        Dim LastNetName As String = ""
        Dim FirstNet As Boolean = True
        Dim Cview As String = ""
        Dim NoPins As Integer = 0
        Dim LongestCompName As Integer = 0
        Dim Errors As String = ""
        Dim NoErr As Boolean = False
        Dim NetNameOK As Boolean
        Dim PinName As String
        Dim i, j As Integer

        'Find the longest component + pin length
        For i = 0 To UBound(ARAN) - 1
            If Len(ARAN(i).Net) > LongestCompName Then LongestCompName = Len(ARAN(i).Net)
        Next
        ' The net-name column is at least 12 wide, plus one separator. A longest net name of 17
        ' characters gives a width of 18.
        If LongestCompName < 12 Then LongestCompName = 12
        LongestCompName += 1

        '************************************
        'Write the start of the Netlist data
        '************************************
        Cview = "***NETLIST***"
        WTF.WriteLine(obw, LineNo, Cview)
        Cview = ""

        'Process the netlist.  Get the net data from the array.  The second
        'argument is 0 based and the database is 1 based so subtract one
        For j = 0 To UBound(ARAN) - 1
            'Getpin number
            PinName = DBA.GetPin(j, ARAN)
            'If the Net Name has changed reset to a new netlist line
            If ARAN(j).Net <> LastNetName Then 'Change in net names
                If FirstNet Then  'First Net Change
                    FirstNet = False
                Else
                    If Cview <> "" Then
                        WTF.WriteLine(obw, LineNo, Cview) 'End of net change
                    End If
                End If
                'Setup for the next Net name changes
                LastNetName = ARAN(j).Net
                NetNameOK = False
                'Check for the empty netlist
                If DBA.IsEmptyNet(ARAN(j).Component, PinName, j, ARAN) Then
                    ' With DDEN set, empty nets are left out of the file. Otherwise the net name
                    ' is written alone and an EN error is recorded.
                    If DBA.DDEN Then
                        Cview = ""
                        GoTo NextNet
                    Else
                        NetNameOK = True
                        'Add error to list of errors
                        DBA.AddToET("EN", LineNo, True, "N", Cview, LastNetName, Errors, "I")
                        Cview = WTF.LeftStr(ARAN(j).Net & Space(LongestCompName), LongestCompName)
                        'Go to next Net
                        GoTo NextNet
                    End If
                End If
                'Net Name line gets written the first time through (NoPins = 0)
                Cview = WTF.LeftStr(ARAN(j).Net & Space(LongestCompName), LongestCompName)
                NoPins = 0
            End If

            'Add the component and pin to the line
            Cview = Cview & " " & ARAN(j).Component & "-" & PinName
            'Check component and pin numbers
            DBA.ChkOutVal("C", ARAN(j).Component, LineNo, True, "N", Cview, Errors)
            DBA.ChkOutVal("PIN", PinName, LineNo, True, "N", Cview, Errors)

            'Increment Line if needed
            NoPins = NoPins + 1
            'If the line is full, reset the line
            If NoPins = 12 Then
                ' j never goes past UBound(ARAN)-1, so j+1 is always a valid index. The line only
                ' wraps when more pins of the same net follow, so a net with exactly 12 pins gets
                ' no empty continuation line.
                If ARAN(j + 1).Net = LastNetName Then
                    WTF.WriteLine(obw, LineNo, Cview)
                    ' Four spaces marks a continuation line. ReadNets reads any line starting with
                    ' a space as more pins, but a line starting with eight spaces as an empty net.
                    Cview = "    "
                    NoPins = 0
                End If
            End If
NextNet:
        Next

        'Close out the last net
        WTF.WriteLine(obw, LineNo, Cview)
        ' A blank line follows the last net only when something was pending. The final WriteLine
        ' above always runs.
        If Cview <> "" Then
            Cview = ""
            WTF.WriteLine(obw, LineNo, Cview)
        End If

        'Return to the calling program
        NetErrors &= Errors
        Return WTF.ToBool(Errors)
    End Function

    Private Function WriteComponents(ByVal obw As IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        '***************************************************************
        'Purpose:       Write the components section of the file
        'Inputs:        obw - the output file
        '               LineNo - the data file line number
        'Outputs:       Line - the line of data to be writen
        '                Returns false there are no errors true if there are
        'Calls:         ChkOutVal
        'Date Modified: 07/27/2007
        '***************************************************************

        'Local Declarations
        Dim Line As String = ""
        Dim Tempx As String = ""
        Dim Temp_y As String = ""
        Dim PartName As String = ""
        Dim Value As String = ""
        Dim PkgName As String = ""
        Dim XRefID As String = ""
        Dim Errors As String = ""
        Dim i As Integer

        Line = "***PARTS***"
        WTF.WriteLine(obw, LineNo, Line)
        Line = ""

        For i = 0 To UBound(ARAP) - 1
            'Go get the xref and undo all of the stuff passed to it
            'by EDWini.  XPart and XPKG contain the parts and packages
            If DBA.DSO Then
                DBA.XPart = ARAP(i).Part
                DBA.XPkg = ARAP(i).Package
            Else
                DBA.GetXrefFromEDWin(ARAP(i).XRefID, ARAP(i).Value, ARAP(i).CompType)
            End If
            ' When part, package and value are all blank, the "Douglas" defaults are written
            ' instead. The checks further down log that substitution.
            If DBA.XPart = "" And DBA.XPkg = "" And ARAP(i).Value = "" Then
                PartName = DBA.GetDefault("Douglas", "Part")
                PkgName = DBA.GetDefault("Douglas", "Pkg")
                Value = DBA.GetDefault("Douglas", "Val")
            Else
                PartName = DBA.XPart
                PkgName = DBA.XPkg
                Value = ARAP(i).Value
            End If

            'Make shure the structure is full
            XRefID = ARAP(i).Component
            If Len(XRefID) < 14 Then XRefID = WTF.LeftStr(XRefID & Space(14), 14)
            ' The pad widths must stay in step with the column limits in GetVals. Component takes
            ' columns 1-14, package starts at 16 (under 20), part at 30 (under 35) and value at
            ' 45. Longer names are not cut, so a 20-character component pushes the package to
            ' column 22, and GetVals then reads it as the part.
            If Len(PkgName) < 13 Then PkgName = WTF.LeftStr(PkgName & Space(13), 13)
            If Len(PartName) < 14 Then PartName = WTF.LeftStr(PartName & Space(14), 14)

            'Construct the output line
            Line = XRefID & " " & PkgName & " " & PartName & " " & Value

            'Put in the component name
            DBA.ChkOutVal("C", ARAP(i).Component, LineNo, True, "C", Line, Errors)
            If DBA.XPart = "" And DBA.XPkg = "" And ARAP(i).Value = "" Then
                'Check the part name and display
                DBA.ChkOutVal("PRT", DBA.XPart, PartName, LineNo, True, "C", Line, Errors)
                'Check the Packge and display
                DBA.ChkOutVal("PKG", DBA.XPkg, PkgName, LineNo, True, "C", Line, Errors)
                'Check the value and display
                DBA.ChkOutVal("VAL", ARAP(i).Value, Value, LineNo, True, "C", Line, Errors)
            End If
            'Write the output to the file
            WTF.WriteLine(obw, LineNo, Line)
        Next

        Line = ""
        WTF.WriteLine(obw, LineNo, Line)
        'Return to the calling program if there are no errors
        PartErrors &= Errors
        Return WTF.ToBool(Errors)
    End Function

    Public Sub LoadWireList(ByVal filn As String, _
                               ByRef Header As String, _
                               ByRef HeaderErrors As String, _
                               ByRef PartHdr As String, _
                               ByRef PartErrors As String, _
                               ByRef NetHdr As String, _
                               ByRef NetErrors As String, _
                               ByRef EndHdr As String, _
                               ByRef EndErrors As String, _
                               ByRef WireListFile As String, _
                               ByRef ProjectName As String)
        'Local Declartations
        Dim hasHead As Boolean
        Dim hasComp As Boolean
        Dim hasNet As Boolean
        Dim hasEnd As Boolean
        Dim CurrentLine As String
        Dim FileType As String
        Dim LineNo As Integer
        Dim hasTL As Boolean
        Dim obr As IO.StreamReader
        Dim NetsOK As Boolean

        Dim FileFound As Boolean

        Dim NetList As Boolean

        FileFound = IO.File.Exists(filn)
        If Not FileFound Then
            ' A missing file returns before LoadEnd, so the ByRef headers and error strings are
            ' left as the caller passed them.
            Exit Sub
        End If

        hasHead = False
        CurrentLine = ""
        LineNo = 0
        hasNet = False
        hasComp = False
        NetsOK = False
        hasTL = False
        hasEnd = False
        NetList = False
        'open the file for processing
        obr = New IO.StreamReader(filn)
        ' GetFileType opens its own reader on the file. ln comes back as the line of the first
        ' punctuation error, if there was one.
        FileType = GetFileType(filn, LineNo)
        'Test for a valid file
        If FileType = "" Or needs <> "" Then
            DBA.AddToET("IFF", 0, True, "F", "", "", HeaderErrors, "C")
            If Not needs = "" Then
                DBA.AddToET("IFFN", LineNo, True, "F", CurrentLine, needs, HeaderErrors, "C")
            End If
        Else
            If DBA.PunctuationErr <> "" Then
                DBA.AddToET("IFFP", LineNo, True, "F", CurrentLine, DBA.PunctuationErr, HeaderErrors, "C")
            Else
                ' GetFileType counted lines through the whole file with its own reader, so the
                ' count restarts here for the real read.
                LineNo = 0
                'Load the contents of the file into the data structure
                While obr.Peek <> -1

                    CurrentLine = WTF.ReadLine(obr, LineNo, False, False)
                    'Read the Net List section
                    If UCase(CurrentLine) = "***NETLIST***" And NetList Then
                        hasNet = True
                        ' CurrentLine comes back holding the "***" line that ended the nets, so
                        ' the ***DONE*** test below still sees it in this pass.
                        NetsOK = ReadNets(obr, NetErrors, LineNo, CurrentLine)
                    End If
                    If UCase(CurrentLine) = "***PARTS***" And Not NetList Then
                        'Read the part list
                        hasComp = ReadComponents(obr, PartErrors, LineNo, CurrentLine)
                        NetList = True
                        WTF.ResetPeek(obr, LineNo)
                    End If
                    If UCase(CurrentLine) = "***DONE***" Then hasEnd = True
                End While
                'All done
                If hasEnd Then hasTL = True
                If Not hasEnd Then DBA.AddToET("PM", LineNo, True, "E", CurrentLine, "***DONE***", HeaderErrors, "E")
            End If
        End If

        'All done
        'Close the file
        obr.Close()
        obr.Dispose()
        DBA.LoadEnd(hasNet, Header, HeaderErrors, hasComp, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, hasTL, EndHdr, EndErrors, 0, "", 0, "", WireListFile, filn, True)

    End Sub

    Public Function GetFileType(ByVal filn As String, ByRef ln As Integer) As String
        '***************************************************************
        'Purpose:       Determines the type of a wire list file
        'Inputs:        filn - the file to be tested
        'Outputs:       FileType - The type of the file, either Standard or blank for neither
        'Calls:         ReadLine
        '               SplitString
        'Date Modified: 07/27/2007
        '***************************************************************

        'Local Declarations
        Dim FileType As String = ""
        Dim LayersSection As Boolean
        Dim Section As String = ""
        Dim HasComment As Boolean
        Dim HasLayers As Boolean
        Dim HasNetlist As Boolean
        Dim HasCompList As Boolean
        Dim hasRouter As Boolean
        Dim HasEnd As Boolean
        Dim NoAraySects As Integer = 0
        Dim PuncLine As Integer = 0
        Dim PuncErr As String = ""
        Dim gemx As IO.StreamReader

        HasComment = False
        HasLayers = False
        HasNetlist = False
        LayersSection = False
        HasCompList = False
        hasRouter = False
        HasEnd = False

        'Read the files contents 
        gemx = New IO.StreamReader(filn)
        'Get the headers and project name
        needs = "*-"
        While gemx.Peek <> -1
            'Read a line
            Section = UCase(WTF.ReadLine(gemx, ln, False, False))
            NoAraySects = WTF.SplitString(Section, " ")
            'Test for an information section
            If Section = "***COMMENT***" Then HasComment = True
            'Test for a connectivity section 
            If Section = "***LAYERS***" Then HasLayers = True
            If Section = "***NETLIST***" Then HasNetlist = True
            If HasNetlist And Not LayersSection Then
                ' Passes when the count of space-separated words equals the count of pieces from
                ' splitting on WTF.Hyphen, that is, one separator for each word after the first.
                If NoAraySects - 1 = Section.Split(WTF.Hyphen).Length - 1 Then
                    LayersSection = True
                End If
            End If
            If Section = "***PARTS***" Then HasCompList = True
            If Section = "***ROUTER***" Then hasRouter = True
            If Section = "***DONE***" Then HasEnd = True
            ' Checks apply only between ***NETLIST*** and ***ROUTER***. The router script that
            ' SaveWireList writes contains '=', ',' and quotes, and these must not count as
            ' punctuation errors.
            If HasNetlist And Not hasRouter Then
                ' VB's And does not short-circuit, so HasPuncuation runs on every netlist line and
                ' can overwrite DBA.PunctuationErr even after the first bad line is found. PuncErr
                ' keeps the first line's message so it can be restored at the end.
                If PuncLine = 0 And DBA.HasPuncuation(Section, "({[" & Chr(34) & "'=,:;#|!^") Then PuncLine = ln : PuncErr = DBA.PunctuationErr
                ' needs starts as "*-" and is passed through NeedsPunctuation for each netlist
                ' line. LoadWireList rejects the file unless needs is empty after this scan.
                needs = DBA.NeedsPunctuation(Section, needs)
            End If
        End While

        'Was there a valid file?
        If HasComment And HasLayers And HasNetlist And _
           LayersSection And HasCompList And hasRouter And _
            HasEnd _
        Then
            FileType = "Standard"
        End If
        If Not PuncLine = 0 Then
            ln = PuncLine
            DBA.PunctuationErr = PuncErr
        End If

        'Close the file
        gemx.Close()
        gemx.Dispose()
        Return FileType
    End Function

    Private Function ReadNets(ByVal obr As IO.StreamReader, _
                              ByRef NetErrors As String, _
                              ByRef LineNo As Integer, _
                              ByRef tl As String) As Boolean
        '***************************************************************
        'Purpose:       Reads the Nets section
        'Inputs:        obr - the input file
        '               LineNo - the current line of data
        'Outputs:       NetErrors - the resulting errors
        'Calls:         AddNet
        '               AddEmptyNet
        'Date Modified: 4/20/2007
        '***************************************************************

        'Declare Local Variables
        Dim NetsOK As Boolean = False
        Dim hasNet As Boolean = False
        Dim Part As String = ""
        Dim Pin As String = ""
        Dim CurrentNet As String = ""
        Dim Errors As String = ""
        Dim PartStartPos As Integer = 0
        Dim PinStartPos As Integer = 0
        Dim CurrentComp As String = ""
        Dim Count As Integer = 0
        Dim NetNameLine As Boolean = False
        Dim ListCount As Integer = 0
        Dim m, n As Integer

        'Process up to and include the next end

        While obr.Peek <> -1                       'Must not have eof

            'Read a temporary line (tl) of input
            tl = WTF.ReadLine(obr, LineNo, False, False)
            ' Any "***" line ends the section. tl is ByRef, so the caller receives that line.
            If WTF.LeftStr(tl, 3) = "***" Then Exit While
            'Empty net
            If WTF.LeftStr(tl, 8) = Space(8) Then
                CurrentNet = ""
                DBA.AddToET("NETNM", LineNo, True, "N", tl, "", Errors, "C")
            Else
                If Not WTF.LeftStr(tl, 1) = " " Then
                    'Net name header needed here because DDEN
                    ListCount = WTF.SplitString(tl, " ")
                    CurrentNet = WTF.Aray(0)
                    ' A new name line with Count = 1 means the previous net had just one pin. The
                    ' error points to that earlier net's line and text.
                    If Count = 1 Then
                        DBA.AddToET("SNN", PinStartPos, True, "N", CurrentComp, "", Errors, "I")
                    End If
                    'Save in case it's empty
                    CurrentComp = tl
                    PinStartPos = LineNo
                    NetNameLine = True
                    Count = 0
                    ' A first word containing "-" is a component-pin and not a net name, so the
                    ' net is left unnamed and that word is still processed as a pin below.
                    If Not InStr(WTF.Aray(0), "-") = 0 Then CurrentNet = ""

                    'Clean up the array
                    For m = 1 To ListCount
                        WTF.Aray(m - 1) = WTF.Aray(m)
                    Next
                    ListCount = WTF.RedimIt(WTF.Aray, ListCount - 1)

                Else
                    ' Continuation lines are trimmed before splitting, so the leading spaces add
                    ' no empty words.
                    ListCount = WTF.SplitString(Trim(tl), " ")
                End If
                If ListCount = 0 Then
                    DBA.AddEmptyNet(CurrentNet, LineNo, tl, Errors)
                Else
                    'Break out the Component name and pin number(s)
                    For n = 0 To UBound(WTF.Aray) - 1
                        If Not WTF.GetSplitVals(WTF.Aray(n), Part, Pin, "-") _
                        Then DBA.AddToET("NODEMM", LineNo, True, "N", WTF.Aray(n), "-", Errors, "E")
                        DBA.AddNet(CurrentNet, Part, Pin, LineNo, PinStartPos, _
                               WTF.Aray(n), CurrentComp, NetNameLine, Errors)
                        ' Only the first pin on a name line is flagged as the net-name line.
                        NetNameLine = False
                        Count = Count + 1
                    Next
                End If
            End If
        End While

        NetErrors &= Errors
        Return WTF.ToBool(Errors)
    End Function

    Private Function ReadComponents(ByVal obr As IO.StreamReader, ByRef PartErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        '***************************************************************
        'Purpose:       Read the components section of the data file
        'Inputs:        obr - the file to be read
        '               LineNo - the input line being processed
        'Outputs:       Errors - the errors captured during processing
        'Calls:         AddComponent
        'Date Modified: 4/6/2007
        '***************************************************************

        'Local Variables
        Dim XRefID As String = ""
        Dim Value As String = ""
        Dim Pkg As String = ""
        Dim Prt As String = ""
        Dim Errors As String = ""
        Dim DN As Boolean = False
        Dim DPart As Boolean = False
        Dim i As Integer = 0
        Dim CompName As String = ""

        While obr.Peek <> -1

            tl = WTF.ReadLine(obr, LineNo, False, False)
            ' Blank lines are skipped, including the one WriteComponents writes after the parts.
            If Trim(tl) = "" Then GoTo NextLine

            'Read in the input file
            GetVals(tl, CompName, Pkg, Prt, Value)

            ' Any line starting with "*" ends the parts section. EOFE is added only when the file
            ' runs out before such a line.
            If WTF.LeftStr(tl, 1) = "*" Then GoTo EndOfSection

            ' A part with neither part name nor package is passed to AddComponent as a default
            ' part.
            If Prt = "" And Pkg = "" Then
                DPart = True
            Else
                DPart = False
            End If

            'Create parts and  PartsXRef array elements
            DBA.AddComponent(CompName, DPart, Prt, DPart, Pkg, False, "", _
                          False, Value, LineNo, tl, True, Errors)

NextLine:
        End While
        DBA.AddToET("EOFE", LineNo, True, "C", "", "", Errors, "C")
EndOfSection:
        'Return to calling program
        PartErrors &= Errors
        Return WTF.ToBool(Errors)

    End Function

    Private Sub GetVals(ByVal tl As String, _
                        ByRef Comp As String, _
                        ByRef Pkg As String, _
                        ByRef Part As String, _
                        ByRef Value As String)
        Dim i As Integer = 0
        Dim start As String = ""
        Dim PkgS As Integer = 0
        Dim PartS As Integer = 0
        Dim ValueS As Integer = 0

        'Break up the incoming data
        For i = 1 To Len(tl)
            If Mid(tl, i, 1) = " " Then
                Comp = WTF.LeftStr(tl, i - 1)
                Exit For
            End If
        Next
        For i = i To Len(tl)
            If Not Mid(tl, i, 1) = " " Then
                ' Columns are 1-based (Mid). Where a field starts decides which field it is:
                ' before 20 is package, before 35 is part, later is value. A blank padded package
                ' therefore leaves PkgS at 0.
                If i < 20 Then
                    ' Stores the count of characters before the field, so RightStr(tl, Len(tl) -
                    ' PkgS) begins exactly at the field.
                    PkgS = i - 1
                    Exit For
                ElseIf i < 35 Then
                    PartS = i - 1
                    Exit For
                ElseIf i < Len(tl) Then
                    ValueS = i - 1
                    Exit For
                End If
            End If
        Next
        For i = i To Len(tl)
            If Mid(tl, i, 1) = " " Then Exit For
        Next
        For i = i To Len(tl)
            If Not Mid(tl, i, 1) = " " Then
                If i < 20 Then
                    PkgS = i - 1
                    Exit For
                ElseIf i < 35 Then
                    PartS = i - 1
                    Exit For
                ElseIf i < tl.Length Then
                    ValueS = i - 1
                    Exit For
                End If
            End If
        Next
        For i = i To Len(tl)
            If Mid(tl, i, 1) = " " Then Exit For
        Next
        For i = i To Len(tl)
            If Not Mid(tl, i, 1) = " " Then
                If i < 20 Then
                    PkgS = i - 1
                    Exit For
                ElseIf i < 35 Then
                    PartS = i - 1
                    Exit For
                ElseIf i < Len(tl) Then
                    ValueS = i - 1
                    Exit For
                End If
            End If
        Next

        'Break out the Pkg field
        If PkgS = 0 Then
            Pkg = ""
        Else
            Pkg = WTF.RightStr(tl, Len(tl) - PkgS)
            WTF.GetSplitVals(Pkg, Pkg, start, " ")
        End If

        'Break out the Part field
        If PartS = 0 Then
            Part = ""
        Else
            Part = WTF.RightStr(tl, Len(tl) - PartS)
            WTF.GetSplitVals(Part, Part, start, " ")
        End If

        'Break out the Value field
        If ValueS = 0 Then
            Value = ""
        Else
            Value = WTF.RightStr(tl, Len(tl) - ValueS)
            WTF.GetSplitVals(Value, Value, start, " ")
        End If

    End Sub

End Class
