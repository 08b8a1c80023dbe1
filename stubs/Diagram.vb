' Stand-in for the DevExpress diagram library (DevExpress.Diagram.Core themes, DevExpress.XtraDiagram control).
Imports System.Xml.Linq
Imports DevExpress.Diagram.Core

Namespace DevExpress.Diagram.Core
    Public Class ThemeRegistrator
        Public Shared ReadOnly Property Themes As New List(Of DiagramTheme) From {
            BuiltIn("Office", Color.FromArgb(91, 155, 213)),
            BuiltIn("Linear", Color.FromArgb(112, 173, 71)),
            BuiltIn("Integral", Color.FromArgb(237, 125, 49))}

        Private Shared Function BuiltIn(name As String, fill As Color) As DiagramTheme
            ' ColorPalette gets one Color here and the effect collection stays Nothing, while a
            ' DevExpress theme holds a palette of several colours.
            Return New DiagramTheme(name, name, fill, Nothing, New DiagramFontSettings(12, New FontFamilyInfo("Segoe UI"), New DiagramFontEffects(False, False, False, False)), Nothing)
        End Function

        Public Shared Sub RegisterTheme(theme As DiagramTheme)
            Themes.Add(theme)
        End Sub

        Public Shared Sub UnregisterTheme(theme As DiagramTheme)
            Themes.Remove(theme)
        End Sub
    End Class

    ''' <summary>ColorPalette holds the Color shapes are filled with.</summary>
    Public Class DiagramTheme
        Public ReadOnly Property Id As String
        Public ReadOnly Property Name As String
        Public ReadOnly Property ColorPalette As Object
        Public ReadOnly Property EffectCollection As Object
        Public ReadOnly Property FontSettings As DiagramFontSettings

        Public Sub New(id As String, name As String, colorPalette As Object, effectCollection As Object, fontSettings As DiagramFontSettings, fontSettingsOverride As Object)
            Me.Id = id : Me.Name = name : Me.ColorPalette = colorPalette : Me.EffectCollection = effectCollection : Me.FontSettings = fontSettings
        End Sub
    End Class

    Public Class DiagramFontSettings
        Public ReadOnly Property FontSize As Double
        Public ReadOnly Property FontFamily As FontFamilyInfo
        Public ReadOnly Property FontEffects As DiagramFontEffects

        Public Sub New(fontSize As Double, fontFamily As FontFamilyInfo, fontEffects As DiagramFontEffects)
            Me.FontSize = fontSize : Me.FontFamily = fontFamily : Me.FontEffects = fontEffects
        End Sub
    End Class

    Public Class FontFamilyInfo
        Public ReadOnly Property Name As String

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class DiagramFontEffects
        Public ReadOnly Property Style As FontStyle

        Public Sub New(bold As Boolean, italic As Boolean, underline As Boolean, strikeout As Boolean)
            Style = If(bold, FontStyle.Bold, 0) Or If(italic, FontStyle.Italic, 0) Or If(underline, FontStyle.Underline, 0) Or If(strikeout, FontStyle.Strikeout, 0)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraDiagram
    ''' <summary>A scrolling canvas whose shapes are child controls laid out at Zoom.</summary>
    Public Class DiagramControl
        Inherits Panel

        Public ReadOnly Property HasChanges As Boolean
        Friend Event Changed As EventHandler
        Friend Zoom As Single = 1
        Private _fileName As String

        Public Sub New()
            AutoScroll = True
            BackColor = Color.White
            SetStyle(ControlStyles.Selectable, True)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
        End Sub

        Friend Sub Arrange()
            Dim theme = ThemeRegistrator.Themes.First(Function(t) t.Id = "Office")
            Dim font = theme.FontSettings
            For Each shape In Controls.OfType(Of DiagramShape)()
                shape.Font = New Font(font.FontFamily.Name, CSng(font.FontSize) * Zoom, font.FontEffects.Style)
                shape.BackColor = theme.ColorPalette
                shape.Bounds = New Rectangle(AutoScrollPosition + New Size(shape.Area.X * Zoom, shape.Area.Y * Zoom), New Size(shape.Area.Width * Zoom, shape.Area.Height * Zoom))
            Next
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Friend Sub MarkChanged()
            _HasChanges = True
            Arrange()
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim shape As New DiagramShape With {.Diagram = Me, .Area = New Rectangle((e.X - AutoScrollPosition.X) / Zoom - 60, (e.Y - AutoScrollPosition.Y) / Zoom - 30, 120, 60)}
            Controls.Add(shape)
            MarkChanged()
            shape.Edit()
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub SaveFile()
            If _fileName Is Nothing Then
                Using dialog As New SaveFileDialog With {.Filter = "Diagram (*.xml)|*.xml", .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), .DefaultExt = "xml"}
                    If dialog.ShowDialog() <> DialogResult.OK Then Return
                    _fileName = dialog.FileName
                End Using
            End If
            Call New XElement("Diagram", Controls.OfType(Of DiagramShape)().Select(Function(s) New XElement("Shape", New XAttribute("Bounds", s.Area), s.Text))).Save(_fileName)
            _HasChanges = False
        End Sub
    End Class

    ''' <summary>A shape: dragged with the left button, its text typed after a double-click.</summary>
    Public Class DiagramShape
        Inherits Label

        ''' <summary>
        ''' Each shape here is a Label added as a child control of the diagram and placed at Area
        ''' scaled by Zoom; a DevExpress DiagramShape is a diagram item, not a Windows Forms
        ''' control.
        ''' </summary>
        Friend Area As Rectangle
        Friend Diagram As DiagramControl
        Private _grip As Point

        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
            TextAlign = ContentAlignment.MiddleCenter
            ForeColor = Color.White
        End Sub

        Friend Sub Edit()
            Dim editor As New TextBox With {.Text = Text, .Font = Font, .Dock = DockStyle.Fill, .Multiline = True, .TextAlign = HorizontalAlignment.Center}
            AddHandler editor.TextChanged, Sub()
                                               Text = editor.Text
                                               Diagram.MarkChanged()
                                           End Sub
            AddHandler editor.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : Diagram.Focus()
            AddHandler editor.LostFocus, Sub() editor.Dispose()
            Controls.Add(editor)
            editor.Focus()
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            Edit()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Diagram.Focus()
            _grip = e.Location
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If e.Button <> MouseButtons.Left OrElse e.Location = _grip Then Return
            Area.Offset((e.X - _grip.X) / Diagram.Zoom, (e.Y - _grip.Y) / Diagram.Zoom)
            Diagram.MarkChanged()
        End Sub
    End Class

    ''' <summary>A miniature of the diagram: a click pans to that point, the slider zooms.</summary>
    Public Class PanAndZoomControl
        Inherits Control

        Private _diagram As DiagramControl
        Private ReadOnly _zoomBar As New TrackBar With {.Dock = DockStyle.Bottom, .Minimum = 25, .Maximum = 400, .Value = 100, .TickFrequency = 25}

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
            Controls.Add(_zoomBar)
            AddHandler _zoomBar.ValueChanged, Sub()
                                                 _diagram.Zoom = _zoomBar.Value / 100
                                                 _diagram.Arrange()
                                             End Sub
        End Sub

        Public Property Diagram As DiagramControl
            Get
                Return _diagram
            End Get
            Set(value As DiagramControl)
                _diagram = value
                AddHandler value.Changed, Sub() Invalidate()
            End Set
        End Property

        Private Function MiniatureScale() As Single
            Dim origin = _diagram.AutoScrollPosition
            Dim extent = _diagram.Controls.OfType(Of DiagramShape)().Aggregate(_diagram.ClientRectangle, Function(r, shape) Rectangle.Union(r, shape.Bounds))
            Return Math.Min(Width / (extent.Right - origin.X), (Height - _zoomBar.Height) / (extent.Bottom - origin.Y))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim s = MiniatureScale()
            e.Graphics.ScaleTransform(s, s)
            e.Graphics.TranslateTransform(-_diagram.AutoScrollPosition.X, -_diagram.AutoScrollPosition.Y)
            For Each shape In _diagram.Controls.OfType(Of DiagramShape)()
                e.Graphics.FillRectangle(New SolidBrush(shape.BackColor), shape.Bounds)
            Next
            e.Graphics.DrawRectangle(New Pen(Color.Red, 2 / s), New Rectangle(Point.Empty, _diagram.ClientSize))
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If e.Button <> MouseButtons.Left Then Return
            Dim s = MiniatureScale()
            _diagram.AutoScrollPosition = New Point(e.X / s - _diagram.ClientSize.Width / 2, e.Y / s - _diagram.ClientSize.Height / 2)
            _diagram.Arrange()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            OnMouseMove(e)
        End Sub
    End Class
End Namespace
