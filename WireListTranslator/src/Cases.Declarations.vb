Partial Module Cases
    ''' <summary>
    ''' One instance of each window is created for the whole run and shared through these fields.
    ''' Module fields are initialized once, in the order written here, the first time any member of
    ''' Cases is touched, so every window below is built then whether or not it is ever shown. A
    ''' window constructor that reads a later field in this list, such as _Find from inside Config,
    ''' still sees Nothing at that point. If any of these constructors throws, initialization of the
    ''' module fails and every later use of Cases raises TypeInitializationException, not only uses
    ''' of the window that failed.
    ''' </summary>
    Public _Config As New Config
    ''' <summary>
    ''' Every use of _Main, and of the other fields here, gets the same object, so values and
    ''' control contents left on a window are still there the next time it is used. A window shown
    ''' with Show and then closed is disposed, and showing that instance again raises
    ''' ObjectDisposedException. A window shown with ShowDialog is only hidden when it closes, so it
    ''' can be shown again.
    ''' </summary>
    Public _Main As New Main
    ''' <summary>
    ''' The field is not ReadOnly, so any code can assign a new Email, or Nothing, to _Email. Every
    ''' later use through the field then gets the replacement, while a reference copied out earlier
    ''' still points at the first window. The same holds for every window field in this list.
    ''' </summary>
    Public _Email As New Email
    ''' <summary>
    ''' None of the window fields is declared WithEvents, so no method can name _About or any other
    ''' window here in a Handles clause. Their events have to be attached with AddHandler. A handler
    ''' added that way stays on the one shared instance until RemoveHandler takes it off, so adding
    ''' it again on each use makes it run once per AddHandler call.
    ''' </summary>
    Public _About As New About
    ''' <summary>
    ''' The type is written with the LongMessage qualifier, while the other window types here are
    ''' written unqualified, so a rename or move of LongMessage has to be carried to this line as
    ''' well.
    ''' </summary>
    Public _LM As New LongMessage.MsgMain
    Public _MB As New MB
    ''' <summary>
    ''' Reading any member of Cases, even a plain switch such as OpOpenCSV, first runs the module's
    ''' field initializers. Every constructor in this list therefore runs before that read returns a
    ''' value, so the first access of any kind pays for building all the windows.
    ''' </summary>
    Public _AD As New AutoDetect
    Public _Sort As New SortTool
    Public _Compare As New Compare
    Public _CSVInOut As New CSVInOut
    Public _IC As New IC
    Public _SCR As New Script
    Public _CompLoc As New CompLoc
    ''' <summary>
    ''' _Find is the last window created, so its constructor is the one place in this list where
    ''' every other window field already holds its instance. It still runs before the switches and
    ''' menu items further down are initialized.
    ''' </summary>
    Public _Find As New Find
    ''' <summary>
    ''' Each input format has one switch, and all start as True, so every format is on until
    ''' something sets its switch to False. These are plain fields, not properties: assigning one
    ''' raises no event and changes nothing on screen by itself, so whatever reflects them has to
    ''' read them again after a change. Nothing in this module ties a switch to its menu items.
    ''' Public module members can be used without the Cases prefix, so a member of the same name in
    ''' the calling type takes precedence over the field here.
    ''' </summary>
    Public OpOpenAccel As Boolean = True
    ''' <summary>
    ''' A Boolean field holds False until its initializer runs, and these initializers run only
    ''' after every window above has been built. A window constructor that reads OpOpenAlgorex, or
    ''' any other switch, therefore gets False rather than the True written here.
    ''' </summary>
    Public OpOpenAlgorex As Boolean = True
    Public OpOpenAllegro As Boolean = True
    Public OpOpenAltium As Boolean = True
    Public OpOpenApplicon As Boolean = True
    Public OpOpenAutoTRAX As Boolean = True
    Public OpOpenBAE As Boolean = True
    Public OpOpenBoardMaker As Boolean = True
    Public OpOpenBSch As Boolean = True
    Public OpOpenCADint As Boolean = True
    Public OpOpenCadlus As Boolean = True
    Public OpOpenCadnetix As Boolean = True
    Public OpOpenCadStar As Boolean = True
    Public OpOpenCadvance As Boolean = True
    Public OpOpenCalay As Boolean = True
    Public OpOpenCase As Boolean = True
    Public OpOpenCIRCAD As Boolean = True
    Public OpOpenCirCADianDesigner As Boolean = True
    Public OpOpenComputerVision As Boolean = True
    Public OpOpenCR As Boolean = True
    Public OpOpenCSiEDA5 As Boolean = True
    Public OpOpenCSV As Boolean = True
    Public OpOpenD2CAD As Boolean = True
    Public OpOpenDash As Boolean = True
    Public OpOpenDesignSpark As Boolean = True
    Public OpOpenDKMagic As Boolean = True
    Public OpOpenDouglas As Boolean = True
    Public OpOpenDraftsmanEE As Boolean = True
    ''' <summary>
    ''' OpOpenEagle is a single input switch, while Eagle output is split over OpOutputEagleNet,
    ''' OpOutputEagleWrl and OpOutputEagleScript. Setting this one to False leaves those three as
    ''' they were.
    ''' </summary>
    Public OpOpenEagle As Boolean = True
    Public OpOpenEasyPC As Boolean = True
    Public OpOpenECAD As Boolean = True
    Public OpOpenEDIF200 As Boolean = True
    Public OpOpenEDWin As Boolean = True
    Public OpOpenEEDesigner As Boolean = True
    Public OpOpenExpressPCB As Boolean = True
    Public OpOpenFreePCB As Boolean = True
    Public OpOpenFuturenet As Boolean = True
    ''' <summary>
    ''' OpOpenFritzing follows OpOpenFuturenet in this list. Every switch is given the same
    ''' constant, so moving a declaration changes only the point during start-up at which it becomes
    ''' True, not any value seen once initialization has finished.
    ''' </summary>
    Public OpOpenFritzing As Boolean = True
    ''' <summary>
    ''' The compiler treats OpOpengEDA and OpOpenGEDA as one field, but a case-sensitive text search
    ''' for OpOpenGEDA will not find this line.
    ''' </summary>
    Public OpOpengEDA As Boolean = True
    Public OpOpenGenericPCB As Boolean = True
    Public OpOpenIntergraph As Boolean = True
    Public OpOpenJumboCAD As Boolean = True
    Public OpOpenKiCad As Boolean = True
    Public OpOpenLayo1PCB As Boolean = True
    Public OpOpenMcCAD As Boolean = True
    Public OpOpenMentor As Boolean = True
    Public OpOpenMM As Boolean = True
    Public OpOpenMultiWire As Boolean = True
    Public OpOpenOrCAD As Boolean = True
    Public OpOpenOsmond As Boolean = True
    Public OpOpenPad2Pad As Boolean = True
    Public OpOpenPADSPCB As Boolean = True
    Public OpOpenPCAD As Boolean = True
    Public OpOpenPCB123 As Boolean = True
    Public OpOpenPCBArtist As Boolean = True
    Public OpOpenPCBElegance As Boolean = True
    Public OpOpenPCBInvestigator As Boolean = True
    Public OpOpenProCAD As Boolean = True
    Public OpOpenProfiCAD As Boolean = True
    Public OpOpenProtel As Boolean = True
    Public OpOpenPulsonix As Boolean = True
    Public OpOpenRealPCB As Boolean = True
    Public OpOpenRedac As Boolean = True
    Public OpOpenScicards As Boolean = True
    Public OpOpenScripting As Boolean = True
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so OPOpenTango and OpOpenTango are the same
    ''' name. Callers may use either spelling and reach this one field. Declaring another switch
    ''' that differs only in letter case is a duplicate-declaration error, not a new field.
    ''' </summary>
    Public OPOpenTango As Boolean = True
    Public OPOpenTarget As Boolean = True
    Public OPOpenTelesis As Boolean = True
    Public OPOpenTinyCAD As Boolean = True
    Public OPOpenUltiboard As Boolean = True
    Public OPOpenUltimate As Boolean = True
    ''' <summary>
    ''' Unknown and Scripting have switches like any named format. Turning off every named format
    ''' still leaves these two on unless they are switched off as well, on the input side and the
    ''' output side.
    ''' </summary>
    Public OpOpenUnknown As Boolean = True
    ''' <summary>
    ''' OpOpenUnknown sits between OPOpenUltimate and OPOpenVectron with the Op spelling. A
    ''' case-sensitive search for OPOpen therefore finds every input switch from Tango to ZenitPCB
    ''' except Unknown, and a search for OpOpen finds Unknown but none of those.
    ''' </summary>
    Public OPOpenVectron As Boolean = True
    Public OPOpenVeeCAD As Boolean = True
    Public OPOpenVisula As Boolean = True
    Public OPOpenVutrax As Boolean = True
    Public OPOpenWinQcad As Boolean = True
    Public OPOpenWorkview As Boolean = True
    Public OPOpenXLDesigner As Boolean = True
    Public OPOpenXpedition As Boolean = True
    Public OPOpenZenitPCB As Boolean = True
    ''' <summary>
    ''' Output switches are one per written variant, not one per format. A single input switch can
    ''' therefore sit beside several output switches: OpOpenCR has seven CR output switches (CR2000
    ''' through CR8000NDF), and OpOpenPADSPCB has six PADS ones. No format has a single switch
    ''' covering all of its output variants.
    ''' </summary>
    Public OpOutputAccel As Boolean = True
    ''' <summary>
    ''' Input and output switches are separate fields. Setting OpOpenAlgorex to False leaves
    ''' OpOutputAlgorex True, because nothing in this module derives one from the other.
    ''' </summary>
    Public OpOutputAlgorex As Boolean = True
    Public OpOutputAllegroLong As Boolean = True
    Public OpOutputAllegroShort As Boolean = True
    Public OpOutputAltium As Boolean = True
    Public OpOutputAppliconBRAVO As Boolean = True
    Public OpOutputAppliconLEAP As Boolean = True
    ''' <summary>
    ''' Despite its plain name, OpOutputAutoTRAX is one of four AutoTRAX output switches, next to
    ''' Colon, DEX and EDA. Its Do item is captioned AutoTRAX (NetOnly).
    ''' </summary>
    Public OpOutputAutoTRAX As Boolean = True
    Public OpOutputAutoTRAXColon As Boolean = True
    Public OpOutputAutoTRAXDEX As Boolean = True
    Public OpOutputAutoTRAXEDA As Boolean = True
    Public OpOutputBAE As Boolean = True
    Public OpOutputBoardMaker As Boolean = True
    Public OpOutputBSch As Boolean = True
    Public OpOutputCADintPart As Boolean = True
    Public OpOutputCADintPkg As Boolean = True
    Public OpOutputCadlus As Boolean = True
    ''' <summary>
    ''' OpOutputCadnetix goes with the items captioned Cadnetix (Nets), and OpOutputCadnetixNODES
    ''' with Cadnetix (Nodes). The plain name covers one variant, not both.
    ''' </summary>
    Public OpOutputCadnetix As Boolean = True
    Public OpOutputCadnetixNODES As Boolean = True
    Public OpOutputCadStarCSP As Boolean = True
    Public OpOutputCadStarHEA As Boolean = True
    ''' <summary>
    ''' OpOutputCadStarHEAQ is a separate field from OpOutputCadStarHEA. Its items are
    ''' DoOFCadStarHEAQ and TBOFCadStarHEAQ, the ones whose caption holds quote characters.
    ''' </summary>
    Public OpOutputCadStarHEAQ As Boolean = True
    Public OpOutputCadvance As Boolean = True
    Public OpOutputCalay90 As Boolean = True
    Public OpOutputCalayName As Boolean = True
    ''' <summary>
    ''' A trailing underscore is a legal identifier character, so OpOutputCalayName_ is a separate
    ''' switch from OpOutputCalayName. Its menu entries carry the caption "Calay (NetName#)".
    ''' </summary>
    Public OpOutputCalayName_ As Boolean = True
    ''' <summary>
    ''' Calay output is spread over four switches, OpOutputCalay90, OpOutputCalayName,
    ''' OpOutputCalayName_ and OpOutputCalayNumber, while input has the single OpOpenCalay.
    ''' </summary>
    Public OpOutputCalayNumber As Boolean = True
    Public OpOutputCase As Boolean = True
    ''' <summary>
    ''' The CIRCAD output switches end in Lay and Sch, while their items are captioned with Layout
    ''' and Schematic, so a search on the caption word will not find the switch.
    ''' </summary>
    Public OpOutputCIRCADLay As Boolean = True
    Public OpOutputCIRCADSch As Boolean = True
    Public OpOutputCirCADianDesigner As Boolean = True
    Public OpOutputComputerVision As Boolean = True
    Public OpOutputCR2000 As Boolean = True
    Public OpOutputCR3000 As Boolean = True
    Public OpOutputCR5000BD As Boolean = True
    Public OpOutputCR5000CCF As Boolean = True
    Public OpOutputCR5000ECF As Boolean = True
    Public OpOutputCR8000CCF As Boolean = True
    Public OpOutputCR8000NDF As Boolean = True
    Public OpOutputCSiEDA5 As Boolean = True
    Public OpOutputCSV As Boolean = True
    Public OpOutputD2CAD As Boolean = True
    Public OpOutputDash As Boolean = True
    Public OpOutputDesignSpark As Boolean = True
    Public OpOutputDKMagic As Boolean = True
    Public OpOutputDouglas As Boolean = True
    Public OpOutputDraftsmanEE As Boolean = True
    Public OpOutputEagleNet As Boolean = True
    Public OpOutputEagleWrl As Boolean = True
    Public OpOutputEagleScript As Boolean = True
    Public OpOutputEasyPC As Boolean = True
    Public OpOutputECAD As Boolean = True
    Public OpOutputEDIF200 As Boolean = True
    Public OpOutputEDWin As Boolean = True
    Public OpOutputEEDesigner As Boolean = True
    Public OpOutputExpressPCB As Boolean = True
    Public OpOutputFreePCB As Boolean = True
    ''' <summary>
    ''' OpOutputFuturenetNetName goes with the items captioned Futurenet (NetlistPinName), and
    ''' OpOutputFuturenetPinNumber with Futurenet (PinlistPinNumber). Pair each switch with its
    ''' items by field name rather than by reading the caption.
    ''' </summary>
    Public OpOutputFuturenetNetName As Boolean = True
    Public OpOutputFuturenetNetNumber As Boolean = True
    Public OpOutputFuturenetPinName As Boolean = True
    Public OpOutputFuturenetPinNumber As Boolean = True
    Public OpOutputFritzingBoard As Boolean = True
    Public OpOutputFritzingSch As Boolean = True
    Public OpOutputgEDA As Boolean = True
    Public OpOutputGenericPCB As Boolean = True
    Public OpOutputIntergraph As Boolean = True
    Public OpOutputJumboCAD As Boolean = True
    Public OpOutputKiCad As Boolean = True
    Public OpOutputLayo1PCB As Boolean = True
    Public OpOutputMcCADName As Boolean = True
    Public OpOutputMcCADNumber As Boolean = True
    Public OpOutputMentorHyphen As Boolean = True
    Public OpOutputMentorPeriod As Boolean = True
    ''' <summary>
    ''' OpOutputMM2, OpOutputMMColmo and OpOutputMMColmoNEO are three independent fields. Setting
    ''' OpOutputMMColmo to False does not affect OpOutputMMColmoNEO, even though one name contains
    ''' the other.
    ''' </summary>
    Public OpOutputMM2 As Boolean = True
    Public OpOutputMMColmo As Boolean = True
    Public OpOutputMMColmoNEO As Boolean = True
    Public OpOutputMultiWire As Boolean = True
    ''' <summary>
    ''' Six OrCAD output switches are spelled with OrCAD, while their items further down are spelled
    ''' OrCad, as in DoOFOrCadCapture. Because case is ignored the compiler sees no difference, but
    ''' a case-sensitive search or string comparison of the names will not pair them.
    ''' </summary>
    Public OpOutputOrCADCapture As Boolean = True
    Public OpOutputOrCADiscf As Boolean = True
    Public OpOutputOrCADMAX As Boolean = True
    Public OpOutputOrCADNetlist As Boolean = True
    Public OpOutputOrCADPCBII As Boolean = True
    Public OpOutputOrCADWirelist As Boolean = True
    Public OpOutputOsmond As Boolean = True
    Public OpOutputPad2Pad As Boolean = True
    ''' <summary>
    ''' The six PADS switches are declared in the order PADSPCB, Basic, Extended, 23, 2000, 45,
    ''' while the items run PADSPCB, Basic, Extended, 2000, 23, 45. Neither order decides where an
    ''' entry appears on screen.
    ''' </summary>
    Public OpOutputPADSPCB As Boolean = True
    Public OpOutputPADSPCBBasic As Boolean = True
    Public OpOutputPADSPCBExtended As Boolean = True
    Public OpOutputPADSPCB23 As Boolean = True
    Public OpOutputPADSPCB2000 As Boolean = True
    Public OpOutputPADSPCB45 As Boolean = True
    Public OpOutputPCADALT As Boolean = True
    Public OpOutputPCADASCII As Boolean = True
    Public OpOutputPCADNLT As Boolean = True
    Public OpOutputPCADWRL As Boolean = True
    Public OpOutputPCB123 As Boolean = True
    Public OpOutputPCBArtist As Boolean = True
    Public OpOutputPCBElegance As Boolean = True
    ''' <summary>
    ''' OpOutputPCBInvestigatorCSV is its own switch. Setting OpOutputCSV to False leaves it True,
    ''' and the reverse holds as well, despite the shared CSV in their names.
    ''' </summary>
    Public OpOutputPCBInvestigatorCSV As Boolean = True
    Public OpOutputPCBInvestigatorIPC As Boolean = True
    Public OpOutputProCADGeneric As Boolean = True
    Public OpOutputProCADRatsnest As Boolean = True
    Public OpOutputProCADWirelist As Boolean = True
    Public OpOutputProfiCAD As Boolean = True
    ''' <summary>
    ''' The Protel switches are declared Short then Long, while the items below are declared Long
    ''' then Short. Declaration order sets only creation order.
    ''' </summary>
    Public OpOutputProtelShort As Boolean = True
    Public OpOutputProtelLong As Boolean = True
    Public OpOutputPulsonix As Boolean = True
    Public OpOutputRealPCB As Boolean = True
    ''' <summary>
    ''' OpOutputRedacHEA and OpOutputCadStarHEA share the HEA ending but are unrelated fields, and
    ''' each has its own pair of items.
    ''' </summary>
    Public OpOutputRedacHEA As Boolean = True
    Public OpOutputRedacRecal As Boolean = True
    Public OpOutputScicardsStandard As Boolean = True
    Public OpOutputScicardsSpaced As Boolean = True
    Public OpOutputScripting As Boolean = True
    ''' <summary>
    ''' Tango output has three switches, Period, Comma and Hyphen. Each can be set independently of
    ''' the other two and of OPOpenTango.
    ''' </summary>
    Public OpOutputTangoPeriod As Boolean = True
    Public OpOutputTangoComma As Boolean = True
    Public OpOutputTangoHyphen As Boolean = True
    Public OpOutputTarget As Boolean = True
    Public OpOutputTelesis As Boolean = True
    Public OpOutputTinyCAD As Boolean = True
    ''' <summary>
    ''' OpOutputTinyCADxml and OpOutputTinyCAD are separate switches. The xml one goes with the
    ''' items captioned TinyCAD (xml).
    ''' </summary>
    Public OpOutputTinyCADxml As Boolean = True
    Public OpOutputUltiboard5 As Boolean = True
    Public OpOutputUltiboard10 As Boolean = True
    Public OpOutputUltiboard14 As Boolean = True
    Public OpOutputUltimate As Boolean = True
    Public OpOutputUnknown As Boolean = True
    Public OpOutputVectron As Boolean = True
    ''' <summary>
    ''' VeeCAD output is split into CompPins and Nodes, and Vutrax output into PinList and RatsNest.
    ''' In both cases each variant has its own switch and its own Do and TB items.
    ''' </summary>
    Public OpOutputVeeCADCompPins As Boolean = True
    Public OpOutputVeeCADNodes As Boolean = True
    Public OpOutputVisula As Boolean = True
    Public OpOutputVutraxPinList As Boolean = True
    Public OpOutputVutraxRatsNest As Boolean = True
    Public OpOutputWinQcad As Boolean = True
    Public OpOutputWorkview As Boolean = True
    Public OpOutputXLDesigner As Boolean = True
    Public OpOutputXpedition As Boolean = True
    Public OpOutputZenitPCB As Boolean = True
    ''' <summary>
    ''' Each input format has three separate menu items prefixed C, Do and TB. A ToolStripItem can
    ''' belong to only one owner at a time, and adding it to a second ToolStrip moves it out of the
    ''' first, so every menu that lists a format needs its own instance. Setting Enabled, Visible or
    ''' Checked on one copy leaves the other two unchanged, so each copy has to be wired and updated
    ''' on its own. These items are Private, so only code inside Cases can attach them to menus or
    ''' handle their clicks. Being held by module fields, they stay referenced for the whole process
    ''' and are never collected. None of the captions contain an ampersand, so no entry has an
    ''' access key.
    ''' </summary>
    Private COpenAccel As New ToolStripMenuItem("Accel Netlist ...")
    ''' <summary>
    ''' The ToolStripMenuItem(String) constructor sets only Text, so the Name property is not taken
    ''' from the field name. A search of a menu by key, such as ToolStripItemCollection.Find or the
    ''' string indexer, will not find DoOpenAccel under that name, so code has to keep using the
    ''' field itself.
    ''' </summary>
    Private DoOpenAccel As New ToolStripMenuItem("Accel Netlist ...")
    ''' <summary>
    ''' Checked starts False on every item here, while every switch above starts True. No item shows
    ''' its format as on until some code copies the switch into Checked. Enabled and Visible start
    ''' True, so each item is usable as soon as it is added to a menu.
    ''' </summary>
    Private TBOpenAccel As New ToolStripMenuItem("Accel Netlist ...")
    Private COpenAlgorex As New ToolStripMenuItem("Algorex Netlist ...")
    ''' <summary>
    ''' The items are not declared WithEvents, so their Click events cannot be bound with Handles.
    ''' Each one needs its own AddHandler, and a Do item wired that way does nothing for its C or TB
    ''' twin.
    ''' </summary>
    Private DoOpenAlgorex As New ToolStripMenuItem("Algorex Netlist ...")
    Private TBOpenAlgorex As New ToolStripMenuItem("Algorex Netlist ...")
    ''' <summary>
    ''' The single and double asterisks are ordinary caption text and have no meaning to
    ''' ToolStripMenuItem. Code comparing Text, for example "Allegro ** Wirelist ...", against a
    ''' format name without them will not match.
    ''' </summary>
    Private COpenAllegro As New ToolStripMenuItem("Allegro ** Wirelist ...")
    Private DoOpenAllegro As New ToolStripMenuItem("Allegro ** Wirelist ...")
    Private TBOpenAllegro As New ToolStripMenuItem("Allegro ** Wirelist ...")
    Private COpenAltium As New ToolStripMenuItem("Altium ** Wirelist ...")
    Private DoOpenAltium As New ToolStripMenuItem("Altium ** Wirelist ...")
    Private TBOpenAltium As New ToolStripMenuItem("Altium ** Wirelist ...")
    ''' <summary>
    ''' This single Applicon input entry sits beside two output variants, BRAVO and LEAP, each with
    ''' its own switch and items.
    ''' </summary>
    Private COpenApplicon As New ToolStripMenuItem("Applicon ** Netlist ...")
    Private DoOpenApplicon As New ToolStripMenuItem("Applicon ** Netlist ...")
    Private TBOpenApplicon As New ToolStripMenuItem("Applicon ** Netlist ...")
    ''' <summary>
    ''' One AutoTRAX input entry corresponds to four output variants: NetOnly, NetOnlyColon, DEX and
    ''' EDA.
    ''' </summary>
    Private COpenAutoTRAX As New ToolStripMenuItem("AutoTRAX ** Netlist ...")
    Private DoOpenAutoTRAX As New ToolStripMenuItem("AutoTRAX ** Netlist ...")
    Private TBOpenAutoTRAX As New ToolStripMenuItem("AutoTRAX ** Netlist ...")
    Private COpenBAE As New ToolStripMenuItem("BAE Netlist ...")
    Private DoOpenBAE As New ToolStripMenuItem("BAE Netlist ...")
    Private TBOpenBAE As New ToolStripMenuItem("BAE Netlist ...")
    Private COpenBoardMaker As New ToolStripMenuItem("BoardMaker Netlist ...")
    Private DoOpenBoardMaker As New ToolStripMenuItem("BoardMaker Netlist ...")
    Private TBOpenBoardMaker As New ToolStripMenuItem("BoardMaker Netlist ...")
    Private COpenBSch As New ToolStripMenuItem("BSch Netlist ...")
    Private DoOpenBSch As New ToolStripMenuItem("BSch Netlist ...")
    Private TBOpenBSch As New ToolStripMenuItem("BSch Netlist ...")
    ''' <summary>
    ''' One CADint input entry corresponds to two output variants, captioned Part and Package, whose
    ''' fields end in Part and Pkg.
    ''' </summary>
    Private COpenCADint As New ToolStripMenuItem("CADint ** Wirelist ...")
    Private DoOpenCADint As New ToolStripMenuItem("CADint ** Wirelist ...")
    Private TBOpenCADint As New ToolStripMenuItem("CADint ** Wirelist ...")
    Private COpenCadlus As New ToolStripMenuItem("Cadlus * Netlist ...")
    Private DoOpenCadlus As New ToolStripMenuItem("Cadlus * Netlist ...")
    Private TBOpenCadlus As New ToolStripMenuItem("Cadlus * Netlist ...")
    Private COpenCadnetix As New ToolStripMenuItem("Cadnetix ** Netlist ...")
    Private DoOpenCadnetix As New ToolStripMenuItem("Cadnetix ** Netlist ...")
    Private TBOpenCadnetix As New ToolStripMenuItem("Cadnetix ** Netlist ...")
    ''' <summary>
    ''' The caption spells CADSTAR in capitals while the fields use CadStar. Which switch applies
    ''' depends on the field, not the text. This input entry sits beside three output variants: CSP,
    ''' HEA and HEAQ.
    ''' </summary>
    Private COpenCadStar As New ToolStripMenuItem("CADSTAR Netlist ** ...")
    Private DoOpenCadStar As New ToolStripMenuItem("CADSTAR Netlist ** ...")
    Private TBOpenCadStar As New ToolStripMenuItem("CADSTAR Netlist ** ...")
    Private COpenCadvance As New ToolStripMenuItem("Cadvance Netlist ...")
    Private DoOpenCadvance As New ToolStripMenuItem("Cadvance Netlist ...")
    Private TBOpenCadvance As New ToolStripMenuItem("Cadvance Netlist ...")
    Private COpenCalay As New ToolStripMenuItem("Calay Netlist ** ...")
    Private DoOpenCalay As New ToolStripMenuItem("Calay Netlist ** ...")
    Private TBOpenCalay As New ToolStripMenuItem("Calay Netlist ** ...")
    Private COpenCase As New ToolStripMenuItem("Case Netlist ...")
    Private DoOpenCase As New ToolStripMenuItem("Case Netlist ...")
    Private TBOpenCase As New ToolStripMenuItem("Case Netlist ...")
    Private COpenCIRCAD As New ToolStripMenuItem("CIRCAD ** Netlist ...")
    Private DoOpenCIRCAD As New ToolStripMenuItem("CIRCAD ** Netlist ...")
    Private TBOpenCIRCAD As New ToolStripMenuItem("CIRCAD ** Netlist ...")
    Private COpenCirCADianDesigner As New ToolStripMenuItem("CirCADian Designer Netlist ...")
    Private DoOpenCirCADianDesigner As New ToolStripMenuItem("CirCADian Designer Netlist ...")
    Private TBOpenCirCADianDesigner As New ToolStripMenuItem("CirCADian Designer Netlist ...")
    Private COpenComputerVision As New ToolStripMenuItem("ComputerVision * Netlist ...")
    Private DoOpenComputerVision As New ToolStripMenuItem("ComputerVision * Netlist ...")
    Private TBOpenComputerVision As New ToolStripMenuItem("ComputerVision * Netlist ...")
    ''' <summary>
    ''' This one CR input entry corresponds to seven CR output entries further down. The slashes and
    ''' parentheses in the caption are plain text.
    ''' </summary>
    Private COpenCR As New ToolStripMenuItem("CR-2/3/5/8 (000) ** Netlist ...")
    Private DoOpenCR As New ToolStripMenuItem("CR-2/3/5/8 (000) ** Netlist ...")
    Private TBOpenCR As New ToolStripMenuItem("CR-2/3/5/8 (000) ** Netlist ...")
    ''' <summary>
    ''' CSV is declared before CSiEDA5 here, in the reverse of their switch order. Declaration order
    ''' only sets the order in which items are created; an item's position on screen comes from
    ''' where it is added to a menu.
    ''' </summary>
    Private COpenCSV As New ToolStripMenuItem("CSV Netlist ...")
    Private DoOpenCSV As New ToolStripMenuItem("CSV Netlist ...")
    Private TBOpenCSV As New ToolStripMenuItem("CSV Netlist ...")
    Private COpenCSiEDA5 As New ToolStripMenuItem("CSiEDA5 Netlist ...")
    Private DoOpenCSiEDA5 As New ToolStripMenuItem("CSiEDA5 Netlist ...")
    Private TBOpenCSiEDA5 As New ToolStripMenuItem("CSiEDA5 Netlist ...")
    Private COpenD2CAD As New ToolStripMenuItem("D2CAD Netlist ...")
    Private DoOpenD2CAD As New ToolStripMenuItem("D2CAD Netlist ...")
    Private TBOpenD2CAD As New ToolStripMenuItem("D2CAD Netlist ...")
    Private COpenDash As New ToolStripMenuItem("Dash Netlist ...")
    Private DoOpenDash As New ToolStripMenuItem("Dash Netlist ...")
    Private TBOpenDash As New ToolStripMenuItem("Dash Netlist ...")
    ''' <summary>
    ''' The input caption reads "Design Spark" with a space, while the output items read
    ''' "DesignSpark". A caption-based match between input and output entries fails here even after
    ''' " Netlist ..." is removed.
    ''' </summary>
    Private COpenDesignSpark As New ToolStripMenuItem("Design Spark Netlist ...")
    Private DoOpenDesignSpark As New ToolStripMenuItem("Design Spark Netlist ...")
    Private TBOpenDesignSpark As New ToolStripMenuItem("Design Spark Netlist ...")
    Private COpenDKMagic As New ToolStripMenuItem("DK-Magic Netlist ...")
    Private DoOpenDKMagic As New ToolStripMenuItem("DK-Magic Netlist ...")
    Private TBOpenDKMagic As New ToolStripMenuItem("DK-Magic Netlist ...")
    Private COpenDouglas As New ToolStripMenuItem("Douglas Netlist ...")
    Private DoOpenDouglas As New ToolStripMenuItem("Douglas Netlist ...")
    Private TBOpenDouglas As New ToolStripMenuItem("Douglas Netlist ...")
    Private COpenDraftsmanEE As New ToolStripMenuItem("DraftsmanEE * Netlist ...")
    Private DoOpenDraftsmanEE As New ToolStripMenuItem("DraftsmanEE * Netlist ...")
    Private TBOpenDraftsmanEE As New ToolStripMenuItem("DraftsmanEE * Netlist ...")
    ''' <summary>
    ''' There is one Eagle input entry for three output variants: EagleNet, EagleWrl and
    ''' EagleScript.
    ''' </summary>
    Private COpenEagle As New ToolStripMenuItem("Eagle ** Wirelist / Script ...")
    Private DoOpenEagle As New ToolStripMenuItem("Eagle ** Wirelist / Script ...")
    Private TBOpenEagle As New ToolStripMenuItem("Eagle ** Wirelist / Script ...")
    Private COpenEasyPC As New ToolStripMenuItem("EasyPC Netlist ...")
    Private DoOpenEasyPC As New ToolStripMenuItem("EasyPC Netlist ...")
    Private TBOpenEasyPC As New ToolStripMenuItem("EasyPC Netlist ...")
    Private COpenECAD As New ToolStripMenuItem("ECAD * Netlist ...")
    Private DoOpenECAD As New ToolStripMenuItem("ECAD * Netlist ...")
    Private TBOpenECAD As New ToolStripMenuItem("ECAD * Netlist ...")
    Private COpenEDIF200 As New ToolStripMenuItem("EDIF200 * Netlist ...")
    Private DoOpenEDIF200 As New ToolStripMenuItem("EDIF200 * Netlist ...")
    Private TBOpenEDIF200 As New ToolStripMenuItem("EDIF200 * Netlist ...")
    Private COpenEDWin As New ToolStripMenuItem("EDWin Wirelist ...")
    Private DoOpenEDWin As New ToolStripMenuItem("EDWin Wirelist ...")
    Private TBOpenEDWin As New ToolStripMenuItem("EDWin Wirelist ...")
    Private COpenEEDesigner As New ToolStripMenuItem("EEDesigner Wirelist ...")
    Private DoOpenEEDesigner As New ToolStripMenuItem("EEDesigner Wirelist ...")
    Private TBOpenEEDesigner As New ToolStripMenuItem("EEDesigner Wirelist ...")
    Private COpenExpressPCB As New ToolStripMenuItem("ExpressPCB Netlist ...")
    Private DoOpenExpressPCB As New ToolStripMenuItem("ExpressPCB Netlist ...")
    Private TBOpenExpressPCB As New ToolStripMenuItem("ExpressPCB Netlist ...")
    Private COpenFreePCB As New ToolStripMenuItem("FreePCB Netlist ...")
    Private DoOpenFreePCB As New ToolStripMenuItem("FreePCB Netlist ...")
    Private TBOpenFreePCB As New ToolStripMenuItem("FreePCB Netlist ...")
    ''' <summary>
    ''' There is one Futurenet input entry for four output variants: net list or pin list, each by
    ''' pin name or by pin number.
    ''' </summary>
    Private COpenFuturenet As New ToolStripMenuItem("Futurenet Net/Pin list ...")
    Private DoOpenFuturenet As New ToolStripMenuItem("Futurenet Net/Pin list ...")
    Private TBOpenFuturenet As New ToolStripMenuItem("Futurenet Net/Pin list ...")
    Private COpenFritzing As New ToolStripMenuItem("Fritzing Netlist ...")
    Private DoOpenFritzing As New ToolStripMenuItem("Fritzing Netlist ...")
    Private TBOpenFritzing As New ToolStripMenuItem("Fritzing Netlist ...")
    ''' <summary>
    ''' Captions starting with a lowercase letter sort differently depending on the comparison.
    ''' String.CompareOrdinal compares 'g' (103) with 'Z' (90) and puts "gEDA * Netlist ..." after
    ''' "ZenitPCB Netlist ...", while a culture-aware comparison with the invariant culture places
    ''' it between the Fritzing and GenericPCB entries.
    ''' </summary>
    Private COpengEDA As New ToolStripMenuItem("gEDA * Netlist ...")
    Private DoOpengEDA As New ToolStripMenuItem("gEDA * Netlist ...")
    Private TBOpengEDA As New ToolStripMenuItem("gEDA * Netlist ...")
    Private COpenGenericPCB As New ToolStripMenuItem("GenericPCB Netlist ...")
    Private DoOpenGenericPCB As New ToolStripMenuItem("GenericPCB Netlist ...")
    Private TBOpenGenericPCB As New ToolStripMenuItem("GenericPCB Netlist ...")
    Private COpenIntergraph As New ToolStripMenuItem("Intergraph Netlist ...")
    Private DoOpenIntergraph As New ToolStripMenuItem("Intergraph Netlist ...")
    Private TBOpenIntergraph As New ToolStripMenuItem("Intergraph Netlist ...")
    Private COpenJumboCAD As New ToolStripMenuItem("JumboCAD Netlist ...")
    Private DoOpenJumboCAD As New ToolStripMenuItem("JumboCAD Netlist ...")
    Private TBOpenJumboCAD As New ToolStripMenuItem("JumboCAD Netlist ...")
    Private COpenKiCad As New ToolStripMenuItem("KiCad (EESchema) Netlist ...")
    Private DoOpenKiCad As New ToolStripMenuItem("KiCad (EESchema) Netlist ...")
    Private TBOpenKiCad As New ToolStripMenuItem("KiCad (EESchema) Netlist ...")
    Private COpenLayo1PCB As New ToolStripMenuItem("Layo1 PCB Netlist ...")
    Private DoOpenLayo1PCB As New ToolStripMenuItem("Layo1 PCB Netlist ...")
    Private TBOpenLayo1PCB As New ToolStripMenuItem("Layo1 PCB Netlist ...")
    ''' <summary>
    ''' McCAD input has one entry, and its output has two variants, NetName and NetNumber. Mentor,
    ''' two lines below, likewise pairs one input entry with Hyphen and Period outputs.
    ''' </summary>
    Private COpenMcCAD As New ToolStripMenuItem("McCAD ** Netlist ...")
    Private DoOpenMcCAD As New ToolStripMenuItem("McCAD ** Netlist ...")
    Private TBOpenMcCAD As New ToolStripMenuItem("McCAD ** Netlist ...")
    Private COpenMentor As New ToolStripMenuItem("Mentor ** Netlist ...")
    Private DoOpenMentor As New ToolStripMenuItem("Mentor ** Netlist ...")
    Private TBOpenMentor As New ToolStripMenuItem("Mentor ** Netlist ...")
    ''' <summary>
    ''' There is one MM input entry for three output variants: MM2, MMColmo and MMColmoNEO.
    ''' </summary>
    Private COpenMM As New ToolStripMenuItem("MM-2/Colmo/ColmoNEO * ** Netlist ...")
    Private DoOpenMM As New ToolStripMenuItem("MM-2/Colmo/ColmoNEO * ** Netlist ...")
    Private TBOpenMM As New ToolStripMenuItem("MM-2/Colmo/ColmoNEO * ** Netlist ...")
    Private COpenMultiWire As New ToolStripMenuItem("MultiWire * Netlist ...")
    Private DoOpenMultiWire As New ToolStripMenuItem("MultiWire * Netlist ...")
    Private TBOpenMultiWire As New ToolStripMenuItem("MultiWire * Netlist ...")
    ''' <summary>
    ''' One OrCAD input entry corresponds to six output variants: Capture, iscf, MAX, Netlist, PCBII
    ''' and Wirelist.
    ''' </summary>
    Private COpenOrCAD As New ToolStripMenuItem("OrCAD ** Netlist ...")
    Private DoOpenOrCAD As New ToolStripMenuItem("OrCAD ** Netlist ...")
    Private TBOpenOrCAD As New ToolStripMenuItem("OrCAD ** Netlist ...")
    Private COpenOsmond As New ToolStripMenuItem("Osmond PCB Netlist ...")
    Private DoOpenOsmond As New ToolStripMenuItem("Osmond PCB Netlist ...")
    Private TBOpenOsmond As New ToolStripMenuItem("Osmond PCB Netlist ...")
    Private COpenPad2Pad As New ToolStripMenuItem("Pad2Pad * Netlist ...")
    Private DoOpenPad2Pad As New ToolStripMenuItem("Pad2Pad * Netlist ...")
    Private TBOpenPad2Pad As New ToolStripMenuItem("Pad2Pad * Netlist ...")
    ''' <summary>
    ''' The PADS items are named COpenPADS, DoOpenPADS and TBOpenPADS, while the switch is
    ''' OpOpenPADSPCB. Switches and items therefore cannot be paired by stripping the prefixes from
    ''' their names.
    ''' </summary>
    Private COpenPADS As New ToolStripMenuItem("PADS ** Wirelist ...")
    Private DoOpenPADS As New ToolStripMenuItem("PADS ** Wirelist ...")
    Private TBOpenPADS As New ToolStripMenuItem("PADS ** Wirelist ...")
    ''' <summary>
    ''' The field name is PCAD while the caption reads P-CAD. One input entry here corresponds to
    ''' four output variants: ALT, ASCII, NLT and WRL.
    ''' </summary>
    Private COpenPCAD As New ToolStripMenuItem("P-CAD ** Netlist ...")
    Private DoOpenPCAD As New ToolStripMenuItem("P-CAD ** Netlist ...")
    Private TBOpenPCAD As New ToolStripMenuItem("P-CAD ** Netlist ...")
    Private COpenPCB123 As New ToolStripMenuItem("PCB123 Netlist ...")
    Private DoOpenPCB123 As New ToolStripMenuItem("PCB123 Netlist ...")
    Private TBOpenPCB123 As New ToolStripMenuItem("PCB123 Netlist ...")
    Private COpenPCBArtist As New ToolStripMenuItem("PCB Artist Netlist ...")
    Private DoOpenPCBArtist As New ToolStripMenuItem("PCB Artist Netlist ...")
    Private TBOpenPCBArtist As New ToolStripMenuItem("PCB Artist Netlist ...")
    Private COpenPCBElegance As New ToolStripMenuItem("PCB Elegance Netlist ...")
    Private DoOpenPCBElegance As New ToolStripMenuItem("PCB Elegance Netlist ...")
    Private TBOpenPCBElegance As New ToolStripMenuItem("PCB Artist Elegance Netlist ...")
    Private COpenPCBInvestigator As New ToolStripMenuItem("PCB-Investigator Netlist ** ...")
    Private DoOpenPCBInvestigator As New ToolStripMenuItem("PCB-Investigator Netlist ** ...")
    Private TBOpenPCBInvestigator As New ToolStripMenuItem("PCB-Investigator Netlist ** ...")
    ''' <summary>
    ''' One ProCAD input entry corresponds to three output variants: Generic, Ratsnest and Wirelist.
    ''' </summary>
    Private COpenProCAD As New ToolStripMenuItem("ProCAD ** Netlist ...")
    Private DoOpenProCAD As New ToolStripMenuItem("ProCAD ** Netlist ...")
    Private TBOpenProCAD As New ToolStripMenuItem("ProCAD ** Netlist ...")
    Private COpenProfiCAD As New ToolStripMenuItem("ProfiCAD * Netlist ...")
    Private DoOpenProfiCAD As New ToolStripMenuItem("ProfiCAD * Netlist ...")
    Private TBOpenProfiCAD As New ToolStripMenuItem("ProfiCAD * Netlist ...")
    Private COpenProtel As New ToolStripMenuItem("Protel ** Netlist ...")
    Private DoOpenProtel As New ToolStripMenuItem("Protel ** Netlist ...")
    Private TBOpenProtel As New ToolStripMenuItem("Protel ** Netlist ...")
    Private COpenPulsonix As New ToolStripMenuItem("Pulsonix * Netlist ...")
    Private DoOpenPulsonix As New ToolStripMenuItem("Pulsonix * Netlist ...")
    Private TBOpenPulsonix As New ToolStripMenuItem("Pulsonix * Netlist ...")
    ''' <summary>
    ''' "real-PCB" starts with a lowercase letter. An ordinal sort of the captions compares 'r'
    ''' (114) with 'Z' (90) and moves it after the ZenitPCB entry, just as with gEDA.
    ''' </summary>
    Private COpenRealPCB As New ToolStripMenuItem("real-PCB Netlist ...")
    Private DoOpenRealPCB As New ToolStripMenuItem("real-PCB Netlist ...")
    Private TBOpenRealPCB As New ToolStripMenuItem("real-PCB Netlist ...")
    Private COpenRedac As New ToolStripMenuItem("Redac ** Netlist ...")
    Private DoOpenRedac As New ToolStripMenuItem("Redac ** Netlist ...")
    Private TBOpenRedac As New ToolStripMenuItem("Redac ** Netlist ...")
    Private COpenScicards As New ToolStripMenuItem("Scicards Netlist ...")
    Private DoOpenScicards As New ToolStripMenuItem("Scicards Netlist ...")
    Private TBOpenScicards As New ToolStripMenuItem("Scicards Netlist ...")
    ''' <summary>
    ''' Unlike the other input captions, the Scripting one has no Netlist or Wirelist word, so code
    ''' that picks input entries by looking for either word skips it.
    ''' </summary>
    Private COpenScripting As New ToolStripMenuItem("Scripting ...")
    Private DoOpenScripting As New ToolStripMenuItem("Scripting ...")
    Private TBOpenScripting As New ToolStripMenuItem("Scripting ...")
    ''' <summary>
    ''' One Tango input entry here corresponds to three output variants, and one Ultiboard entry
    ''' further down likewise corresponds to three: 5, 10 and 14.
    ''' </summary>
    Private COpenTango As New ToolStripMenuItem("Tango ** Netlist ...")
    Private DoOpenTango As New ToolStripMenuItem("Tango ** Netlist ...")
    Private TBOpenTango As New ToolStripMenuItem("Tango ** Netlist ...")
    Private COpenTarget As New ToolStripMenuItem("Target 3001 Netlist ...")
    Private DoOpenTarget As New ToolStripMenuItem("Target 3001 Netlist ...")
    Private TBOpenTarget As New ToolStripMenuItem("Target 3001 Netlist ...")
    Private COpenTelesis As New ToolStripMenuItem("Telesis Netlist ...")
    Private DoOpenTelesis As New ToolStripMenuItem("Telesis Netlist ...")
    Private TBOpenTelesis As New ToolStripMenuItem("Telesis Netlist ...")
    Private COpenTinyCAD As New ToolStripMenuItem("TinyCAD ** Netlist ...")
    Private DoOpenTinyCAD As New ToolStripMenuItem("TinyCAD ** Netlist ...")
    Private TBOpenTinyCAD As New ToolStripMenuItem("TinyCAD ** Netlist ...")
    Private COpenUltiboard As New ToolStripMenuItem("Ultiboard ** Netlist ...")
    Private DoOpenUltiboard As New ToolStripMenuItem("Ultiboard ** Netlist ...")
    Private TBOpenUltiboard As New ToolStripMenuItem("Ultiboard ** Netlist ...")
    Private COpenUltimate As New ToolStripMenuItem("Ultimate PCB Netlist ...")
    Private DoOpenUltimate As New ToolStripMenuItem("Ultimate PCB Netlist ...")
    Private TBOpenUltimate As New ToolStripMenuItem("Ultimate PCB Netlist ...")
    Private COpenUnknown As New ToolStripMenuItem("Unknown * Netlist ...")
    Private DoOpenUnknown As New ToolStripMenuItem("Unknown * Netlist ...")
    Private TBOpenUnknown As New ToolStripMenuItem("Unknown * Netlist ...")
    Private COpenVectron As New ToolStripMenuItem("Vectron Netlist ...")
    Private DoOpenVectron As New ToolStripMenuItem("Vectron Netlist ...")
    Private TBOpenVectron As New ToolStripMenuItem("Vectron Netlist ...")
    Private COpenVeeCAD As New ToolStripMenuItem("VeeCAD ** Netlist ...")
    Private DoOpenVeeCAD As New ToolStripMenuItem("VeeCAD ** Netlist ...")
    Private TBOpenVeeCAD As New ToolStripMenuItem("VeeCAD ** Netlist ...")
    Private COpenVisula As New ToolStripMenuItem("Visula Netlist ...")
    Private DoOpenVisula As New ToolStripMenuItem("Visula Netlist ...")
    Private TBOpenVisula As New ToolStripMenuItem("Visula Netlist ...")
    ''' <summary>
    ''' One Vutrax input entry corresponds to two output variants, PinList and RatsNest.
    ''' </summary>
    Private COpenVutrax As New ToolStripMenuItem("Vutrax Wirelist ...")
    Private DoOpenVutrax As New ToolStripMenuItem("Vutrax Wirelist ...")
    Private TBOpenVutrax As New ToolStripMenuItem("Vutrax Wirelist ...")
    Private COpenWinQcad As New ToolStripMenuItem("WinQcad Wirelist ...")
    Private DoOpenWinQcad As New ToolStripMenuItem("WinQcad Wirelist ...")
    Private TBOpenWinQcad As New ToolStripMenuItem("WinQcad Wirelist ...")
    Private COpenWorkview As New ToolStripMenuItem("Workview * Netlist ...")
    Private DoOpenWorkview As New ToolStripMenuItem("Workview * Netlist ...")
    Private TBOpenWorkview As New ToolStripMenuItem("Workview * Netlist ...")
    Private COpenXLDesigner As New ToolStripMenuItem("XL Designer Netlist ...")
    Private DoOpenXLDesigner As New ToolStripMenuItem("XL Designer Netlist ...")
    Private TBOpenXLDesigner As New ToolStripMenuItem("XL Designer Netlist ...")
    Private COpenXpedition As New ToolStripMenuItem("Xpedition PCB Netlist ...")
    Private DoOpenXpedition As New ToolStripMenuItem("Xpedition PCB Netlist ...")
    Private TBOpenXpedition As New ToolStripMenuItem("Xpedition PCB Netlist ...")
    ''' <summary>
    ''' The C prefix exists only on input items. No output variant has a C copy, so only the Do and
    ''' TB sets have output entries to place beside their input ones.
    ''' </summary>
    Private COpenZenitPCB As New ToolStripMenuItem("ZenitPCB Netlist ...")
    Private DoOpenZenitPCB As New ToolStripMenuItem("ZenitPCB Netlist ...")
    ''' <summary>
    ''' When a ToolStrip or drop-down holding one of these items is disposed, it disposes the items
    ''' it contains as well. The field here still refers to the disposed item afterwards, so the
    ''' item cannot be reused once its menu has been disposed.
    ''' </summary>
    Private TBOpenZenitPCB As New ToolStripMenuItem("ZenitPCB Netlist ...")
    ''' <summary>
    ''' Output variants get two items each, prefixed Do and TB, with no C copy. The Do and TB copies
    ''' are separate for the same one-owner reason as the input items. Unlike the input captions,
    ''' these have no trailing "...".
    ''' </summary>
    Private DoOFAccel As New ToolStripMenuItem("Accel")
    ''' <summary>
    ''' Output captions cannot be derived from input captions in general. "Accel" plus " Netlist
    ''' ..." gives the Accel input caption, but "Allegro ** Wirelist ..." has no output caption it
    ''' extends, so each output text has to be written out here.
    ''' </summary>
    Private TBOFAccel As New ToolStripMenuItem("Accel")
    Private DoOFAlgorex As New ToolStripMenuItem("Algorex")
    Private TBOFAlgorex As New ToolStripMenuItem("Algorex")
    Private DoOFAllegroLong As New ToolStripMenuItem("Allegro (Long)")
    Private TBOFAllegroLong As New ToolStripMenuItem("Allegro (Long)")
    Private DoOFAllegroShort As New ToolStripMenuItem("Allegro (Short)")
    Private TBOFAllegroShort As New ToolStripMenuItem("Allegro (Short)")
    Private DoOFAltium As New ToolStripMenuItem("Altium")
    Private TBOFAltium As New ToolStripMenuItem("Altium")
    Private DoOFAppliconBRAVO As New ToolStripMenuItem("Applicon (BRAVO)")
    Private TBOFAppliconBRAVO As New ToolStripMenuItem("Applicon (BRAVO)")
    Private DoOFAppliconLEAP As New ToolStripMenuItem("Applicon (LEAP)")
    Private TBOFAppliconLEAP As New ToolStripMenuItem("Applicon (LEAP)")
    Private DoOFAutoTRAX As New ToolStripMenuItem("AutoTRAX (NetOnly)")
    Private TBOFAutoTRAX As New ToolStripMenuItem("AutoTRAX (NetOnly")
    Private DoOFAutoTRAXColon As New ToolStripMenuItem("AutoTRAX (NetOnlyColon)")
    Private TBOFAutoTRAXColon As New ToolStripMenuItem("AutoTRAX (NetOnlyColon)")
    Private DoOFAutoTRAXDEX As New ToolStripMenuItem("AutoTRAX (DEX)")
    Private TBOFAutoTRAXDEX As New ToolStripMenuItem("AutoTRAX (DEX)")
    Private DoOFAutoTRAXEDA As New ToolStripMenuItem("AutoTRAX (EDA)")
    Private TBOFAutoTRAXEDA As New ToolStripMenuItem("AutoTRAX (EDA)")
    Private DoOFBAE As New ToolStripMenuItem("BAE")
    Private TBOFBAE As New ToolStripMenuItem("BAE")
    Private DoOFBoardMaker As New ToolStripMenuItem("BoardMaker")
    Private TBOFBoardMaker As New ToolStripMenuItem("BoardMaker")
    Private DoOFBSch As New ToolStripMenuItem("BSch")
    Private TBOFBSch As New ToolStripMenuItem("BSch")
    Private DoOFCADintPart As New ToolStripMenuItem("CADint (Part)")
    Private TBOFCADintPart As New ToolStripMenuItem("CADint (Part)")
    Private DoOFCADintPkg As New ToolStripMenuItem("CADint (Package)")
    Private TBOFCADintPkg As New ToolStripMenuItem("CADint (Package)")
    Private DoOFCadlus As New ToolStripMenuItem("Cadlus *")
    Private TBOFCadlus As New ToolStripMenuItem("Cadlus *")
    Private DoOFCadnetix As New ToolStripMenuItem("Cadnetix (Nets)")
    Private TBOFCadnetix As New ToolStripMenuItem("Cadnetix (Nets)")
    Private DoOFCadnetixNODES As New ToolStripMenuItem("Cadnetix (Nodes)")
    Private TBOFCadnetixNODES As New ToolStripMenuItem("Cadnetix (Nodes)")
    ''' <summary>
    ''' The ".CSP" and ".HEA" in these captions are display text only. Nothing here passes them to a
    ''' file dialog or uses them as file extensions.
    ''' </summary>
    Private DoOFCadStarCSP As New ToolStripMenuItem("CADSTAR (.CSP)")
    Private TBOFCadStarCSP As New ToolStripMenuItem("CADSTAR (.CSP)")
    Private DoOFCadStarHEA As New ToolStripMenuItem("CADSTAR (.HEA)")
    Private TBOFCadStarHEA As New ToolStripMenuItem("CADSTAR (.HEA)")
    ''' <summary>
    ''' Inside a Visual Basic string literal, a doubled quote stands for one quote character, so
    ''' this caption reads CADSTAR (.HEA " ") on screen.
    ''' </summary>
    Private DoOFCadStarHEAQ As New ToolStripMenuItem("CADSTAR (.HEA "" "")")
    Private TBOFCadStarHEAQ As New ToolStripMenuItem("CADSTAR (.HEA "" "")")
    Private DoOFCadvance As New ToolStripMenuItem("Cadvance")
    Private TBOFCadvance As New ToolStripMenuItem("Cadvance")
    Private DoOFCalay90 As New ToolStripMenuItem("Calay (90)")
    Private TBOFCalay90 As New ToolStripMenuItem("Calay (90)")
    Private DoOFCalayName As New ToolStripMenuItem("Calay (NetName)")
    Private TBOFCalayName As New ToolStripMenuItem("Calay (NetName)")
    Private DoOFCalayName_ As New ToolStripMenuItem("Calay (NetName#)")
    Private TBOFCalayName_ As New ToolStripMenuItem("Calay (NetName#)")
    Private DoOFCalayNumber As New ToolStripMenuItem("Calay (NetNumber)")
    Private TBOFCalayNumber As New ToolStripMenuItem("Calay (NetNumber)")
    Private DoOFCase As New ToolStripMenuItem("Case")
    Private TBOFCase As New ToolStripMenuItem("Case")
    Private DoOFCIRCADLay As New ToolStripMenuItem("CIRCAD (Layout)")
    Private TBOFCIRCADLay As New ToolStripMenuItem("CIRCAD (Layout")
    Private DoOFCIRCADSch As New ToolStripMenuItem("CIRCAD (Schematic)")
    Private TBOFCIRCADSch As New ToolStripMenuItem("CIRCAD (Schematic")
    Private DoOFCirCADianDesigner As New ToolStripMenuItem("CirCADian Designer")
    Private TBOFCirCADianDesigner As New ToolStripMenuItem("CirCADian Designer")
    Private DoOFComputerVision As New ToolStripMenuItem("ComputerVision *")
    Private TBOFComputerVision As New ToolStripMenuItem("ComputerVision *")
    Private DoOFCR2000 As New ToolStripMenuItem("CR2000 *")
    Private TBOFCR2000 As New ToolStripMenuItem("CR2000 *")
    ''' <summary>
    ''' The CR field names and captions do not share one pattern. CR3000 is captioned with CCF, and
    ''' both CR5000CCF and CR5000ECF are captioned CR5000PWS.
    ''' </summary>
    Private DoOFCR3000 As New ToolStripMenuItem("CR3000 (CCF)")
    Private TBOFCR3000 As New ToolStripMenuItem("CR3000 (CCF)")
    Private DoOFCR5000BD As New ToolStripMenuItem("CR5000 (BD)")
    Private TBOFCR5000BD As New ToolStripMenuItem("CR5000 (BD)")
    Private DoOFCR5000CCF As New ToolStripMenuItem("CR5000PWS (CCF)")
    Private TBOFCR5000CCF As New ToolStripMenuItem("CR5000PWS (CCF)")
    Private DoOFCR5000ECF As New ToolStripMenuItem("CR5000PWS (ECF)")
    Private TBOFCR5000ECF As New ToolStripMenuItem("CR5000PWS (ECF)")
    Private DoOFCR8000CCF As New ToolStripMenuItem("CR8000 (CCF)")
    Private TBOFCR8000CCF As New ToolStripMenuItem("CR8000 (CCF)")
    Private DoOFCR8000NDF As New ToolStripMenuItem("CR8000 (NDF)")
    Private TBOFCR8000NDF As New ToolStripMenuItem("CR8000 (NDF)")
    Private DoOFCSV As New ToolStripMenuItem("CSV")
    Private TBOFCSV As New ToolStripMenuItem("CSV")
    Private DoOFCSiEDA5 As New ToolStripMenuItem("CSiEDA5")
    Private TBOFCSiEDA5 As New ToolStripMenuItem("CSiEDA5")
    Private DoOFD2CAD As New ToolStripMenuItem("D2CAD")
    Private TBOFD2CAD As New ToolStripMenuItem("D2CAD")
    Private DoOFDash As New ToolStripMenuItem("Dash")
    Private TBOFDash As New ToolStripMenuItem("Dash")
    Private DoOFDesignSpark As New ToolStripMenuItem("DesignSpark")
    Private TBOFDesignSpark As New ToolStripMenuItem("DesignSpark")
    Private DoOFDKMagic As New ToolStripMenuItem("DK-Magic")
    Private TBOFDKMagic As New ToolStripMenuItem("DK-Magic")
    Private DoOFDouglas As New ToolStripMenuItem("Douglas")
    Private TBOFDouglas As New ToolStripMenuItem("Douglas")
    Private DoOFDraftsmanEE As New ToolStripMenuItem("DraftsmanEE")
    Private TBOFDraftsmanEE As New ToolStripMenuItem("DraftsmanEE")
    Private DoOFEagleNet As New ToolStripMenuItem("Eagle (Net)")
    Private TBOFEagleNet As New ToolStripMenuItem("Eagle (Net)")
    Private DoOFEagleWrl As New ToolStripMenuItem("Eagle (Wrl)")
    Private TBOFEagleWrl As New ToolStripMenuItem("Eagle (Wrl)")
    Private DoOFEagleScript As New ToolStripMenuItem("Eagle (Script)")
    Private TBOFEagleScript As New ToolStripMenuItem("Eagle Script")
    Private DoOFEasyPC As New ToolStripMenuItem("EasyPC")
    Private TBOFEasyPC As New ToolStripMenuItem("EasyPC")
    Private DoOFECAD As New ToolStripMenuItem("ECAD *")
    Private TBOFECAD As New ToolStripMenuItem("EDCAD *")
    Private DoOFEDIF200 As New ToolStripMenuItem("EDIF200")
    Private TBOFEDIF200 As New ToolStripMenuItem("EDIF200")
    Private DoOFEDWin As New ToolStripMenuItem("EDWin")
    Private TBOFEDWin As New ToolStripMenuItem("EDWin")
    Private DoOFEEDesigner As New ToolStripMenuItem("EEDesigner")
    Private TBOFEEDesigner As New ToolStripMenuItem("EEDesigner")
    Private DoOFExpressPCB As New ToolStripMenuItem("ExpressPCB")
    Private TBOFExpressPCB As New ToolStripMenuItem("ExpressPCB")
    Private DoOFFreePCB As New ToolStripMenuItem("FreePCB")
    Private TBOFFreePCB As New ToolStripMenuItem("FreePCB")
    Private DoOFFuturenetNetName As New ToolStripMenuItem("Futurenet (NetlistPinName)")
    Private TBOFFuturenetNetName As New ToolStripMenuItem("Futurenet (NetlistPinName)")
    Private DoOFFuturenetNetNumber As New ToolStripMenuItem("Futurenet (NetlistPinNumber)")
    Private TBOFFuturenetNetNumber As New ToolStripMenuItem("Futurenet (NetlistPinNumber)")
    Private DoOFFuturenetPinName As New ToolStripMenuItem("Futurenet (PinlistPinName)")
    Private TBOFFuturenetPinName As New ToolStripMenuItem("Futurenet (PinlistPinName)")
    Private DoOFFuturenetPinNumber As New ToolStripMenuItem("Futurenet (PinlistPinNumber)")
    Private TBOFFuturenetPinNumber As New ToolStripMenuItem("Futurenet (PinlistPinNumber)")
    Private DoOFFritzingBoard As New ToolStripMenuItem("Fritzing (Board)")
    Private TBOFFritzingBoard As New ToolStripMenuItem("Fritzing (Board)")
    Private DoOFFritzingSch As New ToolStripMenuItem("Fritzing (Schematic)")
    Private TBOFFritzingSch As New ToolStripMenuItem("Fritzing (Schematic)")
    Private DoOFgEDA As New ToolStripMenuItem("gEDA *")
    Private TBOFgEDA As New ToolStripMenuItem("gEDA *")
    Private DoOFGenericPCB As New ToolStripMenuItem("GenericPCB")
    Private TBOFGenericPCB As New ToolStripMenuItem("GenericPCB")
    Private DoOFIntergraph As New ToolStripMenuItem("Intergraph")
    Private TBOFIntergraph As New ToolStripMenuItem("Intergraph")
    Private DoOFJumboCAD As New ToolStripMenuItem("JumboCAD")
    Private TBOFJumboCAD As New ToolStripMenuItem("JumboCAD")
    Private DoOFKiCad As New ToolStripMenuItem("KiCad (EESchema)")
    Private TBOFKiCad As New ToolStripMenuItem("KiCad (EESchema)")
    Private DoOFLayo1PCB As New ToolStripMenuItem("Layo1 PCB")
    Private TBOFLayo1PCB As New ToolStripMenuItem("Layo1 PCB")
    ''' <summary>
    ''' NetName and NetNumber are separate items with separate switches. ToolStripMenuItem has no
    ''' built-in grouping like radio buttons, so checking one leaves the other's Checked state
    ''' unchanged unless code clears it.
    ''' </summary>
    Private DoOFMcCADName As New ToolStripMenuItem("McCAD (NetName)")
    Private TBOFMcCADName As New ToolStripMenuItem("McCAD (NetName)")
    Private DoOFMcCADNumber As New ToolStripMenuItem("McCAD (NetNumber)")
    Private TBOFMcCADNumber As New ToolStripMenuItem("McCAD (NetNumber)")
    Private DoOFMentorHyphen As New ToolStripMenuItem("Mentor (Hyphen)")
    Private TBOFMentorHyphen As New ToolStripMenuItem("Mentor (Hyphen)")
    Private DoOFMentorPeriod As New ToolStripMenuItem("Mentor (Period)")
    Private TBOFMentorPeriod As New ToolStripMenuItem("Mentor (Period)")
    Private DoOFMM2 As New ToolStripMenuItem("Mm-2")
    Private TBOFMM2 As New ToolStripMenuItem("MM-2")
    Private DoOFMMColmo As New ToolStripMenuItem("Mm-Colmo")
    ''' <summary>
    ''' Captions are display text only. Which entry is which depends on the field, not the words
    ''' shown, so the Do copy here shows Mm-Colmo and the TB copy shows MM-Colmo for the same
    ''' variant.
    ''' </summary>
    Private TBOFMmColmo As New ToolStripMenuItem("MM-Colmo")
    Private DoOFMMColmoNEO As New ToolStripMenuItem("Mm-ColmoNEO")
    ''' <summary>
    ''' Because case is ignored, TBOFMmColmoNEO and TBOFMMColmoNEO are the same name, like
    ''' TBOFMmColmo above it, so declaring the other spelling as well would be a duplicate.
    ''' </summary>
    Private TBOFMmColmoNEO As New ToolStripMenuItem("MM-ColmoNEO")
    Private DoOFMultiWire As New ToolStripMenuItem("MultiWire *")
    Private TBOFMultiWire As New ToolStripMenuItem("MultiWire *")
    ''' <summary>
    ''' DoOFOrCadCapture pairs with OpOutputOrCADCapture only when names are compared ignoring case,
    ''' as Visual Basic itself does. The same holds for the other five OrCad items.
    ''' </summary>
    Private DoOFOrCadCapture As New ToolStripMenuItem("OrCad (Capture)")
    Private TBOFOrCadCapture As New ToolStripMenuItem("OrCad (Capture)")
    Private DoOFOrCadiscf As New ToolStripMenuItem("OrCad (iscf)")
    Private TBOFOrCadiscf As New ToolStripMenuItem("OrCad (iscf)")
    Private DoOFOrCadMAX As New ToolStripMenuItem("OrCad (MAX)")
    Private TBOFOrCadMAX As New ToolStripMenuItem("OrCad (MAX)")
    Private DoOFOrCadNetlist As New ToolStripMenuItem("OrCad (Netlist)")
    Private TBOFOrCadNetlist As New ToolStripMenuItem("OrCad (Netlist)")
    Private DoOFOrCadPCBII As New ToolStripMenuItem("OrCad (PCBII)")
    Private TBOFOrCadPCBII As New ToolStripMenuItem("OrCad (PCBII)")
    Private DoOFOrCadWirelist As New ToolStripMenuItem("OrCad (Wirelist)")
    Private TBOFOrCadWirelist As New ToolStripMenuItem("OrCad (Wirelist)")
    Private DoOFOsmond As New ToolStripMenuItem("Osmond PCB")
    Private TBOFOsmond As New ToolStripMenuItem("Osmond PCB")
    Private DoOFPad2Pad As New ToolStripMenuItem("Pad2Pad *")
    Private TBOFPad2Pad As New ToolStripMenuItem("Pad2Pad *")
    ''' <summary>
    ''' The plain PADS-PCB item is its own variant with switch OpOutputPADSPCB. It is one of six
    ''' PADS entries and does not stand for the other five.
    ''' </summary>
    Private DoOFPADSPCB As New ToolStripMenuItem("PADS-PCB")
    Private TBOFPADSPCB As New ToolStripMenuItem("PADS-PCB")
    Private DoOFPADSPCBBasic As New ToolStripMenuItem("PADS-PCB (Basic)")
    Private TBOFPADSPCBBasic As New ToolStripMenuItem("PADS-PCB (Basic)")
    Private DoOFPADSPCBExtended As New ToolStripMenuItem("PADS-PCB (Extended)")
    ''' <summary>
    ''' Because letter case is ignored, tbOFPADSPCBExtended answers to TBOFPADSPCBExtended or any
    ''' other casing of the same name.
    ''' </summary>
    Private tbOFPADSPCBExtended As New ToolStripMenuItem("PADS-PCB (Extended)")
    Private DoOFPADSPCB2000 As New ToolStripMenuItem("PADS-PCB (2000)")
    Private TBOFPADSPCB2000 As New ToolStripMenuItem("PADS-PCB (2000)")
    ''' <summary>
    ''' PADSPCB23 and PADSPCB45 are captioned as PADS-Power-PCB version ranges (V2-3 and V4-5), not
    ''' as plain PADS-PCB like the other four PADS variants.
    ''' </summary>
    Private DoOFPADSPCB23 As New ToolStripMenuItem("PADS-Power-PCB (V2-3)")
    Private TBOFPADSPCB23 As New ToolStripMenuItem("PADS-Power-PCB (V2-3)")
    Private DoOFPADSPCB45 As New ToolStripMenuItem("PADS-Power-PCB (V4-5)")
    Private TBOFPADSPCB45 As New ToolStripMenuItem("PADS-Power-PCB (V4-5)")
    ''' <summary>
    ''' The four P-CAD output items are ALT, ASCII, NLT and WRL. The field suffix matches the
    ''' caption text in parentheses for each of them.
    ''' </summary>
    Private DoOFPCADALT As New ToolStripMenuItem("P-CAD (ALT)")
    Private TBOFPCADALT As New ToolStripMenuItem("P-CAD (ALT)")
    Private DoOFPCADASCII As New ToolStripMenuItem("P-CAD (ASCII)")
    Private TBOFPCADASCII As New ToolStripMenuItem("P-CAD (ASCII)")
    Private DoOFPCADNLT As New ToolStripMenuItem("P-CAD (NLT)")
    Private TBOFPCADNLT As New ToolStripMenuItem("P-CAD (NLT)")
    Private DoOFPCADWRL As New ToolStripMenuItem("P-CAD (WRL)")
    Private TBOFPCADWRL As New ToolStripMenuItem("P-CAD (WRL)")
    Private DoOFPCB123 As New ToolStripMenuItem("PCB123")
    Private TBOFPCB123 As New ToolStripMenuItem("PCB123")
    Private DoOFPCBArtist As New ToolStripMenuItem("PCB Artist")
    Private TBOFPCBArtist As New ToolStripMenuItem("PCB Artist")
    Private DoOFPCBElegance As New ToolStripMenuItem("PCB Elegance")
    Private TBOFPCBElegance As New ToolStripMenuItem("PCB Elegance")
    Private DoOFPCBInvestigatorCSV As New ToolStripMenuItem("PCB-Investigator (CSV)")
    Private TBOFPCBInvestigatorCSV As New ToolStripMenuItem("PCB-Investigator (CSV)")
    Private DoOFPCBInvestigatorIPC As New ToolStripMenuItem("PCB-Investigator (IPC)")
    Private TBOFPCBInvestigatorIPC As New ToolStripMenuItem("PCB-Investigator (IPC)")
    ''' <summary>
    ''' The three ProCAD output variants each have a Do and a TB item. Their captions match across
    ''' the two copies, so Text alone cannot tell a Do item from its TB twin.
    ''' </summary>
    Private DoOFProCADGeneric As New ToolStripMenuItem("ProCAD (Generic)")
    Private TBOFProCADGeneric As New ToolStripMenuItem("ProCAD (Generic)")
    Private DoOFProCADRatsnest As New ToolStripMenuItem("ProCAD (Ratsnest)")
    Private TBOFProCADRatsnest As New ToolStripMenuItem("ProCAD (Ratsnest)")
    Private DoOFProCADWirelist As New ToolStripMenuItem("ProCAD (Wirelist)")
    Private TBOFProCADWirelist As New ToolStripMenuItem("ProCAD (Wirelist)")
    Private DoOFProfiCAD As New ToolStripMenuItem("ProfiCAD *")
    Private TBOFProfiCAD As New ToolStripMenuItem("ProfiCAD *")
    Private DoOFProtelLong As New ToolStripMenuItem("Protel (Long)")
    Private TBOFProtelLong As New ToolStripMenuItem("Protel (Long)")
    Private DoOFProtelShort As New ToolStripMenuItem("Protel (Short)")
    Private TBOFProtelShort As New ToolStripMenuItem("Protel (Short)")
    Private DoOFPulsonix As New ToolStripMenuItem("Pulsonix *")
    Private TBOFPulsonix As New ToolStripMenuItem("Pulsonix *")
    Private DoOFRealPCB As New ToolStripMenuItem("real-PCB")
    Private TBOFRealPCB As New ToolStripMenuItem("real-PCB")
    Private DoOFRedacHEA As New ToolStripMenuItem("Redac (HEA)")
    Private TBOFRedacHEA As New ToolStripMenuItem("Redac (HEA)")
    Private DoOFRedacRecal As New ToolStripMenuItem("Redac (Recal)")
    Private TBOFRedacRecal As New ToolStripMenuItem("Redac (Recal)")
    ''' <summary>
    ''' The Scicards items are declared Spaced then Standard, while their switches are declared
    ''' Standard then Spaced. Declaration order sets only creation order, not menu position.
    ''' </summary>
    Private DoOFScicardsSpaced As New ToolStripMenuItem("Scicards (Formatted)")
    ''' <summary>
    ''' The ScicardsSpaced variant is captioned Formatted, not Spaced, so search by field name when
    ''' tracing it.
    ''' </summary>
    Private TBOFScicardsSpaced As New ToolStripMenuItem("Scicards (Fordatted)")
    Private DoOFScicardsStandard As New ToolStripMenuItem("Scicards (Standard)")
    Private TBOFScicardsStandard As New ToolStripMenuItem("Scicards (Standard)")
    ''' <summary>
    ''' The output caption "Scripting" differs from the input caption "Scripting ..." only by the
    ''' trailing dots. A Text comparison therefore tells them apart, but an input entry can only be
    ''' paired with its output item through the field names.
    ''' </summary>
    Private DoOFScripting As New ToolStripMenuItem("Scripting")
    Private TBOFScripting As New ToolStripMenuItem("Scripting")
    Private DoOFTangoPeriod As New ToolStripMenuItem("Tango (Period)")
    Private TBOFTangoPeriod As New ToolStripMenuItem("Tango (Period)")
    Private DoOFTangoComma As New ToolStripMenuItem("Tango (Comma)")
    Private TBOFTangoComma As New ToolStripMenuItem("Tango (Comma)")
    Private DoOFTangoHyphen As New ToolStripMenuItem("Tango (Hyphen)")
    Private TBOFTangoHyphen As New ToolStripMenuItem("Tango (Hyphen)")
    Private DoOFTarget As New ToolStripMenuItem("Target")
    Private TBOFTarget As New ToolStripMenuItem("Target")
    Private DoOFTelesis As New ToolStripMenuItem("Telesis")
    Private TBOFTelesis As New ToolStripMenuItem("Telesis")
    Private DoOFTinyCAD As New ToolStripMenuItem("TinyCAD")
    Private TBOFTinyCAD As New ToolStripMenuItem("TinyCAD")
    Private DoOFTinyCADxml As New ToolStripMenuItem("TinyCAD (xml)")
    Private TBOFTinyCADxml As New ToolStripMenuItem("TinyCAD (xml)")
    Private DoOFUltiboard5 As New ToolStripMenuItem("Ultiboard (5)")
    Private TBOFUltiboard5 As New ToolStripMenuItem("Ultiboard (5)")
    ''' <summary>
    ''' Ultiboard10 and Ultiboard14 are captioned as version ranges, 6-10 and 11-14. The number in
    ''' the field name is the top of the range shown, and Ultiboard5 covers 5 alone.
    ''' </summary>
    Private DoOFUltiboard10 As New ToolStripMenuItem("Ultiboard (6-10)")
    Private TBOFUltiboard10 As New ToolStripMenuItem("Ultiboard (6-10)")
    Private DoOFUltiboard14 As New ToolStripMenuItem("Ultiboard (11-14)")
    Private TBOFUltiboard14 As New ToolStripMenuItem("Ultiboard (11-14)")
    Private DoOFUltimate As New ToolStripMenuItem("Ultimate PCB")
    Private TBOFUltimate As New ToolStripMenuItem("Ultimate PCB")
    Private DoOFUnknown As New ToolStripMenuItem("Unknown *")
    Private TBOFUnknown As New ToolStripMenuItem("Unknown *")
    Private DoOFVectron As New ToolStripMenuItem("Vectron")
    Private TBOFVectron As New ToolStripMenuItem("Vectron")
    ''' <summary>
    ''' Setting CheckOnClick on a Do item toggles only that item. Its TB twin and the switch
    ''' OpOutputVeeCADCompPins keep their old values until code copies the change across.
    ''' </summary>
    Private DoOFVeeCADCompPins As New ToolStripMenuItem("VeeCAD (CompPins)")
    Private TBOFVeeCADCompPins As New ToolStripMenuItem("VeeCAD (CompPins)")
    Private DoOFVeeCADNodes As New ToolStripMenuItem("VeeCAD (Nodes)")
    Private TBOFVeeCADNodes As New ToolStripMenuItem("VeeCAD (Nodes)")
    Private DoOFVisula As New ToolStripMenuItem("Visula")
    Private TBOFVisula As New ToolStripMenuItem("Visula")
    Private DoOFVutraxPinList As New ToolStripMenuItem("Vutrax (Pinlist)")
    Private TBOFVutraxPinList As New ToolStripMenuItem("Vutrax (Pinlist)")
    Private DoOFVutraxRatsNest As New ToolStripMenuItem("Vutrax (Ratsnest)")
    Private TBOFVutraxRatsNest As New ToolStripMenuItem("Vutrax (Ratsnest)")
    Private DoOFWinQcad As New ToolStripMenuItem("WinQcad")
    Private TBOFWinQcad As New ToolStripMenuItem("WinQcad")
    Private DoOFWorkview As New ToolStripMenuItem("Workview *")
    Private TBOFWorkview As New ToolStripMenuItem("Workview *")
    Private DoOFXLDesigner As New ToolStripMenuItem("XL Designer")
    Private TBOFXLDesigner As New ToolStripMenuItem("XL Designer")
    Private DoOFXpedition As New ToolStripMenuItem("Xpedition PCB")
    Private TBOFXpedition As New ToolStripMenuItem("Xpedition PCB")
    ''' <summary>
    ''' DoOFZenitPCB and TBOFZenitPCB are the last fields in this list, so they are created last. By
    ''' the time initialization of Cases completes, every window, switch and menu item declared here
    ''' has its value.
    ''' </summary>
    Private DoOFZenitPCB As New ToolStripMenuItem("ZenitPCB")
    Private TBOFZenitPCB As New ToolStripMenuItem("ZenitPCB")
End Module
