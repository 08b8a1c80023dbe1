Imports UglyToad.PdfPig.Content
Imports UglyToad.PdfPig.Core
Imports UglyToad.PdfPig.Fonts.Standard14Fonts
Imports UglyToad.PdfPig.Writer

Public Class PdfViewerTests
    ''' <summary>Writes a PDF with one page per given text and returns its path.</summary>
    Private Function MakePdf(name As String, ParamArray pageTexts As String()) As String
        Dim builder As New PdfDocumentBuilder()
        Dim font = builder.AddStandard14Font(Standard14Font.Helvetica)
        For Each pageText In pageTexts
            ' Each text goes on its own A4 page at (50, 700) in 12-point Helvetica, so page order
            ' follows argument order.
            builder.AddPage(PageSize.A4).AddText(pageText, 12, New PdfPoint(50, 700), font)
        Next
        Dim pdfPath As String = Path.Combine(Path.GetTempPath(), name)
        ' An existing file of the same name in the temp folder is overwritten.
        File.WriteAllBytes(pdfPath, builder.Build())
        Return pdfPath
    End Function

    <Fact>
    Public Sub PdfViewerShowsEachPageAndKeepsTheLastDocument()
        Dim f As Form1 = ShownForm1()
        Dim page = XtraUserControl_PDF.Instance
        f.NavBarItem_PDFViewer.Links(0).PerformClick()
        page.PdfViewer1.LoadDocument(MakePdf("two-pages.pdf", "Alpha on page one", "Bravo on page two"))
        Assert.Contains("Alpha on page one", page.PdfViewer1.Text)
        Assert.Contains("Bravo on page two", page.PdfViewer1.Text)
        Assert.True(page.PdfViewer1.ReadOnly)

        page.PdfViewer1.LoadDocument(MakePdf("second.pdf", "Charlie"))
        ' A second load replaces the first document rather than adding to it.
        Assert.DoesNotContain("Alpha", page.PdfViewer1.Text)

        f.NavBarItem_About.Links(0).PerformClick()
        f.NavBarItem_PDFViewer.Links(0).PerformClick()
        ' Back on the page after About, it must be the panel's front control again and still hold
        ' Charlie.
        Assert.Equal(0, f.PanelControl1.Controls.GetChildIndex(page))
        Assert.Contains("Charlie", page.PdfViewer1.Text)
        f.Close()
    End Sub
End Class
