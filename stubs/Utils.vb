' Stand-in for the DevExpress.Utils library: the few types the project sets.
Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum
End Namespace

Namespace DevExpress.Utils.Svg
    ''' <summary>An SVG picture held as its text; read from a resource stream.</summary>
    Public Class SvgImage
        Public ReadOnly Property Text As String

        Public Sub New(stream As Stream)
            Text = New StreamReader(stream).ReadToEnd()
        End Sub
    End Class
End Namespace
