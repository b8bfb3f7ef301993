' Restores the main window's saved settings at start-up from an ini file under BasePath. It first
' works out centred default positions for the main form and its dialogs and resets paths and
' lists, then reads key=value lines that overwrite those defaults. Each line goes through a Select
' Case on its upper-cased key, which stores the value in a field of Main, on DBA, or in the
' Projects, PartCol, NetCol and XLCol arrays. After the reader is closed, _Config.AllignAll,
' UpdateChangePinName and UpdateOptions run, and the first project's file list is refreshed.
' BasePath and the dialog objects' sizes are read before any line is parsed, so they must be ready
' when LoadIni is called.
Option Explicit On

Imports System.IO

Partial Public Class Main
    Inherits Form

    ''' <summary>
    ''' Every value has a default set before the file is read, and a key that appears in the file
    ''' replaces it. A key that is absent keeps its default, and if a key appears twice, the later
    ''' line wins.
    ''' </summary>
    Private Sub LoadIni()
        Dim Pos As Integer = 0
        Dim fl As FileInfo
        Dim IniSR As StreamReader
        Dim Line As String
        Dim Ini As String
        Dim ScreenWidth As Integer
        Dim ScreenHeight As Integer
        Dim HalfWidth As Integer
        Dim HalfHeight As Integer
        Dim HalfScreenWidth As Integer
        Dim HalfScreenHeight As Integer

        Line = ""
        ' The path is made by plain concatenation, so BasePath must already end with a directory
        ' separator for "Config\" to land inside it.
        Ini = BasePath & "Config\WireListTranslator.ini"

        ' My.Computer.Screen is the primary screen, and Bounds is its full area including the
        ' taskbar, so the centring below is measured against the whole primary display.
        ScreenWidth = My.Computer.Screen.Bounds.Size.Width
        ScreenHeight = My.Computer.Screen.Bounds.Size.Height
        ' The / operator gives a Double, and the assignment to Integer rounds it to the nearest
        ' even integer when it is exactly half. A width of 801 gives 400.5, which becomes 400,
        ' while 803 gives 401.5, which becomes 402.
        HalfWidth = Me.Width / 2
        HalfHeight = Me.Height / 2
        HalfScreenWidth = ScreenWidth / 2
        HalfScreenHeight = ScreenHeight / 2

        TutorialPath = BasePath & "Documents\"
        LastPath = BasePath & "Projects\"
        ' The default is centred on the screen. On a 1920 by 1080 screen with an 800 by 600 form,
        ' Left = 960 - 400 = 560 and Top = 540 - 300 = 240.
        Me.Left = HalfScreenWidth - HalfWidth
        Me.Top = HalfScreenHeight - HalfHeight

        ' ReDim without Preserve drops any earlier entries and leaves a single default element at
        ' index 0.
        ReDim FormatList(0)

        ' Each dialog below gets its own centred default from its current size, using the same
        ' half-screen minus half-size rule as the main form. These are stored in fields rather
        ' than applied to the dialog here.
        HalfWidth = _AD.Width / 2
        HalfHeight = _AD.Height / 2
        AutoDetectLeft = HalfScreenWidth - HalfWidth
        AutoDetectTop = HalfScreenHeight - HalfHeight

        HalfWidth = _Sort.Width / 2
        HalfHeight = _Sort.Height / 2
        SortLeft = HalfScreenWidth - HalfWidth
        SortTop = HalfScreenHeight - HalfHeight

        HalfWidth = _Config.Width / 2
        HalfHeight = _Config.Height / 2
        ConfigLeft = HalfScreenWidth - HalfWidth
        ConfigTop = HalfScreenHeight - HalfHeight

        HalfWidth = _Compare.Width / 2
        HalfHeight = _Compare.Height / 2
        CompareLeft = HalfScreenWidth - HalfWidth
        CompareTop = HalfScreenHeight - HalfHeight

        ' Compare's saved size defaults to its current size, so a file without COMPAREHEIGHT or
        ' COMPAREWIDTH leaves it unchanged.
        CompareWidth = _Compare.Width
        CompareHeight = _Compare.Height

        HalfWidth = _CompLoc.Width / 2
        HalfHeight = _CompLoc.Height / 2
        CompLocLeft = HalfScreenWidth - HalfWidth
        CompLocTop = HalfScreenHeight - HalfHeight

        HalfWidth = _Email.Width / 2
        HalfHeight = _Email.Height / 2
        EMLeft = HalfScreenWidth - HalfWidth
        EMTop = HalfScreenHeight - HalfHeight

        HalfWidth = _Email.Width / 2
        HalfHeight = _Email.Height / 2
        EMLeft = HalfScreenWidth - HalfWidth
        EMTop = HalfScreenHeight - HalfHeight

        ' The email name and address start empty, so they stay empty unless ENAME or EADDRESS is
        ' read.
        EMName = ""
        EMAddress = ""

        ' Both config lists are cut back to one element before the file is read, so entries from
        ' an earlier load do not carry over.
        ReDim _Config.InConfigList(0)
        ReDim _Config.OutConfigList(0)

        fl = New FileInfo(Ini)

        ' A missing file or a zero-length file calls SaveIni before the reader opens the path.
        ' Reading then goes ahead on whatever file is at that path afterwards.
        If File.Exists(Ini) = False Then SaveIni()

        If fl.Length = 0 Then
            SaveIni()
        End If
        IniSR = New StreamReader(Ini)

        ' Peek returns -1 only at the end of the stream, so the loop reads every remaining line,
        ' including lines after any that LoadMenuOptions takes.
        Do While IniSR.Peek <> -1
            Line = IniSR.ReadLine

            ' Blank lines are skipped, and lines whose first character is an apostrophe are
            ' treated as comments and never reach the Select.
            If Line = "" Then Continue Do
            If WTF.LeftStr(Line, 1) = "'" Then Continue Do
            ' The split parts are read back from WTF.Aray, with index 0 as the key and index 1 as
            ' the value. Because the key goes through UCase, "lastpath=..." and "LastPath=..."
            ' match the same Case.
            WTF.SplitString(Line, "=")
            ' A key with no matching Case falls through the Select with no effect, because there
            ' is no Case Else.
            Select Case UCase(WTF.Aray(0))
                Case "LASTPATH"
                    LastPath = WTF.Aray(1)
                Case "METOP"
                    ' These assignments replace the centred defaults worked out above; a saved
                    ' place is kept rather than centred again when the window opens.
                    Me.StartPosition = FormStartPosition.Manual
                    Me.Top = WTF.Aray(1)
                Case "MELEFT"
                    Me.Left = WTF.Aray(1)
                Case "MEHEIGHT"
                    Me.Height = WTF.Aray(1)
                Case "MEWIDTH"
                    Me.Width = WTF.Aray(1)

                Case "AUTODETECTTOP"
                    AutoDetectTop = WTF.Aray(1)
                Case "AUTODETECTLEFT"
                    AutoDetectLeft = WTF.Aray(1)
                Case "SORTTOOLTOP"
                    SortToolTop = WTF.Aray(1)
                Case "SORTTOOLLEFT"
                    SortToolLeft = WTF.Aray(1)
                Case "CSVTOOLTOP"
                    CSVToolTop = WTF.Aray(1)
                Case "CSVTOOLLEFT"
                    CSVToolLeft = WTF.Aray(1)

                Case "CONFIGTOP"
                    ConfigTop = WTF.Aray(1)
                Case "CONFIGLEFT"
                    ConfigLeft = WTF.Aray(1)
                Case "COMPARETOP"
                    CompareTop = WTF.Aray(1)
                Case "COMPARELEFT"
                    CompareLeft = WTF.Aray(1)
                Case "COMPAREHEIGHT"
                    CompareHeight = WTF.Aray(1)
                Case "COMPAREWIDTH"
                    CompareWidth = WTF.Aray(1)


                Case "COMPLOCTOP"
                    CompLocTop = WTF.Aray(1)
                Case "COMPLOCLEFT"
                    CompLocLeft = WTF.Aray(1)

                Case "ETOP"
                    EMTop = WTF.Aray(1)
                Case "ELEFT"
                    EMLeft = WTF.Aray(1)
                Case "ENAME"
                    EMName = WTF.Aray(1)
                Case "EADDRESS"
                    EMAddress = WTF.Aray(1)

                Case "ICLEFT"
                    ICLeft = WTF.Aray(1)
                Case "ICTOP"
                    ICTop = WTF.Aray(1)
                Case "LMLEFT"
                    LMLeft = WTF.Aray(1)
                Case "LMTOP"
                    LMTop = WTF.Aray(1)
                Case "LMWIDTH"
                    LMWidth = WTF.Aray(1)
                Case "LMHEIGHT"
                    LMHeight = WTF.Aray(1)
                Case "SCRLEFT"
                    SCRLeft = WTF.Aray(1)
                Case "SCRTOP"
                    SCRTop = WTF.Aray(1)
                Case "SCRWIDTH"
                    SCRWidth = WTF.Aray(1)
                Case "SCRHEIGHT"
                    SCRHeight = WTF.Aray(1)


                ' The DBA report settings are stored exactly as read, and this method does no
                ' checking or conversion on them.
                Case "DAR" 'LOAD Make All Values 0 in Report
                    DBA.DAR = WTF.Aray(1)
                Case "DAS" 'PART definition
                    DBA.DAS = WTF.Aray(1)
                Case "DTT" '"MASTER Pin and Connection Count"
                    DBA.DTT = WTF.Aray(1)
                Case "DLL" '"MASTER Pinset Listing"
                    DBA.DLL = WTF.Aray(1)
                Case "DEPI" '"MASTER Input File of Part Pin List"
                    DBA.DEPI = WTF.Aray(1)
                Case "DCTI" '"MASTER Number of CT Count table"
                    DBA.DCTI = WTF.Aray(1)
                Case "DEPO" '"MASTER Output Format of Part Pin List"
                    DBA.DEPO = WTF.Aray(1)
                Case "DCTO" '"MASTER Number of CT Count table"
                    DBA.DCTO = WTF.Aray(1)
                Case "DDEN" '"MASTER List of Sub Sheet Indexing"
                    DBA.DDEN = WTF.Aray(1)
                Case "DRUP" '"MASTER List of Pin Net Reservations based on Pin Connnection Groupings."
                    DBA.DRUP = WTF.Aray(1)
                Case "DDDE" '"MASTER List of Pin Net Reservations based on Pin Connnection Groups."
                    DBA.DDDE = WTF.Aray(1)
                Case "DCFP" '"MASTER Number of CT Count table"
                    DBA.DCFP = WTF.Aray(1)
                Case "DSNN" '"MASTER List of Showing Sheet Net Name."
                    DBA.DSNN = WTF.Aray(1)
                Case "DVTB" '"MASTER Verify Table."
                    DBA.DVTB = WTF.Aray(1)
                Case "DVTBO" '"MASTER Verify Table Output Page Specs."
                    DBA.DVTBO = WTF.Aray(1)
                Case "DVTBT" '"MASTER Verify Table Source Testing Table File."
                    DBA.DVTBT = WTF.Aray(1)
                Case "DSO" '"MASTER Bundle of Nets names of Cable Listing for SO and 2SO"
                    DBA.DSO = WTF.Aray(1)
                Case "DRNN" '"MASTER Report of Net Names for Sheet Top"
                    DBA.DRNN = WTF.Aray(1)
                Case "DRNNIC" 'Report of Net Names for Sheet Top in Column Order Option E
                    DBA.DRNNIC = WTF.Aray(1)
                Case "DRCN" '"MASTER Report of Net Names for Continuing Sheets"
                    DBA.DRCN = WTF.Aray(1)
                Case "DRCNIC" 'Report of Net Names for Continuing Sheets in Column Order
                    DBA.DRCNIC = WTF.Aray(1)
                Case "DRVN" '"MASTER Report of Net Names Verification."
                    DBA.DRVN = WTF.Aray(1)
                Case "DRVNIC" '"Report of Net Names Verification in Column Order."
                    DBA.DRVNIC = WTF.Aray(1)
                Case "DRWITHNN" 'Report with Net Names
                    DBA.DRWITHNN = WTF.Aray(1)
                Case "DRWITHCN" 'Report with Continuing Net Names
                    DBA.DRWITHCN = WTF.Aray(1)
                Case "DRWITHVN" 'Report with Verified Net Names
                    DBA.DRWITHVN = WTF.Aray(1)
                ' PROJECT1 to PROJECT4 fill Projects(0) to Projects(3). The Name is derived only
                ' when the path is non-empty; for example, "Projects\Harness.wlt" gives Name
                ' "Harness". An empty value clears Path but leaves the previous Name as it was.
                Case "PROJECT1"
                    Projects(0).Path = WTF.Aray(1)
                    If Projects(0).Path <> "" Then Projects(0).Name = Path.GetFileNameWithoutExtension(WTF.Aray(1))
                Case "PROJECT2"
                    Projects(1).Path = WTF.Aray(1)
                    If Projects(1).Path <> "" Then Projects(1).Name = Path.GetFileNameWithoutExtension(WTF.Aray(1))
                Case "PROJECT3"
                    Projects(2).Path = WTF.Aray(1)
                    If Projects(2).Path <> "" Then Projects(2).Name = Path.GetFileNameWithoutExtension(WTF.Aray(1))
                Case "PROJECT4"
                    Projects(3).Path = WTF.Aray(1)
                    If Projects(3).Path <> "" Then Projects(3).Name = Path.GetFileNameWithoutExtension(WTF.Aray(1))
                Case "MENUOPTIONS"
                    ' The open reader is passed to LoadMenuOptions together with the second and
                    ' third split fields. Any lines that method reads come off the same stream,
                    ' and this loop then continues after them.
                    LoadMenuOptions(IniSR, WTF.Aray(1), WTF.Aray(2))
                Case "PARTC0"
                    ' The PARTC, NETC and XLC keys set fixed array slots: PartCol 0 to 6, NetCol 0
                    ' to 3 and XLCol 0 to 5. The digit in each key is the array index.
                    PartCol(0) = WTF.Aray(1)
                Case "PARTC1"
                    PartCol(1) = WTF.Aray(1)
                Case "PARTC2"
                    PartCol(2) = WTF.Aray(1)
                Case "PARTC3"
                    PartCol(3) = WTF.Aray(1)
                Case "PARTC4"
                    PartCol(4) = WTF.Aray(1)
                Case "PARTC5"
                    PartCol(5) = WTF.Aray(1)
                Case "PARTC6"
                    PartCol(6) = WTF.Aray(1)
                Case "NETC0"
                    NetCol(0) = WTF.Aray(1)
                Case "NETC1"
                    NetCol(1) = WTF.Aray(1)
                Case "NETC2"
                    NetCol(2) = WTF.Aray(1)
                Case "NETC3"
                    NetCol(3) = WTF.Aray(1)
                Case "XLC0"
                    XLCol(0) = WTF.Aray(1)
                Case "XLC1"
                    XLCol(1) = WTF.Aray(1)
                Case "XLC2"
                    XLCol(2) = WTF.Aray(1)
                Case "XLC3"
                    XLCol(3) = WTF.Aray(1)
                Case "XLC4"
                    XLCol(4) = WTF.Aray(1)
                Case "XLC5"
                    XLCol(5) = WTF.Aray(1)
                Case "GENMODE"
                    GenMode = WTF.Aray(1)
                ' SUBGENMODE is stored under a different name, DBA.SubOutFileFormat, so a search
                ' for the key name alone will not find where it is used.
                Case "SUBGENMODE"
                    DBA.SubOutFileFormat = WTF.Aray(1)
                Case "COMPARETOP"
                    CompareTop = WTF.Aray(1)
                Case "COMPARELEFT"
                    CompareLeft = WTF.Aray(1)
                Case "SORT1"
                    Sort1 = WTF.Aray(1)
                Case "SORT2"
                    Sort2 = WTF.Aray(1)
                Case "SORT3"
                    Sort3 = WTF.Aray(1)
                Case "SORT4"
                    Sort4 = WTF.Aray(1)
                Case "SORT5"
                    Sort5 = WTF.Aray(1)
                Case "NETSORT1"
                    NetSort1 = WTF.Aray(1)
                Case "NETSORT2"
                    NetSort2 = WTF.Aray(1)
                Case "SORTTOP"
                    SortTop = WTF.Aray(1)
                Case "SORTLEFT"
                    SortLeft = WTF.Aray(1)

            End Select
        Loop

        ' The reader is closed before the follow-up calls, so the ini file is no longer held open
        ' while they run.
        IniSR.Close()
        IniSR.Dispose()

        ' These three calls come only after the whole file is read, so they see the final loaded
        ' values rather than the defaults set above.
        _Config.AllignAll()
        UpdateChangePinName()
        UpdateOptions()

        ' Only the first project's file list is refreshed at load, and only when PROJECT1 held a
        ' non-empty path.
        If Projects(0).Path <> "" Then
            UpdateFileList(Projects(0).Path)
        End If

    End Sub

End Class
