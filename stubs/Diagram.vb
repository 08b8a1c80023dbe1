' Stand-in for the DevExpress diagram library (placeholder until the Diagram page is done).
Namespace DevExpress.Diagram.Core
    Public Class ThemeRegistrator
        Public Shared ReadOnly Property Themes As New List(Of DiagramTheme)
        Public Shared Sub RegisterTheme(theme As DiagramTheme)
            Themes.Add(theme)
        End Sub
        Public Shared Sub UnregisterTheme(theme As DiagramTheme)
            Themes.Remove(theme)
        End Sub
    End Class
    Public Class DiagramTheme
        Public ReadOnly Property Id As String
        Public ReadOnly Property Name As String
        Public ReadOnly Property ColorPalette As Object
        Public ReadOnly Property EffectCollection As Object
        Public ReadOnly Property FontSettings As DiagramFontSettings
        Public Sub New(id As String, name As String, colorPalette As Object, effectCollection As Object, fontSettings As DiagramFontSettings, other As Object)
            Me.Id = id : Me.Name = name : Me.ColorPalette = colorPalette : Me.EffectCollection = effectCollection : Me.FontSettings = fontSettings
        End Sub
    End Class
    Public Class DiagramFontSettings
        Public Sub New(size As Double, family As FontFamilyInfo, effects As DiagramFontEffects)
        End Sub
    End Class
    Public Class FontFamilyInfo
        Public Sub New(name As String)
        End Sub
    End Class
    Public Class DiagramFontEffects
        Public Sub New(bold As Boolean, italic As Boolean, underline As Boolean, strikethrough As Boolean)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraDiagram
    Public Class DiagramControl
        Inherits Panel
        Public Property HasChanges As Boolean
        Public Sub SaveFile()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Docking
    Public Enum DockVisibility
        Visible
        Hidden
        AutoHide
    End Enum
    Public Class DockPanel
        Inherits Panel
        Public Property Visibility As DockVisibility
    End Class
End Namespace
