Imports System.Reflection
Imports DevExpress.Diagram.Core
Imports DevExpress.XtraDiagram

''' <summary>
''' Page and Settings are read once and kept, so every test here works on that same page object and
''' that same settings object.
''' </summary>
Public Class DiagramTests
    Private Shared ReadOnly Page As XtraUserControl_DIAG = XtraUserControl_DIAG.Instance
    Private Shared ReadOnly Settings As Essential_Office.My.MySettings = Essential_Office.My.MySettings.Default
    ' The diagram keeps the file it was first saved to, so every test saves there.
    Private Shared ReadOnly DiagramFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")

    ''' <summary>
    ''' Calls a protected Control method such as OnMouseDown by name through reflection, as real
    ''' input would; a misspelt name makes GetMethod return Nothing and the Invoke call fail.
    ''' </summary>
    Private Shared Sub Raise(target As Control, handler As String, e As EventArgs)
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Private Shared Function DiagramPage() As Form1
        Dim f = ShownForm1()
        f.NavBarItem_Diagram.Links(0).PerformClick()
        Return f
    End Function

    ' Double-clicks the empty canvas and types the new shape's text.
    Private Shared Function AddShape(text As String) As DiagramShape
        ' A left double-click at (150, 100) in the canvas's client coordinates, with the click
        ' count of 2 that the handler sees.
        Raise(Page.DiagramControl1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 150, 100, 0))
        ' The new shape is taken to be the last DiagramShape child, and the TextBox inside it must
        ' be the only one or Single throws.
        Dim shape = Page.DiagramControl1.Controls.OfType(Of DiagramShape)().Last()
        shape.Controls.OfType(Of TextBox)().Single().Text = text
        Return shape
    End Function

    Private Shared Sub CloseSaving(f As Form1)
        ' Accepting types DiagramFile into any Save As dialog while Answering, running inside it,
        ' answers the unsaved question Yes; if no Save As opens, Accepting finds nothing to press.
        Accepting("Save As", Sub() Answering(AddressOf f.Close, Answer("Unsaved Diagram", DialogResult.Yes)), DiagramFile)
    End Sub

    <Fact>
    Public Sub DiagramPageShowsPanAndZoomOnlyWhileInFront()
        Dim f = DiagramPage()
        ' Index 0 of the panel's controls is the page in front.
        Assert.Same(Page, f.PanelControl1.Controls(0))
        Assert.True(Page.DiagramControl1.Visible And Page.PanAndZoomDockPanel1.Visible)
        f.NavBarItem_Options.Links(0).PerformClick()
        Assert.False(Page.PanAndZoomDockPanel1.Visible)
        f.NavBarItem_Diagram.Links(0).PerformClick()
        Assert.True(Page.PanAndZoomDockPanel1.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub NewShapeTextIsInTheFontChosenInOptions()
        Dim font = Settings.DefaultFont, size = Settings.DefaultFontSize
        Settings.DefaultFont = "Times New Roman"
        Settings.DefaultFontSize = 12
        ' A restart runs Form1's shared constructor again with the saved settings.
        GetType(Form1).TypeInitializer.Invoke(Nothing, Nothing)
        Settings.DefaultFont = font
        Settings.DefaultFontSize = size
        Dim f = DiagramPage()
        Dim shape = AddShape("Serif")
        Assert.Equal("Times New Roman", shape.Font.OriginalFontName)
        Assert.Equal(12, shape.Font.SizeInPoints)
        CloseSaving(f)
    End Sub

    <Fact>
    Public Sub ClosingWithAnUnsavedDiagramAsksYesNoCancel()
        Dim f = DiagramPage()
        AddShape("Kept")
        ' Cancel: exactly one question was asked and the window stays open.
        Assert.Equal({"Unsaved Diagram"}, Answering(AddressOf f.Close, Answer("Unsaved Diagram", DialogResult.Cancel)))
        Assert.True(f.Visible)
        Answering(AddressOf f.Close, Answer("Unsaved Diagram", DialogResult.No))
        Assert.True(f.IsDisposed)
        ' A new window hosts the same page, so the Kept shape is still there to be saved.
        CloseSaving(DiagramPage())
        Assert.Contains(">Kept<", File.ReadAllText(DiagramFile))
    End Sub

    <Fact>
    Public Sub EveryThemeIsReRegisteredWithTheSettingsFont()
        Dim ids = ThemeRegistrator.Themes.Select(Function(t) t.Id).ToList()
        ' Re-running the shared constructor must leave the same theme ids in the same order, each
        ' with a font name and size taken from the settings.
        GetType(Form1).TypeInitializer.Invoke(Nothing, Nothing)
        Assert.Equal(ids, ThemeRegistrator.Themes.Select(Function(t) t.Id))
        Assert.All(ThemeRegistrator.Themes, Sub(t) Assert.Equal(Settings.DefaultFont & " " & Settings.DefaultFontSize, t.FontSettings.FontFamily.Name & " " & t.FontSettings.FontSize))
    End Sub

    <Fact>
    Public Sub MovingAShapeIsAChangeThatSavingClears()
        Dim f = DiagramPage()
        Dim shape = AddShape("Moved")
        Accepting("Save As", AddressOf Page.DiagramControl1.SaveFile, DiagramFile)
        Assert.False(Page.DiagramControl1.HasChanges)
        ' Left button down at (5, 5), then moved to (45, 5) while held: a 40-pixel drag to the
        ' right.
        Raise(shape, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Raise(shape, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 45, 5, 0))
        Assert.True(Page.DiagramControl1.HasChanges)
        CloseSaving(f)
        ' The saved file must hold the shape's left position after the drag.
        Assert.Contains("X=" & shape.Left, File.ReadAllText(DiagramFile))
    End Sub
End Class
