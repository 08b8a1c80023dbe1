Public Class XtraUserControl_PDF
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Shared _instance As XtraUserControl_PDF
    Public Shared ReadOnly Property Instance As XtraUserControl_PDF
        Get
            If _instance Is Nothing Then
                _instance = New XtraUserControl_PDF()
            End If
            Return _instance
        End Get
    End Property

    Friend WithEvents PdfViewer1 As New DevExpress.XtraPdfViewer.PdfViewer

End Class
