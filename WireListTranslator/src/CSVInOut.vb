''' <summary>
''' Maps the columns of CSV part lists and net lists to named fields, and uses that mapping to
''' import or export CSV files. Build creates a label, a field ComboBox and a header TextBox for
''' each column in the PP and NP panels. The ComboBox indexes chosen there drive LoadPartList,
''' ReadCSVNets, WriteCSVComponents and WriteCSVNets, and ChkFields checks them before an import.
''' ImportCSV is set by ImportCSVFile or ExportCSVFile before ShowDialog; it decides which setup
''' file SaveCSVSetup and LoadCSVSetup use and which captions UpdateAll shows. On closing, the setup
''' is written back and the form is hidden, so the next ShowDialog starts from the same mapping.
''' </summary>
Public Class CSVInOut
    ''' <summary>
    ''' Set by AutoDetect_Click when the chosen net file was read with NLHeader checked. While it is
    ''' True, NH_IChanged keeps the header names copied into NT instead of replacing them with the
    ''' field caption. It is cleared by closing, by an import, by DefaultBton_Click and by the next
    ''' detection.
    ''' </summary>
    Public ADN As Boolean = False
    ''' <summary>
    ''' Part-side counterpart of ADN: set after a part file is detected with PLHeader checked, it
    ''' makes PH_IChanged leave the PT texts alone.
    ''' </summary>
    Public ADP As Boolean = False
    Public AD As Boolean = False
    ''' <summary>
    ''' Path of the net file picked during detection. When it is not empty, ExecuteBton_Click passes
    ''' it to DDOpenCSV with True; otherwise DDOpenCSV gets False and "".
    ''' </summary>
    Public ADNfiln As String = ""
    Public ADPfiln As String = ""

    ''' <summary>
    ''' One column's mapping: Indx is the field ComboBox SelectedIndex and Txt is the header text,
    ''' copied from PH/PT or NH/NT by SaveCSVSetup and LoadCSVSetup.
    ''' </summary>
    Structure PLx
        Dim Indx As Integer
        Dim Txt As String
    End Structure
    ''' <summary>
    ''' Named setup file for import mode; when empty, Config\CSVSetupIn.CSVInIni under BasePath is
    ''' used instead. It is set by LoadBton_Click and, for the length of one save, by
    ''' SaveBton_Click.
    ''' </summary>
    Public InFiln As String = ""
    ''' <summary>
    ''' Export counterpart of InFiln; when empty, Config\CSVSetupOut.CSVOutIni under BasePath is
    ''' used.
    ''' </summary>
    Public OutFiln As String = ""
    ''' <summary>
    ''' Part-list column controls, where index n stands for column n of a CSV row. PL holds the "n:"
    ''' labels, PH the field ComboBoxes (NA, Component, Part, Package, Library, Value) and PT the
    ''' header texts. Build resizes all three together.
    ''' </summary>
    Public PL() As Label
    Public PH() As ComboBox
    Public PT() As TextBox
    ''' <summary>
    ''' Net-list counterparts of PL, PH and PT; NH offers NA, Net, Component, Pin, Pin Attribute and
    ''' Pad Name.
    ''' </summary>
    Public NL() As Label
    Public NH() As ComboBox
    Public NT() As TextBox
    ''' <summary>
    ''' Text of PLFields or NLFields at the moment it gained focus, so the Leave handlers rebuild
    ''' the columns only when the count really changed.
    ''' </summary>
    Private InVal As String = ""
    ''' <summary>
    ''' True for import and False for export; it picks the setup file, the captions, and which of
    ''' the In or Out copy arrays get filled.
    ''' </summary>
    Public ImportCSV As Boolean = True
    Public FileName As String = ""

    ''' <summary>
    ''' Copies of the current mapping: the In pair is filled in import mode and the Out pair in
    ''' export mode. LoadPLXOut can also fill PLXOut from a separate file.
    ''' </summary>
    Public PLXIn() As PLx
    Public NLXIn() As PLx
    Public PLXOut() As PLx
    Public NLXOut() As PLx

    Private Sub CSVInOut_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This first save goes to whatever InFiln or OutFiln holds, so a setup loaded from a named
        ' file is written back there. The branch below then clears the name and saves again,
        ' leaving the default setup file with the same mapping for the next open.
        SaveCSVSetup()
        If ImportCSV = True Then
            If InFiln <> "" Then
                InFiln = ""
                SaveCSVSetup()
            End If
        Else
            If OutFiln <> "" Then
                OutFiln = ""
                SaveCSVSetup()
            End If
        End If
        ' The position is kept in CSVToolLeft and CSVToolTop, and CSVInOut_Load applies it again
        ' on the next open.
        CSVToolLeft = Me.Left
        CSVToolTop = Me.Top
        ' Detection state lasts one session; resetting it here brings back normal caption copying
        ' in the ComboBox handlers and the normal AutoDetect colour.
        ADN = False
        ADP = False
        AD = False
        UpdateDetect()
        ' The form is only hidden, so the same instance and its setup are reused by later
        ' ImportCSVFile and ExportCSVFile calls. A modal close already hides it; cancelling that
        ' close would leave the other windows disabled under Mono.
        e.Cancel = Not Modal
        Me.Hide()
    End Sub

    Private Sub CSVInOut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If XACT = True Then Me.Icon = Splash.Icon

        ' Each control array starts as a single empty slot and both panels are emptied, so Build
        ' and UpdateAll find no controls left from an earlier layout.
        ReDim PL(0)
        ReDim PH(0)
        ReDim PT(0)
        ReDim NL(0)
        ReDim NH(0)
        ReDim NT(0)

        PP.Controls.Clear()
        NP.Controls.Clear()

        ' LoadCSVSetup builds the columns itself after reading the file; Build("") here lays out
        ' columns from the current field counts only if it reports False.
        If LoadCSVSetup() = False Then Build("")

        ' Moves T far outside the visible area and gives it focus, so no column box or count box
        ' is focused when the form opens; PT_Enter uses T the same way.
        T.Left = -1000
        T.Select()
        ' A stored position is applied only when both coordinates are non-zero, so the first open
        ' keeps the designer position.
        If CSVToolLeft = 0 Or CSVToolTop = 0 Then
        Else
            Me.Top = CSVToolTop
            Me.Left = CSVToolLeft
        End If

    End Sub

    ''' <summary>
    ''' Imports a net-list CSV using the NH mapping: ReadCSVNets parses the rows, and DBA.LoadEnd
    ''' receives the result flag, the NetHdr and NetErrors text and both file names. Nothing happens
    ''' if filn does not exist.
    ''' </summary>
    Public Sub LoadWireList(ByVal filn As String, ByRef Header As String, ByRef HeaderErrors As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef EndHdr As String, ByRef EndErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim tf As Boolean
        Dim tl As String
        Dim LineNo As Integer
        Dim OBR As System.IO.StreamReader

        If System.IO.File.Exists(filn) = False Then Exit Sub

        Dim NetsOK As Boolean = False
        tl = ""
        LineNo = 0
        NetsOK = False
        OBR = New System.IO.StreamReader(filn)

        ' Cleared before reading because ReadCSVNets sets HasPadName to True as soon as a Pad Name
        ' column is mapped.
        DBA.SubInFileFormat = ""
        DBA.HasPadName = False
        LineNo = 0
        tf = ReadCSVNets(OBR, NetErrors, LineNo, tl)

        OBR.Close()
        OBR.Dispose()

        NetsOK = tf
        ' Only the net flag and texts carry data here; the other load groups are passed as True
        ' with empty texts.
        DBA.LoadEnd(True, "", "", True, "", "", True, "", "", NetsOK, NetHdr, NetErrors, True, "", "", 0, "", 0, "", WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Reads only the first line of filn. The field count is the number of commas plus one, so
    ''' "Net,Comp,Pin" gives 3; that count is written to NLFields or PLFields and that side's
    ''' columns are rebuilt. When the header box is checked, each entry of the line, with its quotes
    ''' removed, becomes the header text of the matching column.
    ''' </summary>
    Private Sub DetectFields(ByVal filn As String, ByVal Net As Boolean)
        Dim tl As String
        Dim SRd As New System.IO.StreamReader(filn)
        tl = SRd.ReadLine
        Dim N As Integer = tl.Split(WTF.Comma).Length - 1
        Dim tn As Integer
        Dim Na As Integer
        If Net = True Then
            NLFields.Text = Format(N + 1)
            Build("NLFields")
            If NLHeader.Checked = True Then
                Na = WTF.SplitString(tl, ",", False, True, WTF.Aray)
                For tn = 0 To Na - 1
                    NT(tn).Text = WTF.Aray(tn).Replace(WTF.Quote, "")
                Next
            End If
        Else
            PLFields.Text = Format(N + 1)
            Build("PLFields")
            If PLHeader.Checked = True Then
                Na = WTF.SplitString(tl, ",", False, True, WTF.Aray)
                For tn = 0 To Na - 1
                    PT(tn).Text = WTF.Aray(tn).Replace(WTF.Quote, "")
                Next
            End If
        End If
        SRd.Close()
        SRd.Dispose()
    End Sub

    ''' <summary>
    ''' Imports a part-list CSV. Each data row is split on commas, padded to the configured column
    ''' count, mapped to Component, Part, Package, Library and Value through the PH selections, and
    ''' handed to DBA.AddComponent. Problems collect in ETLin, and the parts count as loaded only if
    ''' ETLin stays empty.
    ''' </summary>
    Public Sub LoadPartList(ByVal filn As String, ByRef ProjectName As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef PartListFile As String)
        Dim tf As Boolean
        Dim PartsOK As Boolean = False
        Dim tl As String
        Dim LineNo As Integer
        Dim ibr As System.IO.StreamReader

        ' Configured number of part columns; CInt throws if PLFields is empty or not numeric.
        Dim Item0 As Integer = CInt(PLFields.Text)
        Dim Component As String
        Dim Part As String
        Dim Pkg As String
        Dim [Lib] As String
        Dim Val As String
        Dim NumWrote As Integer

        Dim Count As Integer
        Dim ETLin As String


        If System.IO.File.Exists(filn) = False Then Exit Sub

        PartsOK = False
        tf = False
        tl = ""
        LineNo = 0
        ' The part array is reset to one slot before AddComponent is called for each row.
        ReDim DBA.Parts(0)

        Component = ""
        Part = ""
        Pkg = ""
        [Lib] = ""
        Val = ""
        ETLin = ""
        NumWrote = 0

        Dim PFI As Boolean = False
        Dim KFI As Boolean = False
        Dim LFI As Boolean = False
        Dim VFI As Boolean = False
        ibr = New System.IO.StreamReader(filn)
        While ibr.Peek <> -1
            tl = WTF.ReadLine(ibr, LineNo, False, False)

            ' The first line is skipped when the header box is checked; blank lines are always
            ' skipped.
            If PLHeader.Checked = True And LineNo = 1 Then
            ElseIf tl = "" Then
            Else
                ' A row of three quoted fields has six quote characters, as in "R1","RES","10k".
                ' Any other count logs BLFBM, but the row is still read after its quotes are
                ' stripped.
                If tl.Split(WTF.Quote).Length - 1 <> 6 Then DBA.AddToET("BLFBM", LineNo, True, "N", tl, """", ETLin, "E")
                tl = tl.Replace("""", "")

                NumWrote = WTF.SplitString(tl, ",", False, True, WTF.Aray)
                ' Rows with fewer than three entries are logged as PCE. Short rows are padded to
                ' at least three and to the column count before mapping.
                If NumWrote < 3 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", ETLin, "E")
                    NumWrote = WTF.RedimIt(WTF.Aray, Math.Max(3, Item0))
                ElseIf NumWrote < Item0 Then
                    NumWrote = WTF.RedimIt(WTF.Aray, Item0)
                End If

                ' Flags and values are reset for each row, so an unmapped field never carries the
                ' previous row's value. The flags tell AddComponent which fields the mapping
                ' supplies.
                PFI = False
                KFI = False
                LFI = False
                VFI = False
                Component = ""
                Part = ""
                Pkg = ""
                [Lib] = ""
                Val = ""
                ' Each column's ComboBox index picks the field. With PH set to Component, Part,
                ' Value, the row R1,RES,10k gives Component R1, Part RES and Value 10k; NA columns
                ' are ignored.
                For Count = 0 To UBound(PH)
                    Select Case PH(Count).SelectedIndex
                        Case 0
                        Case 1
                            Component = WTF.Aray(Count)
                        Case 2
                            Part = WTF.Aray(Count)
                            PFI = True
                        Case 3
                            Pkg = WTF.Aray(Count)
                            KFI = True
                        Case 4
                            [Lib] = WTF.Aray(Count)
                            LFI = True
                        Case 5
                            Val = WTF.Aray(Count)
                            VFI = True
                    End Select
                Next

                DBA.AddComponent(Component, PFI, Part, KFI, Pkg, LFI, [Lib], VFI, Val, LineNo, tl, False, ETLin)
            End If
        End While
        ibr.Close()
        ibr.Dispose()

        ' Errors from this file are appended to any text already in PartErrors.
        PartErrors &= ETLin
        If ETLin = "" Then PartsOK = True Else PartsOK = False
        DBA.LoadEnd(True, "", "", PartsOK, PartHdr, PartErrors, True, "", "", True, "", "", True, "", "", 0, "", 0, "", PartListFile, filn, False)
    End Sub

    ''' <summary>
    ''' Parses net rows from OBR using the NH mapping and passes each connection to DBA.AddNet, or
    ''' each empty-net row to DBA.AddEmptyNet. It also follows runs of consecutive rows that share a
    ''' net name, and logs SNN at the first line of any run holding just one connection, unless that
    ''' run began with an empty net. Messages collect in Headers, which is appended to NetErrors and
    ''' passed to WTF.ToBool to give the result.
    ''' </summary>
    Private Function ReadCSVNets(ByVal OBR As System.IO.StreamReader, ByRef NetErrors As String, ByRef LineNo As Integer, ByRef tl As String) As Boolean
        Dim Netname As String = ""
        Dim NNm As String = ""
        Dim CompName As String = ""
        Dim Pin As String = ""
        Dim NameLine As Integer = 0
        Dim KeepNetName As Boolean = False
        Dim Headers As String = ""
        ' ConnNo counts the rows in the current run of equal net names; -1 means no row has been
        ' seen yet.
        Dim ConnNo As Integer = -1

        LineNo = 0
        Dim PinAttr As String = ""
        Dim ConnIndx As Integer = 0
        Dim NumCols As Integer = 0
        Dim PName As String = ""
        Dim Pname2 As String = ""
        Dim Cn As String = ""
        Dim SGN As String = ""
        Dim Newn As Boolean = False
        Dim NetEmpty As Boolean = False
        Dim Item0 As Integer

        ' Configured number of net columns; CInt throws if NLFields is not a number.
        Item0 = CInt(NLFields.Text)

        Dim PinNm As String = ""
        Dim CMP As String = ""

        While OBR.Peek <> -1
            tl = WTF.ReadLine(OBR, LineNo, True, False)

            If NLHeader.Checked = True And LineNo = 1 Then
            Else
                ' Quotes are removed before splitting, so a quoted field and the same field
                ' unquoted give the same entry.
                tl = tl.Replace("""", "")
                NumCols = WTF.SplitString(tl, ",", False, True, WTF.Aray)
                ' A wrong column count is logged as PCE in both directions. A short row is padded
                ' to Item0 so every mapped column index exists; a long row keeps all its entries,
                ' and the mapping loop ignores the extra ones.
                If NumCols < Item0 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", Headers, "E")
                    NumCols = WTF.RedimIt(WTF.Aray, Item0)
                ElseIf NumCols > Item0 Then
                    DBA.AddToET("PCE", LineNo, True, "N", tl, "", Headers, "E")
                    NumCols = WTF.RedimIt(WTF.Aray, NumCols)
                End If

                ' Cleared for each row so an unmapped field is empty rather than left over from
                ' the row before.
                PinNm = ""
                SGN = ""
                Netname = ""
                CompName = ""
                Pin = ""
                PinAttr = ""
                PName = ""


                For Count = 0 To UBound(NH)
                    Select Case NH(Count).SelectedIndex
                        Case 0
                        Case 1
                            Netname = WTF.Aray(Count)
                        Case 2
                            CompName = WTF.Aray(Count)
                        Case 3
                            Pin = WTF.Aray(Count)
                        Case 4
                            ' The pin attribute is kept with a leading colon so it can be joined
                            ' to the pin below: pin 3 with attribute CLK gives SGN "3:CLK". With
                            ' no attribute column, SGN stays empty.
                            PinNm = ":" & WTF.Aray(Count)
                        Case 5
                            PName = WTF.Aray(Count) : DBA.HasPadName = True
                    End Select
                Next

                If PinNm <> "" Then SGN = Pin & PinNm

                ' A row with neither component nor pin is an empty net. When DBA.DDEN is True, the
                ' row is dropped before the run tracking, so it cannot start or extend a run.
                ' Otherwise it is recorded and marked with NetEmpty.
                If CompName = "" And Pin = "" Then
                    If DBA.DDEN = False Then
                        DBA.AddEmptyNet(Netname, LineNo, tl, Headers)
                        NetEmpty = True
                    Else
                        Continue While
                    End If
                Else
                    NetEmpty = False
                    DBA.AddNet(Netname, CompName, Pin, SGN, PName, LineNo, ConnIndx, tl, PinAttr, Newn, Headers)
                End If

                ' First row read: it opens the first run, and its name, line and text are kept for
                ' a later SNN message.
                If ConnNo = -1 Then
                    NNm = Netname
                    CMP = CompName
                    Cn = Pin
                    Pname2 = tl
                    NameLine = LineNo
                    ConnNo = 1
                    If CompName = "" And Pin = "" Then KeepNetName = True
                Else
                    ' Example: rows N1/U1/1, N1/U2/3, N2/R1/1, N3/R2/2. When N3 arrives, the N2
                    ' run has ConnNo 1, so SNN is logged at the N2 line. Runs cover only adjacent
                    ' rows, so a net whose rows are split across the file counts as separate runs.
                    If NNm <> Netname Then
                        If ConnNo = 1 And KeepNetName = False Then
                            DBA.AddToET("SNN", NameLine, True, "N", Pname2, "", Headers, "I")
                        End If
                        NNm = Netname
                        CMP = CompName
                        Cn = Pin
                        Pname2 = tl
                        NameLine = LineNo
                        ' A run that starts with an empty-net row never gets an SNN message.
                        KeepNetName = NetEmpty
                        ConnNo = 1
                    Else
                        ConnNo += 1
                    End If
                End If
            End If
        End While

        ' The last run is never followed by a name change, so the same one-connection check is
        ' made for it here.
        If ConnNo = 1 And KeepNetName = False Then
            DBA.AddToET("SNN", NameLine, True, "N", Pname2, "", Headers, "I")
        End If
        NetErrors &= Headers
        Return WTF.ToBool(Headers)
    End Function

    ''' <summary>
    ''' Import entry point: the mode is set before ShowDialog so that the Load handler and UpdateAll
    ''' pick the import setup file and captions.
    ''' </summary>
    Public Sub ImportCSVFile()
        ImportCSV = True
        Me.Text = "Import CSV File"
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Export entry point. When Cases._Main.GenerateWireListChk() returns False, the dialog is not
    ''' shown; instead the current setup is saved in export mode and LabelTabs runs.
    ''' </summary>
    Public Sub ExportCSVFile()
        ImportCSV = False
        If Cases._Main.GenerateWireListChk() = False Then
            SaveCSVSetup()
            LabelTabs()
        Else
            Me.Text = "Export CSV File"
            Me.ShowDialog()
        End If
    End Sub

    Private Sub UpdateAll()
        ' Any error in this routine, such as a control slot that is still empty, jumps to Over and
        ' skips the rest.
        On Error GoTo Over

        If ImportCSV = True Then
            PLHeader.Text = "Has Header Line"
            NLHeader.Text = "Has Header Line"
            ExecuteBton.Text = "Import CSV"
            AutoDetect.Visible = True
        Else
            PLHeader.Text = "Include Header Line"
            NLHeader.Text = "Include Header Line"
            ExecuteBton.Text = "Export CSV"
            AutoDetect.Visible = False
        End If

        Dim Count As Integer

        ' Skipped while UBound is 0, which covers both the one-slot arrays from CSVInOut_Load and
        ' a single-column layout. Header text boxes are shown only when the matching header box is
        ' checked.
        If UBound(PT) > 0 Then
            For Count = 0 To UBound(PT)
                PT(Count).Visible = PLHeader.Checked
            Next
        End If

        If UBound(NT) > 0 Then
            For Count = 0 To UBound(NT)
                NT(Count).Visible = NLHeader.Checked
            Next
        End If
Over:
    End Sub

    ''' <summary>
    ''' Recreates the column controls for one side or both: "PLFields" rebuilds only the part side,
    ''' "NLFields" only the net side, and "" both. A side is left untouched when its count box does
    ''' not hold a positive number. Rebuilding discards that side's mapping: column 1 restarts on
    ''' Component or Net and the rest on NA, and UpdateAll then sets the captions and header
    ''' visibility.
    ''' </summary>
    Private Sub Build(ByVal LastControl As String)
        If Val(PLFields.Text) > 0 And (LastControl = "" Or LastControl = "PLFields") Then
            ReDim PL(0)
            ReDim PH(0)
            ReDim PT(0)
            ' The panel is cleared before the arrays are resized so the old controls do not stay
            ' on screen. ReDim without Preserve leaves every new slot empty until the loop fills
            ' it.
            PP.Controls.Clear()
            ReDim PL(CInt(PLFields.Text) - 1)
            ReDim PH(CInt(PLFields.Text) - 1)
            ReDim PT(CInt(PLFields.Text) - 1)
            Dim Count As Integer
            For Count = 0 To UBound(PH)
                PL(Count) = New Label
                PL(Count).Top = 3
                PL(Count).Height = 13
                ' Columns are 127 pixels apart and 121 wide, leaving a 6-pixel gap; column index 2
                ' starts at 3 + 2*127 = 257. Label, ComboBox and TextBox are stacked at tops 3, 19
                ' and 46.
                PL(Count).Left = 3 + Count * 127
                PL(Count).Text = Format(Count + 1) & ":"
                PP.Controls.Add(PL(Count))

                PH(Count) = New ComboBox
                PH(Count).Top = 19
                PH(Count).Left = 3 + Count * 127
                PH(Count).Height = 21
                PH(Count).Width = 121
                PH(Count).Items.Add("NA")
                PH(Count).Items.Add("Component")
                PH(Count).Items.Add("Part")
                PH(Count).Items.Add("Package")
                PH(Count).Items.Add("Library")
                PH(Count).Items.Add("Value")
                PH(Count).DropDownStyle = ComboBoxStyle.DropDownList
                ' The Tag holds the column index as text; PH_IChanged and PT_Enter read it back
                ' with CInt to find the matching PT box.
                PH(Count).Tag = Format(Count)
                PP.Controls.Add(PH(Count))
                ' The handler is attached before the defaults below are set, so setting
                ' SelectedIndex already runs PH_IChanged for each column.
                AddHandler PH(Count).SelectedIndexChanged, AddressOf PH_IChanged

                PT(Count) = New TextBox
                PT(Count).Top = 46
                PT(Count).Left = 3 + Count * 127
                PT(Count).Height = 20
                PT(Count).Width = 121
                PT(Count).Text = ""
                PT(Count).Tag = Format(Count)
                PP.Controls.Add(PT(Count))
                AddHandler PT(Count).Enter, AddressOf PT_Enter
            Next

            ' The first column defaults to Component and the rest to NA, which through PH_IChanged
            ' also makes those header boxes read-only.
            PH(0).SelectedIndex = 1
            PT(0).Text = PH(0).Text

            For Count = 1 To UBound(PH)
                PH(Count).SelectedIndex = 0
                PH(Count).Text = ""
            Next
        End If

        If Val(NLFields.Text) > 0 And (LastControl = "" Or LastControl = "NLFields") Then
            ReDim NL(0)
            ReDim NH(0)
            ReDim NT(0)
            NP.Controls.Clear()
            ReDim NL(CInt(NLFields.Text) - 1)
            ReDim NH(CInt(NLFields.Text) - 1)
            ReDim NT(CInt(NLFields.Text) - 1)
            Dim Count As Integer
            For Count = 0 To UBound(NH)
                NL(Count) = New Label
                NL(Count).Top = 3
                NL(Count).Height = 13
                NL(Count).Left = 3 + Count * 127
                NL(Count).Text = Format(Count + 1) & ":"
                NP.Controls.Add(NL(Count))

                NH(Count) = New ComboBox
                NH(Count).Top = 19
                NH(Count).Left = 3 + Count * 127
                NH(Count).Height = 21
                NH(Count).Width = 121
                NH(Count).Items.Add("NA")
                NH(Count).Items.Add("Net")
                NH(Count).Items.Add("Component")
                NH(Count).Items.Add("Pin")
                NH(Count).Items.Add("Pin Attribute")
                NH(Count).Items.Add("Pad Name")
                NH(Count).DropDownStyle = ComboBoxStyle.DropDownList
                NH(Count).Tag = Format(Count)
                NP.Controls.Add(NH(Count))
                AddHandler NH(Count).SelectedIndexChanged, AddressOf NH_IChanged

                NT(Count) = New TextBox
                NT(Count).Top = 46
                NT(Count).Left = 3 + Count * 127
                NT(Count).Height = 20
                NT(Count).Width = 121
                NT(Count).Text = ""
                NT(Count).Tag = Format(Count)
                NP.Controls.Add(NT(Count))
            Next

            ' Same defaults as on the part side: the first column maps to Net and the rest to NA.
            NH(0).SelectedIndex = 1
            NT(0).Text = NH(0).Text

            For Count = 1 To UBound(NH)
                NH(Count).SelectedIndex = 0
                NH(Count).Text = ""
            Next
        End If

        UpdateAll()
    End Sub

    ''' <summary>
    ''' When focus enters the header box of an NA or Component column, it is moved on to T, so those
    ''' boxes cannot be typed into.
    ''' </summary>
    Private Sub PT_Enter(ByVal sender As Object, ByVal e As EventArgs)
        Dim tb As TextBox
        tb = CType(sender, TextBox)
        Dim L As Integer = CInt(tb.Tag)
        If PH(L).SelectedIndex <= 1 Then T.Select()
    End Sub

    Private Sub PH_IChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cb As ComboBox
        cb = CType(sender, ComboBox)

        ' The column index comes from the Tag. NA clears and locks the header text; any other
        ' field puts the field's caption in as the header text and unlocks it. While ADP is True,
        ' the text is left alone so detected header names survive remapping.
        Dim ns As Integer = CInt(cb.Tag)
        If PH(ns).SelectedIndex = 0 Then
            If ADP = False Then PT(ns).Text = ""
            PT(ns).ReadOnly = True
        Else
            If ADP = False Then PT(ns).Text = PH(ns).Text
            PT(ns).ReadOnly = False
        End If
    End Sub

    Private Sub NH_IChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cb As ComboBox
        cb = CType(sender, ComboBox)
        Dim ns As Integer = CInt(cb.Tag)
        ' Net-side version of PH_IChanged, where ADN keeps the detected header names.
        If NH(ns).SelectedIndex = 0 Then
            If ADN = False Then NT(ns).Text = ""
            NT(ns).ReadOnly = True
        Else
            If ADN = False Then NT(ns).Text = NH(ns).Text
            NT(ns).ReadOnly = False
        End If
    End Sub


    Private Sub PLFields_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PLFields.Enter
        InVal = PLFields.Text
    End Sub

    ''' <summary>
    ''' Enter is suppressed and focus moves to the header box, which fires PLFields_Leave and so
    ''' rebuilds the columns if the count changed. Cursor and delete keys pass. Any other key passes
    ''' only if its key code is a digit character, which holds for the top-row keys 0 to 9 (codes 48
    ''' to 57).
    ''' </summary>
    Private Sub PLFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PLFields.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            PLHeader.Select()
        ElseIf ChkKeyCode(e) = True Then

        ElseIf IsNumeric(Chr(e.KeyCode)) = False Then
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' True for Left, Right, Back, Delete, Home and End, the keys a count box accepts besides
    ''' digits.
    ''' </summary>
    Private Function ChkKeyCode(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        ChkKeyCode = True
        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
        ElseIf e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
        ElseIf e.KeyCode = Keys.Home Or e.KeyCode = Keys.End Then
        Else : ChkKeyCode = False
        End If
    End Function

    Private Sub PLFields_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PLFields.Leave
        ' Comparing with the text saved on Enter avoids a rebuild, and so the loss of the mapping,
        ' when focus only passes through.
        If PLFields.Text <> InVal Then Build("PLFields")
    End Sub

    Private Sub PLHeader_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PLHeader.CheckedChanged
        UpdateAll()
    End Sub

    Private Sub NLHeader_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NLHeader.CheckedChanged
        UpdateAll()
    End Sub

    Private Sub NLFields_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NLFields.Enter
        InVal = NLFields.Text
    End Sub

    Private Sub NLFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NLFields.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            NLHeader.Select()
        ElseIf ChkKeyCode(e) = True Then

        ElseIf IsNumeric(Chr(e.KeyCode)) = False Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub NLFields_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles NLFields.Leave
        If NLFields.Text <> InVal Then Build("NLFields")
    End Sub

    ''' <summary>
    ''' On import, the mapping is checked first and the import stops if the user declines the
    ''' warnings; the CSV is then opened through DDOpenCSV and the detection state is cleared. On
    ''' export, GenMode is set to "CSV" along with the output flags, and the wire list is generated
    ''' only when Cases._Main.GenerateWireListChk() returns True.
    ''' </summary>
    Private Sub ExecuteBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExecuteBton.Click
        If ImportCSV = True Then
            If ChkFields() = False Then Exit Sub

            DBA.SubInFileFormat = ""
            If ADNfiln <> "" Then
                DDOpenCSV(True, ADNfiln)
            Else
                DDOpenCSV(False, "")
            End If
            ADN = False
            ADP = False
            AD = False
            ADNfiln = ""
            ADPfiln = ""
            UpdateDetect()
        Else
            GenMode = "CSV"
            DBA.SubOutFileFormat = ""
            NetOnly = False
            DBA.ChangeHasPinName(True, False)

            If Cases._Main.GenerateWireListChk() = False Then Exit Sub
            DBA.DAR = False
            Cases._Main.DoDoGenerateWireList(True)
        End If
    End Sub

    ''' <summary>
    ''' Checks what the two mappings supply. The part side needs a Component column and at least one
    ''' of Part, Package, Library or Value. The net side needs Net, Component and Pin, while Pin
    ''' Attribute and Pad Name are optional. Missing items are listed in a Yes/No box: No returns
    ''' False, and Yes, or no warnings at all, returns True. For example, a net mapping of Net,
    ''' Component, NA gives only "Net Pin missing."
    ''' </summary>
    Private Function ChkFields() As Boolean
        Dim C1 As Boolean = False
        Dim C2 As Boolean = False
        Dim N1 As Boolean = False
        Dim N2 As Boolean = False
        Dim N3 As Boolean = False
        Dim OK As Boolean = True
        Dim mg As String
        Dim Counter As Integer
        For Counter = 0 To UBound(PH)
            Select Case PH(Counter).SelectedIndex
                Case 0
                Case 1 : C1 = True
                Case 2 : C2 = True
                Case 3 : C2 = True
                Case 4 : C2 = True
                Case 5 : C2 = True
            End Select
        Next
        For Counter = 0 To UBound(NH)
            Select Case NH(Counter).SelectedIndex
                Case 0
                Case 1 : N1 = True
                Case 2 : N2 = True
                Case 3 : N3 = True
                Case 4
                Case 5
            End Select
        Next
        mg = ""
        If C1 = False Then mg &= "Part Component missing." & vbNewLine
        If C2 = False Then mg &= "Part Parameter missing." & vbNewLine
        ' A blank line separating the part warnings from the net warnings is added only when part
        ' warnings exist.
        If mg <> "" Then mg &= vbNewLine
        If N1 = False Then mg &= "Net Name missing." & vbNewLine
        If N2 = False Then mg &= "Net Component missing." & vbNewLine
        If N3 = False Then mg &= "Net Pin missing." & vbNewLine
        If mg <> "" Then
            Dim Msg As String = "Import Warning(s)."
            Dim Style As MsgBoxStyle = MsgBoxStyle.YesNo + MsgBoxStyle.Information
            Dim response As MsgBoxResult = MsgBox(mg, Style, Msg)
            If response = MsgBoxResult.No Then OK = False
        End If
        Return OK
    End Function

    ''' <summary>
    ''' Writes the mapping as comma-separated lines, such as PLINHEADER,True then PLIN,1,2,5 then
    ''' PLINTXT,Component,Part,Value, and the same for the net side. Export mode uses the OUT keys
    ''' and adds an ADDQUOTES line. The same values are copied into PLXIn and NLXIn, or PLXOut and
    ''' NLXOut. The target is InFiln or OutFiln when set, otherwise the default file under BasePath
    ''' &amp; "Config\".
    ''' </summary>
    Public Sub SaveCSVSetup()
        Dim CSVFiln As String
        Dim SO As System.IO.StreamWriter
        Dim tl As String
        Dim Count As Integer

        If ImportCSV = True Then
            CSVFiln = ""
            tl = ""
            ReDim PLXIn(UBound(PH))
            ReDim NLXIn(UBound(NH))

            If InFiln = "" Then CSVFiln = BasePath & "Config\CSVSetupIn.CSVInIni" Else CSVFiln = InFiln

            ' StreamWriter replaces any existing content of the file.
            SO = New System.IO.StreamWriter(CSVFiln)
            tl = "PLINHEADER," & CStr(PLHeader.Checked)
            SO.WriteLine(tl)
            tl = "NLINHEADER," & CStr(NLHeader.Checked)
            SO.WriteLine(tl)

            tl = "PLIN"
            For Count = 0 To UBound(PH)
                tl &= "," & Format(PH(Count).SelectedIndex)
                PLXIn(Count).Indx = PH(Count).SelectedIndex
            Next
            SO.WriteLine(tl)
            tl = "PLINTXT"
            For Count = 0 To UBound(PT)
                tl &= "," & PT(Count).Text
                PLXIn(Count).Txt = PT(Count).Text
            Next
            SO.WriteLine(tl)
            tl = "NLIN"
            For Count = 0 To UBound(NH)
                tl &= "," & Format(NH(Count).SelectedIndex)
                NLXIn(Count).Indx = NH(Count).SelectedIndex
            Next
            SO.WriteLine(tl)
            tl = "NLINTXT"
            For Count = 0 To UBound(NT)
                tl &= "," & NT(Count).Text
                NLXIn(Count).Txt = NT(Count).Text
            Next
            SO.WriteLine(tl)
            SO.Close()
            SO.Dispose()
        Else
            Dim CSVFilo As String
            Dim SW As System.IO.StreamWriter
            Dim tl2 As String

            CSVFilo = ""
            tl2 = ""
            ReDim PLXOut(UBound(PH))
            ReDim NLXOut(UBound(NH))

            If OutFiln = "" Then CSVFilo = BasePath & "Config\CSVSetupOut.CSVOutIni" Else CSVFilo = OutFiln

            SW = New System.IO.StreamWriter(CSVFilo)
            tl2 = "PLOUTHEADER," & CStr(PLHeader.Checked)
            SW.WriteLine(tl2)
            tl2 = "NLOUTHEADER," & CStr(NLHeader.Checked)
            SW.WriteLine(tl2)
            tl2 = "ADDQUOTES," & CStr(AddQuotes.Checked)
            SW.WriteLine(tl2)

            tl2 = "PLOUT"
            For Count = 0 To UBound(PH)
                tl2 &= "," & Format(PH(Count).SelectedIndex)
                PLXOut(Count).Indx = PH(Count).SelectedIndex
            Next

            SW.WriteLine(tl2)
            tl2 = "PLOUTTXT"
            For Count = 0 To UBound(PH)
                tl2 &= "," & PT(Count).Text
                PLXOut(Count).Txt = PT(Count).Text
            Next
            SW.WriteLine(tl2)
            tl2 = "NLOUT"
            For Count = 0 To UBound(NH)
                tl2 &= "," & Format(NH(Count).SelectedIndex)
                NLXOut(Count).Indx = NH(Count).SelectedIndex
            Next
            SW.WriteLine(tl2)
            tl2 = "NLOUTTXT"
            For Count = 0 To UBound(NH)
                tl2 &= "," & NT(Count).Text
                NLXOut(Count).Txt = NT(Count).Text
            Next
            SW.WriteLine(tl2)
            SW.Close()
            SW.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Reads the setup file for the current mode, if it exists, matching the first entry of each
    ''' line without regard to case. Header lines set the check boxes, index lines set the column
    ''' counts and keep the indexes, and text lines keep the header texts. Build("") then lays out
    ''' columns for the new counts before the stored indexes and texts are applied, since Build
    ''' resets both. True is returned on every path shown.
    ''' </summary>
    Private Function LoadCSVSetup() As Boolean
        Dim CSVFiln As String = ""
        Dim tl As String = ""
        Dim NumWrote As Integer = 0
        Dim PLIndx() As String = WTF.Aray
        Dim PLTexts() As String = WTF.Aray
        Dim NLIndx() As String = WTF.Aray
        Dim NLTexts() As String = WTF.Aray
        LoadCSVSetup = False
        ' Each holder starts with one slot, so a UBound of 0 after reading means the key was not
        ' in the file and the matching loop below is skipped.
        ReDim PLIndx(0)
        ReDim PLTexts(0)
        ReDim NLIndx(0)
        ReDim NLTexts(0)

        If ImportCSV = True Then
            If InFiln = "" Then CSVFiln = BasePath & "Config\CSVSetupIn.CSVInIni" Else CSVFiln = InFiln
            If System.IO.File.Exists(CSVFiln) = True Then
                Dim myIO As System.IO.StreamReader = New System.IO.StreamReader(CSVFiln)
                While myIO.Peek <> -1
                    tl = myIO.ReadLine
                    NumWrote = WTF.SplitString(tl, ",", False, True, WTF.Aray)
                    WTF.Aray(0) = UCase(WTF.Aray(0))
                    If WTF.Aray(0) = "PLINHEADER" Then PLHeader.Checked = CBool(WTF.Aray(1))
                    If WTF.Aray(0) = "NLINHEADER" Then NLHeader.Checked = CBool(WTF.Aray(1))
                    If WTF.Aray(0) = "PLIN" Then
                        ' Slot 0 holds the key, so the field count is one less than the count
                        ' SplitString returns: PLIN,1,2,5 gives 3 columns.
                        PLFields.Text = Format(NumWrote - 1)
                        ReDim PLIndx(NumWrote)
                        WTF.Aray.CopyTo(PLIndx, 0)
                        ReDim PLXIn(NumWrote)
                    End If
                    If WTF.Aray(0) = "PLINTXT" Then
                        ReDim PLTexts(NumWrote)
                        WTF.Aray.CopyTo(PLTexts, 0)
                    End If
                    If WTF.Aray(0) = "NLIN" Then
                        NLFields.Text = Format(NumWrote - 1)
                        ReDim NLIndx(NumWrote)
                        WTF.Aray.CopyTo(NLIndx, 0)
                        ReDim NLXIn(NumWrote)
                    End If
                    If WTF.Aray(0) = "NLINTXT" Then
                        ReDim NLTexts(NumWrote)
                        WTF.Aray.CopyTo(NLTexts, 0)
                    End If
                    ' While an import setup file is read, the quote box is hidden on every line;
                    ' while an export setup file is read, it is shown. The ADDQUOTES line is
                    ' applied in both modes.
                    AddQuotes.Visible = False
                    If WTF.Aray(0) = "ADDQUOTES" Then AddQuotes.Checked = CBool(WTF.Aray(1))
                End While

                myIO.Close()
                myIO.Dispose()
            End If
        Else
            If OutFiln = "" Then CSVFiln = BasePath & "Config\CSVSetupOut.CSVOutIni" Else CSVFiln = OutFiln
            If System.IO.File.Exists(CSVFiln) = True Then
                Dim myIO As System.IO.StreamReader = New System.IO.StreamReader(CSVFiln)
                While myIO.Peek <> -1
                    tl = myIO.ReadLine
                    NumWrote = WTF.SplitString(tl, ",", False, True, WTF.Aray)
                    WTF.Aray(0) = UCase(WTF.Aray(0))
                    If WTF.Aray(0) = "PLOUTHEADER" Then PLHeader.Checked = CBool(WTF.Aray(1))
                    If WTF.Aray(0) = "NLOUTHEADER" Then NLHeader.Checked = CBool(WTF.Aray(1))
                    If WTF.Aray(0) = "PLOUT" Then
                        PLFields.Text = Format(NumWrote - 1)
                        ReDim PLIndx(NumWrote)
                        WTF.Aray.CopyTo(PLIndx, 0)
                        ReDim PLXOut(NumWrote)
                    End If
                    If WTF.Aray(0) = "PLOUTTXT" Then
                        ReDim PLTexts(NumWrote)
                        WTF.Aray.CopyTo(PLTexts, 0)
                    End If
                    If WTF.Aray(0) = "NLOUT" Then
                        NLFields.Text = Format(NumWrote - 1)
                        ReDim NLIndx(NumWrote)
                        WTF.Aray.CopyTo(NLIndx, 0)
                        ReDim NLXOut(NumWrote)
                    End If
                    If WTF.Aray(0) = "NLOUTTXT" Then
                        ReDim NLTexts(NumWrote)
                        WTF.Aray.CopyTo(NLTexts, 0)
                    End If
                    AddQuotes.Visible = True
                    If WTF.Aray(0) = "ADDQUOTES" Then AddQuotes.Checked = CBool(WTF.Aray(1))
                End While

                myIO.Close()
                myIO.Dispose()
            End If
        End If

        ' The column controls must exist at the new size before the saved indexes are applied.
        ' Setting SelectedIndex here runs PH_IChanged and NH_IChanged, and the stored texts then
        ' overwrite the captions those handlers copied.
        Build("")
        Dim CC As Integer
        If UBound(PLIndx) > 0 Then
            ' Entries 1 to UBound-1 go to columns 0 onward: for PLIN,1,2,5 the holder has UBound
            ' 4, so entries 1 to 3 go to PH(0) to PH(2).
            For CC = 1 To UBound(PLIndx) - 1
                PH(CC - 1).SelectedIndex = CInt(PLIndx(CC))
                If ImportCSV = True Then
                    PLXIn(CC - 1).Indx = CInt(PLIndx(CC))
                Else
                    PLXOut(CC - 1).Indx = CInt(PLIndx(CC))
                End If
            Next
        End If
        If UBound(PLTexts) > 0 Then
            For CC = 1 To UBound(PLTexts) - 1
                PT(CC - 1).Text = PLTexts(CC)
                If ImportCSV = True Then
                    PLXIn(CC - 1).Txt = PLTexts(CC)
                Else
                    PLXOut(CC - 1).Txt = PLTexts(CC)
                End If
            Next
        End If
        If UBound(NLIndx) > 0 Then
            For CC = 1 To UBound(NLIndx) - 1
                NH(CC - 1).SelectedIndex = CInt(NLIndx(CC))
                If ImportCSV = True Then
                    NLXIn(CC - 1).Indx = CInt(NLIndx(CC))
                Else
                    NLXOut(CC - 1).Indx = CInt(NLIndx(CC))
                End If
            Next
        End If
        If UBound(NLTexts) > 0 Then
            For CC = 1 To UBound(NLTexts) - 1
                NT(CC - 1).Text = NLTexts(CC)
                If ImportCSV = True Then
                    NLXIn(CC - 1).Txt = NLTexts(CC)
                Else
                    NLXOut(CC - 1).Txt = NLTexts(CC)
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills PLXOut from Config\CSVSetupOut.dat when PLXOut has two slots or fewer; a larger PLXOut
    ''' is kept as it is.
    ''' </summary>
    Public Sub LoadPLXOut()
        If UBound(PLXOut) > 1 Then Exit Sub
        Dim APath As String = BasePath & "Config\CSVSetupOut.dat"
        Dim tl As String = ""
        Dim NumWrote As Integer = 0
        If System.IO.File.Exists(APath) = True Then
            Dim myIO As System.IO.StreamReader = New System.IO.StreamReader(APath)
            While myIO.Peek <> -1
                tl = myIO.ReadLine
                NumWrote = WTF.SplitString(tl, ",", False, True, WTF.Aray)
                WTF.Aray(0) = UCase(WTF.Aray(0))
                Select Case WTF.Aray(0)
                    Case "PLOUT"
                        ' PLOUT,1,2,5 gives a count of 4 and so PLXOut(0) to PLXOut(2). The
                        ' PLOUTTXT line then fills in the texts, so it has to come after PLOUT in
                        ' the file.
                        ReDim PLXOut(NumWrote - 2)
                        For C As Integer = 1 To NumWrote - 1
                            PLXOut(C - 1).Indx = CInt(WTF.Aray(C))
                        Next
                    Case "PLOUTTXT"
                        For C As Integer = 1 To NumWrote - 1
                            PLXOut(C - 1).Txt = WTF.Aray(C)
                        Next
                End Select
            End While
            myIO.Close()
            myIO.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Writes the part list to filn through WriteCSVComponents, using DBA.SortedParts when DBA.DSO
    ''' is True and DBA.Parts otherwise, then reports through DBA.SaveEnd.
    ''' </summary>
    Public Sub SavePartList(ByVal filn As String, ByVal PartHdras As String, ByVal PartErrors As String, ByVal PartListFile As String, ByVal ProjectName As String)
        Dim tl As String = ""
        Dim LineNo As Integer = 1
        Dim PartsOK As Boolean = False
        Dim NoPartParam As Boolean = False
        Dim OBW As New System.IO.StreamWriter(filn)

        If DBA.DSO = True Then
            PartsOK = WriteCSVComponents(OBW, LineNo, PartErrors, DBA.SortedParts)
            NoPartParam = True
        Else
            PartsOK = WriteCSVComponents(OBW, LineNo, PartErrors, DBA.Parts)
            NoPartParam = True
        End If
        OBW.Close()
        OBW.Dispose()
        DBA.SaveEnd(PartsOK, PartHdr, PartErrors, True, "", "", True, "", "", PartListFile, filn, True)
    End Sub


    ''' <summary>
    ''' Writes an optional header row from the PT texts, then one row per part with the columns in
    ''' PH order. Part, package and library come from the array itself when DBA.DSO is True, and
    ''' from the cross-reference call on each part otherwise; any empty value falls back to
    ''' DBA.GetDefault("CSV", ...). Each row is passed to DBA.ChkOutVal, and the messages collected
    ''' are appended to PartErrors and returned through WTF.ToBool.
    ''' </summary>
    Private Function WriteCSVComponents(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef PartErrors As String, ByRef ARAP() As DBArrays.DBArrays.Part) As Boolean
        Dim tl As String = ""
        Dim Headers As String = ""
        Dim Part As String = ""
        Dim Pkg As String = ""
        Dim [Lib] As String = ""
        Dim Val As String = ""
        Dim PI As Boolean = False
        Dim KI As Boolean = False
        Dim LI As Boolean = False
        Dim VI As Boolean = False
        If PLHeader.Checked = True Then
            tl = ""
            For P = 0 To UBound(PH)
                If PH(P).SelectedIndex = 0 Then
                    If AddQuotes.Checked = True Then
                        ' With AddQuotes checked, every field is quoted and NA columns are written
                        ' as a pair of quotes. Without it, NA columns are empty and only the
                        ' separating comma is written.
                        If P = 0 Then tl &= """""" Else tl &= ","""""
                    Else
                        If P <> 0 Then tl &= ","
                    End If
                Else
                    If AddQuotes.Checked = True Then
                        If P = 0 Then tl &= """" & PT(P).Text & """" Else tl &= ",""" & PT(P).Text & """"
                    Else
                        If P = 0 Then tl &= PT(P).Text Else tl &= "," & PT(P).Text
                    End If
                End If
            Next
            WTF.WriteLine(obw, LineNo, tl)
        End If

        ' The loop stops one short of UBound, so the last slot of ARAP is never written, and an
        ' array left at one slot gives no data rows.
        For CP = 0 To UBound(ARAP) - 1
            Dim C As Integer = CP
            If DBA.DSO = True Then
                DBA.XPart = ARAP(C).Part
                DBA.XPkg = ARAP(C).Package
                DBA.XLib = ARAP(C).Library
            Else
                DBA.GetXrefFromEDWin(ARAP(C).XRefID, ARAP(C).Value, ARAP(C).CompType)
            End If
            If DBA.XPart = "" Then Part = DBA.GetDefault("CSV", "Part") Else Part = DBA.XPart
            If DBA.XPkg = "" Then Pkg = DBA.GetDefault("CSV", "Pkg") Else Pkg = DBA.XPkg
            If DBA.XLib = "" Then [Lib] = DBA.GetDefault("CSV", "Lib") Else [Lib] = DBA.XLib
            If ARAP(C).Value = "" Then Val = DBA.GetDefault("CSV", "Val") Else Val = ARAP(C).Value

            tl = ""
            PI = False
            KI = False
            LI = False
            VI = False
            ' Example with columns Component, NA, Value: part R1 with value 10k gives
            ' "R1","","10k" when AddQuotes is checked, and R1,,10k when it is not.
            For P = 0 To UBound(PH)
                Select Case PH(P).SelectedIndex
                    Case 0
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """""" Else tl &= ","""""
                        Else
                            If P <> 0 Then tl &= ","
                        End If
                    Case 1
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """" & ARAP(C).Component & """" Else tl &= ",""" & ARAP(C).Component & """"
                        Else
                            If P = 0 Then tl &= ARAP(C).Component Else tl &= "," & ARAP(C).Component
                        End If
                    Case 2
                        PI = True
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """" & Part & """" Else tl &= ",""" & Part & """"
                        Else
                            If P = 0 Then tl &= Part Else tl &= "," & Part
                        End If
                    Case 3
                        KI = True
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """" & Pkg & """" Else tl &= ",""" & Pkg & """"
                        Else
                            If P = 0 Then tl &= Pkg Else tl &= "," & Pkg
                        End If
                    Case 4
                        LI = True
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """" & [Lib] & """" Else tl &= ",""" & [Lib] & """"
                        Else
                            If P = 0 Then tl &= [Lib] Else tl &= "," & [Lib]
                        End If
                    Case 5
                        VI = True
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """" & Val & """" Else tl &= ",""" & Val & """"
                        Else
                            If P = 0 Then tl &= Val Else tl &= "," & Val
                        End If
                End Select
            Next
            ' The component is always checked; the other fields are checked only when a column for
            ' them was written, as recorded in PI, KI, LI and VI.
            DBA.ChkOutVal("C", ARAP(C).Component, LineNo, True, "C", tl, Headers)
            If PI = True Then DBA.ChkOutVal("PRT", DBA.XPart, Part, LineNo, True, "C", tl, Headers)
            If KI = True Then DBA.ChkOutVal("PKG", DBA.XPkg, Pkg, LineNo, True, "C", tl, Headers)
            If LI = True Then DBA.ChkOutVal("LIB", DBA.XLib, [Lib], LineNo, True, "C", tl, Headers)
            If VI = True Then DBA.ChkOutVal("VAL", ARAP(C).Value, Val, LineNo, True, "C", tl, Headers)
            WTF.WriteLine(obw, LineNo, tl)
        Next
        PartErrors &= Headers
        Return WTF.ToBool(Headers)
    End Function

    ''' <summary>
    ''' Writes the net list through WriteCSVNets, using DBA.SortedNets when DBA.DSO is True and
    ''' DBA.Nets otherwise, then reports through DBA.SaveEnd with NoPartParam passed as the part
    ''' status.
    ''' </summary>
    Public Sub SaveWireList(ByVal filn As String, ByRef PartHdr As String, ByRef PartErrors As String, ByRef NetHdr As String, ByRef NetErrors As String, ByRef WireListFile As String, ByRef ProjectName As String)
        Dim tl As String = ""
        Dim LineNo As Integer = 1
        Dim NetsOK As Boolean = False
        Dim NoPartParam As Boolean = False
        Dim OBW As New System.IO.StreamWriter(filn)

        If DBA.DSO = True Then
            NetsOK = WriteCSVNets(OBW, LineNo, NetErrors, DBA.SortedNets)
            NoPartParam = True
        Else
            NetsOK = WriteCSVNets(OBW, LineNo, NetErrors, DBA.Nets)
            NoPartParam = True
        End If
        OBW.Close()
        OBW.Dispose()
        DBA.SaveEnd(NoPartParam, PartHdr, PartErrors, True, "", "", NetsOK, NetHdr, NetErrors, WireListFile, filn, True)
    End Sub

    ''' <summary>
    ''' Writes an optional header row from the NT texts, then one row per net entry in NH column
    ''' order; the pin, pin attribute and pad name are fetched from DBA for each index. Empty nets
    ''' are dropped when DBA.DDEN is True. Otherwise they are written, logged as EN, and left out of
    ''' the DBA.CheckCP check. Messages collect in Headers as in WriteCSVComponents.
    ''' </summary>
    Private Function WriteCSVNets(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByRef NetErrors As String, ByRef ARAN() As DBArrays.DBArrays.Net) As Boolean
        Dim tl As String = ""
        Dim Headers As String = ""
        Dim Newn As Boolean = True
        Dim OldNetname As String = ""
        Dim KeepNetName As Boolean = False
        Dim Pin As String = ""
        Dim PinAttr As String = ""
        Dim PinName As String = ""

        If NLHeader.Checked = True Then
            tl = ""
            For P = 0 To UBound(NH)
                If NH(P).SelectedIndex = 0 Then
                    If AddQuotes.Checked = True Then
                        If P = 0 Then tl &= """""" Else tl &= ","""""
                    Else
                        If P <> 0 Then tl &= ","
                    End If
                Else
                    If AddQuotes.Checked = True Then
                        If P = 0 Then tl &= """" & NT(P).Text & """" Else tl &= ",""" & NT(P).Text & """"
                    Else
                        If P = 0 Then tl &= NT(P).Text Else tl &= "," & NT(P).Text
                    End If
                End If
            Next
            WTF.WriteLine(obw, LineNo, tl)
        End If

        ' As with parts, the last slot of ARAN is not written.
        For CAN = 0 To UBound(ARAN) - 1
            Dim C As Integer = CAN

            Pin = DBA.GetPin(CAN, ARAN)
            PinAttr = DBA.GetPinAttribute(CAN, ARAN)
            PinName = DBA.GetPinName(CAN, ARAN)

            If DBA.IsEmptyNet(ARAN(C).Component, Pin, CAN, ARAN) = True Then
                If DBA.DDEN = True Then
                    KeepNetName = False
                    Continue For
                Else
                    KeepNetName = True
                    DBA.AddToET("EN", LineNo, True, "N", "", ARAN(C).Net, Headers, "I")
                End If
            Else
                KeepNetName = False
            End If

            tl = ""
            For P = 0 To UBound(NH)
                Select Case NH(P).SelectedIndex
                    Case 0
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """""" Else tl &= ","""""
                        Else
                            If P <> 0 Then tl &= ","
                        End If
                    Case 1
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """" & ARAN(C).Net & """" Else tl &= ",""" & ARAN(C).Net & """"
                        Else
                            If P = 0 Then tl &= ARAN(C).Net Else tl &= "," & ARAN(C).Net
                        End If
                    Case 2
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """" & ARAN(C).Component & """" Else tl &= ",""" & ARAN(C).Component & """"
                        Else
                            If P = 0 Then tl &= ARAN(C).Component Else tl &= "," & ARAN(C).Component
                        End If
                    Case 3
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """" & Pin & """" Else tl &= ",""" & Pin & """"
                        Else
                            If P = 0 Then tl &= Pin Else tl &= "," & Pin
                        End If
                    Case 4
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """" & PinAttr & """" Else tl &= ",""" & PinAttr & """"
                        Else
                            If P = 0 Then tl &= PinAttr Else tl &= "," & PinAttr
                        End If
                    Case 5
                        If AddQuotes.Checked = True Then
                            If P = 0 Then tl &= """" & PinName & """" Else tl &= ",""" & PinName & """"
                        Else
                            If P = 0 Then tl &= PinName Else tl &= "," & PinName
                        End If
                End Select
            Next

            ' Only rows for non-empty nets are checked with DBA.CheckCP before they are written.
            If KeepNetName = False Then DBA.CheckCP(ARAN(C).Component, Pin, CAN, LineNo, tl, Headers, ARAN)
            WTF.WriteLine(obw, LineNo, tl)
        Next

        NetErrors &= Headers
        Return WTF.ToBool(Headers)
    End Function

    ''' <summary>
    ''' Closing runs CSVInOut_FormClosing, which saves the setup and hides the form.
    ''' </summary>
    Private Sub CancelBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the mapping to the chosen file, then clears the name and saves again. The default
    ''' setup file then matches the chosen one, and later saves on closing go only to the default.
    ''' </summary>
    Private Sub SaveBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBton.Click
        With Cases._Main.FSave
            If ImportCSV = True Then
                .DefaultExt = "CSVInIni"
                .FileName = "*.CSVInIni"
                .Filter = "Input ini|*.CSVInIni|All Files|*.*"
                .Title = "Save Input CSV Setup ini"
                .InitialDirectory = BasePath & "Config\"
                .OverwritePrompt = True
                .AddExtension = True
                .RestoreDirectory = True
                If .ShowDialog() = DialogResult.Cancel Then Exit Sub
                InFiln = .FileName
                SaveCSVSetup()
                InFiln = ""
                SaveCSVSetup()
            Else
                .DefaultExt = "CSVOutIni"
                .FileName = "*.CSVOutIni"
                .Filter = "Output ini|*.CSVOutIni|All Files|*.*"
                .Title = "Save Output CSV Setup ini"
                .InitialDirectory = BasePath & "Config\"
                .OverwritePrompt = True
                .AddExtension = True
                .RestoreDirectory = True
                If .ShowDialog() = DialogResult.Cancel Then Exit Sub
                OutFiln = .FileName
                SaveCSVSetup()
                OutFiln = ""
                SaveCSVSetup()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Loads a chosen setup file into the columns. InFiln or OutFiln stays set, so closing the form
    ''' writes the mapping back to that file before writing the default file.
    ''' </summary>
    Private Sub LoadBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadBton.Click
        With Cases._Main.FOpen
            If ImportCSV = True Then
                .DefaultExt = "CSVInIni"
                .FileName = "*.CSVInIni"
                .Filter = "Input ini|*.CSVInIni|All Files|*.*"
                .Title = "Load Input CSV Setup"
                .InitialDirectory = BasePath & "Config\"
                .AddExtension = True
                .RestoreDirectory = True
                If .ShowDialog() = DialogResult.Cancel Then Exit Sub
                InFiln = .FileName
                LoadCSVSetup()
            Else
                .DefaultExt = "CSVOutIni"
                .FileName = "*.CSVOutIni"
                .Filter = "Output ini|*.CSVOutIni|All Files|*.*"
                .Title = "Load Output CSV Setup"
                .InitialDirectory = BasePath & "Config\"
                .AddExtension = True
                .RestoreDirectory = True
                If .ShowDialog() = DialogResult.Cancel Then Exit Sub
                OutFiln = .FileName
                LoadCSVSetup()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Three columns on each side, headers on and quotes off; parts map Component, Part, Value and
    ''' nets map Net, Component, Pin. Build("") runs first so the arrays have three slots before
    ''' indexes 0 to 2 are set, and the detection state is cleared afterwards.
    ''' </summary>
    Private Sub DefaultBton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultBton.Click
        PLFields.Text = "3"
        NLFields.Text = "3"
        PLHeader.Checked = True
        NLHeader.Checked = True
        AddQuotes.Checked = False
        Build("")

        PH(0).SelectedIndex = 1
        PH(1).SelectedIndex = 2
        PH(2).SelectedIndex = 5
        NH(0).SelectedIndex = 1
        NH(1).SelectedIndex = 2
        NH(2).SelectedIndex = 3
        ADN = False
        ADP = False
        AD = False
        ADNfiln = ""
        ADPfiln = ""
        UpdateDetect()
    End Sub

    ''' <summary>
    ''' Clears any earlier detection, then asks for a net file and a part file in turn; either
    ''' dialog may be cancelled. A picked file sets its side's column count and header texts through
    ''' DetectFields, but sets ADN or ADP only when that side's header box is checked. ADNfiln is
    ''' kept either way for ExecuteBton_Click.
    ''' </summary>
    Private Sub AutoDetect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoDetect.Click
        ADN = False
        ADP = False
        AD = False
        ADNfiln = ""
        ADPfiln = ""
        With Fopen
            .Title = "Detect Net List"
            .DefaultExt = "csv"
            .FileName = "*.*csv"
            .Filter = "Netlist|*.*csv|All files|*.*"
            If .ShowDialog() <> DialogResult.Cancel Then
                DetectFields(.FileName, True)
                If NLHeader.Checked = True Then ADN = True

                ADNfiln = .FileName
            End If
        End With
        UpdateDetect()
        With Fopen
            .Title = "Detect Part List"
            .DefaultExt = "csv"
            .FileName = "*.*csv"
            .Filter = "Partlist|*.*csv|All files|*.*"
            If .ShowDialog() <> DialogResult.Cancel Then
                DetectFields(.FileName, False)
                If PLHeader.Checked = True Then ADP = True
                ADPfiln = .FileName
            End If
        End With
        UpdateDetect()
    End Sub

    ''' <summary>
    ''' Colours AutoDetect by how many sides were detected: yellow for both, yellow-green for one,
    ''' and the Cancel button's colour for none.
    ''' </summary>
    Private Sub UpdateDetect()
        If ADN = True And ADP = True Then
            AutoDetect.BackColor = Color.Yellow
        ElseIf ADN = True Or ADP = True Then
            AutoDetect.BackColor = Color.YellowGreen
        Else
            AutoDetect.BackColor = CancelBton.BackColor
        End If
    End Sub

End Class
