Imports System.Text
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraRichEdit
Imports Essential_Office.My
Imports ICSharpCode.SharpZipLib.Zip
Imports OpenMcdf

''' <summary>
''' Page and Editor are read once from the shared instance, so every test works on the same editor;
''' Shown starts each one on a blank document.
''' </summary>
Public Class WordProcessorTests
    Private Shared ReadOnly Settings As MySettings = MySettings.Default
    Private Shared ReadOnly Page As XtraUserControl_WP = XtraUserControl_WP.Instance
    Private Shared ReadOnly Editor As RichEditControl = Page.RichEditControl1
    ''' <summary>
    ''' GetTempPath ends with a separator, so file names are appended straight on.
    ''' </summary>
    Private ReadOnly folder As String = Path.GetTempPath()

    Private Function Shown() As Form1
        ' Cleared before the window shows, so no earlier edit counts as unsaved work in this test.
        Editor.Modified = False
        Dim f As Form1 = ShownForm1()
        f.NavBarItem_WordProcessor.Links(0).PerformClick()
        Editor.CreateNewDocument(True)
        Return f
    End Function

    Private Sub Close(f As Form1)
        ' Cleared so that closing asks no question about this test's text.
        Editor.Modified = False
        f.Close()
    End Sub

    Private Sub Send(editor As RichEditControl, code As Integer, wParam As Integer, Optional lParam As Integer = 0)
        ' Delivers a window message to the editor's handle through the protected WndProc, as if it
        ' came from the system; reading Handle creates the handle if needed.
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(editor, {Message.Create(editor.Handle, code, New IntPtr(wParam), New IntPtr(lParam))})
    End Sub

    Private Sub Put(bytes As Byte(), ParamArray pairs As Integer())
        ' pairs runs offset, value, offset, value: each value's four bytes, in BitConverter's byte
        ' order, are copied to its offset, so Put(b, 0, 5, 10, 7) writes 5 at byte 0 and 7 at byte
        ' 10. An odd count fails on its last step.
        For i = 0 To pairs.Length - 1 Step 2
            BitConverter.GetBytes(pairs(i + 1)).CopyTo(bytes, pairs(i))
        Next
    End Sub

    Private Sub SaveAndReopen(file As String, kind As DocumentFormat)
        ' With a name and format already set, SaveDocument writes straight to the file, and
        ' afterwards Modified must be cleared.
        Editor.Options.DocumentSaveOptions.CurrentFileName = file
        Editor.Options.DocumentSaveOptions.CurrentFormat = kind
        Editor.SaveDocument()
        Assert.False(Editor.Modified)
        ' A blank document first, so the text after loading can only come from the file.
        Editor.CreateNewDocument(True)
        Editor.LoadDocument(file, kind)
    End Sub

    <Fact>
    Public Sub FilesOpenWithTheirText()
        Dim f = Shown()
        Dim doc = folder & "a.doc", odt = folder & "a.odt", docx = folder & "a.docx"
        ' Word 97-2003: an 8-bit piece and a UTF-16 piece in the piece table of the 1Table stream.
        Dim word(2047) As Byte, table(32) As Byte
        Put(word, 0, &HA5EC, 10, &H200, 32, 14, 62, 22, 76, 21)
        ' The 8-bit text sits at offset 1024 and the UTF-16 text at 1200, each ending in a
        ' carriage return.
        Encoding.ASCII.GetBytes("Bin one" & vbCr).CopyTo(word, 1024)
        Encoding.Unicode.GetBytes("zwei drei" & vbCr).CopyTo(word, 1200)
        Put(table, 0, 2, 1, 28, 9, 11, 13, 21, 19, &H40000800, 27, 1200)
        ' A compound file holding the two streams, written with OpenMcdf.
        Using root = RootStorage.Create(doc)
            For Each part In {Tuple.Create("WordDocument", word), Tuple.Create("1Table", table)}
                Using stream = root.CreateStream(part.Item1)
                    stream.Write(part.Item2, 0, part.Item2.Length)
                End Using
            Next
        End Using
        ' ISO/IEC 29500 alignments (start, end) as LibreOffice writes them, and tab stops in the paragraph's properties.
        For Each part In {Tuple.Create(odt, "content.xml", "<o:document-content xmlns:o=""urn:oasis:names:tc:opendocument:xmlns:office:1.0"" xmlns:t=""urn:oasis:names:tc:opendocument:xmlns:text:1.0""><o:body><o:text><t:h>Head</t:h><t:p>A<t:s t:c=""2""/><t:span>b</t:span><t:tab/>c</t:p></o:text></o:body></o:document-content>"),
                          Tuple.Create(docx, "word/document.xml", "<w:document xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main""><w:body><w:p><w:pPr><w:jc w:val=""start""/><w:tabs><w:tab w:val=""left"" w:pos=""709""/></w:tabs></w:pPr><w:r><w:t>Eins</w:t><w:tab/><w:t xml:space=""preserve""> zwei</w:t></w:r></w:p><w:p><w:pPr><w:jc w:val=""end""/></w:pPr><w:r><w:t>drei</w:t><w:br/><w:t>vier</w:t></w:r></w:p></w:body></w:document>")}
            ' Each package is a zip holding only the one XML part.
            Using zip As New ZipOutputStream(File.Create(part.Item1))
                zip.PutNextEntry(New ZipEntry(part.Item2))
                Dim content = Encoding.UTF8.GetBytes(part.Item3)
                zip.Write(content, 0, content.Length)
            End Using
        Next
        ' Paragraph ends read back as vbLf, and t:s with c=2 gives two spaces; each text has four
        ' words, such as Bin, one, zwei and drei.
        For Each c In {Tuple.Create(doc, DocumentFormat.Doc, "Bin one" & vbLf & "zwei drei"),
                       Tuple.Create(odt, DocumentFormat.OpenDocument, "Head" & vbLf & "A  b" & vbTab & "c"),
                       Tuple.Create(docx, DocumentFormat.OpenXml, "Eins" & vbTab & " zwei" & vbLf & "drei" & vbLf & "vier")}
            Editor.LoadDocument(c.Item1, c.Item2)
            Assert.Equal(c.Item3, Editor.Text)
            Assert.Equal("Words: 4", Page.BarStaticItem_WordCount.Caption)
        Next
        Close(f)
    End Sub

    <Fact>
    Public Sub NewDocumentTakesTheDefaults()
        Dim size = Settings.DefaultFontSize
        ' Set before Shown so the new document picks it up, and put back afterwards.
        Settings.DefaultFontSize = 15
        Dim f = Shown()
        Assert.Equal(15, Editor.Font.SizeInPoints)
        Assert.Equal(DevExpress.Drawing.Printing.DXPaperKind.A4, Editor.Document.Sections(0).Page.PaperKind)
        ' Compared as ARGB, since Color equality also compares names.
        Assert.Equal(Settings.WPPageColour.ToArgb(), Editor.BackColor.ToArgb())
        Assert.Equal(Settings.WPFontColour.ToArgb(), Editor.ForeColor.ToArgb())
        ' A new document starts with no undo history.
        Assert.False(Editor.CanUndo)
        Settings.DefaultFontSize = size
        Close(f)
    End Sub

    <Fact>
    Public Sub StatusBarFollowsTextAndCaret()
        Dim f = Shown()
        ' 250 one-word lines fill more than two pages whatever the window and font size the settings hold.
        Editor.Text = "one  two" & vbLf & "three-four five " & String.Join(" ", Enumerable.Repeat("word", 2000)) & vbLf & String.Join(vbLf, Enumerable.Repeat("word", 250))
        ' 2 (one, two) + 2 (three-four counted once, five) + 2000 + 250 = 2254.
        Assert.Equal("Words: 2254", Page.BarStaticItem_WordCount.Caption)
        ' The caret is on page 1 of at least 3.
        Assert.Matches("^Page: 1/([3-9]|\d\d+)$", Page.BarStaticItem_PageCount.Caption)
        Editor.Select(12, 0)
        Assert.Equal("Line: 2", Page.BarStaticItem_Line.Caption)
        Assert.Equal("Column: 4", Page.BarStaticItem_Column.Caption)
        ' The paragraph's lines as the editor wraps them; End stays on its line.
        Dim wrapped = Editor.GetFirstCharIndexFromLine(2)
        Editor.Select(wrapped, 0)
        Assert.Equal({"Line: 3", "Column: 1"}, {Page.BarStaticItem_Line.Caption, Page.BarStaticItem_Column.Caption})
        Send(Editor, &H100, Keys.End)
        ' End stops before the next wrapped line: if that line starts at 1080 and the wrap at
        ' 1000, the column is 1080 - 1000 + 1 = 81.
        Assert.Equal({"Line: 3", "Column: " & Editor.GetFirstCharIndexFromLine(3) - wrapped + 1}, {Page.BarStaticItem_Line.Caption, Page.BarStaticItem_Column.Caption})
        Editor.Select(Editor.TextLength, 0)
        ' The backreference requires the page number to equal the page count at the end of the
        ' text.
        Assert.Matches("^Page: (\d+)/\1$", Page.BarStaticItem_PageCount.Caption)
        Close(f)
    End Sub

    ''' <summary>
    ''' These calls go into libX11, so this test needs an X display.
    ''' </summary>
    Private Declare Function XOpenDisplay Lib "libX11" (name As IntPtr) As IntPtr
    Private Declare Function XkbLockModifiers Lib "libX11" (display As IntPtr, deviceSpec As UInteger, affect As UInteger, values As UInteger) As Boolean
    Private Declare Function XSync Lib "libX11" (display As IntPtr, discard As Boolean) As Integer

    <Fact>
    Public Sub LockKeysShowInTheStatusBar()
        ' A null name opens the default display.
        Dim f = Shown(), display = XOpenDisplay(IntPtr.Zero)
        For Each key In {Tuple.Create(2UI, Page.BarStaticItem_CapsLock, "CAPS LOCK"), Tuple.Create(16UI, Page.BarStaticItem_NumLock, "NUM LOCK")}
            For Each expected In {key.Item3, ""}
                ' The key's mask is passed both as the affected set and as its value to lock it,
                ' and 0 is passed as the value to release it.
                XkbLockModifiers(display, &H100, key.Item1, If(expected = "", 0, key.Item1))
                ' Flushes the request to the server before waiting.
                XSync(display, False)
                ' Events are pumped for up to 3 seconds until the caption matches; the assertion
                ' then reports any mismatch.
                Dim until = Date.Now.AddSeconds(3)
                While key.Item2.Caption <> expected AndAlso Date.Now < until
                    System.Windows.Forms.Application.DoEvents()
                End While
                Assert.Equal(expected, key.Item2.Caption)
            Next
        Next
        Close(f)
    End Sub

    <Fact>
    Public Sub InsertKeyTogglesOvertype()
        Dim f = Shown()
        Editor.Text = "abc"
        Editor.Select(0, 0)
        ' Insert switches to overtype before anything is typed.
        Send(Editor, &H100, Keys.Insert)
        Assert.Equal("OVERTYPE", Page.BarStaticItem_Insert.Caption)
        ' Two messages are sent for the X key; in overtype mode the X replaces a, giving Xbc.
        Send(Editor, &H100, Keys.X)
        Send(Editor, &H102, AscW("X"c))
        Assert.Equal("Xbc", Editor.Text)
        Send(Editor, &H100, Keys.Insert)
        Assert.Equal("INSERT", Page.BarStaticItem_Insert.Caption)
        Close(f)
    End Sub

    <Fact>
    Public Sub EachFormatSavesAndReopens()
        Dim f = Shown()
        For Each kind In {DocumentFormat.Doc, DocumentFormat.OpenXml, DocumentFormat.Rtf, DocumentFormat.OpenDocument}
            ' A tab, a double space, leading spaces and é must all survive each format.
            Editor.Text = "Tab" & vbTab & "and  two" & vbLf & "  lines é"
            ' Each name is b plus the format's name, so each format gets its own file.
            SaveAndReopen(folder & "b" & kind.ToString(), kind)
            Assert.Equal("Tab" & vbTab & "and  two" & vbLf & "  lines é", Editor.Text)
        Next
        Close(f)
    End Sub

    <Fact>
    Public Sub TheFileNamesExtensionGivesTheFormat()
        Dim f = Shown(), file = folder & "typed.docx"
        IO.File.Delete(file)
        Editor.Text = "by name"
        ' Save As with a .docx name and no format chosen.
        Accepting("Save As", AddressOf Editor.SaveDocument, file)
        ' The file starts with PK, the zip signature, so the name chose Open XML.
        Assert.Equal("PK", IO.File.ReadAllText(file).Substring(0, 2))
        Editor.CreateNewDocument(True)
        ' Ctrl+O through the protected OnKeyDown opens the Open dialog, which is given the same
        ' name.
        Accepting("Open", Sub() GetType(RichEditControl).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Editor, {New KeyEventArgs(Keys.Control Or Keys.O)}), file)
        Assert.Equal("by name", Editor.Text)
        Close(f)
    End Sub

    <Fact>
    Public Sub ASelectedDocumentIsReplaced()
        Dim f = Shown()
        Editor.Text = String.Join(vbLf, Enumerable.Repeat("word", 3000))
        ' Marked unmodified so that replacing the document asks nothing.
        Editor.Modified = False
        Editor.Focus()
        ' Scrolled to the end with everything selected, the new document must still come out
        ' empty.
        Editor.Select(Editor.TextLength, 0)
        Editor.ScrollToCaret()
        Editor.SelectAll()
        Editor.CreateNewDocument(True)
        Assert.Equal("", Editor.Text)
        Close(f)
    End Sub

    <Fact>
    Public Sub SavingAndClosingTheDocument()
        Dim f = Shown()
        Editor.Text = "unsaved"
        ' With no file name yet, saving shows Save As; cancelling it leaves the text unsaved.
        Assert.Equal({"Save As"}, Answering(Sub() Editor.SaveDocument(), Answer("Save As", DialogResult.Cancel)))
        Assert.True(Editor.Modified)
        ' Yes followed by a cancelled Save As keeps the text.
        Answering(Sub() Page.FileCloseButton_WordProcessor.PerformClick(), Answer("Unsaved Document", DialogResult.Yes), Answer("Save As", DialogResult.Cancel))
        Assert.Equal("unsaved", Editor.Text)
        Dim file = folder & "c.docx"
        ' Gives the document a file, so the next Yes saves with no dialog.
        SaveAndReopen(file, DocumentFormat.OpenXml)
        Editor.Text = "saved"
        ' Only the unsaved question is answered: Yes saves to c.docx and empties the editor, as
        ' the reload shows.
        Answering(Sub() Page.FileCloseButton_WordProcessor.PerformClick(), Answer("Unsaved Document", DialogResult.Yes))
        Assert.Equal("", Editor.Text)
        Editor.LoadDocument(file, DocumentFormat.OpenXml)
        Assert.Equal("saved", Editor.Text)
        Editor.Text = "dropped"
        ' No drops the edit, empties the editor and clears Modified.
        Answering(Sub() Page.FileCloseButton_WordProcessor.PerformClick(), Answer("Unsaved Document", DialogResult.No))
        Assert.Equal("", Editor.Text)
        Assert.False(Editor.Modified)
        Close(f)
    End Sub

    <Fact>
    Public Sub ClosingTheAppAsks()
        Dim f = Shown()
        Editor.Text = "changed"
        ' Cancel, and then Yes with Save As cancelled, both keep the window; only No closes it.
        Answering(Sub() f.Close(), Answer("Unsaved Document", DialogResult.Cancel))
        Assert.False(f.IsDisposed)
        Answering(Sub() f.Close(), Answer("Unsaved Document", DialogResult.Yes), Answer("Save As", DialogResult.Cancel))
        Assert.False(f.IsDisposed)
        Answering(Sub() f.Close(), Answer("Unsaved Document", DialogResult.No))
        Assert.True(f.IsDisposed)
        Editor.Modified = False
    End Sub

    Private Function Restarted() As XtraUserControl_WP
        ' A new page in its own bare window, reading the settings as a fresh start would.
        Dim again As New XtraUserControl_WP()
        Dim host As New Form()
        host.Controls.Add(again)
        host.Show()
        Return again
    End Function

    <Fact>
    Public Sub RibbonAndViewAreRemembered()
        Dim f = Shown()
        Page.RibbonControl1.Minimized = True
        Page.RibbonControl1.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
        Editor.ActiveViewType = RichEditViewType.Draft
        ' Closing is expected to store the ribbon and view settings, and Reload rereads them from
        ' disk.
        Close(f)
        Settings.Reload()
        Dim again = Restarted()
        Assert.True(again.RibbonControl1.Minimized)
        Assert.Equal(RibbonQuickAccessToolbarLocation.Hidden, again.RibbonControl1.ToolbarLocation)
        Assert.Equal(RichEditViewType.Draft, again.RichEditControl1.ActiveViewType)
        ' Put back so that later tests get the normal ribbon and the Print Layout view.
        again.RibbonControl1.Minimized = False
        again.RibbonControl1.ToolbarLocation = RibbonQuickAccessToolbarLocation.Default
        again.RichEditControl1.ActiveViewType = RichEditViewType.PrintLayout
        again.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub SpellingInTheOptionsLanguage()
        ' Set before the page is made, so its spell checker starts in French.
        Settings.DefaultSpellCheckerLanguage = "French"
        Dim again = Restarted(), editor = again.RichEditControl1
        ' The test host starts elsewhere; the dictionaries are in the tests' output.
        Dim from = System.Windows.Forms.Application.StartupPath, [to] = AppDomain.CurrentDomain.BaseDirectory
        For Each d In again.SpellChecker1.Dictionaries.OfType(Of DevExpress.XtraSpellChecker.SpellCheckerOpenOfficeDictionary)
            ' Rewrites each dictionary path from the host's startup folder to the tests' output
            ' folder.
            d.DictionaryPath = d.DictionaryPath.Replace(from, [to])
            d.GrammarPath = d.GrammarPath.Replace(from, [to])
        Next
        ' A correct word, a misspelling and an unknown word.
        editor.Text = "bonjour mondee zqxjv"
        Dim menus = {"bonjour", "mondee", "zqxjv"}.Select(Function(word)
                                                              ' IndexOf + 1 aims one character into the word, so
                                                              ' the click lands on it.
                                                              Dim at = editor.GetPositionFromCharIndex(editor.Text.IndexOf(word) + 1)
                                                              ' Y goes in the high 16 bits and X in the low 16: a
                                                              ' point at (30, 5) gives 5*65536 + 30 = 327710.
                                                              Send(editor, &H204, 2, at.Y * 65536 + at.X)
                                                              Return editor.ContextMenuStrip
                                                          End Function).ToList()
        ' A correct word gets no menu.
        Assert.Null(menus(0))
        Assert.Contains("mondée", menus(1).Items.Cast(Of ToolStripItem).Select(Function(item) item.Text))
        ' Clicking the unknown word's last menu item must add it to the user dictionary, as the
        ' file check below shows.
        menus(2).Items.Cast(Of ToolStripItem).Last().PerformClick()
        ' ?. skips the Nothing menu of the correct word.
        menus.ForEach(Sub(menu) menu?.Close())
        Dim dictionary = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "EssentialOffice.dic")
        Assert.Contains("zqxjv", File.ReadAllLines(dictionary))
        ' The word is taken out again so that the dictionary file is left as it was.
        File.WriteAllLines(dictionary, File.ReadAllLines(dictionary).Where(Function(line) line <> "zqxjv"))
        Settings.DefaultSpellCheckerLanguage = "English"
        editor.FindForm().Close()
    End Sub
End Class
