' Builds the heading text for the alternate-pad column from the current input mode and output mode
' and their sub-formats. Each input/output pair yields a fixed label, and a label with ">" marks a
' mapping from one pad attribute to another.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections
Imports System.Math
Imports System.Windows.Forms
Imports LWDataTypes.BoardDataStructures
Imports LWDataTypes
Imports WireListTranslator.TranslateTools
Imports WireListTranslator.Logging
Imports WireListTranslator.Options
Imports WireListTranslator.WTTypes

Partial Module Cases

    ''' <summary>
    ''' Reads the shared InMode, GenMode and DBA sub-format settings, so it must run after those are
    ''' set. It returns a label and changes no state.
    ''' </summary>
    Private Function GetHeadText() As String
        ' The outer conditions pick the source family and the inner ones the target. If the
        ' attributes differ, the label joins them, so ProCAD Generic input with OrCAD "iscf"
        ' output gives "Alt Pad:Direction > :Type". An unmatched input with TinyCAD output falls
        ' through to "Alt Pad > Alt Pad.Type". The TinyCAD output test checks "xml" only under
        ' OrCAD input.
        Return If(InMode = "OrCAD" And (DBA.SubInFileFormat = "iscf" Or DBA.SubInFileFormat = "Wirelist"),
If(GenMode = "OrCAD" And (DBA.SubOutFileFormat = "iscf" Or DBA.SubOutFileFormat = "Wirelist"), "Alt Pad:Type",
If(GenMode = "ProCAD" And DBA.SubOutFileFormat = "Generic", "Alt Pad:Type > :Direction",
If(GenMode = "RealPCB", "Alt Pad:Type",
If(GenMode = "TinyCAD" And DBA.SubOutFileFormat = "xml", "Alt Pad:Type",
If(GenMode = "Ultiboard" And (DBA.SubOutFileFormat = "6-10" Or DBA.SubOutFileFormat = "11-14"), "Alt Pad:Type",
"Alt Pad:Type > Alt Pad"))))),
If(InMode = "ProCAD" And DBA.SubInFileFormat = "Generic",
If(GenMode = "ProCAD" And DBA.SubOutFileFormat = "Generic", "Alt Pad:Direction",
If(GenMode = "OrCAD" And (DBA.SubOutFileFormat = "iscf" Or DBA.SubOutFileFormat = "Wirelist"), "Alt Pad:Direction > :Type",
If(GenMode = "RealPCB", "Alt Pad:Direction > :Type",
If(GenMode = "TinyCAD", "Alt Pad:Direction > :Type",
If(GenMode = "Ultiboard" And (DBA.SubOutFileFormat = "6-10" Or DBA.SubOutFileFormat = "11-14"), "Alt Pad:Direction > :Type",
"Alt Pad:Direction > Alt Pad"))))),
If(InMode = "RealPCB",
If(GenMode = "RealPCB", "Alt Pad:Type",
If(GenMode = "OrCAD" And (DBA.SubOutFileFormat = "iscf" Or DBA.SubOutFileFormat = "Wirelist"), "Alt Pad:Type",
If(GenMode = "ProCAD", "Alt Pad:Type > :Direction",
If(GenMode = "TinyCAD", "Alt Pad:Type",
If(GenMode = "Ultiboard" And (DBA.SubOutFileFormat = "6-10" Or DBA.SubOutFileFormat = "11-14"), "Alt Pad:Type",
"Alt Pad:Type > AltPad"))))),
If(InMode = "Ultiboard" And (DBA.SubInFileFormat = "6-10" Or DBA.SubInFileFormat = "11-14"),
If(GenMode = "OrCAD" And (DBA.SubOutFileFormat = "iscf" Or DBA.SubOutFileFormat = "Wirelist"), "Alt Pad:Type",
If(GenMode = "ProCAD", "Alt Pad:Type > :Direction",
If(GenMode = "RealPCB", "Alt Pad:Type",
If(GenMode = "TinyCAD", "Alt Pad:Type",
If(GenMode = "Ultiboard" And (DBA.SubOutFileFormat = "6-10" Or DBA.SubOutFileFormat = "11-14"), "Alt Pad:Type",
"Alt Pad:Type > AltPad"))))),
If(GenMode = "OrCAD" And (DBA.SubOutFileFormat = "iscf" Or DBA.SubOutFileFormat = "Wirelist"), "Alt Pad > Alt Pad.Type",
If(GenMode = "ProCAD" And DBA.SubOutFileFormat = "Generic", "Alt Pad > Alt Pad.Direction",
If(GenMode = "RealPCB", "Alt Pad > Alt Pad.Type",
If(GenMode = "TinyCAD", "Alt Pad > Alt Pad.Type",
If(GenMode = "Ultiboard" And (DBA.SubOutFileFormat = "6-10" Or DBA.SubOutFileFormat = "11-14"), "Alt Pad > Alt Pad.Type",
"Alt Pad")))))))))
    End Function

End Module
