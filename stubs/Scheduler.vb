' Stand-in for the DevExpress scheduler (placeholder until the Calendar page is done).
Namespace DevExpress.XtraScheduler
    Public Class SchedulerStorage
        Public ReadOnly Property Appointments As New AppointmentStorage
    End Class
    Public Class AppointmentStorage
        Public Sub SaveToXml(fileName As String)
        End Sub
    End Class
End Namespace
