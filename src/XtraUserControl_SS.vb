Public Class XtraUserControl_SS
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Shared _instance As XtraUserControl_SS
    Public Shared ReadOnly Property Instance As XtraUserControl_SS
        Get
            If _instance Is Nothing Then
                _instance = New XtraUserControl_SS()
            End If
            Return _instance
        End Get
    End Property

    Friend WithEvents SpreadsheetControl1 As New DevExpress.XtraSpreadsheet.SpreadsheetControl

End Class
