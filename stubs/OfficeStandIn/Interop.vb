' Plain stand-in for the Word interop assembly: just the three enums ZENTATIX names, with Word's values.
Namespace Microsoft.Office.Interop.Word
    Public Enum WdSaveOptions
        wdDoNotSaveChanges = 0
    End Enum
    Public Enum WdExportFormat
        wdExportFormatPDF = 17
    End Enum
    Public Enum WdWrapType
        wdWrapBehind = 5
    End Enum
End Namespace
