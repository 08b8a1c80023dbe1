Public Class XtraUserControl_SS
    ''' <summary>
    ''' Created on first access and reused, so every caller shares one page; created again only after
    ''' the window that hosted it was closed and disposed it.
    ''' </summary>
    Private Shared _instance As XtraUserControl_SS

    Public Shared ReadOnly Property Instance() As XtraUserControl_SS
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New XtraUserControl_SS
            End If
            Return _instance
        End Get
    End Property
End Class
