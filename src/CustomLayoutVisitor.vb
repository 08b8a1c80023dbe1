Imports DevExpress.XtraRichEdit.API.Layout
Imports DevExpress.XtraRichEdit.API.Native

''' <summary>Finds the caret on a page: RowIndex is its line on the page, from 1; ColIndex its column, from 0.</summary>
Public Class CustomLayoutVisitor
    Inherits LayoutVisitor

    Private ReadOnly caretPosition As Integer

    Public Property IsFound As Boolean
    Public Property RowIndex As Integer
    Public Property ColIndex As Integer

    Public Sub New(document As Document)
        caretPosition = document.CaretPosition.ToInt()
    End Sub

    Protected Overrides Sub VisitPage(page As LayoutPage)
        If IsFound Then Return
        RowIndex = 0
        MyBase.VisitPage(page)
    End Sub

    Protected Overrides Sub VisitRow(row As LayoutRow)
        If IsFound Then Return
        RowIndex += 1
        If caretPosition >= row.Range.Start AndAlso caretPosition < row.Range.Start + row.Range.Length Then
            ColIndex = caretPosition - row.Range.Start
            IsFound = True
        End If
    End Sub
End Class
