Public Class XtraUserControl_DIAG
    ''' <summary>Created on first access, so the diagram keeps its edits across pages.</summary>
    Private Shared _instance As XtraUserControl_DIAG

    Public Shared ReadOnly Property Instance() As XtraUserControl_DIAG
        Get
            If _instance Is Nothing Then
                _instance = New XtraUserControl_DIAG
            End If
            Return _instance
        End Get
    End Property
End Class
