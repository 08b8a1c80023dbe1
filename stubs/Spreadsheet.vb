' Stand-in for the DevExpress spreadsheet library (placeholder until the Spreadsheet page is done).
Namespace DevExpress.Spreadsheet
    Public Enum DocumentFormat
        Xls
        OpenXml
        Csv
    End Enum
    Public Enum BuiltInStyleId
        Normal
    End Enum
End Namespace

Namespace DevExpress.XtraSpreadsheet
    Public Enum CellEditorEnterValueMode
        [Default]
    End Enum
    Public Class SpreadsheetControl
        Inherits DataGridView
        Public Property Modified As Boolean
        Public Sub LoadDocument(path As String, format As DevExpress.Spreadsheet.DocumentFormat)
        End Sub
        Public Sub CloseCellEditor(mode As CellEditorEnterValueMode)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraSpreadsheet.Commands
    Public Class SaveDocumentCommand
        Public Sub New(control As SpreadsheetControl)
        End Sub
        Public Sub Execute()
        End Sub
    End Class
End Namespace
