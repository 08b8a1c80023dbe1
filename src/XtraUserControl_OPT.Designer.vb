<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XtraUserControl_OPT
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.GroupControl6 = New DevExpress.XtraEditors.GroupControl()
        Me.ColorPickEdit_Page = New DevExpress.XtraEditors.ColorPickEdit()
        Me.ColorPickEdit_Font = New DevExpress.XtraEditors.ColorPickEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl5 = New DevExpress.XtraEditors.GroupControl()
        Me.btnClearDefaultCalendar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSetDefaultCalendar = New DevExpress.XtraEditors.SimpleButton()
        Me.lblDefaultCalendar = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.ToggleSwitch_DarkModeSupport = New DevExpress.XtraEditors.ToggleSwitch()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEdit_DefaultApplication = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEdit_SpellCheckerLanguage = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEdit_Font = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEdit_FontSize = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.btnSaveChanges = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraOpenFileDialog1 = New DevExpress.XtraEditors.XtraOpenFileDialog(Me.components)
        Me.btnWPResetDefaultColours = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.GroupControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl6.SuspendLayout()
        CType(Me.ColorPickEdit_Page.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColorPickEdit_Font.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl5.SuspendLayout()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.ToggleSwitch_DarkModeSupport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.ComboBoxEdit_DefaultApplication.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_SpellCheckerLanguage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.ComboBoxEdit_Font.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_FontSize.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.GroupControl6)
        Me.PanelControl1.Controls.Add(Me.GroupControl5)
        Me.PanelControl1.Controls.Add(Me.LabelControl6)
        Me.PanelControl1.Controls.Add(Me.GroupControl4)
        Me.PanelControl1.Controls.Add(Me.GroupControl3)
        Me.PanelControl1.Controls.Add(Me.GroupControl1)
        Me.PanelControl1.Controls.Add(Me.btnSaveChanges)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(769, 528)
        Me.PanelControl1.TabIndex = 17
        '
        'GroupControl6
        '
        Me.GroupControl6.Controls.Add(Me.LabelControl1)
        Me.GroupControl6.Controls.Add(Me.ComboBoxEdit_SpellCheckerLanguage)
        Me.GroupControl6.Controls.Add(Me.btnWPResetDefaultColours)
        Me.GroupControl6.Controls.Add(Me.ColorPickEdit_Page)
        Me.GroupControl6.Controls.Add(Me.ColorPickEdit_Font)
        Me.GroupControl6.Controls.Add(Me.LabelControl8)
        Me.GroupControl6.Controls.Add(Me.LabelControl7)
        Me.GroupControl6.Location = New System.Drawing.Point(69, 224)
        Me.GroupControl6.Name = "GroupControl6"
        Me.GroupControl6.Size = New System.Drawing.Size(640, 112)
        Me.GroupControl6.TabIndex = 19
        Me.GroupControl6.Text = "Word Processor"
        '
        'ColorPickEdit_Page
        '
        Me.ColorPickEdit_Page.EditValue = System.Drawing.Color.Empty
        Me.ColorPickEdit_Page.Location = New System.Drawing.Point(371, 35)
        Me.ColorPickEdit_Page.Name = "ColorPickEdit_Page"
        Me.ColorPickEdit_Page.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.ColorPickEdit_Page.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColorPickEdit_Page.Properties.ColorDialogType = CType(2, DevExpress.XtraEditors.Popup.ColorDialogType)
        Me.ColorPickEdit_Page.Properties.NullColor = System.Drawing.Color.Empty
        Me.ColorPickEdit_Page.Properties.ShowSystemColors = False
        Me.ColorPickEdit_Page.Properties.ShowWebColors = False
        Me.ColorPickEdit_Page.Size = New System.Drawing.Size(140, 28)
        Me.ColorPickEdit_Page.TabIndex = 23
        '
        'ColorPickEdit_Font
        '
        Me.ColorPickEdit_Font.EditValue = System.Drawing.Color.Empty
        Me.ColorPickEdit_Font.Location = New System.Drawing.Point(114, 35)
        Me.ColorPickEdit_Font.Name = "ColorPickEdit_Font"
        Me.ColorPickEdit_Font.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.ColorPickEdit_Font.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColorPickEdit_Font.Properties.ColorDialogType = CType(2, DevExpress.XtraEditors.Popup.ColorDialogType)
        Me.ColorPickEdit_Font.Properties.NullColor = System.Drawing.Color.Empty
        Me.ColorPickEdit_Font.Properties.ShowSystemColors = False
        Me.ColorPickEdit_Font.Properties.ShowWebColors = False
        Me.ColorPickEdit_Font.Size = New System.Drawing.Size(140, 28)
        Me.ColorPickEdit_Font.TabIndex = 22
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(265, 44)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(100, 13)
        Me.LabelControl8.TabIndex = 5
        Me.LabelControl8.Text = "Default Page Colour:"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(10, 44)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(98, 13)
        Me.LabelControl7.TabIndex = 4
        Me.LabelControl7.Text = "Default Font Colour:"
        '
        'GroupControl5
        '
        Me.GroupControl5.Controls.Add(Me.btnClearDefaultCalendar)
        Me.GroupControl5.Controls.Add(Me.btnSetDefaultCalendar)
        Me.GroupControl5.Controls.Add(Me.lblDefaultCalendar)
        Me.GroupControl5.Location = New System.Drawing.Point(69, 342)
        Me.GroupControl5.Name = "GroupControl5"
        Me.GroupControl5.Size = New System.Drawing.Size(640, 102)
        Me.GroupControl5.TabIndex = 19
        Me.GroupControl5.Text = "Calendar"
        '
        'btnClearDefaultCalendar
        '
        Me.btnClearDefaultCalendar.Location = New System.Drawing.Point(141, 39)
        Me.btnClearDefaultCalendar.Name = "btnClearDefaultCalendar"
        Me.btnClearDefaultCalendar.Size = New System.Drawing.Size(125, 23)
        Me.btnClearDefaultCalendar.TabIndex = 6
        Me.btnClearDefaultCalendar.Text = "Clear Default Calendar"
        '
        'btnSetDefaultCalendar
        '
        Me.btnSetDefaultCalendar.Location = New System.Drawing.Point(10, 39)
        Me.btnSetDefaultCalendar.Name = "btnSetDefaultCalendar"
        Me.btnSetDefaultCalendar.Size = New System.Drawing.Size(125, 23)
        Me.btnSetDefaultCalendar.TabIndex = 5
        Me.btnSetDefaultCalendar.Text = "Set Default Calendar"
        '
        'lblDefaultCalendar
        '
        Me.lblDefaultCalendar.Location = New System.Drawing.Point(10, 76)
        Me.lblDefaultCalendar.Name = "lblDefaultCalendar"
        Me.lblDefaultCalendar.Size = New System.Drawing.Size(85, 13)
        Me.lblDefaultCalendar.TabIndex = 4
        Me.lblDefaultCalendar.Text = "Default Calendar:"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(174, 466)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(330, 13)
        Me.LabelControl6.TabIndex = 6
        Me.LabelControl6.Text = "N.B. Changes made here take effect when application next launched"
        '
        'GroupControl4
        '
        Me.GroupControl4.Controls.Add(Me.ToggleSwitch_DarkModeSupport)
        Me.GroupControl4.Controls.Add(Me.LabelControl5)
        Me.GroupControl4.Location = New System.Drawing.Point(392, 52)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(317, 80)
        Me.GroupControl4.TabIndex = 20
        Me.GroupControl4.Text = "Display"
        '
        'ToggleSwitch_DarkModeSupport
        '
        Me.ToggleSwitch_DarkModeSupport.EditValue = True
        Me.ToggleSwitch_DarkModeSupport.Location = New System.Drawing.Point(165, 39)
        Me.ToggleSwitch_DarkModeSupport.Name = "ToggleSwitch_DarkModeSupport"
        Me.ToggleSwitch_DarkModeSupport.Properties.OffText = "Off"
        Me.ToggleSwitch_DarkModeSupport.Properties.OnText = "On"
        Me.ToggleSwitch_DarkModeSupport.Size = New System.Drawing.Size(95, 24)
        Me.ToggleSwitch_DarkModeSupport.TabIndex = 5
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(10, 44)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(131, 13)
        Me.LabelControl5.TabIndex = 4
        Me.LabelControl5.Text = "Enable Dark Mode Support:"
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.LabelControl4)
        Me.GroupControl3.Controls.Add(Me.ComboBoxEdit_DefaultApplication)
        Me.GroupControl3.Location = New System.Drawing.Point(69, 52)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(317, 80)
        Me.GroupControl3.TabIndex = 19
        Me.GroupControl3.Text = "Startup"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(10, 44)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(94, 13)
        Me.LabelControl4.TabIndex = 4
        Me.LabelControl4.Text = "Default Application:"
        '
        'ComboBoxEdit_DefaultApplication
        '
        Me.ComboBoxEdit_DefaultApplication.EditValue = ""
        Me.ComboBoxEdit_DefaultApplication.Location = New System.Drawing.Point(106, 37)
        Me.ComboBoxEdit_DefaultApplication.Name = "ComboBoxEdit_DefaultApplication"
        Me.ComboBoxEdit_DefaultApplication.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_DefaultApplication.Properties.Items.AddRange(New Object() {"Word Processor", "Spreadsheet", "Diagram", "PDF Viewer", "Calendar"})
        Me.ComboBoxEdit_DefaultApplication.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit_DefaultApplication.Size = New System.Drawing.Size(128, 28)
        Me.ComboBoxEdit_DefaultApplication.TabIndex = 5
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(10, 81)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(153, 13)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "Default SpellChecker Language:"
        '
        'ComboBoxEdit_SpellCheckerLanguage
        '
        Me.ComboBoxEdit_SpellCheckerLanguage.EditValue = ""
        Me.ComboBoxEdit_SpellCheckerLanguage.Location = New System.Drawing.Point(175, 74)
        Me.ComboBoxEdit_SpellCheckerLanguage.Name = "ComboBoxEdit_SpellCheckerLanguage"
        Me.ComboBoxEdit_SpellCheckerLanguage.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_SpellCheckerLanguage.Properties.Items.AddRange(New Object() {"English", "French", "German", "Spanish"})
        Me.ComboBoxEdit_SpellCheckerLanguage.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit_SpellCheckerLanguage.Size = New System.Drawing.Size(128, 28)
        Me.ComboBoxEdit_SpellCheckerLanguage.TabIndex = 5
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEdit_Font)
        Me.GroupControl1.Controls.Add(Me.LabelControl3)
        Me.GroupControl1.Controls.Add(Me.ComboBoxEdit_FontSize)
        Me.GroupControl1.Location = New System.Drawing.Point(69, 138)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(640, 80)
        Me.GroupControl1.TabIndex = 17
        Me.GroupControl1.Text = "Font Settings"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(10, 44)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(64, 13)
        Me.LabelControl2.TabIndex = 4
        Me.LabelControl2.Text = "Default Font:"
        '
        'ComboBoxEdit_Font
        '
        Me.ComboBoxEdit_Font.EditValue = ""
        Me.ComboBoxEdit_Font.Location = New System.Drawing.Point(80, 37)
        Me.ComboBoxEdit_Font.Name = "ComboBoxEdit_Font"
        Me.ComboBoxEdit_Font.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Font.Properties.Items.AddRange(New Object() {"Arial", "Calibri", "Times New Roman"})
        Me.ComboBoxEdit_Font.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit_Font.Size = New System.Drawing.Size(128, 28)
        Me.ComboBoxEdit_Font.TabIndex = 5
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(253, 44)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(86, 13)
        Me.LabelControl3.TabIndex = 7
        Me.LabelControl3.Text = "Default Font Size:"
        '
        'ComboBoxEdit_FontSize
        '
        Me.ComboBoxEdit_FontSize.EditValue = ""
        Me.ComboBoxEdit_FontSize.Location = New System.Drawing.Point(345, 37)
        Me.ComboBoxEdit_FontSize.Name = "ComboBoxEdit_FontSize"
        Me.ComboBoxEdit_FontSize.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_FontSize.Properties.Items.AddRange(New Object() {"10", "11", "12"})
        Me.ComboBoxEdit_FontSize.Size = New System.Drawing.Size(75, 28)
        Me.ComboBoxEdit_FontSize.TabIndex = 8
        '
        'btnSaveChanges
        '
        Me.btnSaveChanges.Location = New System.Drawing.Point(69, 461)
        Me.btnSaveChanges.Name = "btnSaveChanges"
        Me.btnSaveChanges.Size = New System.Drawing.Size(99, 23)
        Me.btnSaveChanges.TabIndex = 6
        Me.btnSaveChanges.Text = "Save Changes"
        '
        'XtraOpenFileDialog1
        '
        Me.XtraOpenFileDialog1.FileName = "XtraOpenFileDialog1"
        '
        'btnWPResetDefaultColours
        '
        Me.btnWPResetDefaultColours.Location = New System.Drawing.Point(525, 39)
        Me.btnWPResetDefaultColours.Name = "btnWPResetDefaultColours"
        Me.btnWPResetDefaultColours.Size = New System.Drawing.Size(101, 23)
        Me.btnWPResetDefaultColours.TabIndex = 7
        Me.btnWPResetDefaultColours.Text = "Reset To Defaults"
        '
        'XtraUserControl_OPT
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Window
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "XtraUserControl_OPT"
        Me.Size = New System.Drawing.Size(769, 528)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.GroupControl6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl6.ResumeLayout(False)
        Me.GroupControl6.PerformLayout()
        CType(Me.ColorPickEdit_Page.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColorPickEdit_Font.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl5.ResumeLayout(False)
        Me.GroupControl5.PerformLayout()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl4.ResumeLayout(False)
        Me.GroupControl4.PerformLayout()
        CType(Me.ToggleSwitch_DarkModeSupport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        CType(Me.ComboBoxEdit_DefaultApplication.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_SpellCheckerLanguage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.ComboBoxEdit_Font.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_FontSize.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEdit_Font As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEdit_FontSize As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents btnSaveChanges As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEdit_SpellCheckerLanguage As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEdit_DefaultApplication As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents GroupControl4 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ToggleSwitch_DarkModeSupport As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl5 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblDefaultCalendar As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnSetDefaultCalendar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents XtraOpenFileDialog1 As DevExpress.XtraEditors.XtraOpenFileDialog
    Friend WithEvents btnClearDefaultCalendar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ColorPickEdit_Font As DevExpress.XtraEditors.ColorPickEdit
    Friend WithEvents GroupControl6 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ColorPickEdit_Page As DevExpress.XtraEditors.ColorPickEdit
    Friend WithEvents btnWPResetDefaultColours As DevExpress.XtraEditors.SimpleButton

End Class
