Imports Essential_Office.My

''' <summary>The main window: start, placement, first-start settings, pages, Options, About, closing.</summary>
Public Class MainWindowTests
    Private Shared ReadOnly Settings As MySettings = MySettings.Default

    <Fact>
    Public Sub StartShowsSplashVersionTitleAndTheSevenLinks()
        ' The splash label must read like v1.2.3: a v and three dot-separated numbers.
        Assert.Matches("^v\d+\.\d+\.\d+$", New SplashScreen1().lblversion.Text)
        Dim f As Form1 = ShownForm1()
        Assert.Equal("BrineLin Software - Essential Office", f.Text)
        ' Captions are read from the nav bar's child controls in their order.
        Dim captions = f.NavBarControl1.Controls.Cast(Of Control).Select(Function(c) c.Text).ToArray()
        Assert.Equal({"Word Processor", "Spreadsheet", "Diagram", "PDF Viewer", "Calendar", "Options", "About"}, captions)
        f.Close()
    End Sub

    <Fact>
    Public Sub WindowPlacementIsSavedAndRestored()
        ' Placement is set before the window is made, so Form1 reads it on start.
        Settings.FormSize = New Size(500, 400)
        Settings.FormLocation = New Point(30, 40)
        Settings.FormWindowState = FormWindowState.Normal
        Dim f As Form1 = ShownForm1()
        Assert.Equal(New Size(500, 400), f.Size)
        Assert.Equal(New Point(30, 40), f.Location)
        f.Location = New Point(60, 70)
        f.Close()
        ' Reload rereads the stored values, so this shows that closing saved the moved location.
        Settings.Reload()
        Assert.Equal(New Point(60, 70), Settings.FormLocation)

        ' Off screen: the size comes back, the position does not.
        Settings.FormSize = New Size(450, 350)
        ' (-5000, -5000) lies outside every working area, as the last IsOnScreen case below also
        ' requires.
        Settings.FormLocation = New Point(-5000, -5000)
        f = ShownForm1()
        Assert.Equal(New Size(450, 350), f.Size)
        Assert.NotEqual(New Point(-5000, -5000), f.Location)
        f.Close()
    End Sub

    <Fact>
    Public Sub IsOnScreenNeedsTheGivenShareVisible()
        Dim f As Form1 = ShownForm1()
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Assert.True(f.IsOnScreen(area.Location, New Size(100, 100)))
        ' At Right - 10 only 10 of the 100 columns are inside, a share of 10 / 100 = 0.1: the
        ' default share must reject it and an explicit 0.1 must accept it.
        Assert.False(f.IsOnScreen(New Point(area.Right - 10, area.Top), New Size(100, 100)))
        Assert.True(f.IsOnScreen(New Point(area.Right - 10, area.Top), New Size(100, 100), 0.1))
        Assert.False(f.IsOnScreen(New Point(-5000, -5000), New Size(100, 100)))
        f.Close()
    End Sub

    <Fact>
    Public Sub FirstStartFillsAndSavesTheDefaults()
        ' A first start: the blanks are saved before the form is made, and a plain New Form1 is
        ' used because ShownForm1 clears SettingsUpdateRequired.
        Settings.SettingsUpdateRequired = True
        Settings.DefaultApplication = ""
        Settings.DefaultFont = ""
        Settings.DefaultSpellCheckerLanguage = ""
        Settings.Save()
        Dim f As New Form1()
        f.Show()
        f.Close()
        ' After Reload the filled-in defaults can only come from what the form saved.
        Settings.Reload()
        Assert.False(Settings.SettingsUpdateRequired)
        Assert.Equal("Word Processor", Settings.DefaultApplication)
        Assert.Equal("Arial", Settings.DefaultFont)
        Assert.Equal("English", Settings.DefaultSpellCheckerLanguage)
    End Sub

    <Fact>
    Public Sub NavLinksBringTheirPageToTheFrontAndKeepIt()
        Dim f As Form1 = ShownForm1()
        f.NavBarItem_Options.Links(0).PerformClick()
        Assert.Same(XtraUserControl_OPT.Instance, f.PanelControl1.Controls(0))
        ' Options is the sixth link, so its zero-based index is 5.
        Assert.Equal(5, f.NavBarGroup1.SelectedLinkIndex)
        f.NavBarItem_About.Links(0).PerformClick()
        Assert.Same(XtraUserControl_ABOUT.Instance, f.PanelControl1.Controls(0))
        ' Showing a page again must bring the same control forward rather than add a second one,
        ' so the count stays.
        Dim count As Integer = f.PanelControl1.Controls.Count
        f.NavBarItem_Options.Links(0).PerformClick()
        Assert.Same(XtraUserControl_OPT.Instance, f.PanelControl1.Controls(0))
        Assert.Equal(count, f.PanelControl1.Controls.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub OptionsSaveOnlyAfterAChange()
        Dim f As Form1 = ShownForm1()
        f.NavBarItem_Options.Links(0).PerformClick()
        Dim page As XtraUserControl_OPT = XtraUserControl_OPT.Instance
        Assert.Equal(Settings.DefaultFont, page.ComboBoxEdit_Font.SelectedItem)
        Assert.Equal(Settings.DefaultFontSize.ToString, page.ComboBoxEdit_FontSize.SelectedItem)
        Assert.False(page.btnSaveChanges.Enabled)

        ' Picks a size unlike the current one, 10 when it is 12 and 12 otherwise, so the change is
        ' always real.
        Dim size As String = If(page.ComboBoxEdit_FontSize.SelectedItem = "12", "10", "12")
        page.ComboBoxEdit_FontSize.SelectedItem = size
        Assert.True(page.btnSaveChanges.Enabled)
        page.btnSaveChanges.PerformClick()
        Assert.False(page.btnSaveChanges.Enabled)
        Settings.Reload()
        ' The setting is a Single, so the combo's text is converted before comparing.
        Assert.Equal(CSng(size), Settings.DefaultFontSize)

        ' Reset gives black text on a white page, whatever the colour was before.
        page.ColorPickEdit_Font.Color = Color.Red
        page.btnWPResetDefaultColours.PerformClick()
        Assert.Equal(Color.Black, page.ColorPickEdit_Font.Color)
        Assert.Equal(Color.White, page.ColorPickEdit_Page.Color)

        Settings.DefaultCalendarFile = "cal.xml"
        page.btnClearDefaultCalendar.PerformClick()
        Assert.Equal("", Settings.DefaultCalendarFile)
        ' The label keeps its prefix and shows nothing after it.
        Assert.Equal("Default Calendar: ", page.lblDefaultCalendar.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndTheDonateButton()
        Dim f As Form1 = ShownForm1()
        f.NavBarItem_About.Links(0).PerformClick()
        Dim page As XtraUserControl_ABOUT = XtraUserControl_ABOUT.Instance
        page.PanelControl1.Refresh()
        Assert.Matches("^v\d+\.\d+\.\d+$", page.lblversion.Text)
        Assert.True(page.btnDonate.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub ClosingWithNothingUnsavedAsksNothing()
        Dim f As Form1 = ShownForm1()
        f.Size = New Size(640, 480)
        ' The offered answer goes unused; Answering also records any other Unsaved question, so an
        ' empty list means none was asked.
        Dim seen = Answering(Sub() f.Close(), Answer("Unsaved Document", DialogResult.Cancel))
        Assert.Empty(seen)
        Assert.True(f.IsDisposed)
        Settings.Reload()
        ' The new size must have been saved on close.
        Assert.Equal(New Size(640, 480), Settings.FormSize)
    End Sub
End Class
