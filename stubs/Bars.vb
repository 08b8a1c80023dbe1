' Stand-in for DevExpress.XtraBars: bar items, a RibbonControl on Panel with ToolStrips (quick access toolbar,
' page captions, groups) and a RibbonStatusBar on StatusStrip; and the DevExpress.XtraRichEdit.UI items declared.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace DevExpress.XtraBars
    ''' <summary>
    ''' This ItemClickEventArgs carries no Item or Link, unlike the DevExpress class, which gives
    ''' the clicked item and its link to the ItemClick handler.
    ''' </summary>
    Public Class ItemClickEventArgs
        Inherits EventArgs
    End Class

    ' Each link of the item is a ToolStripItem showing its Caption.
    Public Class BarItem
        Inherits Component
        Private ReadOnly links As New List(Of ToolStripItem)
        Private _caption As String
        Public Event ItemClick As EventHandler(Of ItemClickEventArgs)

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
            RaiseEvent ItemClick(Me, New ItemClickEventArgs)
        End Sub

        Friend Function AddLink() As ToolStripItem
            Dim link As ToolStripItem = If(TypeOf Me Is BarStaticItem, New ToolStripStatusLabel(Caption), New ToolStripButton(Caption, Nothing, Sub() PerformClick()))
            links.Add(link)
            Return link
        End Function
    End Class

    Public Class BarStaticItem
        Inherits BarItem
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarItemLinkCollection
        Private ReadOnly strip As ToolStrip
        Friend Sub New(strip As ToolStrip)
            Me.strip = strip
        End Sub
        ''' <summary>
        ''' Add returns nothing here and only puts a new ToolStripItem for the item on the strip;
        ''' the DevExpress collection's Add returns the BarItemLink it creates.
        ''' </summary>
        Public Sub Add(item As BarItem)
            strip.Items.Add(item.AddLink())
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon
    Public Enum RibbonQuickAccessToolbarLocation
        [Default]
        Hidden = 3
    End Enum

    Public Enum RibbonControlStyle
        [Default]
    End Enum

    Public Class RibbonOptionsTouch
        Public Property ShowTouchUISelectorInQAT As Boolean
    End Class

    Public Class RibbonExpandCollapseMenuOptions
        Public Property ShowQuickAccessToolbarItem As DefaultBoolean
    End Class

    Public Class RibbonQuickAccessToolbar
        Friend ReadOnly Strip As New ToolStrip With {.Dock = DockStyle.Top}
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection(Strip)
    End Class

    Public Class RibbonPageGroup
        Inherits Component
        Friend ReadOnly Strip As New ToolStrip
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection(Strip)
    End Class

    Public Class RibbonPage
        Inherits Component
        Public Property Text As String
        Public ReadOnly Property Groups As New List(Of RibbonPageGroup)
    End Class

    ' A double-click on the page captions minimizes the ribbon; their menu shows or hides the quick access toolbar.
    Public Class RibbonControl
        Inherits Panel
        Private ReadOnly captions As New Label With {.Dock = DockStyle.Top, .Height = 22, .Padding = New Padding(6, 4, 0, 0)}
        Private ReadOnly groups As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        Private _minimized As Boolean
        Private _toolbarLocation As RibbonQuickAccessToolbarLocation
        Public ReadOnly Property Pages As New List(Of RibbonPage)
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar
        Public ReadOnly Property OptionsTouch As New RibbonOptionsTouch
        Public ReadOnly Property OptionsExpandCollapseMenu As New RibbonExpandCollapseMenuOptions
        ''' <summary>
        ''' ShowApplicationButton, ShowToolbarCustomizeItem, RibbonStyle, OptionsTouch and
        ''' OptionsExpandCollapseMenu are only stored here and nothing reads them, whereas the
        ''' DevExpress ribbon changes its look and menus from them.
        ''' </summary>
        Public Property ShowApplicationButton As DefaultBoolean
        Public Property ShowToolbarCustomizeItem As Boolean
        Public Property RibbonStyle As RibbonControlStyle
        Public Event MinimizedChanged As EventHandler
        Public Event ToolbarLocationChanged As EventHandler

        Public Sub New()
            Dock = DockStyle.Top
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            Controls.AddRange({groups, captions, Toolbar.Strip})
            AddHandler captions.DoubleClick, Sub() Minimized = Not Minimized
            captions.ContextMenuStrip = New ContextMenuStrip
            captions.ContextMenuStrip.Items.Add("Show/Hide Quick Access Toolbar", Nothing, Sub() ToolbarLocation = If(ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden, RibbonQuickAccessToolbarLocation.Default, RibbonQuickAccessToolbarLocation.Hidden))
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            captions.Text = String.Join("    ", Pages.Select(Function(page) page.Text))
            ' The groups of every page are laid out side by side here, and only once, when the
            ' control is created, so pages or groups added later never appear; the DevExpress
            ' ribbon shows just the selected page's groups, lets the user switch pages, and
            ' updates when pages change.
            groups.Controls.AddRange(Pages.SelectMany(Function(page) page.Groups).Select(Function(group) group.Strip).ToArray())
        End Sub

        Public Property Minimized As Boolean
            Get
                Return _minimized
            End Get
            Set(value As Boolean)
                If value = _minimized Then Return
                _minimized = value
                groups.Visible = Not value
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
    ''' <summary>
    ''' These items get only BarItem's caption and click event; unlike the
    ''' DevExpress.XtraRichEdit.UI items, none runs a rich edit command, so clicking one does
    ''' nothing unless a handler is attached, and the page groups among them hold no items of their
    ''' own.
    ''' </summary>
    Public Class AcceptAndMoveToNextSubItem : Inherits BarItem : End Class
    Public Class ChangeDisplayForReviewModeItem : Inherits BarItem : End Class
    Public Class ChangeHyphenationOptionsItem : Inherits BarItem : End Class
    Public Class ChangeTableCellsHorizontalTextDirectionItem : Inherits BarItem : End Class
    Public Class ChangeTableCellsRotateAll270TextDirectionItem : Inherits BarItem : End Class
    Public Class ChangeTableCellsRotateAll90TextDirectionItem : Inherits BarItem : End Class
    Public Class ChangeTableCellsRotateAsian270TextDirectionItem : Inherits BarItem : End Class
    Public Class ChangeTableCellsVerticalTextDirectionItem : Inherits BarItem : End Class
    Public Class DeleteWatermarkItem : Inherits BarItem : End Class
    Public Class DisplayForReviewModeComboBox : Inherits BarItem : End Class
    Public Class DocumentChangesRibbonPageGroup : Inherits RibbonPageGroup : End Class
    Public Class EncryptDocumentItem : Inherits BarItem : End Class
    Public Class InsertEndnoteItem : Inherits BarItem : End Class
    Public Class InsertFootnoteItem : Inherits BarItem : End Class
    Public Class InsertObjectItem : Inherits BarItem : End Class
    Public Class InsertSectionBreakContinuousItem : Inherits BarItem : End Class
    Public Class NavigationNotesItem : Inherits BarItem : End Class
    Public Class NextChangeItem : Inherits BarItem : End Class
    Public Class NotesRibbonPageGroup : Inherits RibbonPageGroup : End Class
    Public Class PreviousChangeItem : Inherits BarItem : End Class
    Public Class RejectAndMoveToNextSubItem : Inherits BarItem : End Class
    Public Class RtlDecreaseIndentItem : Inherits BarItem : End Class
    Public Class RtlIncreaseIndentItem : Inherits BarItem : End Class
    Public Class RtlToggleBulletedListItem : Inherits BarItem : End Class
    Public Class RtlToggleMultiLevelListItem : Inherits BarItem : End Class
    Public Class RtlToggleNumberingListItem : Inherits BarItem : End Class
    Public Class SetFloatingObjectInlineTextWrapTypeItem : Inherits BarItem : End Class
    Public Class SetHyphenateDocumentAutomaticItem : Inherits BarItem : End Class
    Public Class SetHyphenateDocumentNoneItem : Inherits BarItem : End Class
    Public Class ShowHyphenationOptionsFormItem : Inherits BarItem : End Class
    Public Class ShowMarkupSubItem : Inherits BarItem : End Class
    Public Class ShowNotesItem : Inherits BarItem : End Class
    Public Class StylesRibbonPageGroup : Inherits RibbonPageGroup : End Class
    Public Class ToggleParagraphAlignmentArabicJustifyGroupItem : Inherits BarItem : End Class
    Public Class ToggleParagraphAlignmentArabicJustifyItem : Inherits BarItem : End Class
    Public Class ToggleParagraphAlignmentDistributeItem : Inherits BarItem : End Class
    Public Class ToggleParagraphAlignmentJustifyHighItem : Inherits BarItem : End Class
    Public Class ToggleParagraphAlignmentJustifyLowItem : Inherits BarItem : End Class
    Public Class ToggleParagraphAlignmentJustifyMediumItem : Inherits BarItem : End Class
    Public Class ToggleParagraphAlignmentThaiDistributeItem : Inherits BarItem : End Class
    Public Class ToggleParagraphLeftToRightItem : Inherits BarItem : End Class
    Public Class ToggleParagraphRightToLeftItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsBottomCenterRotate270AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsBottomCenterRotate90AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsBottomLeftRotate270AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsBottomLeftRotate90AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsBottomRightRotate270AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsBottomRightRotate90AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsMiddleCenterRotate270AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsMiddleCenterRotate90AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsMiddleLeftRotate270AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsMiddleLeftRotate90AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsMiddleRightRotate270AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsMiddleRightRotate90AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsTopCenterRotate270AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsTopCenterRotate90AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsTopLeftRotate270AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsTopLeftRotate90AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsTopRightRotate270AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTableCellsTopRightRotate90AlignmentItem : Inherits BarItem : End Class
    Public Class ToggleTrackChangesBarItem : Inherits BarItem : End Class
    Public Class WatermarkItem : Inherits BarItem : End Class
End Namespace
