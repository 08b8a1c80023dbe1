' Stand-in for the DevExpress PDF viewer (placeholder until the PDF Viewer page is done).
Namespace DevExpress.XtraPdfViewer
    Public Class PdfViewer
        Inherits RichTextBox
        Public Sub LoadDocument(path As String)
        End Sub
    End Class
End Namespace
