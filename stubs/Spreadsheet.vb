' Stand-in for the DevExpress spreadsheet library (DevExpress.Spreadsheet, DevExpress.XtraSpreadsheet):
' a DataGridView over an NPOI workbook.
Imports DevExpress.Spreadsheet
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel

Namespace DevExpress.Spreadsheet
    Public Enum DocumentFormat
        Xls
        OpenXml
        Csv
    End Enum

    Public Enum BuiltInStyleId
        Normal
    End Enum

    Public Class Workbook
        Private ReadOnly Control As XtraSpreadsheet.SpreadsheetControl

        Friend Sub New(control As XtraSpreadsheet.SpreadsheetControl)
            Me.Control = control
        End Sub

        ''' <summary>
        ''' The id is not read: each call gives a new Style whose font is the workbook's font 0, so
        ''' every id acts as Normal, where DevExpress returns the built-in style that the id names.
        ''' </summary>
        Public ReadOnly Property Styles(id As BuiltInStyleId) As Style
            Get
                Return New Style With {.Font = New SpreadsheetFont(Control)}
            End Get
        End Property
    End Class

    Public Class Style
        Public Property Font As SpreadsheetFont
    End Class

    ''' <summary>The Normal style's font is the workbook's font 0.</summary>
    Public Class SpreadsheetFont
        Private ReadOnly Control As XtraSpreadsheet.SpreadsheetControl

        Friend Sub New(control As XtraSpreadsheet.SpreadsheetControl)
            Me.Control = control
        End Sub

        Public Property Name As String
            Get
                Return Control.Book.GetFontAt(0).FontName
            End Get
            Set(value As String)
                Control.Book.GetFontAt(0).FontName = value
                Control.ShowFont()
            End Set
        End Property

        Public Property Size As Double
            Get
                Return Control.Book.GetFontAt(0).FontHeightInPoints
            End Get
            Set(value As Double)
                Control.Book.GetFontAt(0).FontHeightInPoints = value
                Control.ShowFont()
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraSpreadsheet
    Public Enum CellEditorEnterValueMode
        [Default]
    End Enum

    ''' <summary>
    ''' Shows the active sheet of the workbook; the box in the top left corner picks the sheet. Cells
    ''' are read from and typed into the workbook itself.
    ''' </summary>
    Public Class SpreadsheetControl
        Inherits DataGridView

        Friend Book As IWorkbook
        Private FileName As String
        Private Format As DocumentFormat
        Private Evaluator As IFormulaEvaluator
        Private ReadOnly Formatter As New DataFormatter()
        Private WithEvents SheetBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .DropDownWidth = 160}

        Public Property Modified As Boolean
        Public ReadOnly Property Document As New Workbook(Me)

        Public Sub New()
            VirtualMode = True
            AllowUserToAddRows = False
            RowHeadersWidth = 80
            SheetBox.Width = RowHeadersWidth
            Controls.Add(SheetBox)
            Book = New XSSFWorkbook()
            Book.CreateSheet("Sheet1")
            ShowBook()
        End Sub

        Private ReadOnly Property Sheet As ISheet
            Get
                Return Book.GetSheetAt(Book.ActiveSheetIndex)
            End Get
        End Property

        Public Sub LoadDocument(path As String, format As DocumentFormat)
            If format = DocumentFormat.Csv Then
                ' A CSV file has no fonts, so the cells keep the current one.
                Dim font = Book.GetFontAt(0)
                Book = New XSSFWorkbook()
                Book.GetFontAt(0).FontName = font.FontName
                Book.GetFontAt(0).FontHeightInPoints = font.FontHeightInPoints
                Dim csvSheet = Book.CreateSheet("Sheet1")
                Using parser As New FileIO.TextFieldParser(path) With {.Delimiters = {","}}
                    Do Until parser.EndOfData
                        Dim row = csvSheet.CreateRow(csvSheet.PhysicalNumberOfRows)
                        Dim fields = parser.ReadFields()
                        For column = 0 To fields.Length - 1
                            Put(row, column, fields(column))
                        Next
                    Loop
                End Using
            Else
                Using stream = File.OpenRead(path)
                    Book = If(format = DocumentFormat.Xls, New HSSFWorkbook(stream), New XSSFWorkbook(stream))
                End Using
            End If
            FileName = path
            Me.Format = format
            ShowBook()
        End Sub

        Friend Sub SaveDocument()
            If FileName Is Nothing Then
                Using dialog As New SaveFileDialog With {.Filter = "Excel Workbook (*.xlsx)|*.xlsx|CSV (Comma delimited) (*.csv)|*.csv", .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)}
                    If dialog.ShowDialog() <> DialogResult.OK Then Return
                    FileName = dialog.FileName
                    ' A name ending in .csv or .xlsx gives the format; any other name takes the file type.
                    Dim extension = Path.GetExtension(FileName).ToLower()
                    Format = If(extension = ".csv" OrElse extension <> ".xlsx" AndAlso dialog.FilterIndex = 2, DocumentFormat.Csv, DocumentFormat.OpenXml)
                End Using
            End If
            If Format = DocumentFormat.Csv Then
                ' Every row gets the sheet's width in fields, so an empty row is not an empty line.
                Dim csvSheet = Book.GetSheetAt(0)
                Dim lines As New List(Of String)
                For index = 0 To csvSheet.LastRowNum
                    Dim row = csvSheet.GetRow(index)
                    Dim fields = From column In Enumerable.Range(0, Math.Max(1, Width(csvSheet)))
                                 Select text = Formatter.FormatCellValue(row?.GetCell(column), Evaluator)
                                 Select If(text.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0, text, """" & text.Replace("""", """""") & """")
                    lines.Add(String.Join(",", fields))
                Next
                File.WriteAllLines(FileName, lines)
            Else
                Using stream = File.Create(FileName)
                    Book.Write(stream)
                End Using
            End If
            Modified = False
        End Sub

        ''' <summary>
        ''' The mode is not read, and EndEdit commits what is being typed into the current cell
        ''' only, as the Default mode does in DevExpress.
        ''' </summary>
        Public Sub CloseCellEditor(mode As CellEditorEnterValueMode)
            EndEdit()
        End Sub

        Private Sub ShowBook()
            Evaluator = Book.GetCreationHelper().CreateFormulaEvaluator()
            SheetBox.Items.Clear()
            For index = 0 To Book.NumberOfSheets - 1
                SheetBox.Items.Add(Book.GetSheetName(index))
            Next
            SheetBox.SelectedIndex = Book.ActiveSheetIndex
            ShowFont()
            Modified = False
        End Sub

        Private Sub SheetBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SheetBox.SelectedIndexChanged
            Book.SetActiveSheet(SheetBox.SelectedIndex)
            RowCount = 0
            Grow(Math.Max(26, Width(Sheet) + 1), Sheet.LastRowNum + 100)
        End Sub

        Private Sub Grow(newColumnCount As Integer, newRowCount As Integer)
            ColumnCount = newColumnCount
            RowCount = newRowCount
            For Each column As DataGridViewColumn In Me.Columns
                column.HeaderText = CellReference.ConvertNumToColString(column.Index)
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            For Each row As DataGridViewRow In Rows
                row.HeaderCell.Value = (row.Index + 1).ToString()
            Next
        End Sub

        Private Shared Function Width(sheet As ISheet) As Integer
            Return sheet.Cast(Of IRow).Select(Function(row) CInt(row.LastCellNum)).DefaultIfEmpty().Max()
        End Function

        Friend Sub ShowFont()
            Dim font = Book.GetFontAt(0)
            DefaultCellStyle.Font = New Font(font.FontName, CSng(font.FontHeightInPoints))
            ' Mono draws no text in a cell whose row has less than the text's height and 4 px of room.
            RowTemplate.Height = Math.Max(22, TextRenderer.MeasureText("A", DefaultCellStyle.Font).Height + 4)
            For Each row As DataGridViewRow In Rows
                row.Height = RowTemplate.Height
            Next
        End Sub

        Protected Overrides Sub OnCellValueNeeded(e As DataGridViewCellValueEventArgs)
            Dim row = Sheet.GetRow(e.RowIndex)
            If row IsNot Nothing Then e.Value = Formatter.FormatCellValue(row.GetCell(e.ColumnIndex), Evaluator)
            MyBase.OnCellValueNeeded(e)
        End Sub

        Protected Overrides Sub OnCellValuePushed(e As DataGridViewCellValueEventArgs)
            Put(If(Sheet.GetRow(e.RowIndex), Sheet.CreateRow(e.RowIndex)), e.ColumnIndex, If(e.Value, "").ToString())
            Evaluator.ClearAllCachedResultValues()
            Sheet.ForceFormulaRecalculation = True
            Modified = True
            MyBase.OnCellValuePushed(e)
        End Sub

        ' A value going into the last row or column brings more rows or columns.
        Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
            If e.RowIndex = RowCount - 1 OrElse e.ColumnIndex = ColumnCount - 1 Then Grow(ColumnCount + If(e.ColumnIndex = ColumnCount - 1, 26, 0), RowCount + If(e.RowIndex = RowCount - 1, 100, 0))
            MyBase.OnCellBeginEdit(e)
        End Sub

        ''' <summary>A formula cell shows its value and is edited as its formula.</summary>
        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            Dim cell = Sheet.GetRow(CurrentCell.RowIndex)?.GetCell(CurrentCell.ColumnIndex)
            If cell?.CellType = CellType.Formula Then e.Control.Text = "=" & cell.CellFormula
            MyBase.OnEditingControlShowing(e)
        End Sub

        ''' <summary>A number is stored as a number, "=..." as a formula, anything else as text.</summary>
        Private Shared Sub Put(row As IRow, column As Integer, text As String)
            Dim cell = If(row.GetCell(column), row.CreateCell(column))
            Dim number As Double
            If text.StartsWith("=") Then
                cell.SetCellFormula(text.Substring(1))
                Return
            End If
            cell.SetCellType(CellType.Blank)
            If Double.TryParse(text, number) Then
                cell.SetCellValue(number)
            ElseIf text <> "" Then
                cell.SetCellValue(text)
            End If
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraSpreadsheet.Commands
    Public Class SaveDocumentCommand
        Private ReadOnly Control As SpreadsheetControl

        Public Sub New(control As SpreadsheetControl)
            Me.Control = control
        End Sub

        ''' <summary>Saves to the loaded file in its own format, or asks for a file.</summary>
        Public Sub Execute()
            Control.SaveDocument()
        End Sub
    End Class
End Namespace
