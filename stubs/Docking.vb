' Stand-in for the DevExpress docking library (DevExpress.XtraBars.Docking).
Namespace DevExpress.XtraBars.Docking
    Public Enum DockVisibility
        Visible
        Hidden
        AutoHide
    End Enum

    ''' <summary>A panel with a caption; AutoHide keeps a strip that opens while the mouse is over it.</summary>
    Public Class DockPanel
        Inherits Panel

        Private _visibility As DockVisibility
        Private _width As Integer

        Public Sub New()
            Padding = New Padding(0, 20, 0, 0)
        End Sub

        Public Property Visibility As DockVisibility
            Get
                Return _visibility
            End Get
            Set(value As DockVisibility)
                If _visibility = DockVisibility.Visible Then _width = Width
                _visibility = value
                Visible = value <> DockVisibility.Hidden
                ' AutoHide here only narrows the panel to a 20-pixel strip where it stands;
                ' DevExpress collapses it into a tab on the container's edge.
                Width = If(value = DockVisibility.AutoHide, 20, _width)
            End Set
        End Property

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            If _visibility = DockVisibility.AutoHide Then Width = _width
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If _visibility = DockVisibility.AutoHide AndAlso Not ClientRectangle.Contains(PointToClient(MousePosition)) Then Width = 20
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, 0, 0, Width, 20)
            e.Graphics.DrawString(Text, Font, SystemBrushes.ActiveCaptionText, 4, 3)
        End Sub
    End Class
End Namespace
