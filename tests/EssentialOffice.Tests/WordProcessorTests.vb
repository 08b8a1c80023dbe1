Imports ICSharpCode.SharpZipLib.Zip
Imports System.Text
Imports DevExpress.XtraRichEdit
Imports Essential_Office.My
Imports NPOI.XWPF.UserModel
Imports OpenMcdf

''' <summary>The Word Processor page: files, defaults, status bar, saving, closing, ribbon memory, spelling.</summary>
Public Class WordProcessorTests
    Private Shared ReadOnly Settings As MySettings = MySettings.Default
    Private Shared ReadOnly Page As XtraUserControl_WP = XtraUserControl_WP.Instance
    Private Shared ReadOnly Editor As RichEditControl = Page.RichEditControl1
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Private Function Shown() As Form1
        Editor.Modified = False
        Dim f As Form1 = ShownForm1()
        f.NavBarItem_WordProcessor.Links(0).PerformClick()
        Return f
    End Function

    Private Sub Close(f As Form1)
        Editor.Modified = False
        f.Close()
    End Sub

    Private Sub Key(keyCode As Keys, Optional character As Char = Nothing)
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        wndProc.Invoke(Editor, {Message.Create(Editor.Handle, &H100, New IntPtr(keyCode), IntPtr.Zero)})
        If character <> Nothing Then wndProc.Invoke(Editor, {Message.Create(Editor.Handle, &H102, New IntPtr(AscW(character)), IntPtr.Zero)})
    End Sub

    ' A Word 97-2003 file: an 8-bit piece and a UTF-16 piece listed in the 1Table stream's piece table.
    Private Sub WriteWord97(file As String, first As String, second As String)
        Dim word(2047) As Byte, table(20) As Byte
        BitConverter.GetBytes(&HA5EC).CopyTo(word, 0)
        BitConverter.GetBytes(&H200).CopyTo(word, 10)
        word(32) = 14
        word(62) = 22
        BitConverter.GetBytes(first.Length + second.Length).CopyTo(word, 76)
        Encoding.ASCII.GetBytes(first).CopyTo(word, 1024)
        Encoding.Unicode.GetBytes(second).CopyTo(word, 1200)
        table(0) = 2
        For Each value In {28, 0, first.Length, first.Length + second.Length}.Select(Function(v, i) Tuple.Create(v, 1 + i * 4))
            BitConverter.GetBytes(value.Item1).CopyTo(table, value.Item2)
        Next
        Dim pieces(20) As Byte
        BitConverter.GetBytes(&H40000000 Or 2048).CopyTo(pieces, 2)
        BitConverter.GetBytes(1200).CopyTo(pieces, 10)
        Using root = RootStorage.Create(file)
            For Each part In {Tuple.Create("WordDocument", word), Tuple.Create("1Table", table.Take(17).Concat(pieces.Take(16)).ToArray())}
                Using stream = root.CreateStream(part.Item1)
                    stream.Write(part.Item2, 0, part.Item2.Length)
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FilesOfEachFormatOpenWithTheirText()
        Dim f = Shown()
        Dim rtf = Path.Combine(folder, "a.rtf"), doc = Path.Combine(folder, "a.doc"), docx = Path.Combine(folder, "a.docx"), odt = Path.Combine(folder, "a.odt")
        File.WriteAllText(rtf, "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 Rich \b text\b0\par second\par}")
        WriteWord97(doc, "Binary one" & vbCr, "zwei drei" & vbCr)
        Dim x As New XWPFDocument()
        x.CreateParagraph().CreateRun().SetText("Open XML")
        Using s = File.Create(docx)
            x.Write(s)
        End Using
        Using zip As New ZipOutputStream(File.Create(odt))
            zip.PutNextEntry(New ZipEntry("content.xml"))
            Dim content = Encoding.UTF8.GetBytes("<office:document-content xmlns:office=""urn:oasis:names:tc:opendocument:xmlns:office:1.0"" xmlns:text=""urn:oasis:names:tc:opendocument:xmlns:text:1.0""><office:body><office:text><text:h>Head</text:h><text:p>A<text:s text:c=""2""/><text:span>b</text:span><text:tab/>c</text:p></office:text></office:body></office:document-content>")
            zip.Write(content, 0, content.Length)
        End Using
        For Each c In {Tuple.Create(rtf, DocumentFormat.Rtf, "Rich text" & vbLf & "second", 3),
                       Tuple.Create(doc, DocumentFormat.Doc, "Binary one" & vbLf & "zwei drei", 4),
                       Tuple.Create(docx, DocumentFormat.OpenXml, "Open XML", 2),
                       Tuple.Create(odt, DocumentFormat.OpenDocument, "Head" & vbLf & "A  b" & vbTab & "c", 4)}
            Editor.LoadDocument(c.Item1, c.Item2)
            Assert.Equal(c.Item3, Editor.Text)
            Assert.Equal("Words: " & c.Item4, Page.BarStaticItem_WordCount.Caption)
        Next
        Close(f)
    End Sub

    <Fact>
    Public Sub NewDocumentTakesTheDefaults()
        Settings.DefaultFontSize = 15
        Dim f = Shown()
        Editor.CreateNewDocument(True)
        Assert.Equal(Settings.DefaultFont, Editor.Document.DefaultCharacterProperties.FontName)
        Assert.Equal(15, Editor.Font.SizeInPoints)
        Assert.Equal(DevExpress.Drawing.Printing.DXPaperKind.A4, Editor.Document.Sections(0).Page.PaperKind)
        Assert.Equal(Settings.WPPageColour.ToArgb(), Editor.BackColor.ToArgb())
        Assert.Equal(Settings.WPFontColour.ToArgb(), Editor.ForeColor.ToArgb())
        Assert.False(Editor.CanUndo)
        Settings.DefaultFontSize = 11
        Close(f)
    End Sub

    <Fact>
    Public Sub StatusBarFollowsTextAndCaret()
        Dim f = Shown()
        Editor.CreateNewDocument(True)
        Editor.Text = "one  two" & vbLf & "three-four five " & String.Join(" ", Enumerable.Repeat("word", 2000))
        Assert.Equal("Words: 2004", Page.BarStaticItem_WordCount.Caption)
        Assert.Matches("^Page: 1/[3-9]$", Page.BarStaticItem_PageCount.Caption)
        Editor.Select(12, 0)
        Assert.Equal("Line: 2", Page.BarStaticItem_Line.Caption)
        Assert.Equal("Column: 4", Page.BarStaticItem_Column.Caption)
        Editor.Select(200, 0)
        Assert.Matches("^Line: [3-9]$", Page.BarStaticItem_Line.Caption)
        Editor.Select(Editor.TextLength, 0)
        Assert.StartsWith("Page: " & Page.BarStaticItem_PageCount.Caption.Split("/"c)(1) & "/", Page.BarStaticItem_PageCount.Caption)
        Close(f)
    End Sub

    <Fact>
    Public Sub InsertKeyTogglesOvertype()
        Dim f = Shown()
        Editor.CreateNewDocument(True)
        Editor.Text = "abc"
        Editor.Select(0, 0)
        Key(Keys.Insert)
        Assert.Equal("OVERTYPE", Page.BarStaticItem_Insert.Caption)
        Key(Keys.X, "X"c)
        Assert.Equal("Xbc", Editor.Text)
        Key(Keys.Insert)
        Assert.Equal("INSERT", Page.BarStaticItem_Insert.Caption)
        Key(Keys.Y, "Y"c)
        Assert.Equal("XYbc", Editor.Text)
        Close(f)
    End Sub

    <Fact>
    Public Sub EachFormatSavesAndReopens()
        Dim f = Shown()
        For Each kind In {DocumentFormat.Doc, DocumentFormat.OpenXml, DocumentFormat.Rtf, DocumentFormat.OpenDocument}
            Dim file = Path.Combine(folder, "b" & kind.ToString())
            Editor.CreateNewDocument(True)
            Editor.Text = "Tab" & vbTab & "and  two" & vbLf & "  lines é"
            Editor.Options.DocumentSaveOptions.CurrentFileName = file
            Editor.Options.DocumentSaveOptions.CurrentFormat = kind
            Editor.SaveDocument()
            Assert.False(Editor.Modified)
            Editor.CreateNewDocument(True)
            Editor.LoadDocument(file, kind)
            Assert.Equal("Tab" & vbTab & "and  two" & vbLf & "  lines é", Editor.Text)
        Next
        Close(f)
    End Sub

    <Fact>
    Public Sub NewDocumentSavesThroughSaveAsAndCloseAsksFirst()
        Dim f = Shown()
        Editor.CreateNewDocument(True)
        Editor.Text = "unsaved"
        Dim seen = Answering(Sub() Editor.SaveDocument(), Answer("Save As", DialogResult.Cancel))
        Assert.Equal({"Save As"}, seen)
        Assert.True(Editor.Modified)
        Dim file = Path.Combine(folder, "c.docx")
        Editor.Options.DocumentSaveOptions.CurrentFileName = file
        Editor.Options.DocumentSaveOptions.CurrentFormat = DocumentFormat.OpenXml
        Answering(Sub() Page.FileCloseButton_WordProcessor.PerformClick(), Answer("Unsaved Document", DialogResult.Yes))
        Assert.Equal("", Editor.Text)
        Editor.LoadDocument(file, DocumentFormat.OpenXml)
        Assert.Equal("unsaved", Editor.Text)
        Editor.Text = "dropped"
        Answering(Sub() Page.FileCloseButton_WordProcessor.PerformClick(), Answer("Unsaved Document", DialogResult.No))
        Assert.Equal("", Editor.Text)
        Assert.False(Editor.Modified)
        Close(f)
    End Sub

    <Fact>
    Public Sub ClosingTheAppWithAModifiedDocumentAsks()
        Dim f = Shown()
        Editor.CreateNewDocument(True)
        Editor.Text = "changed"
        Answering(Sub() f.Close(), Answer("Unsaved Document", DialogResult.Cancel))
        Assert.False(f.IsDisposed)
        Answering(Sub() f.Close(), Answer("Unsaved Document", DialogResult.No))
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub RibbonAndViewAreRememberedForTheNextStart()
        Dim f = Shown()
        Page.RibbonControl1.Minimized = True
        Page.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        Editor.ActiveViewType = RichEditViewType.Draft
        Close(f)
        Settings.Reload()
        Dim restarted As New XtraUserControl_WP()
        Using host As New Form()
            host.Controls.Add(restarted)
            host.Show()
            Assert.True(restarted.RibbonControl1.Minimized)
            Assert.Equal(DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden, restarted.RibbonControl1.ToolbarLocation)
            Assert.Equal(RichEditViewType.Draft, restarted.RichEditControl1.ActiveViewType)
        End Using
        Page.RibbonControl1.Minimized = False
        Page.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Default
        Editor.ActiveViewType = RichEditViewType.PrintLayout
        Settings.Save()
    End Sub
End Class
