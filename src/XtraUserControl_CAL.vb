Public Class XtraUserControl_CAL
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Shared _instance As XtraUserControl_CAL
    Public Shared ReadOnly Property Instance As XtraUserControl_CAL
        Get
            If _instance Is Nothing Then
                _instance = New XtraUserControl_CAL()
            End If
            Return _instance
        End Get
    End Property

    Friend WithEvents SchedulerStorage1 As New DevExpress.XtraScheduler.SchedulerStorage
    Public CalendarNeedsSaving As Boolean
End Class
