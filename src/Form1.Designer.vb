<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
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
        Dim SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(SplashScreen1), True, True)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarItem_WordProcessor = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem_Spreadsheet = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem_Diagram = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem_PDFViewer = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem_Calendar = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem_Options = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem_About = New DevExpress.XtraNavBar.NavBarItem()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplashScreenManager1
        '
        SplashScreenManager1.ClosingDelay = 300
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup1
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.NavBarItem_WordProcessor, Me.NavBarItem_Spreadsheet, Me.NavBarItem_Diagram, Me.NavBarItem_PDFViewer, Me.NavBarItem_Calendar, Me.NavBarItem_Options, Me.NavBarItem_About})
        Me.NavBarControl1.LinkSelectionMode = DevExpress.XtraNavBar.LinkSelectionModeType.OneInGroup
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = 140
        Me.NavBarControl1.OptionsNavPane.ShowOverflowButton = False
        Me.NavBarControl1.OptionsNavPane.ShowOverflowPanel = False
        Me.NavBarControl1.OptionsNavPane.ShowSplitter = False
        Me.NavBarControl1.PaintStyleKind = DevExpress.XtraNavBar.NavBarViewKind.NavigationPane
        Me.NavBarControl1.Size = New System.Drawing.Size(140, 691)
        Me.NavBarControl1.TabIndex = 1
        Me.NavBarControl1.Text = "NavBarControl1"
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "Menu"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.GroupCaptionUseImage = DevExpress.XtraNavBar.NavBarImage.Large
        Me.NavBarGroup1.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.LargeIconsList
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem_WordProcessor), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem_Spreadsheet), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem_Diagram), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem_PDFViewer), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem_Calendar), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem_Options), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem_About)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        Me.NavBarGroup1.NavigationPaneVisible = False
        Me.NavBarGroup1.SelectedLinkIndex = 0
        '
        'NavBarItem_WordProcessor
        '
        Me.NavBarItem_WordProcessor.Caption = "Word Processor"
        Me.NavBarItem_WordProcessor.ImageOptions.LargeImage = CType(resources.GetObject("NavBarItem_WordProcessor.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.NavBarItem_WordProcessor.Name = "NavBarItem_WordProcessor"
        '
        'NavBarItem_Spreadsheet
        '
        Me.NavBarItem_Spreadsheet.Caption = "Spreadsheet"
        Me.NavBarItem_Spreadsheet.ImageOptions.LargeImage = CType(resources.GetObject("NavBarItem_Spreadsheet.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.NavBarItem_Spreadsheet.Name = "NavBarItem_Spreadsheet"
        '
        'NavBarItem_Diagram
        '
        Me.NavBarItem_Diagram.Caption = "Diagram"
        Me.NavBarItem_Diagram.ImageOptions.LargeImage = CType(resources.GetObject("NavBarItem_Diagram.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.NavBarItem_Diagram.Name = "NavBarItem_Diagram"
        '
        'NavBarItem_PDFViewer
        '
        Me.NavBarItem_PDFViewer.Caption = "PDF Viewer"
        Me.NavBarItem_PDFViewer.ImageOptions.LargeImage = CType(resources.GetObject("NavBarItem_PDFViewer.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.NavBarItem_PDFViewer.Name = "NavBarItem_PDFViewer"
        '
        'NavBarItem_Calendar
        '
        Me.NavBarItem_Calendar.Caption = "Calendar"
        Me.NavBarItem_Calendar.ImageOptions.LargeImage = CType(resources.GetObject("NavBarItem_Calendar.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.NavBarItem_Calendar.Name = "NavBarItem_Calendar"
        '
        'NavBarItem_Options
        '
        Me.NavBarItem_Options.Caption = "Options"
        Me.NavBarItem_Options.ImageOptions.LargeImage = CType(resources.GetObject("NavBarItem_Options.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.NavBarItem_Options.Name = "NavBarItem_Options"
        '
        'NavBarItem_About
        '
        Me.NavBarItem_About.Caption = "About"
        Me.NavBarItem_About.ImageOptions.LargeImage = CType(resources.GetObject("NavBarItem_About.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.NavBarItem_About.ImageOptions.SmallImage = CType(resources.GetObject("NavBarItem_About.ImageOptions.SmallImage"), System.Drawing.Image)
        Me.NavBarItem_About.Name = "NavBarItem_About"
        '
        'PanelControl1
        '
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(140, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(772, 691)
        Me.PanelControl1.TabIndex = 2
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(912, 691)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.NavBarControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("Form1.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "BrineLin Software - Essential Office"
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroup1 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarItem_WordProcessor As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem_Spreadsheet As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem_PDFViewer As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem_Calendar As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem_Options As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents NavBarItem_Diagram As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem_About As DevExpress.XtraNavBar.NavBarItem

End Class
