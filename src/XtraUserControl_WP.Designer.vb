<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XtraUserControl_WP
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
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.FileCloseButton_WordProcessor = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RichEditControl1 = New DevExpress.XtraRichEdit.RichEditControl()
        Me.SpellChecker1 = New DevExpress.XtraSpellChecker.SpellChecker()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.BarStaticItem_PageCount = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem_WordCount = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem_Line = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem_Column = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem_CapsLock = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem_NumLock = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem_Insert = New DevExpress.XtraBars.BarStaticItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.Add(Me.RibbonPage1)
        Me.RibbonControl1.Toolbar.ItemLinks.Add(Me.FileCloseButton_WordProcessor)
        '
        'FileCloseButton_WordProcessor
        '
        Me.FileCloseButton_WordProcessor.Caption = "Close"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.Add(Me.RibbonPageGroup1)
        Me.RibbonPage1.Text = "File"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.FileCloseButton_WordProcessor)
        '
        'RichEditControl1
        '
        Me.RichEditControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichEditControl1.Name = "RichEditControl1"
        Me.RichEditControl1.SpellChecker = Me.SpellChecker1
        Me.RichEditControl1.TabIndex = 0
        '
        'SpellChecker1
        '
        Me.SpellChecker1.Culture = New System.Globalization.CultureInfo("en-GB")
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem_PageCount)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem_WordCount)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem_Line)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem_Column)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem_CapsLock)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem_NumLock)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem_Insert)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        '
        'BarStaticItem_PageCount
        '
        Me.BarStaticItem_PageCount.Caption = "Page: 1/1"
        '
        'BarStaticItem_WordCount
        '
        Me.BarStaticItem_WordCount.Caption = "Words: 0"
        '
        'BarStaticItem_Line
        '
        Me.BarStaticItem_Line.Caption = "Line: 1"
        '
        'BarStaticItem_Column
        '
        Me.BarStaticItem_Column.Caption = "Column: 1"
        '
        'BarStaticItem_Insert
        '
        Me.BarStaticItem_Insert.Caption = "INSERT"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'XtraUserControl_WP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RichEditControl1)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Name = "XtraUserControl_WP"
        Me.Size = New System.Drawing.Size(772, 691)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RichEditControl1 As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents SpellChecker1 As DevExpress.XtraSpellChecker.SpellChecker
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents BarStaticItem_CapsLock As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem_NumLock As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem_Insert As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents Timer1 As Timer
    Friend WithEvents FileCloseButton_WordProcessor As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem_PageCount As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem_WordCount As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem_Line As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem_Column As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents RtlToggleBulletedListItem1 As DevExpress.XtraRichEdit.UI.RtlToggleBulletedListItem
    Friend WithEvents RtlToggleNumberingListItem1 As DevExpress.XtraRichEdit.UI.RtlToggleNumberingListItem
    Friend WithEvents RtlToggleMultiLevelListItem1 As DevExpress.XtraRichEdit.UI.RtlToggleMultiLevelListItem
    Friend WithEvents RtlDecreaseIndentItem1 As DevExpress.XtraRichEdit.UI.RtlDecreaseIndentItem
    Friend WithEvents RtlIncreaseIndentItem1 As DevExpress.XtraRichEdit.UI.RtlIncreaseIndentItem
    Friend WithEvents ToggleParagraphLeftToRightItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphLeftToRightItem
    Friend WithEvents ToggleParagraphRightToLeftItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphRightToLeftItem
    Friend WithEvents ToggleParagraphAlignmentArabicJustifyGroupItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentArabicJustifyGroupItem
    Friend WithEvents ToggleParagraphAlignmentArabicJustifyItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentArabicJustifyItem
    Friend WithEvents ToggleParagraphAlignmentJustifyLowItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyLowItem
    Friend WithEvents ToggleParagraphAlignmentJustifyMediumItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyMediumItem
    Friend WithEvents ToggleParagraphAlignmentJustifyHighItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyHighItem
    Friend WithEvents ToggleParagraphAlignmentDistributeItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentDistributeItem
    Friend WithEvents ToggleParagraphAlignmentThaiDistributeItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentThaiDistributeItem
    Friend WithEvents InsertSectionBreakContinuousItem1 As DevExpress.XtraRichEdit.UI.InsertSectionBreakContinuousItem
    Friend WithEvents SetFloatingObjectInlineTextWrapTypeItem1 As DevExpress.XtraRichEdit.UI.SetFloatingObjectInlineTextWrapTypeItem
    Friend WithEvents EncryptDocumentItem1 As DevExpress.XtraRichEdit.UI.EncryptDocumentItem
    Friend WithEvents ChangeHyphenationOptionsItem1 As DevExpress.XtraRichEdit.UI.ChangeHyphenationOptionsItem
    Friend WithEvents SetHyphenateDocumentNoneItem1 As DevExpress.XtraRichEdit.UI.SetHyphenateDocumentNoneItem
    Friend WithEvents SetHyphenateDocumentAutomaticItem1 As DevExpress.XtraRichEdit.UI.SetHyphenateDocumentAutomaticItem
    Friend WithEvents ShowHyphenationOptionsFormItem1 As DevExpress.XtraRichEdit.UI.ShowHyphenationOptionsFormItem
    Friend WithEvents ToggleTrackChangesBarItem1 As DevExpress.XtraRichEdit.UI.ToggleTrackChangesBarItem
    Friend WithEvents ChangeDisplayForReviewModeItem1 As DevExpress.XtraRichEdit.UI.ChangeDisplayForReviewModeItem
    Friend WithEvents DisplayForReviewModeComboBox1 As DevExpress.XtraRichEdit.UI.DisplayForReviewModeComboBox
    Friend WithEvents ShowMarkupSubItem1 As DevExpress.XtraRichEdit.UI.ShowMarkupSubItem
    Friend WithEvents AcceptAndMoveToNextSubItem1 As DevExpress.XtraRichEdit.UI.AcceptAndMoveToNextSubItem
    Friend WithEvents RejectAndMoveToNextSubItem1 As DevExpress.XtraRichEdit.UI.RejectAndMoveToNextSubItem
    Friend WithEvents PreviousChangeItem1 As DevExpress.XtraRichEdit.UI.PreviousChangeItem
    Friend WithEvents NextChangeItem1 As DevExpress.XtraRichEdit.UI.NextChangeItem
    Friend WithEvents StylesRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.StylesRibbonPageGroup
    Friend WithEvents DocumentChangesRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.DocumentChangesRibbonPageGroup
    Friend WithEvents InsertObjectItem1 As DevExpress.XtraRichEdit.UI.InsertObjectItem
    Friend WithEvents InsertFootnoteItem1 As DevExpress.XtraRichEdit.UI.InsertFootnoteItem
    Friend WithEvents InsertEndnoteItem1 As DevExpress.XtraRichEdit.UI.InsertEndnoteItem
    Friend WithEvents NavigationNotesItem1 As DevExpress.XtraRichEdit.UI.NavigationNotesItem
    Friend WithEvents ShowNotesItem1 As DevExpress.XtraRichEdit.UI.ShowNotesItem
    Friend WithEvents NotesRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.NotesRibbonPageGroup
    Friend WithEvents WatermarkItem1 As DevExpress.XtraRichEdit.UI.WatermarkItem
    Friend WithEvents DeleteWatermarkItem1 As DevExpress.XtraRichEdit.UI.DeleteWatermarkItem
    Friend WithEvents ToggleTableCellsBottomLeftRotate90AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomLeftRotate90AlignmentItem
    Friend WithEvents ToggleTableCellsBottomCenterRotate90AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomCenterRotate90AlignmentItem
    Friend WithEvents ToggleTableCellsBottomRightRotate90AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomRightRotate90AlignmentItem
    Friend WithEvents ToggleTableCellsMiddleLeftRotate90AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleLeftRotate90AlignmentItem
    Friend WithEvents ToggleTableCellsMiddleCenterRotate90AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleCenterRotate90AlignmentItem
    Friend WithEvents ToggleTableCellsMiddleRightRotate90AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleRightRotate90AlignmentItem
    Friend WithEvents ToggleTableCellsTopLeftRotate90AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopLeftRotate90AlignmentItem
    Friend WithEvents ToggleTableCellsTopCenterRotate90AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopCenterRotate90AlignmentItem
    Friend WithEvents ToggleTableCellsTopRightRotate90AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopRightRotate90AlignmentItem
    Friend WithEvents ToggleTableCellsTopRightRotate270AlignmentItem1 As DevExpress.XtraRichEdit.UI.ToggleTableCellsTopRightRotate270AlignmentItem
End Class
