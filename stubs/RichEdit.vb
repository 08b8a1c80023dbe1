' Stand-in for DevExpress.XtraRichEdit and DevExpress.Drawing.Printing: .docx read from its XML and written
' through NPOI, .odt through System.IO.Compression, .rtf natively, .doc read through OpenMcdf and saved with an RTF body.
Imports System.ComponentModel
Imports System.IO.Compression
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports DevExpress.Drawing.Printing
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Layout
Imports DevExpress.XtraRichEdit.API.Native
Imports OpenMcdf
Imports XWPFDocument = NPOI.XWPF.UserModel.XWPFDocument

Namespace DevExpress.Drawing.Printing
    ''' <summary>
    ''' Only Letter and A4 exist in this stub, with the same numbers as
    ''' System.Drawing.Printing.PaperKind; DevExpress's DXPaperKind lists many more paper sizes.
    ''' </summary>
    Public Enum DXPaperKind
        Letter = 1
        A4 = 9
    End Enum
End Namespace

Namespace DevExpress.XtraRichEdit.Model
    Public Class LangInfo
        ''' <summary>
        ''' The three cultures are ignored in this stub, whereas DevExpress's LangInfo keeps them as
        ''' the Latin, bidirectional and East Asian languages of the text.
        ''' </summary>
        Public Sub New(latin As Globalization.CultureInfo, bidi As Globalization.CultureInfo, eastAsia As Globalization.CultureInfo)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraRichEdit
    ''' <summary>
    ''' Only these four formats exist here; DevExpress's DocumentFormat also covers plain text and
    ''' HTML, among others.
    ''' </summary>
    Public Enum DocumentFormat
        Doc
        OpenXml
        Rtf
        OpenDocument
    End Enum

    Public Enum RichEditViewType
        Simple
        Draft
        PrintLayout
    End Enum

    Public Class BeforeExportEventArgs
        Inherits EventArgs
    End Class

    Public Class DocumentSaveOptions
        Public Property DefaultFormat As DocumentFormat
        Public Property CurrentFileName As String = ""
        Public Property CurrentFormat As DocumentFormat
    End Class

    Public Class SpellCheckerOptions
        Public Property AutoDetectDocumentCulture As Boolean
    End Class

    Public Class RichEditControlOptions
        Public ReadOnly Property DocumentSaveOptions As New DocumentSaveOptions
        Public ReadOnly Property SpellChecker As New SpellCheckerOptions
    End Class

    Public Class PrintLayoutView
        Friend Owner As RichEditControl
        Public ReadOnly Property CurrentPageIndex As Integer
            Get
                Return Owner.LayoutPages().FindIndex(Function(page) page.Rows.Last().Range.Start + page.Rows.Last().Range.Length > Owner.SelectionStart)
            End Get
        End Property
    End Class

    Public Class RichEditViews
        Public ReadOnly Property PrintLayoutView As New PrintLayoutView
    End Class

    Public Class DocumentLayout
        Friend Owner As RichEditControl
        Public Function GetPageCount() As Integer
            Return Owner.LayoutPages().Count
        End Function
        Public Function GetPage(pageIndex As Integer) As LayoutPage
            Return Owner.LayoutPages()(pageIndex)
        End Function
    End Class

    Public Class RichEditControl
        Inherits RichTextBox

        Private Shared ReadOnly Formats As DocumentFormat() = {DocumentFormat.Doc, DocumentFormat.OpenXml, DocumentFormat.Rtf, DocumentFormat.OpenDocument}
        Private Const Filter As String = "Word 97-2003 Document|*.doc|Word Document|*.docx|Rich Text Format|*.rtf|OpenDocument Text|*.odt"
        Private Shared ReadOnly TextNs As XNamespace = "urn:oasis:names:tc:opendocument:xmlns:text:1.0"
        Private Shared ReadOnly WordNs As XNamespace = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
        Private _activeViewType As RichEditViewType = RichEditViewType.PrintLayout
        Private replacing As Boolean
        Private lastText As String = ""
        Private layoutKey As String
        Private lineStarts As List(Of Integer)

        Public Event InitializeDocument As EventHandler
        Public Event DocumentClosing As CancelEventHandler
        Public Event DocumentLoaded As EventHandler
        Public Event BeforeExport As EventHandler(Of BeforeExportEventArgs)
        Public Event OvertypeChanged As EventHandler
        Public Event ActiveViewChanged As EventHandler

        Public ReadOnly Property Options As New RichEditControlOptions
        Public ReadOnly Property Document As Document
        Public ReadOnly Property Views As New RichEditViews
        Public ReadOnly Property DocumentLayout As New DocumentLayout
        Public Property SpellChecker As DevExpress.XtraSpellChecker.SpellChecker
        Public Shadows Property Modified As Boolean

        Public Sub New()
            Document = New Document(Me)
            Views.PrintLayoutView.Owner = Me
            DocumentLayout.Owner = Me
            HideSelection = False
        End Sub

        Public Property ActiveViewType As RichEditViewType
            Get
                Return _activeViewType
            End Get
            Set(value As RichEditViewType)
                If value = _activeViewType Then Return
                _activeViewType = value
                RaiseEvent ActiveViewChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub CreateNewDocument(raiseInitializeDocumentEvent As Boolean)
            If ReplaceDocument(raiseInitializeDocumentEvent, "") Then Options.DocumentSaveOptions.CurrentFileName = ""
        End Sub

        Public Sub LoadDocument(fileName As String, documentFormat As DocumentFormat)
            If Not ReplaceDocument(True, ReadBody(fileName, documentFormat)) Then Return
            Options.DocumentSaveOptions.CurrentFileName = fileName
            Options.DocumentSaveOptions.CurrentFormat = documentFormat
            RaiseEvent DocumentLoaded(Me, EventArgs.Empty)
        End Sub

        Public Sub SaveDocument()
            Dim save = Options.DocumentSaveOptions
            If save.CurrentFileName = "" Then
                Using dialog As New SaveFileDialog With {.Filter = Filter, .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), .FilterIndex = Array.IndexOf(Formats, save.DefaultFormat) + 1}
                    If dialog.ShowDialog() <> DialogResult.OK Then Return
                    save.CurrentFileName = dialog.FileName
                    save.CurrentFormat = FormatOf(dialog)
                End Using
            End If
            RaiseEvent BeforeExport(Me, New BeforeExportEventArgs)
            ' A file that can't be written is reported and the document stays modified.
            Try
                WriteBody(save.CurrentFileName, save.CurrentFormat)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Save Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
            Modified = False
        End Sub

        ''' <summary>The chosen name's extension gives the format; a name without a known one takes the dialog's file type.</summary>
        Private Shared Function FormatOf(dialog As FileDialog) As DocumentFormat
            Dim index = Array.IndexOf({".doc", ".docx", ".rtf", ".odt"}, Path.GetExtension(dialog.FileName).ToLower())
            Return Formats(If(index < 0, dialog.FilterIndex - 1, index))
        End Function

        Private Function ReplaceDocument(raiseInitializeDocumentEvent As Boolean, body As String) As Boolean
            Dim closing As New CancelEventArgs
            RaiseEvent DocumentClosing(Me, closing)
            If closing.Cancel Then Return False
            replacing = True
            ' Mono's Clear fails while text is selected.
            [Select](0, 0)
            Clear()
            If raiseInitializeDocumentEvent Then RaiseEvent InitializeDocument(Me, EventArgs.Empty)
            If body.StartsWith("{\rtf") Then
                Rtf = body
                If Text.EndsWith(vbLf) Then
                    [Select](TextLength - 1, 1)
                    SelectedText = ""
                End If
            Else
                Text = body
            End If
            [Select](0, 0)
            ClearUndo()
            replacing = False
            lastText = Text
            Modified = False
            OnTextChanged(EventArgs.Empty)
            OnSelectionChanged(EventArgs.Empty)
            Return True
        End Function

        ' Set by a change of the text, not of its font.
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If replacing Then Return
            If Text <> lastText Then Modified = True
            lastText = Text
            MyBase.OnTextChanged(e)
        End Sub

        ' Ctrl+Alt+P, N and S switch to the print layout, draft and simple views.
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            Select Case e.KeyData
                Case Keys.Control Or Keys.O
                    Using dialog As New OpenFileDialog With {.Filter = Filter}
                        If dialog.ShowDialog() = DialogResult.OK Then LoadDocument(dialog.FileName, FormatOf(dialog))
                    End Using
                Case Keys.Control Or Keys.S
                    SaveDocument()
                Case Keys.Control Or Keys.N
                    CreateNewDocument(True)
                Case Keys.Insert
                    Overtype = Not Overtype
                    RaiseEvent OvertypeChanged(Me, EventArgs.Empty)
                Case Keys.Control Or Keys.Alt Or Keys.P, Keys.Control Or Keys.Alt Or Keys.N, Keys.Control Or Keys.Alt Or Keys.S
                    ActiveViewType = "SNP".IndexOf(ChrW(e.KeyCode))
                Case Else
                    MyBase.OnKeyDown(e)
                    Return
            End Select
            e.SuppressKeyPress = True
        End Sub

        Private Property Overtype As Boolean

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Overtype AndAlso SelectionLength = 0 AndAlso Not Char.IsControl(e.KeyChar) AndAlso SelectionStart < TextLength AndAlso Text(SelectionStart) <> vbLf Then SelectionLength = 1
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Right AndAlso SpellChecker?.SpellCheckMode = DevExpress.XtraSpellChecker.SpellCheckMode.AsYouType Then ContextMenuStrip = SpellChecker.Suggestions(Me, e.Location)
            MyBase.OnMouseDown(e)
        End Sub

        Friend Sub ApplyDefaults()
            Dim properties = Document.DefaultCharacterProperties
            replacing = True
            Font = New Font(properties.FontName, properties.FontSize)
            ForeColor = properties.ForeColor
            replacing = False
        End Sub

        ' Rows are the lines as the editor shows them; a page holds as many as fit its height less one-inch margins.
        Friend Function LayoutPages() As List(Of LayoutPage)
            ' Pages are estimated from the editor's own lines and the font's height on a fixed
            ' paper size, with no paragraph spacing, page breaks, tables or images; DevExpress
            ' lays out the formatted document itself, so page counts and the current page index
            ' can differ from it.
            Dim paper = If(Document.Sections(0).Page.PaperKind = DXPaperKind.A4, New SizeF(595, 842), New SizeF(612, 792)) - New SizeF(144, 144)
            Dim key = Text & Font.ToString() & ClientSize.Width
            If key <> layoutKey Then
                lineStarts = Enumerable.Range(0, GetLineFromCharIndex(TextLength) + 1).Select(AddressOf GetFirstCharIndexFromLine).Concat({TextLength + 1}).ToList()
                layoutKey = key
            End If
            ' At the end of a wrapped line the caret's index is the next line's start; its own line takes it in.
            Dim caret = CaretLine()
            Dim rows = Enumerable.Range(0, lineStarts.Count - 1).Select(Function(line) New LayoutRow(lineStarts(line), lineStarts(line + 1) - lineStarts(line) + If(line = caret AndAlso lineStarts(line + 1) = SelectionStart, 1, 0))).ToList()
            Dim rowsPerPage = Math.Max(1, CInt(Math.Floor(paper.Height / Font.GetHeight(72))))
            Dim pages As New List(Of LayoutPage)
            For first = 0 To rows.Count - 1 Step rowsPerPage
                pages.Add(New LayoutPage(rows.GetRange(first, Math.Min(rowsPerPage, rows.Count - first))))
            Next
            Return pages
        End Function

        ' Mono's editor keeps the caret's line apart from its index; elsewhere the index gives it.
        Private Function CaretLine() As Integer
            Const Flags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim editor = GetType(TextBoxBase).GetField("document", Flags)?.GetValue(Me)
            If editor Is Nothing Then Return GetLineFromCharIndex(SelectionStart)
            Dim line = editor.GetType().GetProperty("CaretLine", Flags).GetValue(editor)
            Return CInt(line.GetType().GetProperty("LineNo", Flags).GetValue(line)) - 1
        End Function

        Private Shared Function ReadBody(fileName As String, format As DocumentFormat) As String
            ' Only paragraph text is read from .docx and .odt here, so formatting, images and
            ' table structure are lost; DevExpress loads these with the document.
            Select Case format
                Case DocumentFormat.OpenXml
                    Using zip = ZipFile.OpenRead(fileName)
                        Dim document = XDocument.Load(zip.GetEntry("word/document.xml").Open(), LoadOptions.PreserveWhitespace)
                        Return String.Join(vbLf, document.Descendants(WordNs + "p").Select(Function(paragraph) String.Concat(paragraph.Nodes().Select(AddressOf DocxText))))
                    End Using
                Case DocumentFormat.OpenDocument
                    Using zip = ZipFile.OpenRead(fileName)
                        Dim content = XDocument.Load(zip.GetEntry("content.xml").Open(), LoadOptions.PreserveWhitespace)
                        Return String.Join(vbLf, content.Descendants().Where(Function(e) e.Name = TextNs + "p" OrElse e.Name = TextNs + "h").Select(AddressOf OdfText))
                    End Using
                Case DocumentFormat.Doc
                    ' A .doc is read as unformatted main text from its piece table, unless its
                    ' content is RTF; DevExpress also reads the formatting of a Word 97-2003 file.
                    If Not File.ReadAllText(fileName).StartsWith("{\rtf") Then Return WordDocumentText(fileName)
            End Select
            Return File.ReadAllText(fileName)
        End Function

        Private Sub WriteBody(fileName As String, format As DocumentFormat)
            ' Case Else covers Doc as well as Rtf, so a .doc is written as RTF, unlike DevExpress,
            ' which writes the Word 97-2003 binary format; .docx and .odt are written as one
            ' unformatted paragraph per line.
            Select Case format
                Case DocumentFormat.OpenXml
                    Dim docx As New XWPFDocument()
                    For Each line In Text.Split(ChrW(10))
                        Dim run = docx.CreateParagraph().CreateRun()
                        run.SetText(line)
                    Next
                    Using stream = File.Create(fileName)
                        docx.Write(stream)
                    End Using
                Case DocumentFormat.OpenDocument
                    Dim office As XNamespace = "urn:oasis:names:tc:opendocument:xmlns:office:1.0"
                    Dim content As New XElement(office + "document-content", New XAttribute(XNamespace.Xmlns + "office", office), New XAttribute(XNamespace.Xmlns + "text", TextNs), New XAttribute(office + "version", "1.2"),
                        New XElement(office + "body", New XElement(office + "text", Text.Split(ChrW(10)).Select(AddressOf OdfParagraph))))
                    File.Delete(fileName)
                    Using zip = ZipFile.Open(fileName, ZipArchiveMode.Create)
                        WriteEntry(zip, "mimetype", "application/vnd.oasis.opendocument.text")
                        WriteEntry(zip, "META-INF/manifest.xml", "<manifest:manifest xmlns:manifest=""urn:oasis:names:tc:opendocument:xmlns:manifest:1.0"" manifest:version=""1.2""><manifest:file-entry manifest:full-path=""/"" manifest:media-type=""application/vnd.oasis.opendocument.text""/><manifest:file-entry manifest:full-path=""content.xml"" manifest:media-type=""text/xml""/></manifest:manifest>")
                        WriteEntry(zip, "content.xml", content.ToString(SaveOptions.DisableFormatting))
                    End Using
                Case Else
                    File.WriteAllText(fileName, Rtf)
            End Select
        End Sub

        Private Shared Sub WriteEntry(zip As ZipArchive, name As String, content As String)
            Using writer As New StreamWriter(zip.CreateEntry(name, If(name = "mimetype", CompressionLevel.NoCompression, CompressionLevel.Optimal)).Open())
                writer.Write(content)
            End Using
        End Sub

        Private Shared Function OdfText(node As XNode) As String
            Dim element = TryCast(node, XElement)
            If element Is Nothing Then Return Regex.Replace(CType(node, XText).Value, "[ \t\r\n]+", " ")
            Select Case element.Name.LocalName
                Case "s" : Return Space(If(CType(element.Attribute(TextNs + "c"), Integer?), 1))
                Case "tab" : Return vbTab
                Case "line-break" : Return vbLf
                Case "note", "annotation" : Return ""
            End Select
            Return String.Concat(element.Nodes().Select(AddressOf OdfText))
        End Function

        ' A paragraph's properties and the paragraphs nested in it (text boxes) add nothing to its own line.
        Private Shared Function DocxText(node As XNode) As String
            Dim element = TryCast(node, XElement)
            If element Is Nothing Then Return ""
            Select Case element.Name
                Case WordNs + "t" : Return element.Value
                Case WordNs + "tab" : Return vbTab
                Case WordNs + "br", WordNs + "cr" : Return vbLf
                Case WordNs + "pPr", WordNs + "rPr", WordNs + "p" : Return ""
            End Select
            Return String.Concat(element.Nodes().Select(AddressOf DocxText))
        End Function

        ' Runs of spaces and a leading space go in text:s, which ODF does not collapse.
        Private Shared Function OdfParagraph(line As String) As XElement
            Dim paragraph As New XElement(TextNs + "p"), position = 0
            For Each part In Regex.Split(line, "( {2,}|^ |\t)")
                If part = vbTab Then
                    paragraph.Add(New XElement(TextNs + "tab"))
                ElseIf part <> "" AndAlso part.Trim() = "" Then
                    If position > 0 Then paragraph.Add(" ")
                    paragraph.Add(New XElement(TextNs + "s", New XAttribute(TextNs + "c", part.Length - If(position > 0, 1, 0))))
                Else
                    paragraph.Add(part)
                End If
                position += part.Length
            Next
            Return paragraph
        End Function

        ' The main text of a Word 97-2003 file: the pieces of the table stream's piece table.
        Private Shared Function WordDocumentText(fileName As String) As String
            Using root = RootStorage.OpenRead(fileName)
                Dim word = ReadStream(root.OpenStream("WordDocument"))
                Dim table = ReadStream(root.OpenStream(If((BitConverter.ToUInt16(word, 10) And &H200) <> 0, "1Table", "0Table")))
                Dim position = 34 + BitConverter.ToUInt16(word, 32) * 2
                Dim textLength = BitConverter.ToInt32(word, position + 14)
                position += 4 + BitConverter.ToUInt16(word, position) * 4
                Dim clx = BitConverter.ToInt32(word, position + 264)
                While table(clx) = 1
                    clx += 3 + BitConverter.ToInt16(table, clx + 1)
                End While
                Dim count = (BitConverter.ToInt32(table, clx + 1) - 4) \ 12
                Dim text As New StringBuilder
                For piece = 0 To count - 1
                    Dim length = BitConverter.ToInt32(table, clx + 9 + piece * 4) - BitConverter.ToInt32(table, clx + 5 + piece * 4)
                    Dim fc = BitConverter.ToInt32(table, clx + 7 + (count + 1) * 4 + piece * 8)
                    If (fc And &H40000000) <> 0 Then
                        text.Append(Encoding.GetEncoding(1252).GetString(word, (fc And &H3FFFFFFF) \ 2, length))
                    Else
                        text.Append(Encoding.Unicode.GetString(word, fc, length * 2))
                    End If
                Next
                Dim body = text.ToString(0, Math.Min(textLength, text.Length)).Replace(vbCr, vbLf).Replace(vbVerticalTab, vbLf).Replace(ChrW(7), vbTab)
                Return Regex.Replace(body, "\u0013[^\u0013\u0014\u0015]*\u0014?|[\u0000-\u0008\u000C\u000E-\u001F]", "").TrimEnd(ChrW(10))
            End Using
        End Function

        Private Shared Function ReadStream(stream As Stream) As Byte()
            Using stream
                Dim memory As New MemoryStream
                stream.CopyTo(memory)
                Return memory.ToArray()
            End Using
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraRichEdit.API.Native
    Public Enum CompatibilityMode
        Word2013 = 15
    End Enum

    Public Class CompatibilitySettings
        Public Property CompatibilityMode As CompatibilityMode
    End Class

    Public Class SectionPage
        Public Property PaperKind As DXPaperKind = DXPaperKind.Letter
    End Class

    Public Class Section
        Public ReadOnly Property Page As New SectionPage
    End Class

    Public Class DocumentPosition
        Private ReadOnly position As Integer
        Friend Sub New(position As Integer)
            Me.position = position
        End Sub
        Public Function ToInt() As Integer
            Return position
        End Function
    End Class

    Public Class DocumentRange
    End Class

    Public Class CharacterProperties
        Private ReadOnly owner As RichEditControl
        Private _fontName As String = "Calibri"
        Private _fontSize As Single = 11
        Private _foreColor As Color = Color.Black
        Public Property Language As DevExpress.XtraRichEdit.Model.LangInfo

        Friend Sub New(owner As RichEditControl)
            Me.owner = owner
        End Sub

        Public Property FontName As String
            Get
                Return _fontName
            End Get
            Set(value As String)
                _fontName = value
                owner?.ApplyDefaults()
            End Set
        End Property

        Public Property FontSize As Single
            Get
                Return _fontSize
            End Get
            Set(value As Single)
                _fontSize = value
                owner?.ApplyDefaults()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                owner?.ApplyDefaults()
            End Set
        End Property
    End Class

    Public Class Document
        Friend ReadOnly owner As RichEditControl
        Public ReadOnly Property Sections As New List(Of Section) From {New Section}
        Public ReadOnly Property DefaultCharacterProperties As CharacterProperties
        Public ReadOnly Property CompatibilitySettings As New CompatibilitySettings
        Public ReadOnly Property Range As New DocumentRange

        Friend Sub New(owner As RichEditControl)
            Me.owner = owner
            DefaultCharacterProperties = New CharacterProperties(owner)
        End Sub

        Public ReadOnly Property CaretPosition As DocumentPosition
            Get
                Return New DocumentPosition(owner.SelectionStart)
            End Get
        End Property

        ''' <summary>
        ''' showPageBackground is ignored here, and the color is applied to the whole control; in
        ''' DevExpress the flag decides whether the page background is shown.
        ''' </summary>
        Public Sub SetPageBackground(color As Color, showPageBackground As Boolean)
            owner.BackColor = color
        End Sub

        ''' <summary>
        ''' The returned properties are tied to no control and EndUpdateCharacters does nothing, so
        ''' values set on them change nothing; DevExpress applies such values to the range.
        ''' </summary>
        Public Function BeginUpdateCharacters(range As DocumentRange) As CharacterProperties
            Return New CharacterProperties(Nothing)
        End Function

        Public Sub EndUpdateCharacters(properties As CharacterProperties)
        End Sub
    End Class

    Public MustInherit Class DocumentElementBase
        Public MustOverride Sub Accept(visitor As DocumentVisitorBase)
    End Class

    Public Class DocumentText
        Inherits DocumentElementBase
        Public ReadOnly Property Text As String
        Friend Sub New(text As String)
            Me.Text = text
        End Sub
        Public Overrides Sub Accept(visitor As DocumentVisitorBase)
            visitor.Visit(Me)
        End Sub
    End Class

    Public Class DocumentParagraphEnd
        Inherits DocumentElementBase
        Public Overrides Sub Accept(visitor As DocumentVisitorBase)
            visitor.Visit(Me)
        End Sub
    End Class

    Public MustInherit Class DocumentVisitorBase
        Public Overridable Sub Visit(text As DocumentText)
        End Sub
        Public Overridable Sub Visit(paragraphEnd As DocumentParagraphEnd)
        End Sub
    End Class

    ' One text run a paragraph, then its end.
    Public Class DocumentIterator
        Private ReadOnly elements As New List(Of DocumentElementBase)
        Private index As Integer = -1

        ''' <summary>
        ''' visitSubDocuments is ignored here, so only the main text is walked, without formatting
        ''' runs, fields or tables; in DevExpress a True value also walks sub-documents such as
        ''' headers and footers.
        ''' </summary>
        Public Sub New(document As Document, visitSubDocuments As Boolean)
            For Each paragraph In document.owner.Text.Split(ChrW(10))
                If paragraph <> "" Then elements.Add(New DocumentText(paragraph))
                elements.Add(New DocumentParagraphEnd)
            Next
        End Sub

        Public ReadOnly Property Current As DocumentElementBase
            Get
                Return elements(index)
            End Get
        End Property

        Public Function MoveNext() As Boolean
            index += 1
            Return index < elements.Count
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraRichEdit.API.Layout
    Public Class FixedRange
        Public ReadOnly Property Start As Integer
        Public ReadOnly Property Length As Integer
        Friend Sub New(start As Integer, length As Integer)
            Me.Start = start
            Me.Length = length
        End Sub
    End Class

    Public MustInherit Class LayoutElement
    End Class

    ' A laid-out line; on a paragraph's last row the range takes in the paragraph mark.
    Public Class LayoutRow
        Inherits LayoutElement
        Public ReadOnly Property Range As FixedRange
        Friend Sub New(start As Integer, length As Integer)
            Range = New FixedRange(start, length)
        End Sub
    End Class

    Public Class LayoutPage
        Inherits LayoutElement
        Public ReadOnly Property Rows As List(Of LayoutRow)
        Friend Sub New(rows As List(Of LayoutRow))
            Me.Rows = rows
        End Sub
    End Class

    Public MustInherit Class LayoutVisitor
        Public Sub Visit(element As LayoutElement)
            ' A page's rows are visited directly here, whereas DevExpress's layout visitor passes
            ' through the layout levels between a page and its rows.
            If TypeOf element Is LayoutPage Then VisitPage(element) Else VisitRow(element)
        End Sub
        Protected Overridable Sub VisitPage(page As LayoutPage)
            page.Rows.ForEach(AddressOf Visit)
        End Sub
        Protected Overridable Sub VisitRow(row As LayoutRow)
        End Sub
    End Class
End Namespace
