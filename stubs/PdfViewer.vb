' Stand-in for DevExpress.XtraPdfViewer (DevExpress WinForms PDF Viewer). Pages are not rendered: the text
' of each page, read through PdfPig, is shown page by page in a read-only RichTextBox.
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor

Namespace DevExpress.XtraPdfViewer
    Public Class PdfViewer
        Inherits RichTextBox

        Public Sub New()
            Me.ReadOnly = True
            BackColor = SystemColors.Window
        End Sub

        ''' <summary>Replaces the shown document with the text of the PDF at path, page by page.</summary>
        Public Sub LoadDocument(path As String)
            Dim pages As New System.Text.StringBuilder
            Using document As PdfDocument = PdfDocument.Open(path)
                For Each page In document.GetPages()
                    pages.AppendLine("Page " & page.Number & " of " & document.NumberOfPages)
                    pages.AppendLine(ContentOrderTextExtractor.GetText(page)).AppendLine()
                Next
            End Using
            Text = pages.ToString
            Me.Select(0, 0)
        End Sub
    End Class
End Namespace
