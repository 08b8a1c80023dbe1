Public Class XtraUserControl_SS
    ''' <summary>Created on first access and then reused, so every caller shares one page.</summary>
    Private Shared _instance As XtraUserControl_SS

    Public Shared ReadOnly Property Instance() As XtraUserControl_SS
        Get
            If _instance Is Nothing Then
                _instance = New XtraUserControl_SS
            End If
            Return _instance
        End Get
    End Property
End Class
