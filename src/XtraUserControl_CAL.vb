Imports DevExpress.XtraScheduler

Public Class XtraUserControl_CAL
    Private Shared _instance As XtraUserControl_CAL

    ''' <summary>Created on first access and then reused, so every caller shares one page.</summary>
    Public Shared ReadOnly Property Instance() As XtraUserControl_CAL
        Get
            If _instance Is Nothing Then
                _instance = New XtraUserControl_CAL
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Set by any added, changed or deleted appointment; Form1 then asks to save on closing.
    ''' Loading the default calendar leaves it unset.
    ''' </summary>
    Public CalendarNeedsSaving As Boolean

    Private Sub XtraUserControl_CAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If IO.File.Exists(My.Settings.DefaultCalendarFile) Then
            SchedulerStorage1.Appointments.LoadFromXml(My.Settings.DefaultCalendarFile)
        End If
    End Sub

    Private Sub SchedulerStorage1_AppointmentsChanged(sender As Object, e As PersistentObjectsEventArgs) Handles SchedulerStorage1.AppointmentsInserted, SchedulerStorage1.AppointmentsChanged, SchedulerStorage1.AppointmentsDeleted
        CalendarNeedsSaving = True
    End Sub
End Class
