#Region "Imports"

Imports System.IO.Compression
Imports WireListTranslator.CADBase
Imports WireListTranslator.Circadian
Imports WireListTranslator.FileFormat
Imports WireListTranslator.FPGA
Imports WireListTranslator.NetElement
Imports WireListTranslator.NetList
Imports WireListTranslator.PartElement
Imports WireListTranslator.PartID
Imports WireListTranslator.PartList
Imports WireListTranslator.WTFunctions

#End Region ' Imports

Partial Public Class Main
    Inherits Form


#Region "Declarations"


#End Region ' Declarations

End Class
