' Stand-in for the DevExpress.XtraNavBar library: the active group's links as a column of buttons
' at the left; the selected link stays pressed.
Imports System.ComponentModel

Namespace DevExpress.XtraNavBar
    Public Enum LinkSelectionModeType
        OneInGroup
    End Enum

    Public Enum NavBarViewKind
        NavigationPane
    End Enum

    Public Enum NavBarImage
        Large
    End Enum

    Public Enum NavBarGroupStyle
        LargeIconsList
    End Enum

    Public Class OptionsNavPane
        Public Property ExpandedWidth As Integer
        Public Property ShowOverflowButton As Boolean
        Public Property ShowOverflowPanel As Boolean
        Public Property ShowSplitter As Boolean
    End Class

    Public Class NavBarImageOptions
        Public Property LargeImage As Image
        Public Property SmallImage As Image
    End Class

    Public Class NavBarLinkEventArgs
        Inherits EventArgs
        Public ReadOnly Property Link As NavBarItemLink

        Public Sub New(link As NavBarItemLink)
            Me.Link = link
        End Sub
    End Class

    Public Class NavBarItem
        Inherits Component
        Public Property Caption As String
        Public Property Name As String
        Public ReadOnly Property ImageOptions As New NavBarImageOptions
        Public ReadOnly Property Links As New List(Of NavBarItemLink)
        Public Event LinkClicked As EventHandler(Of NavBarLinkEventArgs)

        Friend Sub RaiseLinkClicked(link As NavBarItemLink)
            RaiseEvent LinkClicked(Me, New NavBarLinkEventArgs(link))
        End Sub
    End Class

    Public Class NavBarItemLink
        Public ReadOnly Property Item As NavBarItem
        Friend Button As RadioButton

        Public Sub New(item As NavBarItem)
            Me.Item = item
            item.Links.Add(Me)
        End Sub

        Public Sub PerformClick()
            Item.RaiseLinkClicked(Me)
        End Sub
    End Class

    Public Class NavBarGroup
        Inherits Component
        Private selectedIndex As Integer = -1
        Public Property Caption As String
        Public Property Name As String
        Public Property Expanded As Boolean
        Public Property GroupCaptionUseImage As NavBarImage
        Public Property GroupStyle As NavBarGroupStyle
        Public Property NavigationPaneVisible As Boolean
        Public ReadOnly Property ItemLinks As New List(Of NavBarItemLink)

        ''' <summary>Marks the link at this index; an index past the links marks none.</summary>
        Public Property SelectedLinkIndex As Integer
            Get
                Return selectedIndex
            End Get
            Set(value As Integer)
                selectedIndex = value
                For i As Integer = 0 To ItemLinks.Count - 1
                    If ItemLinks(i).Button IsNot Nothing Then ItemLinks(i).Button.Checked = (i = value)
                Next
            End Set
        End Property
    End Class

    Public Class NavBarControl
        Inherits FlowLayoutPanel
        Implements ISupportInitialize
        Public Property ActiveGroup As NavBarGroup
        Public Property LinkSelectionMode As LinkSelectionModeType
        Public Property PaintStyleKind As NavBarViewKind
        Public ReadOnly Property OptionsNavPane As New OptionsNavPane
        Public ReadOnly Property Groups As New List(Of NavBarGroup)
        Public ReadOnly Property Items As New List(Of NavBarItem)

        Public Sub New()
            FlowDirection = FlowDirection.TopDown
            WrapContents = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Lays out a button for each link of the active group.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Controls.Clear()
            ' Only the active group's links become buttons, and only in EndInit; the DevExpress
            ' navigation pane also shows the groups and updates when ActiveGroup changes.
            For Each link As NavBarItemLink In ActiveGroup.ItemLinks
                Dim current As NavBarItemLink = link
                ' A click here raises LinkClicked but leaves the selection unchanged, because
                ' AutoCheck is off and LinkSelectionMode is only stored; under OneInGroup the
                ' DevExpress control selects the clicked link itself.
                link.Button = New RadioButton With {.Appearance = Appearance.Button, .Text = link.Item.Caption, .Image = link.Item.ImageOptions.LargeImage,
                    .TextImageRelation = TextImageRelation.ImageAboveText, .Width = OptionsNavPane.ExpandedWidth - 8, .Height = 56, .AutoCheck = False}
                AddHandler link.Button.Click, Sub() current.PerformClick()
                Controls.Add(link.Button)
            Next
            ActiveGroup.SelectedLinkIndex = ActiveGroup.SelectedLinkIndex
        End Sub
    End Class
End Namespace
