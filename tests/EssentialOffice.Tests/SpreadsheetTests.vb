Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports NPOI.SS.UserModel

Public Class SpreadsheetTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own random folder, which
    ''' Dispose deletes.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Private ReadOnly Property Sheet As SpreadsheetControl
        Get
            ' Every test but the Save As one drives this one shared page's control, so a page's
            ' state carries from test to test.
            Return XtraUserControl_SS.Instance.SpreadsheetControl1
        End Get
    End Property

    ''' <summary>A CSV file, or a workbook with "hello" in First!A1 and "second" in Second!B2.</summary>
    Private Function Sample(name As String) As String
        Dim target = Path.Combine(Folder, name)
        If name.EndsWith(".csv") Then
            ' Parses to A1 hello, B1 a, b (the quotes keep the comma inside), A2 2 and B2 3.
            File.WriteAllText(target, "hello,""a, b""" & vbLf & "2,3")
            Return target
        End If
        ' Only an .xls name gives a binary HSSF workbook; any other name is written as XSSF.
        Dim book As IWorkbook = If(name.EndsWith(".xls"), CType(New NPOI.HSSF.UserModel.HSSFWorkbook(), IWorkbook), New NPOI.XSSF.UserModel.XSSFWorkbook())
        book.CreateSheet("First").CreateRow(0).CreateCell(0).SetCellValue("hello")
        ' Row 1, cell 1 is B2 on the second sheet.
        book.CreateSheet("Second").CreateRow(1).CreateCell(1).SetCellValue("second")
        Using stream = File.Create(target)
            book.Write(stream)
        End Using
        Return target
    End Function

    ''' <summary>Shows the Spreadsheet page and loads the file as Form1 does for one on the command line.</summary>
    Private Function Open(target As String, format As DocumentFormat) As Form1
        Dim f = ShownForm1()
        f.NavBarItem_Spreadsheet.Links(0).PerformClick()
        ' Nothing loads no file, so the page is shown with whatever it holds.
        If target IsNot Nothing Then Sheet.LoadDocument(target, format)
        Return f
    End Function

    ''' <summary>Types into a cell and leaves its editor open.</summary>
    Private Sub Type(row As Integer, column As Integer, text As String)
        ' The indexer takes the column first, so Type swaps its arguments: Type(1, 2) edits C2.
        Sheet.CurrentCell = Sheet(column, row)
        Sheet.BeginEdit(True)
        ' The text is not committed; callers end with EndEdit or CloseCellEditor, or leave it for
        ' closing to find.
        Sheet.EditingControl.Text = text
    End Sub

    Private Function Close(f As Form1, result As DialogResult) As List(Of String)
        Return Answering(AddressOf f.Close, Answer("Unsaved Spreadsheet", result))
    End Function

    <Fact>
    Public Sub OpensEveryWorksheetOfAFile()
        Dim f = Open(Sample("two.xls"), DocumentFormat.Xls)
        Assert.Equal("hello", Sheet(0, 0).FormattedValue)
        ' The page's one ComboBox picks the worksheet; index 1 is Second, whose B2 is Sheet(1, 1).
        Sheet.Controls.OfType(Of ComboBox).Single().SelectedIndex = 1
        Assert.Equal("second", Sheet(1, 1).FormattedValue)
        Close(f, DialogResult.No)
    End Sub

    <Theory>
    <InlineData("Arial", 11)>
    <InlineData("Calibri", 12)>
    Public Sub CellsShowTheDefaultFontFromOptions(font As String, size As Single)
        Dim settings = Global.Essential_Office.My.MySettings.Default
        Dim savedFont = settings.DefaultFont, savedSize = settings.DefaultFontSize
        settings.DefaultFont = font
        settings.DefaultFontSize = size
        Dim f = Open(Nothing, Nothing)
        ' Checked while the settings still hold the theory's values; they are restored just after.
        Assert.Equal(New Font(settings.DefaultFont, settings.DefaultFontSize), Sheet(0, 0).InheritedStyle.Font)
        settings.DefaultFont = savedFont
        settings.DefaultFontSize = savedSize
        ' A typed value is drawn in black once its cell is no longer selected. C stays in view when an
        ' earlier window left the shared page scrolled.
        Type(1, 2, "Wg")
        Sheet.CloseCellEditor(CellEditorEnterValueMode.Default)
        ' D4 is selected so that C2, where Wg was typed, is drawn unselected; in
        ' GetCellDisplayRectangle C2 is column 2, row 1.
        Sheet.CurrentCell = Sheet(3, 3)
        Dim cell = Sheet.GetCellDisplayRectangle(2, 1, False)
        Using bitmap As New Bitmap(Sheet.Width, Sheet.Height)
            Sheet.DrawToBitmap(bitmap, New Rectangle(Point.Empty, Sheet.Size))
            ' Some pixel in C2 must have a red value under 100, as black text, with red 0, gives.
            Assert.Contains(Enumerable.Range(cell.Left, cell.Width).SelectMany(Function(x) Enumerable.Range(cell.Top, cell.Height).Select(Function(y) bitmap.GetPixel(x, y).R)), Function(r) r < 100)
        End Using
        Close(f, DialogResult.No)
    End Sub

    <Fact>
    Public Sub ClosingAsksToSaveAnEditInTheFilesOwnFormat()
        Dim target = Sample("two.xls")
        Dim f = Open(target, DocumentFormat.Xls)
        ' A3 is edited and left in its editor, so closing must notice an uncommitted edit.
        Type(2, 0, "edited")
        Assert.Equal({"Unsaved Spreadsheet"}, Close(f, DialogResult.Cancel))
        Assert.True(f.Visible)
        ' Coming back to the page keeps the edit unsaved.
        f.NavBarItem_Options.Links(0).PerformClick()
        f.NavBarItem_Spreadsheet.Links(0).PerformClick()
        ' Yes saves with no Save As answered, into the .xls the sheet came from.
        Assert.Equal({"Unsaved Spreadsheet"}, Close(f, DialogResult.Yes))
        Assert.True(f.IsDisposed)
        Using stream = File.OpenRead(target)
            Dim book = New NPOI.HSSF.UserModel.HSSFWorkbook(stream)
            ' Row 2, cell 0 is A3; the Second sheet must survive the save as well.
            Assert.Equal("edited", book.GetSheet("First").GetRow(2).GetCell(0).StringCellValue)
            Assert.Equal("second", book.GetSheet("Second").GetRow(1).GetCell(1).StringCellValue)
        End Using
    End Sub

    <Theory>
    <InlineData("a.xlsx", DocumentFormat.OpenXml)>
    <InlineData("c.csv", DocumentFormat.Csv)>
    Public Sub SavedEditsReopen(name As String, format As DocumentFormat)
        Dim target = Sample(name)
        Dim f = Open(target, format)
        ' B4 gets quotes and a comma, which the CSV case must quote on saving and read back whole.
        Type(3, 1, "say ""hi"", 2")
        Sheet.CloseCellEditor(CellEditorEnterValueMode.Default)
        ' Saves to the loaded file with no dialog, then reloads it from disk.
        Call New Commands.SaveDocumentCommand(Sheet).Execute()
        Sheet.LoadDocument(target, format)
        Assert.Equal("hello", Sheet(0, 0).FormattedValue)
        Assert.Equal("say ""hi"", 2", Sheet(1, 3).FormattedValue)
        Close(f, DialogResult.No)
    End Sub

    <Fact>
    Public Sub ModifiedIsSetByAnEditAndClearedByLoadAndSave()
        Dim target = Sample("a.xlsx")
        Dim f = Open(target, DocumentFormat.OpenXml)
        Type(0, 0, "x")
        Sheet.EndEdit()
        Assert.True(Sheet.Modified)
        ' Loading the file again clears Modified, and saving below must clear it too.
        Sheet.LoadDocument(target, DocumentFormat.OpenXml)
        Assert.False(Sheet.Modified)
        Type(0, 0, "y")
        Sheet.EndEdit()
        Call New Commands.SaveDocumentCommand(Sheet).Execute()
        Assert.False(Sheet.Modified)
        Close(f, DialogResult.No)
    End Sub

    <Fact>
    Public Sub AFormulaIsEditedAsItsFormula()
        Dim f = Open(Sample("c.csv"), DocumentFormat.Csv)
        ' C2 = A2*B2 = 2*3 = 6 from the CSV; appending *2 later gives 12.
        Type(1, 2, "=A2*B2")
        Sheet.EndEdit()
        Assert.Equal("6", Sheet(2, 1).FormattedValue)
        Sheet.BeginEdit(True)
        ' The editor opens on the formula, not on the 6 the cell shows.
        Assert.Equal("=A2*B2", Sheet.EditingControl.Text)
        Sheet.EditingControl.Text &= "*2"
        Sheet.EndEdit()
        Assert.Equal("12", Sheet(2, 1).FormattedValue)
        Close(f, DialogResult.No)
    End Sub

    <Fact>
    Public Sub TheGridGrowsAsItIsFilled()
        Dim f = Open(Sample("c.csv"), DocumentFormat.Csv)
        ' Fills a cell in the last row and one in the last column, then checks that the grid grew
        ' past both.
        Dim lastRow = Sheet.RowCount - 1, lastColumn = Sheet.ColumnCount - 1
        Type(lastRow, 0, "row")
        Sheet.EndEdit()
        Type(0, lastColumn, "column")
        Sheet.EndEdit()
        Assert.Equal("row", Sheet(0, lastRow).FormattedValue)
        Assert.Equal("column", Sheet(lastColumn, 0).FormattedValue)
        Assert.True(Sheet.RowCount > lastRow + 1)
        ' The column after the last is headed AA, so the grid had 26 columns, A to Z.
        Assert.Equal("AA", Sheet.Columns(lastColumn + 1).HeaderText)
        Close(f, DialogResult.No)
    End Sub

    <Fact>
    Public Sub SaveAsTakesTheFormatFromTheName()
        ' A new page in a bare Form, apart from the shared page and Form1, with no file yet, so
        ' saving must show Save As.
        Dim host As New Form(), page As New XtraUserControl_SS(), target = Path.Combine(Folder, "typed.csv")
        host.Controls.Add(page)
        host.Show()
        page.SpreadsheetControl1(0, 0).Value = "typed"
        Accepting("Save As", Sub() Call New Commands.SaveDocumentCommand(page.SpreadsheetControl1).Execute(), target)
        ' A .csv name gives plain text, so the file holds just the value.
        Assert.Equal("typed", File.ReadAllText(target).Trim())
        host.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub
End Class
