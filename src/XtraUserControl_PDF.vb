Public Class XtraUserControl_PDF
#Region "Singleton"
    Private Shared _instance As XtraUserControl_PDF
    ''' <summary>
    ''' Every caller shares one page, created on first access, so the last loaded document stays shown.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As XtraUserControl_PDF
        Get
            If _instance Is Nothing Then
                _instance = New XtraUserControl_PDF()
            End If
            Return _instance
        End Get
    End Property

#End Region
End Class
