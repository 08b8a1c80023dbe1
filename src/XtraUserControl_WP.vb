' Hosts a word-processor panel made of a rich-edit control, a ribbon and a spell checker, reached
' through one lazily created shared instance. On load it applies the save format, A4 paper,
' default font, colours, ribbon state and active view from My.Settings. It also registers four
' language dictionaries plus a per-user custom dictionary and stamps the chosen spell-check
' language across the document. Status-bar captions for caps lock, num lock, insert/overtype,
' page, words, line and column are refreshed from a timer and from the editor's document,
' selection and text events. Ribbon and view changes write back to the same settings the load
' handler reads, so the next load restores them.
Imports System.IO
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraSpellChecker
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.API.Layout
Imports DevExpress.XtraRichEdit.Layout

Partial Public Class XtraUserControl_WP
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Ribbon command items that align table-cell content with the text rotated 270 degrees, one
    ''' item per combination of vertical and horizontal position.
    ''' </summary>
    Friend WithEvents ToggleTableCellsTopCenterRotate270AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopCenterRotate270AlignmentItem
    Friend WithEvents ToggleTableCellsTopLeftRotate270AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopLeftRotate270AlignmentItem
    Friend WithEvents ToggleTableCellsMiddleRightRotate270AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleRightRotate270AlignmentItem
    Friend WithEvents ToggleTableCellsMiddleCenterRotate270AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleCenterRotate270AlignmentItem
    Friend WithEvents ToggleTableCellsMiddleLeftRotate270AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleLeftRotate270AlignmentItem
    Friend WithEvents ToggleTableCellsBottomRightRotate270AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomRightRotate270AlignmentItem
    Friend WithEvents ToggleTableCellsBottomCenterRotate270AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomCenterRotate270AlignmentItem
    Friend WithEvents ToggleTableCellsBottomLeftRotate270AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomLeftRotate270AlignmentItem
    ''' <summary>
    ''' Ribbon command items that set the text direction of the selected table cells.
    ''' </summary>
    Friend WithEvents ChangeTableCellsHorizontalTextDirectionItem1 As DevExpress.XtraRichEdit.UI.ChangeTableCellsHorizontalTextDirectionItem
    Friend WithEvents ChangeTableCellsVerticalTextDirectionItem1 As DevExpress.XtraRichEdit.UI.ChangeTableCellsVerticalTextDirectionItem
    Friend WithEvents ChangeTableCellsRotateAll90TextDirectionItem1 As DevExpress.XtraRichEdit.UI.ChangeTableCellsRotateAll90TextDirectionItem
    Friend WithEvents ChangeTableCellsRotateAll270TextDirectionItem1 As DevExpress.XtraRichEdit.UI.ChangeTableCellsRotateAll270TextDirectionItem
    Friend WithEvents ChangeTableCellsRotateAsian270TextDirectionItem1 As DevExpress.XtraRichEdit.UI.ChangeTableCellsRotateAsian270TextDirectionItem
    Friend WithEvents RepositoryItemRibbonSearchEdit1 As DevExpress.XtraBars.Ribbon.Internal.RepositoryItemRibbonSearchEdit

#Region "INSTANCING"
    ''' <summary>
    ''' Stays Nothing until Instance is first read.
    ''' </summary>
    Private Shared _instance As XtraUserControl_WP
    ''' <summary>
    ''' The first read creates the control, and every later read returns that same object. All
    ''' callers therefore share one editor, its document and its undo history.
    ''' </summary>
    Public Shared ReadOnly Property Instance As XtraUserControl_WP
        Get
            If _instance Is Nothing Then
                _instance = New XtraUserControl_WP()
            End If
            Return _instance
        End Get
    End Property
#End Region

