' Hosts a set of office tools (word processor, spreadsheet, diagram, PDF viewer, calendar,
' options, about) as shared user controls inside one panel of the main window. Before Main runs,
' the shared constructor rebuilds every registered diagram theme with the configured default font.
' Main then sets up Windows theme tracking and runs the form. Load restores window geometry and
' fills in missing settings, and OnShown either opens files named on the command line or clicks
' the link of the default tool. Each navigation handler adds its control to PanelControl1 on first
' use, after which ControlAdded applies font defaults, and closing saves window settings before
' asking about unsaved work in each tool.
Imports System.IO

Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.Diagram.Core
Imports DevExpress.Spreadsheet
Imports DevExpress.Office
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Commands
Imports DevExpress.Utils.Commands
Imports DevExpress.Utils.Menu

Public Class Form1

    <STAThread>
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        ' App-mode tracking, which follows the Windows light or dark setting, is switched on only
        ' when the user setting asks for it, while accent-colour tracking below is always on.
        If My.Settings.DarkModeSupport = True Then
            WindowsFormsSettings.TrackWindowsAppMode = DefaultBoolean.True
        End If
        WindowsFormsSettings.TrackWindowsAccentColor = DefaultBoolean.True
        'Starts the form
        Application.Run(New Form1())
    End Sub

    ''' <summary>
    ''' VB runs a shared constructor before the first access to any shared member of the class, so
    ''' this runs before Main and before any diagram control exists to read the theme registry.
    ''' </summary>
    Shared Sub New()
        ' Load upgrades and fills the settings only later, so the font is made ready here first.
        If My.Settings.SettingsUpdateRequired Then My.Settings.Upgrade()
        ' A blank name would otherwise reach FontFamilyInfo below, so it is replaced before the
        ' font settings are built.
        If My.Settings.DefaultFont = "" Then My.Settings.DefaultFont = "Arial"
        'This line of code sets the Font
        Dim themeList As List(Of DiagramTheme) = ThemeRegistrator.Themes.ToList
        ' One font settings object is shared by every rebuilt theme, with all four font effects
        ' off, so all diagram themes end up with the same default font and size.
        Dim newFontSettings As DiagramFontSettings = New DiagramFontSettings(My.Settings.DefaultFontSize, New FontFamilyInfo(My.Settings.DefaultFont), New DiagramFontEffects(False, False, False, False))
        ' The loop runs over a list copy, so unregistering and re-registering themes inside it
        ' does not change the sequence being iterated.
        For Each theme In themeList
            ThemeRegistrator.UnregisterTheme(theme)
            ' The Id, name, colour palette and effect collection are carried over, so only the
            ' font part of each theme changes.
            ThemeRegistrator.RegisterTheme(New DiagramTheme(theme.Id, theme.Name, theme.ColorPalette, theme.EffectCollection, newFontSettings, Nothing))
        Next
    End Sub


    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Geometry is restored here, before the form is first shown, so the window appears at the
        ' saved size and position.
        RestoreWindowSettings() 'Restores window size or maximizes the main window when the app is opened
        'Checks if a previous version of settings exists and upgrades it to the new version
        If My.Settings.SettingsUpdateRequired Then
            My.Settings.Upgrade()
            ' The flag is cleared and then written by the Save call below, so later launches skip
            ' the upgrade both here and in the shared constructor.
            My.Settings.SettingsUpdateRequired = False
        End If

        'Checks if settings have been set, and if not fill with a default value
        If My.Settings.DefaultApplication = "" Then My.Settings.DefaultApplication = "Word Processor"
        ' The shared constructor makes the same check, but it does not save, so the default is
        ' repeated here where Save follows.
        If My.Settings.DefaultFont = "" Then My.Settings.DefaultFont = "Arial"
        If My.Settings.DefaultSpellCheckerLanguage = "" Then My.Settings.DefaultSpellCheckerLanguage = "English"
        'Save settings
        My.Settings.Save()
        'Change current directory to Documents, or fail without error
        Try
            ' This makes Documents the starting folder for relative paths. If the call throws, the
            ' exception is swallowed and the current directory stays as it was.
            Directory.SetCurrentDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments)
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' OnShown runs once the form is first displayed, so tools are switched and files are loaded
    ''' with the window already visible.
    ''' </summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ' Element 0 of GetCommandLineArgs is the program itself, so a length above 1 means at
        ' least one argument was passed.
        If Environment.GetCommandLineArgs.Length > 1 Then
            Dim i As Integer
            For i = 1 To Environment.GetCommandLineArgs.Length - 1
                Dim command As String = Environment.GetCommandLineArgs(i)
                ' The extension is compared in lower case, so ".DOCX" opens as ".docx" does. Each
                ' extension is tested on its own, and ".xlsx" does not end with ".xls", so one
                ' argument opens at most one file.
                If command.ToLower.EndsWith(".docx") Then
                    ' The link is clicked before loading, so the word processor is in the panel
                    ' and ControlAdded has set its default font before the file replaces the
                    ' content.
                    NavBarItem_WordProcessor.Links(0).PerformClick()
                    If File.Exists(command) Then
                        ' The format is chosen from the extension, not detected from the file, so
                        ' a file whose content does not match its extension is loaded in the
                        ' stated format.
                        XtraUserControl_WP.Instance.RichEditControl1.LoadDocument(command, DevExpress.XtraRichEdit.DocumentFormat.OpenXml)
                    Else
                        ' A missing file still leaves the word processor showing, because the
                        ' switch above already ran.
                        XtraMessageBox.Show("Could not find file " & command, "Essential Office", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                If command.ToLower.EndsWith(".doc") Then
                    NavBarItem_WordProcessor.Links(0).PerformClick()
                    If File.Exists(command) Then
                        XtraUserControl_WP.Instance.RichEditControl1.LoadDocument(command, DevExpress.XtraRichEdit.DocumentFormat.Doc)
                    Else
                        XtraMessageBox.Show("Could not find file " & command, "Essential Office", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                If command.ToLower.EndsWith(".rtf") Then
                    NavBarItem_WordProcessor.Links(0).PerformClick()
                    If File.Exists(command) Then
                        XtraUserControl_WP.Instance.RichEditControl1.LoadDocument(command, DevExpress.XtraRichEdit.DocumentFormat.Rtf)
                    Else
                        XtraMessageBox.Show("Could not find file " & command, "Essential Office", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                If command.ToLower.EndsWith(".odt") Then
                    NavBarItem_WordProcessor.Links(0).PerformClick()
                    If File.Exists(command) Then
                        XtraUserControl_WP.Instance.RichEditControl1.LoadDocument(command, DevExpress.XtraRichEdit.DocumentFormat.OpenDocument)
                    Else
                        XtraMessageBox.Show("Could not find file " & command, "Essential Office", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                If command.ToLower.EndsWith(".xls") Then
                    ' The spreadsheet is hosted first for the same reason, and its first hosting
                    ' also clears the Modified flag set during setup.
                    NavBarItem_Spreadsheet.Links(0).PerformClick()
                    If File.Exists(command) Then
                        XtraUserControl_SS.Instance.SpreadsheetControl1.LoadDocument(command, DevExpress.Spreadsheet.DocumentFormat.Xls)
                    Else
                        XtraMessageBox.Show("Could not find file " & command, "Essential Office", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                If command.ToLower.EndsWith(".xlsx") Then
                    NavBarItem_Spreadsheet.Links(0).PerformClick()
                    If File.Exists(command) Then
                        XtraUserControl_SS.Instance.SpreadsheetControl1.LoadDocument(command, DevExpress.Spreadsheet.DocumentFormat.OpenXml)
                    Else
                        XtraMessageBox.Show("Could not find file " & command, "Essential Office", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                If command.ToLower.EndsWith(".csv") Then
                    NavBarItem_Spreadsheet.Links(0).PerformClick()
                    If File.Exists(command) Then
                        ' The .csv branch uses the Csv format, so the whole file is read as plain
                        ' delimited text.
                        XtraUserControl_SS.Instance.SpreadsheetControl1.LoadDocument(command, DevExpress.Spreadsheet.DocumentFormat.Csv)
                    Else
                        XtraMessageBox.Show("Could not find file " & command, "Essential Office", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                If command.ToLower.EndsWith(".pdf") Then
                    ' The PDF viewer gets no format argument, only the path.
                    NavBarItem_PDFViewer.Links(0).PerformClick()
                    If File.Exists(command) Then
                        XtraUserControl_PDF.Instance.PdfViewer1.LoadDocument(command)
                    Else
                        XtraMessageBox.Show("Could not find file " & command, "Essential Office", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            Next i
        End If
        ' This branch runs only with no arguments. If arguments are given but none ends with a
        ' handled extension, neither branch clicks a link and no tool is shown.
        If Environment.GetCommandLineArgs.Length = 1 Then
            ' The setting is matched as an exact string, e.g. "Diagram" opens the diagram. Any
            ' other value, including a misspelt one, falls to Case Else and opens the word
            ' processor.
            Select Case My.Settings.DefaultApplication
                Case "Word Processor"
                    NavBarItem_WordProcessor.Links(0).PerformClick()
                Case "Spreadsheet"
                    NavBarItem_Spreadsheet.Links(0).PerformClick()
                Case "Diagram"
                    NavBarItem_Diagram.Links(0).PerformClick()
                Case "PDF Viewer"
                    NavBarItem_PDFViewer.Links(0).PerformClick()
                Case "Calendar"
                    NavBarItem_Calendar.Links(0).PerformClick()
                Case Else
                    NavBarItem_WordProcessor.Links(0).PerformClick()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The control is added to the panel only on the first click. Later clicks just bring it to the
    ''' front, so each tool stays in the panel and keeps its document while hidden.
    ''' </summary>
    Private Sub NavBarItem_WordProcessor_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem_WordProcessor.LinkClicked
        If Not PanelControl1.Controls.Contains(XtraUserControl_WP.Instance) Then
            PanelControl1.Controls.Add(XtraUserControl_WP.Instance)
            XtraUserControl_WP.Instance.Dock = DockStyle.Fill
            XtraUserControl_WP.Instance.BringToFront()
        Else
            XtraUserControl_WP.Instance.BringToFront()
        End If
        'Hide the Diagram NavPane if visible
        Try
            ' The pan-and-zoom panel belongs to the diagram, so it is hidden only if the diagram
            ' has been hosted. Any exception here is swallowed so switching tools still completes.
            If PanelControl1.Controls.Contains(XtraUserControl_DIAG.Instance) Then
                XtraUserControl_DIAG.Instance.PanAndZoomDockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
            End If
        Catch ex As Exception
        End Try
        ' The indices 0 to 6 are hard-coded in these handlers, so they must follow the order of
        ' the links in NavBarGroup1.
        NavBarGroup1.SelectedLinkIndex = 0
    End Sub

    Private Sub NavBarItem_Spreadsheet_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem_Spreadsheet.LinkClicked
        If Not PanelControl1.Controls.Contains(XtraUserControl_SS.Instance) Then
            PanelControl1.Controls.Add(XtraUserControl_SS.Instance)
            XtraUserControl_SS.Instance.Dock = DockStyle.Fill
            XtraUserControl_SS.Instance.BringToFront()
            ' ControlAdded runs during the Add above and changes the Normal style font. Clearing
            ' Modified afterwards keeps that setup from counting as an edit when the app closes.
            XtraUserControl_SS.Instance.SpreadsheetControl1.Modified = False
        Else
            XtraUserControl_SS.Instance.BringToFront()
        End If
        'Hide the Diagram NavPane if visible
        Try
            If PanelControl1.Controls.Contains(XtraUserControl_DIAG.Instance) Then
                XtraUserControl_DIAG.Instance.PanAndZoomDockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
            End If
        Catch ex As Exception
        End Try
        NavBarGroup1.SelectedLinkIndex = 1
    End Sub

    Private Sub NavBarItem_Diagram_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem_Diagram.LinkClicked
        If Not PanelControl1.Controls.Contains(XtraUserControl_DIAG.Instance) Then
            PanelControl1.Controls.Add(XtraUserControl_DIAG.Instance)
            XtraUserControl_DIAG.Instance.Dock = DockStyle.Fill
            XtraUserControl_DIAG.Instance.BringToFront()
        Else
            XtraUserControl_DIAG.Instance.BringToFront()
        End If
        'Show the Diagram NavPane if hidden
        Try
            ' The diagram is the only handler that shows the panel, and it does so only when the
            ' panel is not already visible.
            If Not XtraUserControl_DIAG.Instance.PanAndZoomDockPanel1.Visible Then
                XtraUserControl_DIAG.Instance.PanAndZoomDockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
            End If
        Catch ex As Exception
        End Try
        NavBarGroup1.SelectedLinkIndex = 2
    End Sub

    Private Sub NavBarItem_PDFViewer_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem_PDFViewer.LinkClicked
        If Not PanelControl1.Controls.Contains(XtraUserControl_PDF.Instance) Then
            PanelControl1.Controls.Add(XtraUserControl_PDF.Instance)
            XtraUserControl_PDF.Instance.Dock = DockStyle.Fill
            XtraUserControl_PDF.Instance.BringToFront()
        Else
            XtraUserControl_PDF.Instance.BringToFront()
        End If
        'Hide the Diagram NavPane if visible
        Try
            If PanelControl1.Controls.Contains(XtraUserControl_DIAG.Instance) Then
                XtraUserControl_DIAG.Instance.PanAndZoomDockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
            End If
        Catch ex As Exception
        End Try
        NavBarGroup1.SelectedLinkIndex = 3
    End Sub

    Private Sub NavBarItem_Calendar_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem_Calendar.LinkClicked
        If Not PanelControl1.Controls.Contains(XtraUserControl_CAL.Instance) Then
            PanelControl1.Controls.Add(XtraUserControl_CAL.Instance)
            XtraUserControl_CAL.Instance.Dock = DockStyle.Fill
            XtraUserControl_CAL.Instance.BringToFront()
        Else
            XtraUserControl_CAL.Instance.BringToFront()
        End If
        'Hide the Diagram NavPane if visible
        Try
            If PanelControl1.Controls.Contains(XtraUserControl_DIAG.Instance) Then
                XtraUserControl_DIAG.Instance.PanAndZoomDockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
            End If
        Catch ex As Exception
        End Try
        NavBarGroup1.SelectedLinkIndex = 4
    End Sub

    Private Sub NavBarItem_Options_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem_Options.LinkClicked
        If Not PanelControl1.Controls.Contains(XtraUserControl_OPT.Instance) Then
            PanelControl1.Controls.Add(XtraUserControl_OPT.Instance)
            XtraUserControl_OPT.Instance.Dock = DockStyle.Fill
            XtraUserControl_OPT.Instance.BringToFront()
        Else
            XtraUserControl_OPT.Instance.BringToFront()
        End If
        'Hide the Diagram NavPane if visible
        Try
            If PanelControl1.Controls.Contains(XtraUserControl_DIAG.Instance) Then
                XtraUserControl_DIAG.Instance.PanAndZoomDockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
            End If
        Catch ex As Exception
        End Try
        NavBarGroup1.SelectedLinkIndex = 5
    End Sub

    Private Sub NavBarItem_About_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem_About.LinkClicked
        If Not PanelControl1.Controls.Contains(XtraUserControl_ABOUT.Instance) Then
            PanelControl1.Controls.Add(XtraUserControl_ABOUT.Instance)
            XtraUserControl_ABOUT.Instance.Dock = DockStyle.Fill
            XtraUserControl_ABOUT.Instance.BringToFront()
        Else
            XtraUserControl_ABOUT.Instance.BringToFront()
        End If
        'Hide the Diagram NavPane if visible
        Try
            If PanelControl1.Controls.Contains(XtraUserControl_DIAG.Instance) Then
                XtraUserControl_DIAG.Instance.PanAndZoomDockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
            End If
        Catch ex As Exception
        End Try
        NavBarGroup1.SelectedLinkIndex = 6
    End Sub

    ''' <summary>
    ''' This fires for every control added to the panel, but only the word processor and the
    ''' spreadsheet are matched, by their Name strings. Renaming either control would silently skip
    ''' its font setup.
    ''' </summary>
    Private Sub PanelControl1_ControlAdded(sender As System.Object, e As ControlEventArgs) Handles PanelControl1.ControlAdded
        If e.Control.Name = "XtraUserControl_WP" Then
            ' Font defaults are applied only on first hosting, because the navigation handlers
            ' never add a control twice.
            XtraUserControl_WP.Instance.RichEditControl1.Document.DefaultCharacterProperties.FontName = My.Settings.DefaultFont
            XtraUserControl_WP.Instance.RichEditControl1.Document.DefaultCharacterProperties.FontSize = My.Settings.DefaultFontSize
            'Clear the undo history
            XtraUserControl_WP.Instance.RichEditControl1.ClearUndo()
        End If
        If e.Control.Name = "XtraUserControl_SS" Then
            'Set the default font
            XtraUserControl_SS.Instance.SpreadsheetControl1.Document.Styles(BuiltInStyleId.Normal).Font.Name = My.Settings.DefaultFont
            ' Setting the Normal built-in style changes every cell that uses that style, not just
            ' new input.
            XtraUserControl_SS.Instance.SpreadsheetControl1.Document.Styles(BuiltInStyleId.Normal).Font.Size = My.Settings.DefaultFontSize
        End If
    End Sub

    ''' <summary>
    ''' Window placement and settings are saved before any prompt, so they persist even when closing
    ''' is cancelled. Prompts run in the order word processor, spreadsheet, calendar, diagram.
    ''' Cancel on any of them, or a Yes whose save is cancelled or fails, stops at once and skips
    ''' the rest.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'Save the window size and position
        SaveWindowSettings()
        'Save settings before closing the app
        My.Settings.Save()
        'Check Word Processor for unsaved documents
        If XtraUserControl_WP.Instance.RichEditControl1.Modified Then
            ' No leaves e.Cancel False and moves on to the next tool.
            Dim result As DialogResult = XtraMessageBox.Show("Do you want to save changes?", "Unsaved Document", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = DialogResult.No Then
                e.Cancel = False
            ElseIf result = DialogResult.Cancel Then
                e.Cancel = True
                Return
            Else
                XtraUserControl_WP.Instance.RichEditControl1.SaveDocument()
                ' e.Cancel takes the value of Modified after the save attempt. A completed save
                ' leaves it False and checking goes on, while a document still marked modified
                ' keeps the form open.
                e.Cancel = XtraUserControl_WP.Instance.RichEditControl1.Modified
                If e.Cancel Then Return
            End If
        End If
        'Check Spreadsheet for unsaved documents
        'Stop editing any current cell before querying if there are changes
        XtraUserControl_SS.Instance.SpreadsheetControl1.CloseCellEditor(CellEditorEnterValueMode.Default)
        If XtraUserControl_SS.Instance.SpreadsheetControl1.Modified Then
            Dim result As DialogResult = XtraMessageBox.Show("Do you want to save changes?", "Unsaved Spreadsheet", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = DialogResult.No Then
                e.Cancel = False
            ElseIf result = DialogResult.Cancel Then
                e.Cancel = True
                Return
            Else
                Dim comm As DevExpress.XtraSpreadsheet.Commands.SaveDocumentCommand = New DevExpress.XtraSpreadsheet.Commands.SaveDocumentCommand(XtraUserControl_SS.Instance.SpreadsheetControl1)
                ' The save goes through the control's save command, and the result is judged only
                ' by Modified afterwards, the same way as for the word processor.
                comm.Execute()
                e.Cancel = XtraUserControl_SS.Instance.SpreadsheetControl1.Modified
                If e.Cancel Then Return
            End If
        End If
        ' The calendar uses its own CalendarNeedsSaving flag, not a modified state on the storage.
        If XtraUserControl_CAL.Instance.CalendarNeedsSaving Then
            'Check Calendar for unsaved documents
            Dim result As DialogResult = XtraMessageBox.Show("Do you want to save changes?", "Unsaved Calendar", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = DialogResult.No Then
                e.Cancel = False
            ElseIf result = DialogResult.Cancel Then
                e.Cancel = True
                Return
            Else
                Dim SaveFileDialog1 As SaveFileDialog = New SaveFileDialog
                ' The dialog opens at the last calendar file when one is set. If assigning the
                ' folder or name throws, it falls back to Documents, as it does when the setting
                ' is empty.
                If String.IsNullOrEmpty(My.Settings.DefaultCalendarFile) = False Then
                    Dim directory As String = Path.GetDirectoryName(My.Settings.DefaultCalendarFile)
                    Dim filename As String = Path.GetFileName(My.Settings.DefaultCalendarFile)
                    Try
                        SaveFileDialog1.InitialDirectory = directory
                        SaveFileDialog1.FileName = filename
                    Catch ex As Exception
                        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                    End Try
                Else
                    SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                End If
                ' The label mentions XML, but the pattern *.* lists all files. DefaultExt adds
                ' ".xml" when the typed name has no extension.
                SaveFileDialog1.Filter = "Calendar File (*.xml)|*.*"
                SaveFileDialog1.DefaultExt = "xml"
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    Try
                        ' A write error is shown to the user and cancels the close, so calendar
                        ' data is not lost by exiting.
                        XtraUserControl_CAL.Instance.SchedulerStorage1.Appointments.SaveToXml(SaveFileDialog1.FileName)
                    Catch ex As Exception
                        XtraMessageBox.Show(ex.Message, "Essential Office", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                        Return
                    End Try
                Else
                    e.Cancel = True
                    Return
                End If
                ' Reaching here means the file was written, so closing goes on to the diagram
                ' check.
                e.Cancel = False
            End If
        End If
        'Check Diagrams for unsaved documents
        If XtraUserControl_DIAG.Instance.DiagramControl1.HasChanges Then
            ' The diagram is checked last, so its Cancel branch needs no Return.
            Dim result As DialogResult = XtraMessageBox.Show("Do you want to save changes?", "Unsaved Diagram", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = DialogResult.No Then
                e.Cancel = False
            ElseIf result = DialogResult.Cancel Then
                e.Cancel = True
            Else
                XtraUserControl_DIAG.Instance.DiagramControl1.SaveFile()
                ' As with the other tools, changes that remain after SaveFile keep the form open.
                e.Cancel = XtraUserControl_DIAG.Instance.DiagramControl1.HasChanges
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the window is maximized or minimized, RestoreBounds gives its normal-state bounds. The
    ''' saved size and position are therefore what a restore would return to, not the full-screen or
    ''' minimized ones.
    ''' </summary>
    Sub SaveWindowSettings()
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FormSize = Me.Size
            My.Settings.FormLocation = Me.Location
        Else
            My.Settings.FormSize = Me.RestoreBounds.Size
            My.Settings.FormLocation = Me.RestoreBounds.Location
        End If
        ' Minimized is stored as Normal, so the app never reopens minimized.
        If Me.WindowState = FormWindowState.Normal Or Me.WindowState = FormWindowState.Maximized Then
            My.Settings.FormWindowState = Me.WindowState
        Else
            My.Settings.FormWindowState = FormWindowState.Normal 'ignore other states
        End If
    End Sub

    Sub RestoreWindowSettings()
        ' Holding Shift at launch skips the restore, so the form keeps the size and position set
        ' in its designer.
        If Not ((Control.ModifierKeys And Keys.Shift) = Keys.Shift) Then
            Try
                ' size and move window only if it is at least 20% visible
                If IsOnScreen(My.Settings.FormLocation, My.Settings.FormSize, 0.2) Then
                    Me.Size = My.Settings.FormSize
                    Me.Location = My.Settings.FormLocation
                    ' The state is set after the bounds, so a maximized window restores down to
                    ' the saved normal size.
                    Me.WindowState = My.Settings.FormWindowState
                Else
                    Me.Size = My.Settings.FormSize 'size it anyway
                    Me.WindowState = My.Settings.FormWindowState
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds up the area the rectangle shares with each screen's working area (taskbars excluded)
    ''' and compares the total to a fraction of the rectangle's own area.
    ''' </summary>
    Public Function IsOnScreen(ByVal RecLocation As Point, ByVal RecSize As Size, Optional ByVal MinPercentOnScreen As Double = 0.2) As Boolean
        Dim AreaOnScreens As Double = 0
        Dim rect As Rectangle = New Rectangle(RecLocation, RecSize)
        For Each scrn As Screen In Screen.AllScreens
            ' Intersect returns an empty rectangle when there is no overlap, and the zero check
            ' below skips it.
            Dim intersection As Rectangle = Rectangle.Intersect(rect, scrn.WorkingArea)
            If (intersection.Width <> 0) And (intersection.Height <> 0) Then
                AreaOnScreens += intersection.Width * intersection.Height
            End If
        Next
        ' For example, an 800x600 window has 480000 pixels, so at 0.2 it needs 96000 on screen,
        ' and a 300x400 overlap (120000) passes. A zero-size rectangle needs 0, so it always
        ' passes.
        If AreaOnScreens >= rect.Width * rect.Height * MinPercentOnScreen Then Return True
        Return False
    End Function

End Class
