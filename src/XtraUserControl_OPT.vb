''' <summary>
''' Keeps application options in the controls and copies them to My.Settings. Loading fills every
''' control from My.Settings. Each edit handler only enables the save button, and loading or saving
''' disables it again, so the button shows that there are unsaved edits. The calendar buttons work
''' differently: they write DefaultCalendarFile straight away, but it reaches disk only at the next
''' Save. Instance creates one shared control the first time it is read and returns that same object
''' after that.
''' </summary>
Public Class XtraUserControl_OPT
    ''' <summary>
    ''' Backing field for Instance; stays Nothing until Instance is first read.
    ''' </summary>
    Private Shared _instance As XtraUserControl_OPT

    Public Shared ReadOnly Property Instance() As XtraUserControl_OPT
        Get
            If _instance Is Nothing Then
                _instance = New XtraUserControl_OPT
            End If
            Return _instance
        End Get
    End Property

    Private Sub XtraUserControl_OPT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBoxEdit_Font.SelectedItem = My.Settings.DefaultFont
        ' The setting holds a Single but is matched by its string form, so the list items must be
        ' strings such as "12" for the selection to take.
        ComboBoxEdit_FontSize.SelectedItem = My.Settings.DefaultFontSize.ToString
        ComboBoxEdit_SpellCheckerLanguage.SelectedItem = My.Settings.DefaultSpellCheckerLanguage
        ComboBoxEdit_DefaultApplication.SelectedItem = My.Settings.DefaultApplication
        ToggleSwitch_DarkModeSupport.IsOn = My.Settings.DarkModeSupport
        ColorPickEdit_Font.Color = My.Settings.WPFontColour
        ColorPickEdit_Page.Color = My.Settings.WPPageColour
        lblDefaultCalendar.Text = "Default Calendar: " & My.Settings.DefaultCalendarFile
        ' Assigning the selections and colours above can raise the change handlers, which enable
        ' saving; disabling here last stops loading from counting as an edit.
        btnSaveChanges.Enabled = False
    End Sub

    Private Sub btnSaveChanges_Click(sender As Object, e As EventArgs) Handles btnSaveChanges.Click
        My.Settings.DefaultFont = ComboBoxEdit_Font.SelectedItem.ToString
        ' CSng parses the selected string back with the current culture, for example "10.5"
        ' becomes 10.5.
        My.Settings.DefaultFontSize = CSng(ComboBoxEdit_FontSize.SelectedItem)
        My.Settings.DefaultSpellCheckerLanguage = ComboBoxEdit_SpellCheckerLanguage.SelectedItem.ToString
        My.Settings.DefaultApplication = ComboBoxEdit_DefaultApplication.SelectedItem.ToString
        My.Settings.DarkModeSupport = ToggleSwitch_DarkModeSupport.IsOn
        My.Settings.WPFontColour = ColorPickEdit_Font.Color
        My.Settings.WPPageColour = ColorPickEdit_Page.Color
        ' Writes every setting to disk, including a calendar path set or cleared earlier.
        My.Settings.Save()
        btnSaveChanges.Enabled = False
    End Sub

    Private Sub ComboBoxEdit_DefaultApplication_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit_DefaultApplication.SelectedIndexChanged
        btnSaveChanges.Enabled = True
    End Sub

    Private Sub ComboBoxEdit_Font_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit_Font.SelectedIndexChanged
        btnSaveChanges.Enabled = True
    End Sub

    Private Sub ComboBoxEdit_FontSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit_FontSize.SelectedIndexChanged
        btnSaveChanges.Enabled = True
    End Sub

    Private Sub ComboBoxEdit_SpellCheckerLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit_SpellCheckerLanguage.SelectedIndexChanged
        btnSaveChanges.Enabled = True
    End Sub

    Private Sub ToggleSwitch_DarkModeSupport_Toggled(sender As Object, e As EventArgs) Handles ToggleSwitch_DarkModeSupport.Toggled
        btnSaveChanges.Enabled = True
    End Sub

    Private Sub ColorPickEdit_Font_EditValueChanged(sender As Object, e As EventArgs) Handles ColorPickEdit_Font.EditValueChanged
        btnSaveChanges.Enabled = True
    End Sub

    Private Sub ColorPickEdit_Page_EditValueChanged(sender As Object, e As EventArgs) Handles ColorPickEdit_Page.EditValueChanged
        btnSaveChanges.Enabled = True
    End Sub

    Private Sub btnSetDefaultCalendar_Click(sender As Object, e As EventArgs) Handles btnSetDefaultCalendar.Click
        Dim fileName As String

        XtraOpenFileDialog1.InitialDirectory = "c:\"
        XtraOpenFileDialog1.Filter = "Calendar File (*.xml)|*.xml"
        If XtraOpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            fileName = XtraOpenFileDialog1.FileName
            ' The setting changes right away; enabling the button lets the user persist it.
            My.Settings.DefaultCalendarFile = fileName
            lblDefaultCalendar.Text = "Default Calendar: " & fileName
            btnSaveChanges.Enabled = True
        End If
    End Sub

    Private Sub btnClearDefaultCalendar_Click(sender As Object, e As EventArgs) Handles btnClearDefaultCalendar.Click
        ' Clears the path in memory at once; like the set button, it needs Save to persist.
        My.Settings.DefaultCalendarFile = ""
        lblDefaultCalendar.Text = "Default Calendar: "
        btnSaveChanges.Enabled = True
    End Sub

    Private Sub btnWPResetDefaultColours_Click(sender As Object, e As EventArgs) Handles btnWPResetDefaultColours.Click
        ' Changes only the pickers; the settings take these colours when saved.
        ColorPickEdit_Font.Color = Color.Black
        ColorPickEdit_Page.Color = Color.White
    End Sub
End Class