#Region "LOADS"
    ''' <summary>
    ''' Each risky group of settings has its own Try block, so an exception in the colours, ribbon
    ''' state or view does not stop the later steps.
    ''' </summary>
    Private Sub XtraUserControl_WP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Set default file format to .doc
        RichEditControl1.Options.DocumentSaveOptions.DefaultFormat = DocumentFormat.Doc

        'Sets page size to A4
        RichEditControl1.Document.Sections(0).Page.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4

        'Clears undo history
        RichEditControl1.ClearUndo()

        'Sets default font and font size
        RichEditControl1.Document.DefaultCharacterProperties.FontName = My.Settings.DefaultFont
        ' Undo history is cleared again after the font defaults, so both the page-size step and
        ' the font step are followed by an empty history.
        RichEditControl1.Document.DefaultCharacterProperties.FontSize = My.Settings.DefaultFontSize

        'Clears undo history
        RichEditControl1.ClearUndo()

        'Tries to set custom page/font colours
        Try
            ' An exception from either assignment lands in the same Catch, which resets both
            ' values. The page is then white with black text, never a saved page colour left with
            ' the default text colour.
            RichEditControl1.Document.SetPageBackground(My.Settings.WPPageColour, True)
            RichEditControl1.Document.DefaultCharacterProperties.ForeColor = My.Settings.WPFontColour
        Catch ex As Exception
            RichEditControl1.Document.SetPageBackground(Color.White, True)
            RichEditControl1.Document.DefaultCharacterProperties.ForeColor = Color.Black
        End Try

        'Tries the load previous ribbon settings
        Try
            ' Only the Hidden and Default locations are restored. If this assignment throws, the
            ' minimised state below is skipped as well.
            If My.Settings.WPHideQAT = True Then
                RibbonControl1.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
            Else
                RibbonControl1.ToolbarLocation = RibbonQuickAccessToolbarLocation.Default
            End If
            RibbonControl1.Minimized = My.Settings.WPRibbonMinimized
        Catch ex As Exception
            'Ignore
        End Try

        'Tries to restore saved active view
        Try
            ' WPActiveView is written by ActiveViewChanged. If the stored value cannot be
            ' assigned, the control keeps whatever view it already had.
            RichEditControl1.ActiveViewType = My.Settings.WPActiveView
        Catch ex As Exception
            'Ignore
        End Try

        'SPELL CHECKING
        'Get Startup Path
        Dim strStartupPath As String = Application.StartupPath

        'Create dictionaries
        'British English
        Dim englishDictionary As New SpellCheckerOpenOfficeDictionary()
        ' Each dictionary pairs a word list (.dic) with its affix rules (.aff) from a Dictionaries
        ' folder beside the executable. The path is joined with a literal backslash, so a startup
        ' path of C:\App gives C:\App\Dictionaries\en_GB.dic.
        englishDictionary.DictionaryPath = strStartupPath & "\Dictionaries\en_GB.dic"
        englishDictionary.GrammarPath = strStartupPath & "\Dictionaries\en_GB.aff"
        englishDictionary.Culture = New System.Globalization.CultureInfo("en-GB")
        ' Dictionaries are added in a fixed order, and each carries its own culture. The spell
        ' checker's Culture, set below, decides which one applies.
        SpellChecker1.Dictionaries.Add(englishDictionary)

        'Spanish
        Dim spanishDictionary As New SpellCheckerOpenOfficeDictionary()
        spanishDictionary.DictionaryPath = strStartupPath & "\Dictionaries\es_ES.dic"
        spanishDictionary.GrammarPath = strStartupPath & "\Dictionaries\es_ES.aff"
        spanishDictionary.Culture = New System.Globalization.CultureInfo("es-ES")
        SpellChecker1.Dictionaries.Add(spanishDictionary)

        'French
        Dim frenchDictionary As New SpellCheckerOpenOfficeDictionary()
        frenchDictionary.DictionaryPath = strStartupPath & "\Dictionaries\fr-moderne.dic"
        frenchDictionary.GrammarPath = strStartupPath & "\Dictionaries\fr-moderne.aff"
        frenchDictionary.Culture = New System.Globalization.CultureInfo("fr-FR")
        SpellChecker1.Dictionaries.Add(frenchDictionary)

        'German
        Dim germanDictionary As New SpellCheckerOpenOfficeDictionary()
        germanDictionary.DictionaryPath = strStartupPath & "\Dictionaries\de_DE_frami.dic"
        germanDictionary.GrammarPath = strStartupPath & "\Dictionaries\de_DE_frami.aff"
        germanDictionary.Culture = New System.Globalization.CultureInfo("de-DE")
        SpellChecker1.Dictionaries.Add(germanDictionary)

        'Sets primary spell cheking language based on user settings
        RichEditControl1.Options.SpellChecker.AutoDetectDocumentCulture = False
        ' Auto-detection is switched off just above, so the language set here on the text is what
        ' the checker relies on. A setting other than these four names leaves both the checker
        ' culture and the text language untouched.
        Select Case My.Settings.DefaultSpellCheckerLanguage
            Case "English"
                SpellChecker1.Culture = New System.Globalization.CultureInfo("en-GB")

                ' The range is the whole document as it stands at load. Text in documents created
                ' or opened later is not restamped here.
                Dim range As DocumentRange = RichEditControl1.Document.Range
                ' BeginUpdateCharacters and EndUpdateCharacters must be paired on the same
                ' properties object for the language change to be committed. The same culture is
                ' passed for all three LangInfo arguments.
                Dim characters As CharacterProperties = RichEditControl1.Document.BeginUpdateCharacters(range)
                characters.Language = New Model.LangInfo(New System.Globalization.CultureInfo("en-GB"), New System.Globalization.CultureInfo("en-GB"), New System.Globalization.CultureInfo("en-GB"))
                RichEditControl1.Document.EndUpdateCharacters(characters)
            Case "French"
                SpellChecker1.Culture = New System.Globalization.CultureInfo("fr-FR")

                Dim range As DocumentRange = RichEditControl1.Document.Range
                Dim characters As CharacterProperties = RichEditControl1.Document.BeginUpdateCharacters(range)
                characters.Language = New Model.LangInfo(New System.Globalization.CultureInfo("fr-FR"), New System.Globalization.CultureInfo("fr-FR"), New System.Globalization.CultureInfo("fr-FR"))
                RichEditControl1.Document.EndUpdateCharacters(characters)
            Case "German"
                SpellChecker1.Culture = New System.Globalization.CultureInfo("de-DE")

                Dim range As DocumentRange = RichEditControl1.Document.Range
                Dim characters As CharacterProperties = RichEditControl1.Document.BeginUpdateCharacters(range)
                characters.Language = New Model.LangInfo(New System.Globalization.CultureInfo("de-DE"), New System.Globalization.CultureInfo("de-DE"), New System.Globalization.CultureInfo("de-DE"))
                RichEditControl1.Document.EndUpdateCharacters(characters)
            Case "Spanish"
                SpellChecker1.Culture = New System.Globalization.CultureInfo("es-ES")

                Dim range As DocumentRange = RichEditControl1.Document.Range
                Dim characters As CharacterProperties = RichEditControl1.Document.BeginUpdateCharacters(range)
                characters.Language = New Model.LangInfo(New System.Globalization.CultureInfo("es-ES"), New System.Globalization.CultureInfo("es-ES"), New System.Globalization.CultureInfo("es-ES"))
                RichEditControl1.Document.EndUpdateCharacters(characters)
        End Select

        'Custom dictionary
        'Create file if doesnt exist (prevents crash)
        If Not File.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\EssentialOffice.dic") Then
            ' File.Create returns an open stream, and closing it at once releases the handle
            ' before the spell checker is given the path.
            File.Create(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\EssentialOffice.dic").Close()
        End If
        Dim dictionary As New SpellCheckerCustomDictionary()
        ' Unlike the language dictionaries, this file lives in the user's Documents folder rather
        ' than beside the executable.
        dictionary.DictionaryPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\EssentialOffice.dic"
        dictionary.Culture = Globalization.CultureInfo.InvariantCulture
        SpellChecker1.Dictionaries.Add(dictionary)

        ' Checking runs continuously as the user types rather than only when started on demand.
        SpellChecker1.SpellCheckMode = DevExpress.XtraSpellChecker.SpellCheckMode.AsYouType

        'RIBBON
        RibbonControl1.OptionsTouch.ShowTouchUISelectorInQAT = True
        'Ribbon backstage
        RibbonControl1.ShowApplicationButton = DefaultBoolean.False
        RibbonControl1.ShowToolbarCustomizeItem = False
        ' The ribbon style is cast from a plain integer rather than named by an enum member.
        RibbonControl1.RibbonStyle = CType(9, DevExpress.XtraBars.Ribbon.RibbonControlStyle)
        RibbonControl1.OptionsExpandCollapseMenu.ShowQuickAccessToolbarItem = DefaultBoolean.True
    End Sub
#End Region

#Region "REFRESH CONTROLS"

    'SWITCH CAPS LOCK/NUM LOCK TEXT
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        'Display caps lock on ribbon
        If My.Computer.Keyboard.CapsLock Then
            ' Key state is polled on each tick, since no keyboard event is handled here, so a
            ' caption can lag a key press by up to one timer interval. An empty caption keeps the
            ' status item in place with no text.
            BarStaticItem_CapsLock.Caption = "CAPS LOCK"
        Else
            BarStaticItem_CapsLock.Caption = ""
        End If

        'Display num lock on ribbon
        If My.Computer.Keyboard.NumLock Then
            BarStaticItem_NumLock.Caption = "NUM LOCK"
        Else
            BarStaticItem_NumLock.Caption = ""
        End If
    End Sub

    'SWITCH INSERT/OVERTYPE TEXT
    Private Sub RichEditControl1_OvertypeChanged(sender As Object, e As EventArgs) Handles RichEditControl1.OvertypeChanged
        'Switch insert/overtype band text
        If BarStaticItem_Insert.Caption = "INSERT" Then
            ' The caption is the only record of the mode, and it flips on each change. If it ever
            ' holds neither word, neither branch runs and it stays as it is.
            BarStaticItem_Insert.Caption = "OVERTYPE"
        ElseIf BarStaticItem_Insert.Caption = "OVERTYPE" Then
            BarStaticItem_Insert.Caption = "INSERT"
        End If
    End Sub
#End Region

#Region "DOCUMENT LOAD/SAVE/PRINT"
    'Ensures new/reopened word documents set to A4
    Private Sub RichEditControl1_InitializeDocument(sender As Object, e As EventArgs) Handles RichEditControl1.InitializeDocument
        'Sets page size to A4
        RichEditControl1.Document.Sections(0).Page.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4

        'Sets default font and font size
        RichEditControl1.Document.DefaultCharacterProperties.FontName = My.Settings.DefaultFont
        ' Runs for each new or loaded document, so A4 and the default font apply there too.
        ' Colours, dictionaries and the spell-check language are set only in the load handler.
        RichEditControl1.Document.DefaultCharacterProperties.FontSize = My.Settings.DefaultFontSize
    End Sub

    'Normal document saving
    Private Sub RichEditControl1_DocumentClosing(sender As Object, e As CancelEventArgs) Handles RichEditControl1.DocumentClosing
        'Ignore if no changes have been made
        If Not RichEditControl1.Modified Then
            ' An unmodified document closes without a prompt. Yes saves and No discards. There is
            ' no Cancel choice; only a save that is cancelled or fails keeps the document open.
            Return
        End If

        'Changes have been made
        If XtraMessageBox.Show("Do you want to save changes?", "Unsaved Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            'Ignore changes
            Return
        Else
            'Save changes
            RichEditControl1.SaveDocument()
            ' Modified is read after saving as the success signal. A completed save clears it and
            ' the close goes ahead, while a cancelled or failed save leaves it True and blocks the
            ' close.
            e.Cancel = RichEditControl1.Modified
        End If
    End Sub

    'Handle closing using ribbon close button
    Private Sub FileCloseButton_WordProcessor_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles FileCloseButton_WordProcessor.ItemClick
        'Start new blank document
        RichEditControl1.CreateNewDocument(True)
    End Sub
#End Region

#Region "PAGE COUNT/WORDCOUNT/LINE/COLUMN"

    'RUN ON RICH TEXT TO FIND OUT WORD COUNT
    Private Function GetWordCount(ByVal richEdit As RichEditControl) As Integer
        ' The walk visits the document's elements in order and each one calls back into the
        ' visitor. The count is read only after MoveNext returns False. The cost grows with
        ' document length, and this runs on every text change.
        Dim iterator As DocumentIterator = New DocumentIterator(richEdit.Document, True)
        Dim visitor As StatisticsVisitor = New StatisticsVisitor()

        While iterator.MoveNext()
            iterator.Current.Accept(visitor)
        End While

        Return visitor.WordCount
    End Function

    'RUN ON RICH TEXT TO FIND OUT PAGE COUNT
    Private Function GetPageCount(ByVal richEdit As RichEditControl) As Integer
        ' The count comes from the formatted layout, not from the document model.
        Return richEdit.DocumentLayout.GetPageCount()
    End Function

    'SET PAGE/WORDCOUNT ON LOAD
    Private Sub RichEditControl1_DocumentLoaded(sender As Object, e As EventArgs) Handles RichEditControl1.DocumentLoaded
        'Populate page/word count
        Dim re As RichEditControl = TryCast(sender, RichEditControl)
        ' On load the current page is always shown as 1, so a three-page document reads "Page:
        ' 1/3". String.Format receives a string that is already joined and has no placeholders, so
        ' it comes back unchanged.
        BarStaticItem_PageCount.Caption = String.Format("Page: 1/" & GetPageCount(re))
        BarStaticItem_WordCount.Caption = String.Format("Words: " & GetWordCount(re))
    End Sub

    'SET PAGE/LINE/COLUMN COUNT ON SELECTION CHANGED
    Private Sub RichEditControl1_SelectionChanged(sender As Object, e As EventArgs) Handles RichEditControl1.SelectionChanged
        'Populate page/line/column
        Dim re As RichEditControl = TryCast(sender, RichEditControl)
        ' CurrentPageIndex is zero-based, hence the +1: index 2 in a five-page layout shows "Page:
        ' 3/5". It is read from RichEditControl1 directly, while the page count comes from the
        ' sender.
        Dim current As Integer = RichEditControl1.Views.PrintLayoutView.CurrentPageIndex
        BarStaticItem_PageCount.Caption = String.Format("Page: " & current + 1 & "/" & GetPageCount(re))
        ' One visitor is passed each page in turn, and the loop stops at the first page where it
        ' sets IsFound, so later pages are not visited.
        Dim visitor As New CustomLayoutVisitor(re.Document)
        For i As Integer = 0 To re.DocumentLayout.GetPageCount() - 1
            Dim page As LayoutPage = re.DocumentLayout.GetPage(i)
            visitor.Visit(page)
            If visitor.IsFound Then
                Exit For
            End If
        Next i
        ' If no page sets IsFound, the line and column captions keep their previous text. ColIndex
        ' is shifted by one while RowIndex is shown as it is, so a ColIndex of 0 reads "Column:
        ' 1".
        If visitor.IsFound Then
            BarStaticItem_Line.Caption = String.Format("Line: " & visitor.RowIndex)
            BarStaticItem_Column.Caption = String.Format("Column: " & visitor.ColIndex + 1)
        End If
    End Sub

    'SET PAGE/WORDCOUNT ON TEXT CHANGED
    Private Sub RichEditControl1_TextChanged(sender As Object, e As EventArgs) Handles RichEditControl1.TextChanged
        'Populate page/word count
        Dim re As RichEditControl = TryCast(sender, RichEditControl)
        ' The page part matches the selection handler. The word count is rebuilt with a full
        ' document walk on each text change.
        Dim current As Integer = RichEditControl1.Views.PrintLayoutView.CurrentPageIndex
        BarStaticItem_PageCount.Caption = String.Format("Page: " & current + 1 & "/" & GetPageCount(re))
        BarStaticItem_WordCount.Caption = String.Format("Words: " & GetWordCount(re))
    End Sub
#End Region

#Region "FORMATTING"
    'Correct formatting when exporting
    Private Sub RichEditControl1_BeforeExport(sender As Object, e As BeforeExportEventArgs) Handles RichEditControl1.BeforeExport
        'Set the CompatibilityMode to Word2013 before exporting.
        RichEditControl1.Document.CompatibilitySettings.CompatibilityMode = DevExpress.XtraRichEdit.API.Native.CompatibilityMode.Word2013
    End Sub
#End Region

#Region "RIBBON"
    ''' <summary>
    ''' Stores the new state at once in the setting that the load handler restores.
    ''' </summary>
    Private Sub RibbonControl1_MinimizedChanged(sender As Object, e As EventArgs) Handles RibbonControl1.MinimizedChanged
        My.Settings.WPRibbonMinimized = RibbonControl1.Minimized
    End Sub
    Private Sub RibbonControl1_ToolbarLocationChanged(sender As Object, e As EventArgs) Handles RibbonControl1.ToolbarLocationChanged
        ' Only the Default and Hidden locations are recorded. Any other location leaves the stored
        ' flag as it was.
        If RibbonControl1.ToolbarLocation = RibbonQuickAccessToolbarLocation.Default Then
            My.Settings.WPHideQAT = False
        End If
        If RibbonControl1.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden Then
            My.Settings.WPHideQAT = True
        End If
    End Sub

    Private Sub RichEditControl1_ActiveViewChanged(sender As Object, e As EventArgs) Handles RichEditControl1.ActiveViewChanged
        ' Saves the view type that the load handler assigns back to ActiveViewType on the next
        ' load.
        My.Settings.WPActiveView = RichEditControl1.ActiveViewType
    End Sub
#End Region

End Class
