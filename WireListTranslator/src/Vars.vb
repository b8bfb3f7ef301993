''' <summary>
''' Holds the program-wide state that the rest of the application reads and writes directly. That
''' state covers settings flags, sort keys, error and header text, window positions, grid cursor
''' positions, one shared instance of each format handler, and the tooltip table. Tooltips move from
''' a Key=Text file into the TTips array through OpenTTips, which first writes a default file with
''' SaveTTips when none exists. From there LoadTTips puts them on the toolbar buttons and text
''' boxes, and SetTT puts them on grid columns on demand through GetTT. OpenTTips must run before
''' LoadTTips, SetTT or GetTT, because those walk TTips with UBound, and UBound raises an error on
''' an array that was never allocated. LoadAll refills the grids and output text boxes from the
''' database paths, and EDIFInstanceMode inspects the loaded parts.
''' </summary>
Module Vars
    Public EnableMode As String = "DEMO"
    Public XACT As Boolean = True
    Public BasePath As String = "C:\DalvoLia\AsPacker\WireListTranslator\"
    Public ScrUsePart As Boolean = True
    Public ScrUsePkg As Boolean = True
    Public ScrUseLib As Boolean = True
    Public CompareActive As Boolean = True
    Public UpdateCompare As Boolean = False
    Public ComparePath1 As String = ""
    Public ComparePath2 As String = ""
    Public ResizeIt As Boolean = False
    Public Sort1 As String = ""
    Public Sort2 As String = ""
    Public Sort3 As String = ""
    Public Sort4 As String = ""
    Public Sort5 As String = ""
    Public NetSort1 As String = ""
    Public NetSort2 As String = ""
    Public SortTop As Integer = 0
    Public SortLeft As Integer = 0
    Public DefaultsChanged As Boolean = False
    Public PartHdr As String = ""
    Public PartErrors As String = ""
    Public NetHdr As String = ""
    Public NetErrors As String = ""
    Public EndHdr As String = ""
    Public EndErrors As String = ""
    Public PostCheckHdr As String = ""
    Public PostCheckErrors As String = ""
    Public ValueHdr As String = ""
    Public ValueErrors As String = ""
    Public Header As String = ""
    Public HeaderErrors As String = ""
    Public LastOutFormat As String = ""
    Public LastSubOutFormat As String = ""
    Public DisplayShorts As Boolean = False
    Public OpenErrors As Boolean = False
    Public AreErrors As Boolean = False
    Public EC As String = ""
    Public IsEC As Boolean = False
    Public PfDefExt As String = ""
    Public PfFiln As String = ""
    Public PfFilter As String = ""
    Public PfDir As String = ""
    Public NetOnly As Boolean = False
    Public InputLineCount As Integer = 0
    Public InputLineNumbers As Boolean = True
    Public OutputLineCount As Integer = 0
    Public InMode As String = ""
    Public GenMode As String = ""
    Public TmpsPtr As Integer = 0
    Public IsMouseDown As Boolean = False
    Public GoToBeginNL As Boolean = False
    Public GoToEndNL As Boolean = False
    Public GoToBeginPL As Boolean = False
    Public GoToEndPL As Boolean = False
    ''' <summary>
    ''' One tooltip entry read from the tooltip file: Key holds the text before the equals sign,
    ''' uppercased by OpenTTips, and TT holds the tooltip text after it.
    ''' </summary>
    Public Structure Tip
        Dim Key As String
        Dim TT As String
    End Structure
    ''' <summary>
    ''' After OpenTTips, real entries occupy indexes 0 to UBound - 1 and one empty slot always sits
    ''' at UBound, because the array grows after each entry is filled. That is why every reader in
    ''' this module loops only to UBound - 1.
    ''' </summary>
    Public TTips() As Tip
    Public PDat() As String
    Public LastPath As String = ""
    Public ProjectLoading As Boolean = False
    ''' <summary>
    ''' Declared with upper bound 3, so it has four Pro slots, indexes 0 to 3, each pairing a
    ''' project name with its path.
    ''' </summary>
    Public Projects(3) As Pro
    Public ProjectLoaded As Boolean = False
    Public Structure Pro
        Dim Name As String
        Dim Path As String
    End Structure
    Public NoParts As Boolean = False
    Public InNetTxtChanged As Boolean = False
    Public InNetTxtLoading As Boolean = False
    Public TutorialPath As String = ""
    ''' <summary>
    ''' Tab indexes for the main tab control, from the input tab at 0 to the output part list tab at
    ''' 5. Because the output part list tab comes last, the tab control holds six tabs only while
    ''' that tab is present, which LoadAll relies on when it checks TabCount.
    ''' </summary>
    Public Const InputTab = 0
    Public Const PLtab = 1
    Public Const WLtab = 2
    Public Const XLtab = 3
    Public Const OutWLtab = 4
    Public Const OutPLtab = 5
    ''' <summary>
    ''' Each handler and helper below exists as a single instance, created when the module is first
    ''' used and kept for the life of the program, so any code reaches the same object through these
    ''' names. DBA supplies the DTT tooltip switch and the Parts array used in this module.
    ''' </summary>
    Public DBA As New DBArrays.DBArrays
    ''' <summary>
    ''' OpenTTips reads each split's pieces from WTF.Aray right after calling WTF.SplitString, so
    ''' the split result lives on this shared instance rather than being returned.
    ''' </summary>
    Public WTF As New WTFunctions.Functions
    Public ACCEL_F As New AccelF.AccelF
    Public ALGOREX_F As New AlgorexF.AlgorexF
    Public ALEGRO_F As New AlegroF.AllegroF
    Public ALTIUM_F As New AltiumF.AltiumF
    Public APPLICON_F As New AppliconF.AppliconF
    Public AUTOTRAX_F As New AutoTRAXF.AutoTRAXF
    Public BAE_F As New BAEF.BAEF
    Public BOARDMAKER_F As New BoardMakerF.BoardMakerF
    Public BSCH_F As New BSchF.BSchF
    Public CADINT_F As New CADintF.CADintF
    Public CADLUS_F As New CadlusF.CadlusF
    Public CADNETIX_F As New CadnetixF.CadnetixF
    Public CADSTAR_F As New CADStarF.CADStarF
    Public CADVANCE_F As New CadvanceF.CadvanceF
    Public CALAY_F As New CalayF.CalayF
    Public CASE_F As New CaseF.CaseF
    Public CIRCAD_F As New CIRCADF.CIRCADF
    Public CIRCADIANDESIGNER_F As New CirCADianDesignerF.CirCADianDesignerF
    Public COMPUTERVISION_F As New ComputerVisionF.ComputerVisionF
    Public CR_F As New CRF.CRF
    Public CSIEDA5_F As New CSiEDA5F.CSiEDA5F
    Public D2CAD_F As New D2CADF.D2CADF
    Public DASH_F As New DashF.DashF
    Public DESIGNSPARK_F As New DesignSparkF.DesignSparkF
    Public DKMAGIC_F As New DKMagicF.DKMagicF
    Public ALMETEC As New AlmeTec.AlmeTec
    Public DRAFTSMAN_F As New DraftsmanEEF.DraftsmanEEF
    Public EAGLE_F As New EagleF.EagleF
    Public EASYPC_F As New EasyPCF.EasyPCF
    Public ECAD_F As New ECADF.ECADF
    Public EDIF200_F As New EDIF200F.EDIF200F
    Public EDWIN_F As New EDWinF.EDWinF
    Public EXPRESSPCB_F As New ExpressPCBF.ExpressPCBF
    Public FREEPCB_F As New FreePCBF.FreePCBF
    Public FRITZING_F As New FritzingF.FritzingF
    Public FUTURENET_F As New FuturenetF.FuturenetF
    Public GEDA_F As New gEDAF.gEDAF
    Public GENERICPCB_F As New GenericPCBF.GenericPCBF
    Public INTERGRAPH_F As New IntergraphF.IntergraphF
    Public JUMBOCAD_F As New JumboCADF.JumboCADF
    Public KICAD_F As New KiCadF.KiCadF
    Public LAYO1PCB_F As New Layo1PCBF.Layo1PCBF
    Public MCCAD_F As New McCADF.McCADF
    Public MENTOR_F As New MentorF.MentorF
    Public MM_F As New MMF.MMF
    Public MULTIWIRE_F As New MultiwireF.MultiWireF
    Public ORCAD_F As New OrCADPCBF.OrCADPCBF
    Public OSMOND_F As New OsmondF.OsmondF
    Public PAD2PAD_F As New Pad2PadF.Pad2PadF
    Public PADS_F As New PADS_PCBF.PADS_PCBF
    Public PCAD_F As New P_CADF.P_CADF
    Public PCB123_F As New PCB123F.PCB123F
    Public PCBARTIST_F As New PCBArtistF.PCBAartistF
    Public PCBELEGANCE_F As New PCBEleganceF.PCBEleganceF
    Public PCBINVESTIGATOR_F As New PCBInvestigatorF.PCBInvestigatorF
    Public PROCAD_F As New ProCADF.ProCADF
    Public PROFICAD_F As New ProfiCADF.ProfiCADF
    Public PROTEL_F As New ProtelF.ProtelF
    Public PULSONIX_F As New PulsonixF.PulsonixF
    Public REALPCB_F As New RealPCBF.RealPCBF
    Public REDAC_F As New RedacF.RedacF
    Public SCICARDS_F As New ScicardsF.ScicardsF
    Public TANGO_F As New TangoF.TangoF
    Public TARGET_F As New TargetF.TargetF
    Public TELESIS_F As New TelesisF.TelesisF
    Public TINYCAD_F As New TinyCADF.TinyCADF
    Public ULTIBOARD_F As New UltiboardF.UltiboardF
    Public ULTIMATE_F As New UltimateF.UltimateF
    Public UNKNOWN_F As New UnknownF.UnknownF
    Public VECTRON_F As New VectronF.VectronF
    Public VEECAD_F As New VeeCADF.VeeCADF
    Public VISULA_F As New VisulaF.VisulaF
    Public VUTRAX_F As New VutraxF.VutraxF
    Public WINQCAD_F As New WinQcadF.WinQcadF
    Public WORKVIEW_F As New WorkviewF.WorkviewF
    Public XLDESIGNER_F As New XLDesignerF.XLDesigner
    Public XPEDITION_F As New XpeditionF.XpeditionF
    Public ZENITPCB_F As New ZenitPCBF.ZenitPCBF
    Public CurNLX As Double = 0
    Public CurNLY As Double = 0
    Public CurNLC As Integer = 0
    Public CurNLR As Integer = 0
    Public CurPLX As Double = 0
    Public CurPLY As Double = 0
    Public CurPLC As Integer = 0
    Public CurPLR As Integer = 0
    Public Lic As New Lic.LicFunctions
    Public NoLic As Boolean = False
    Public KeyValid As Boolean = False
    Public Demo As Boolean = True
    Public DemoExpired As Boolean = True
    Public DaysRemaining As String = ""
    ''' <summary>
    ''' Declared with upper bound 15, so it holds sixteen flags, indexes 0 to 15.
    ''' </summary>
    Public FeatureList(15) As Boolean
    Public Loading As Boolean = False
    Public CTRL As Boolean = False
    ''' <summary>
    ''' These row and column trackers start at -1, which lies outside every valid grid index, so an
    ''' unset position can be told apart from row or column 0.
    ''' </summary>
    Public LastRow As Integer = -1
    Public LastCol As Integer = -1
    Public CurRow As Integer = -1
    Public CurCol As Integer = -1
    Public BeginRow As Integer = -1
    Public BeginCellCol As Integer = -1
    Public LastCellRow As Integer = -1
    Public LastCellCol As Integer = -1
    Public NoTic As Boolean = False
    Public GV As String = ""
    Public GVCol As Integer = 0
    Public InVal As String = ""
    Public EMTop As Integer = 0
    Public EMLeft As Integer = 0
    Public EMName As String = ""
    Public EMAddress As String = ""
    Public AutoDetectTop As Integer = 0
    Public AutoDetectLeft As Integer = 0
    Public SortToolTop As Integer = 0
    Public SortToolLeft As Integer = 0
    Public CSVToolTop As Integer = 0
    Public CSVToolLeft As Integer = 0
    Public ConfigTop As Integer = 0
    Public ConfigLeft As Integer = 0
    Public CompareTop As Integer = 0
    Public CompareLeft As Integer = 0
    Public CompareHeight As Integer = 0
    Public CompareWidth As Integer = 0
    Public CompLocTop As Integer = 0
    Public CompLocLeft As Integer = 0
    Public MainTop As Integer = 0
    Public MainLeft As Integer = 0
    Public MainHeight As Integer = 0
    Public MainWidth As Integer = 0
    Public ICTop As Integer = 0
    Public ICLeft As Integer = 0
    Public LMTop As Integer = 0
    Public LMLeft As Integer = 0
    Public LMWidth As Integer = 0
    Public LMHeight As Integer = 0
    Public SCRTop As Integer = 0
    Public SCRLeft As Integer = 0
    Public SCRWidth As Integer = 0
    Public SCRHeight As Integer = 0
    ''' <summary>
    ''' Array sizes follow VB upper bounds: PartCol has eight slots (0 to 7), NetCol seven (0 to 6)
    ''' and XLCol six (0 to 5).
    ''' </summary>
    Public PartCol(7) As Integer
    Public NetCol(6) As Integer
    Public XLCol(5) As Integer
    Public FileType As String = ""
    Public RSing As Boolean = False
    ''' <summary>
    ''' Rebuilds TTips from TTips.dat in the Config folder under BasePath, writing the default file
    ''' first when it is missing so the read below always has a file to open. Each kept line becomes
    ''' one entry, and its key is uppercased so lookups can use uppercase keys. Example: a file
    ''' holding a comment line, a blank line and two Key=Text lines leaves entries 0 and 1 filled,
    ''' an empty slot at 2, and UBound equal to 2.
    ''' </summary>
    Public Sub OpenTTips()
        Dim FilPath As String = BasePath & "Config\TTips.dat"
        ' Resets the array to a single empty slot, so any earlier entries are discarded and
        ' calling this again reloads the table rather than appending to it.
        ReDim TTips(0)
        If IO.File.Exists(FilPath) = False Then
            SaveTTips(FilPath)
        End If
        Dim rStrm As New IO.StreamReader(FilPath)
        Dim Dat As String = ""
        Dim i As Integer
        Do While rStrm.Peek <> -1
            Dat = rStrm.ReadLine
            ' Blank lines and lines starting with an asterisk are skipped, which lets the file
            ' carry comment lines.
            If Dat = "" Then Continue Do
            If WTF.LeftStr(Dat, 1) = "*" Then Continue Do
            WTF.SplitString(Dat, "=")
            ' The last slot is always the empty one, so the new entry is written there. The array
            ' then grows by one with Preserve to keep the filled entries and restore the trailing
            ' empty slot.
            i = UBound(TTips)
            TTips(i).Key = UCase(WTF.Aray(0))
            TTips(i).TT = WTF.Aray(1)
            ReDim Preserve TTips(UBound(TTips) + 1)
        Loop
        rStrm.Close()
        rStrm.Dispose()
    End Sub 'OpenTTips
    ''' <summary>
    ''' Writes the default tooltip file in the one-pair-per-line Key=Text form that OpenTTips
    ''' parses. Creating the StreamWriter on a path that already exists replaces the file's previous
    ''' content.
    ''' </summary>
    Private Sub SaveTTips(filn As String)
        Dim Strm As New IO.StreamWriter(filn)
        Strm.WriteLine("New=Clear the Database for a new Project")
        Strm.WriteLine("OpenWireList=Open a vendors Wire List and Part List if required")
        Strm.WriteLine("AutoDetectFileFormat=Auto detect file format")
        Strm.WriteLine("SaveChanges=Save any changes made to either the Input or Output Xref information")
        Strm.WriteLine("Print=Print the current selected tab data")
        Strm.WriteLine("OutputFormat=Selects the Output Format when Generating the new Wire List and Part List if required")
        Strm.WriteLine("OptOpenLast=Option - Load the last saved project at start")
        Strm.WriteLine("OptAutoGen=Option - Generate the output Wire List when edits are made")
        Strm.WriteLine("OptAutoSave=Option - Auto save changes before Generating the output Wire List")
        Strm.WriteLine("OptPart=Option - Use only the Part and Type for Cross - Reference matching when adding part/package/library information")
        Strm.WriteLine("OptCompType=Option - Use any Component Type with the same XRefID for Cross - Reference when adding part/package/library information")
        Strm.WriteLine("OptDisplayTT=Option - Display Tool Tips")
        Strm.WriteLine("OptListSNN=Option - List Single Node Nets in the Report")
        Strm.WriteLine("OptRemoveUnusedParts=Option - Remove unused parts")
        Strm.WriteLine("OptRemoveEmptyNets=Option - Remove empty nets")
        Strm.WriteLine("OptCheckFormatPunctuation=Option - Check basic file format punctuation")
        Strm.WriteLine("OptDisplayErrors=Option - Display detail error list or by line error codes")
        Strm.WriteLine("OptDisplayErrorsDetail=Display detailed errors by error")
        Strm.WriteLine("OptDisplayErrorsCode=Display error codes by line")
        Strm.WriteLine("OptDisplayErrors2=Display errors")
        Strm.WriteLine("FormatOptions=Opens the Input / Output Format dialog box which allows you to select what fomats will be displayed in the menus")
        Strm.WriteLine("OptToolRemoveUnusedParts=Remove unused parts")
        Strm.WriteLine("OptToolRemoveEmptyNets=Remove empty nets")
        Strm.WriteLine("OptToolSort=Sort the output Parts and Nets")
        Strm.WriteLine("OptToolSortInput=Opens a dialog box to sort the input Parts and Nets")
        Strm.WriteLine("OptToolClearAltPins=Clear Alternet Pins in the Netlist")
        Strm.WriteLine("CheckForShorts=Check for short circuits and display errors if any found")
        Strm.WriteLine("Find=Find item is a list")
        Strm.WriteLine("CompareNetlists=Open the Compare Netlist tool allowing you to compare 2 netlists")
        Strm.WriteLine("IllegalCharacters=Open the Illegal Character Check and Replace tool")
        Strm.WriteLine("Statistics=Display a message box with the basic statistics of the Wire List")
        Strm.WriteLine("PLComponent=All the components found in the Wire or Part List")
        Strm.WriteLine("PLType=The Type designation of the Component")
        Strm.WriteLine("PLPart=The Part associated with the Component")
        Strm.WriteLine("PLPackage=The Package or Symbol associated with the Component")
        Strm.WriteLine("PLLibrary=The Library assiciated with the Component")
        Strm.WriteLine("PLLibraryCIRCAD=Modifier (Modifier only) - Value:Modifier (New Value and Modifier) - Value: (New Value Only)")
        Strm.WriteLine("PLValue=The Value of the component (Used for cross-reference lookup)")
        Strm.WriteLine("PLEDWin=The reference part (Required for cross-reference lookup)")
        Strm.WriteLine("NLNets=Wire list Net (Signal) Name")
        Strm.WriteLine("NLComponent=The Component associated with a given Net (Signal)")
        Strm.WriteLine("NLPad=The Pad Number associated with a Component")
        Strm.WriteLine("NLAltPad=An optional Alternate Pad Number can be entered if the Pad designation is not numeric")
        Strm.WriteLine("NLPadName=The Pad Name associated with a Component")
        Strm.WriteLine("NLAltPadName=An optional Alternate Pad Name can be entered")
        Strm.WriteLine("XLType=The Type designation of the Reference Component")
        Strm.WriteLine("XLPart=The Part associated with the Reference Component")
        Strm.WriteLine("XLPackage=The Package or Symbol associated with the Reference Component")
        Strm.WriteLine("XLLibrary=The Library assiciated with the Reference Component")
        Strm.WriteLine("XLLibraryCIRCAD=Modifier (Modifier only) - Value:Modifier (New Value and Modifier) - Value: (New Value Only)")
        Strm.WriteLine("XLLibraryBoardMaker=New Value")
        Strm.WriteLine("XLLibraryCADInt=New Value")
        Strm.WriteLine("XLValue=The Cross-Reference Value")
        Strm.WriteLine("XLEDWin=The Cross-Reference ID")
        Strm.WriteLine("InNet=This is the file to be converted. It can be edited, saved, and reloaded to fix errors if required")
        Strm.WriteLine("OutNets=The generated Wire List created using the input file(s) and cross-references")
        Strm.WriteLine("OutParts=The generated Part List created using the input file(s) and cross-references")
        ' Cases.SaveTT receives the still-open stream and appends its own entries after the
        ' defaults. That call must come before Close, or it would write to a closed stream.
        Cases.SaveTT(Strm)
        Strm.Close()
        Strm.Dispose()
    End Sub
    ''' <summary>
    ''' Pushes tooltip text onto the main form's toolbar buttons and onto its three text boxes. With
    ''' DBA.DTT False every one of them is blanked. Otherwise each TTips entry is matched by key to
    ''' its control, and Cases.LoadTT runs afterwards in both cases.
    ''' </summary>
    Public Sub LoadTTips()
        With Cases._Main
            ' Tooltips are switched off, so every toolbar button handled here and the three text
            ' boxes get empty text. This replaces whatever a previous load had set.
            If DBA.DTT = False Then
                .TBNew.ToolTipText = ""
                .TBOpen.ToolTipText = ""
                .TBAutoDetectFileFormat.ToolTipText = ""
                .TBSaveDB.ToolTipText = ""
                .TBPrint.ToolTipText = ""
                .TBOF.ToolTipText = ""
                .TBLoadLast.ToolTipText = ""
                .TBAutoRegenOnEdit.ToolTipText = ""
                .TBAutoSaveXrefChanges.ToolTipText = ""
                .TBCompType.ToolTipText = ""
                .TBEDWinPart.ToolTipText = ""
                .TBDisplayToolTips.ToolTipText = ""
                .TBListSingleNodeNets.ToolTipText = ""
                .TBRemoveParts.ToolTipText = ""
                .TBEmptyNets.ToolTipText = ""
                .TBCheckFileFormatPunctuation.ToolTipText = ""
                .TBDisplayErrors.ToolTipText = ""
                .TBDisplayErrors2.ToolTipText = ""
                .TBDisplayErrorsDetailed.ToolTipText = ""
                .TBDisplayErrorsSimple.ToolTipText = ""
                .TBConfig.ToolTipText = ""
                .TBToolRemoveUnusedParts.ToolTipText = ""
                .TBToolRemoveEmptyNets.ToolTipText = ""
                .TBSortOutput.ToolTipText = ""
                .TBCheckForShorts.ToolTipText = ""
                .TBToolSort.ToolTipText = ""
                .TBCompareNetlists.ToolTipText = ""
                .TBFind.ToolTipText = ""
                .TBIllegalCharacters.ToolTipText = ""
                .TBStats.ToolTipText = ""
                .TTip.SetToolTip(.InNet, "")
                .TTip.SetToolTip(.OutNet, "")
                .TTip.SetToolTip(.OutPart, "")
            Else
                ' Walks the real entries only, stopping short of the trailing empty slot. Keys
                ' with no matching Case are ignored, and a control whose key is absent keeps the
                ' text it already had. If a key appears twice, the later entry wins because it is
                ' assigned last.
                For n = 0 To UBound(TTips) - 1
                    Select Case TTips(n).Key
                        Case "NEW"
                            .TBNew.ToolTipText = TTips(n).TT
                        Case "OPENWIRELIST"
                            .TBOpen.ToolTipText = TTips(n).TT
                        Case "AUTODETECTFILEFORMAT"
                            .TBAutoDetectFileFormat.ToolTipText = TTips(n).TT
                        Case "SAVECHANGES"
                            .TBSaveDB.ToolTipText = TTips(n).TT
                        Case "PRINT"
                            .TBPrint.ToolTipText = TTips(n).TT
                        Case "OUTPUTFORMAT"
                            .TBOF.ToolTipText = TTips(n).TT
                        Case "OPTOPENLAST"
                            .TBLoadLast.ToolTipText = TTips(n).TT
                        Case "OPTAUTOGEN"
                            .TBAutoRegenOnEdit.ToolTipText = TTips(n).TT
                        Case "OPTAUTOGEN"
                            .TBAutoRegenOnEdit.ToolTipText = TTips(n).TT
                        Case "OPTAUTOSAVE"
                            .TBAutoSaveXrefChanges.ToolTipText = TTips(n).TT
                        Case "OPTPART"
                            .TBEDWinPart.ToolTipText = TTips(n).TT
                        Case "OPTCOMPTYPE"
                            .TBCompType.ToolTipText = TTips(n).TT
                        Case "OPTDISPLAYTT"
                            .TBDisplayToolTips.ToolTipText = TTips(n).TT
                        Case "OPTLISTSNN"
                            .TBListSingleNodeNets.ToolTipText = TTips(n).TT
                        Case "OPTREMOVEUNUSEDPARTS"
                            .TBRemoveParts.ToolTipText = TTips(n).TT
                        Case "OPTREMOVEEMPTYNETS"
                            .TBEmptyNets.ToolTipText = TTips(n).TT
                        Case "OPTCHECKFORMATPUNCTUATION"
                            .TBCheckFileFormatPunctuation.ToolTipText = TTips(n).TT
                        Case "OPTDISPLAYERRORS"
                            .TBDisplayErrors.ToolTipText = TTips(n).TT
                        Case "OPTDISPLAYERRORS2"
                            .TBDisplayErrors2.ToolTipText = TTips(n).TT
                        Case "OPTDISPLAYERRORSDETAIL"
                            .TBDisplayErrorsDetailed.ToolTipText = TTips(n).TT
                        Case "OPTDISPLAYERRORSCODE"
                            .TBDisplayErrorsSimple.ToolTipText = TTips(n).TT
                        Case "OPTTOOLREMOVEUNUSEDPARTS"
                            .TBToolRemoveUnusedParts.ToolTipText = TTips(n).TT
                        Case "OPTTOOLREMOVEEMPTYNETS"
                            .TBToolRemoveEmptyNets.ToolTipText = TTips(n).TT
                        Case "OPTTOOLSORT"
                            .TBSortOutput.ToolTipText = TTips(n).TT
                        Case "OPTTOOLSORTINPUT"
                            .TBToolSort.ToolTipText = TTips(n).TT
                        Case "FORMATOPTIONS"
                            .TBConfig.ToolTipText = TTips(n).TT
                        Case "CHECKFORSHORTS"
                            .TBCheckForShorts.ToolTipText = TTips(n).TT
                        Case "COMPARENETLISTS"
                            .TBCompareNetlists.ToolTipText = TTips(n).TT
                        Case "FIND"
                            .TBFind.ToolTipText = TTips(n).TT
                        Case "ILLEGALCHARACTERS"
                            .TBIllegalCharacters.ToolTipText = TTips(n).TT
                        Case "STATISTICS"
                            .TBStats.ToolTipText = TTips(n).TT
                        ' The three text boxes are not toolbar items, so their text goes through
                        ' the form's ToolTip component instead of a ToolTipText property.
                        Case "INNET"
                            .TTip.SetToolTip(.InNet, TTips(n).TT)
                        Case "OUTNETS"
                            .TTip.SetToolTip(.OutNet, TTips(n).TT)
                        Case "OUTPARTS"
                            .TTip.SetToolTip(.OutPart, TTips(n).TT)
                    End Select
                Next 'n
            End If 'DTT False/True Else
        End With
        ' Runs after either branch, so it sees the form's tooltips already set or cleared here.
        Cases.LoadTT()
    End Sub 'LoadTTips
    ''' <summary>
    ''' Sets the tooltip for a grid from the column index C. The grid's Name picks the PL, NL or XL
    ''' key set, and for the library column the choice also depends on InMode for PL or GenMode for
    ''' XL. Any other grid name or column leaves TT empty, and the tooltip is then cleared, as it
    ''' also is when GetTT finds nothing or tooltips are off. Example: XL, column 3, with a GenMode
    ''' that matches none of the three named cases gives the key XLLIBRARY.
    ''' </summary>
    Public Sub SetTT(GridView As DataGridView, C As Integer)
        Dim TT As String = ""
        Select Case GridView.Name
            Case "PL"
                Select Case C
                    Case 0
                        TT = GetTT("PLCOMPONENT")
                    Case 1
                        TT = GetTT("PLTYPE")
                    Case 2
                        TT = GetTT("PLPART")
                    Case 3
                        TT = GetTT("PLPACKAGE")
                    Case 4
                        TT = GetTT("PLLIBRARY")
                        ' The InMode check overrides the value assigned just above. Column 4
                        ' therefore ends with either the mode-specific key or PLLIBRARY, and the
                        ' earlier assignment never survives.
                        Select Case InMode
                            Case "CIRCAD"
                                TT = GetTT("PLLIBRARYCIRCAD")
                            Case Else
                                TT = GetTT("PLLIBRARY")
                        End Select
                    Case 5
                        TT = GetTT("PLVALUE")
                    Case 6
                        TT = GetTT("PLEDWIN")
                End Select
            Case "NL"
                Select Case C
                    Case 0
                        TT = GetTT("NLNETS")
                    Case 1
                        TT = GetTT("NLCOMPONENT")
                    Case 2
                        TT = GetTT("NLPAD")
                    Case 3
                        TT = GetTT("NLALTPAD")
                    Case 4
                        TT = GetTT("NLPADNAME")
                    Case 5
                        TT = GetTT("NLALTPADNAME")
                End Select
            Case "XL"
                Select Case C
                    Case 0
                        TT = GetTT("XLTYPE")
                    Case 1
                        TT = GetTT("XLPART")
                    Case 2
                        TT = GetTT("XLPACKAGE")
                    Case 3
                        ' Only three GenMode values get their own library tooltip; any other mode,
                        ' including an empty one, falls back to XLLIBRARY.
                        Select Case GenMode
                            Case "BoardMaker"
                                TT = GetTT("XLLIBRARYBOARDMAKER")
                            Case "CADint"
                                TT = GetTT("XLLIBRARYCADINT")
                            Case "CIRCAD"
                                TT = GetTT("XLLIBRARYCIRCAD")
                            Case Else
                                TT = GetTT("XLLIBRARY")
                        End Select
                    Case 4
                        TT = GetTT("XLVALUE")
                    Case 5
                        TT = GetTT("XLEDWIN")
                End Select
        End Select
        ' This assignment runs on every path, even when TT is empty, so a tooltip left over from a
        ' previous column is always replaced.
        Cases._Main.TTip.SetToolTip(GridView, TT)
    End Sub
    ''' <summary>
    ''' Returns the text of the first entry whose key equals Key. It returns an empty string when
    ''' tooltips are off or when no entry matches. Callers pass uppercase keys because OpenTTips
    ''' stores them uppercased. Unlike LoadTTips, a duplicated key resolves here to its first
    ''' occurrence.
    ''' </summary>
    Private Function GetTT(Key As String) As String
        If DBA.DTT = False Then Return ""
        For n = 0 To UBound(TTips) - 1
            If Key = TTips(n).Key Then Return TTips(n).TT
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Refreshes the main form from the database. Unless OutPutOnly is True, the three grids are
    ''' reloaded first. The generated wire list and part list files are then read into their text
    ''' boxes, and UpdateEnables runs last so the enable states reflect what was loaded.
    ''' </summary>
    Public Sub LoadAll(OutPutOnly As Boolean)
        With Cases._Main
            If Not OutPutOnly Then
                ' Loading stays True across the three grid loads, so code that checks it can tell
                ' these loads are in progress; it is set back to False once they finish.
                Loading = True
                .LoadXL(True)
                .LoadPL()
                .LoadNL()
                Loading = False
            End If
            ' An empty path or a missing file skips the load and leaves the text box's current
            ' content in place.
            If Not DBF.OutputWireListPath = "" Then
                If IO.File.Exists(DBF.OutputWireListPath) Then
                    ' WTF.IsEncoded picks the stream type: the file is read as Unicode plain text
                    ' when it returns True and as plain text otherwise.
                    If WTF.IsEncoded(DBF.OutputWireListPath) Then
                        .OutNet.LoadFile(DBF.OutputWireListPath, RichTextBoxStreamType.UnicodePlainText)
                    Else
                        .OutNet.LoadFile(DBF.OutputWireListPath, RichTextBoxStreamType.PlainText)
                    End If
                End If
            End If
            If .SST.TabCount = 6 Then 'if its less than 6 then the part list tab is collapsed
                If Not DBF.OutputPartListPath = "" Then
                    If IO.File.Exists(DBF.OutputPartListPath) Then
                        ' The part list file is always read as plain text, without the IsEncoded
                        ' check used for the wire list.
                        .OutPart.LoadFile(DBF.OutputPartListPath, RichTextBoxStreamType.PlainText)
                    End If
                End If
            End If
            .UpdateEnables()
        End With 'Main
    End Sub
    ''' <summary>
    ''' Returns True only when every examined part's CompType equals I, ignoring case; the first
    ''' part of any other type ends the scan with False. The loop covers indexes 0 to UBound - 1, so
    ''' the last slot of DBA.Parts is not examined. With nothing before that slot, the result stays
    ''' True. Example: types I, i, R give False at index 2, while I, i give True.
    ''' </summary>
    Public Function EDIFInstanceMode() As Boolean
        Dim lEDIFInstanceMode As Boolean = True
        For n = 0 To UBound(DBA.Parts) - 1
            If UCase(DBA.Parts(n).CompType) <> "I" Then
                lEDIFInstanceMode = False
                Exit For
            End If
        Next
        Return lEDIFInstanceMode
    End Function
End Module 'Vars
