' Stand-in for DevExpress.XtraBars (bar items, RibbonControl on Panel with ToolStrips, RibbonStatusBar on
' StatusStrip) and the DevExpress.XtraRichEdit.UI ribbon items the project declares.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace DevExpress.XtraBars
    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As BarItem
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class BarItem
        Inherits Component
        Private ReadOnly links As New List(Of ToolStripItem)
        Private _caption As String = ""
        Public Property Name As String
        Public Event ItemClick As ItemClickEventHandler

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                links.ForEach(Sub(link) link.Text = value)
            End Set
        End Property

        Public Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub

        Friend Overridable Function CreateLink() As ToolStripItem
            Return New ToolStripStatusLabel(Caption)
        End Function

        Friend Function AddLink() As ToolStripItem
            Dim link = CreateLink()
            links.Add(link)
            Return link
        End Function
    End Class

    Public Class BarStaticItem
        Inherits BarItem
    End Class

    Public Class BarButtonItem
        Inherits BarItem
        Friend Overrides Function CreateLink() As ToolStripItem
            Return New ToolStripButton(Caption, Nothing, Sub() PerformClick())
        End Function
    End Class

    Public Class BarItemLinkCollection
        Private ReadOnly strip As ToolStrip
        Friend Sub New(strip As ToolStrip)
            Me.strip = strip
        End Sub
        Public Sub Add(item As BarItem)
            strip.Items.Add(item.AddLink())
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon
    Public Enum RibbonQuickAccessToolbarLocation
        [Default]
        Above
        Below
        Hidden
    End Enum

    Public Enum RibbonControlStyle
        [Default] = 0
        Office2019 = 9
    End Enum

    Public Class RibbonOptionsTouch
        Public Property ShowTouchUISelectorInQAT As Boolean
    End Class

    Public Class RibbonExpandCollapseMenuOptions
        Public Property ShowQuickAccessToolbarItem As DefaultBoolean
    End Class

    Public Class RibbonQuickAccessToolbar
        Friend ReadOnly Strip As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection(Strip)
    End Class

    Public Class RibbonPageGroup
        Inherits Component
        Friend ReadOnly Strip As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        Public Property Text As String
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection(Strip)
    End Class

    Public Class RibbonPage
        Inherits Component
        Friend ReadOnly Content As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        Public Property Text As String
        Public ReadOnly Property Groups As New RibbonPageGroupCollection(Content)
    End Class

    Public Class RibbonPageGroupCollection
        Private ReadOnly content As Control
        Friend Sub New(content As Control)
            Me.content = content
        End Sub
        Public Sub Add(group As RibbonPageGroup)
            content.Controls.Add(group.Strip)
        End Sub
    End Class

    Public Class RibbonPageCollection
        Private ReadOnly ribbon As RibbonControl
        Friend Sub New(ribbon As RibbonControl)
            Me.ribbon = ribbon
        End Sub
        Public Sub Add(page As RibbonPage)
            ribbon.AddPage(page)
        End Sub
    End Class

    ' The quick access toolbar, the page captions (a double-click minimizes) and the pages' groups.
    Public Class RibbonControl
        Inherits Panel
        Private ReadOnly pageCaptions As New Label With {.Dock = DockStyle.Top, .Height = 22, .Padding = New Padding(6, 4, 0, 0)}
        Private ReadOnly pageArea As New Panel With {.Dock = DockStyle.Top, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
        Private ReadOnly ribbonPages As New List(Of RibbonPage)
        Private _minimized As Boolean
        Private _toolbarLocation As RibbonQuickAccessToolbarLocation
        Public ReadOnly Property Pages As RibbonPageCollection
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar
        Public ReadOnly Property OptionsTouch As New RibbonOptionsTouch
        Public ReadOnly Property OptionsExpandCollapseMenu As New RibbonExpandCollapseMenuOptions
        Public Property ShowApplicationButton As DefaultBoolean
        Public Property ShowToolbarCustomizeItem As Boolean
        Public Property RibbonStyle As RibbonControlStyle
        Public Event MinimizedChanged As EventHandler
        Public Event ToolbarLocationChanged As EventHandler

        Public Sub New()
            Pages = New RibbonPageCollection(Me)
            Dock = DockStyle.Top
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            Controls.AddRange({pageArea, pageCaptions, Toolbar.Strip})
            AddHandler pageCaptions.DoubleClick, Sub() Minimized = Not Minimized
            pageCaptions.ContextMenuStrip = New ContextMenuStrip
            pageCaptions.ContextMenuStrip.Items.Add("Show/Hide Quick Access Toolbar", Nothing, Sub() ToolbarLocation = If(ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden, RibbonQuickAccessToolbarLocation.Default, RibbonQuickAccessToolbarLocation.Hidden))
            pageCaptions.ContextMenuStrip.Items.Add("Minimize the Ribbon", Nothing, Sub() Minimized = Not Minimized)
        End Sub

        Friend Sub AddPage(page As RibbonPage)
            pageArea.Controls.Add(page.Content)
            pageArea.Controls.SetChildIndex(page.Content, 0)
            ribbonPages.Add(page)
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            pageCaptions.Text = String.Join("    ", ribbonPages.Select(Function(page) page.Text))
            MyBase.OnLayout(e)
        End Sub

        Public Property Minimized As Boolean
            Get
                Return _minimized
            End Get
            Set(value As Boolean)
                If value = _minimized Then Return
                _minimized = value
                pageArea.Visible = Not value
                RaiseEvent MinimizedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation
            Get
                Return _toolbarLocation
            End Get
            Set(value As RibbonQuickAccessToolbarLocation)
                If value = _toolbarLocation Then Return
                _toolbarLocation = value
                Toolbar.Strip.Visible = value <> RibbonQuickAccessToolbarLocation.Hidden
                RaiseEvent ToolbarLocationChanged(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    Public Class RibbonStatusBar
        Inherits StatusStrip
        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon.Internal
    Public Class RepositoryItemRibbonSearchEdit : Inherits Component : End Class
End Namespace

Namespace DevExpress.XtraRichEdit.UI
    Public Class AcceptAndMoveToNextSubItem : Inherits BarButtonItem : End Class
    Public Class ChangeDisplayForReviewModeItem : Inherits BarButtonItem : End Class
    Public Class ChangeHyphenationOptionsItem : Inherits BarButtonItem : End Class
    Public Class ChangeTableCellsHorizontalTextDirectionItem : Inherits BarButtonItem : End Class
    Public Class ChangeTableCellsRotateAll270TextDirectionItem : Inherits BarButtonItem : End Class
    Public Class ChangeTableCellsRotateAll90TextDirectionItem : Inherits BarButtonItem : End Class
    Public Class ChangeTableCellsRotateAsian270TextDirectionItem : Inherits BarButtonItem : End Class
    Public Class ChangeTableCellsVerticalTextDirectionItem : Inherits BarButtonItem : End Class
    Public Class DeleteWatermarkItem : Inherits BarButtonItem : End Class
    Public Class DisplayForReviewModeComboBox : Inherits BarButtonItem : End Class
    Public Class DocumentChangesRibbonPageGroup : Inherits RibbonPageGroup : End Class
    Public Class EncryptDocumentItem : Inherits BarButtonItem : End Class
    Public Class InsertEndnoteItem : Inherits BarButtonItem : End Class
    Public Class InsertFootnoteItem : Inherits BarButtonItem : End Class
    Public Class InsertObjectItem : Inherits BarButtonItem : End Class
    Public Class InsertSectionBreakContinuousItem : Inherits BarButtonItem : End Class
    Public Class NavigationNotesItem : Inherits BarButtonItem : End Class
    Public Class NextChangeItem : Inherits BarButtonItem : End Class
    Public Class NotesRibbonPageGroup : Inherits RibbonPageGroup : End Class
    Public Class PreviousChangeItem : Inherits BarButtonItem : End Class
    Public Class RejectAndMoveToNextSubItem : Inherits BarButtonItem : End Class
    Public Class RtlDecreaseIndentItem : Inherits BarButtonItem : End Class
    Public Class RtlIncreaseIndentItem : Inherits BarButtonItem : End Class
    Public Class RtlToggleBulletedListItem : Inherits BarButtonItem : End Class
    Public Class RtlToggleMultiLevelListItem : Inherits BarButtonItem : End Class
    Public Class RtlToggleNumberingListItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectInlineTextWrapTypeItem : Inherits BarButtonItem : End Class
    Public Class SetHyphenateDocumentAutomaticItem : Inherits BarButtonItem : End Class
    Public Class SetHyphenateDocumentNoneItem : Inherits BarButtonItem : End Class
    Public Class ShowHyphenationOptionsFormItem : Inherits BarButtonItem : End Class
    Public Class ShowMarkupSubItem : Inherits BarButtonItem : End Class
    Public Class ShowNotesItem : Inherits BarButtonItem : End Class
    Public Class StylesRibbonPageGroup : Inherits RibbonPageGroup : End Class
    Public Class ToggleParagraphAlignmentArabicJustifyGroupItem : Inherits BarButtonItem : End Class
    Public Class ToggleParagraphAlignmentArabicJustifyItem : Inherits BarButtonItem : End Class
    Public Class ToggleParagraphAlignmentDistributeItem : Inherits BarButtonItem : End Class
    Public Class ToggleParagraphAlignmentJustifyHighItem : Inherits BarButtonItem : End Class
    Public Class ToggleParagraphAlignmentJustifyLowItem : Inherits BarButtonItem : End Class
    Public Class ToggleParagraphAlignmentJustifyMediumItem : Inherits BarButtonItem : End Class
    Public Class ToggleParagraphAlignmentThaiDistributeItem : Inherits BarButtonItem : End Class
    Public Class ToggleParagraphLeftToRightItem : Inherits BarButtonItem : End Class
    Public Class ToggleParagraphRightToLeftItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsBottomCenterRotate270AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsBottomCenterRotate90AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsBottomLeftRotate270AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsBottomLeftRotate90AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsBottomRightRotate270AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsBottomRightRotate90AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsMiddleCenterRotate270AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsMiddleCenterRotate90AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsMiddleLeftRotate270AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsMiddleLeftRotate90AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsMiddleRightRotate270AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsMiddleRightRotate90AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsTopCenterRotate270AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsTopCenterRotate90AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsTopLeftRotate270AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsTopLeftRotate90AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsTopRightRotate270AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTableCellsTopRightRotate90AlignmentItem : Inherits BarButtonItem : End Class
    Public Class ToggleTrackChangesBarItem : Inherits BarButtonItem : End Class
    Public Class WatermarkItem : Inherits BarButtonItem : End Class
End Namespace
