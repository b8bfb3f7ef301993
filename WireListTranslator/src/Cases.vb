' Declares module-wide arrays of format strings and DT values.
Imports WTFunctions.FileFunctions
Imports WTFunctions.SaveFileDialogWithAutoMkDir


Partial Friend Module Cases
#Region "Translation Format List"
    ''' <summary>
    ''' Declared without bounds, so Nothing until assigned.
    ''' </summary>
    Public FormatList() As String

    Public DTList() As DT

#End Region

End Module
