Imports System.Xml.Linq
Imports DevExpress.XtraScheduler

''' <summary>The Calendar page: the unsaved-calendar prompt, the default calendar and the rules under them.</summary>
Public Class CalendarTests
    Implements IDisposable

    Private Shared ReadOnly Settings As Essential_Office.My.MySettings = Essential_Office.My.MySettings.Default
    ''' <summary>
    ''' In a folder of its own that stays: Mono's file dialogs take a while to list a full folder, and
    ''' reopen in the last one used, failing when it is gone.
    ''' </summary>
    Private ReadOnly Saved As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "EssentialOffice.CalendarTests")).FullName, "calendar.xml")

    ''' <summary>Each test starts, as a new start of the app would, with a new page.</summary>
    Public Sub New()
        Restart()
        File.Delete(Saved)
        Settings.DefaultCalendarFile = Saved
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Restart()
        Settings.DefaultCalendarFile = ""
        Settings.Save()
        File.Delete(Saved)
    End Sub

    ''' <summary>Ends the page as the app's end would; the next Instance is a new page.</summary>
    Private Shared Sub Restart()
        XtraUserControl_CAL.Instance.Dispose()
        GetType(XtraUserControl_CAL).GetField("_instance", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
    End Sub

    Private ReadOnly Property Appointments As AppointmentStorage
        Get
            Return XtraUserControl_CAL.Instance.SchedulerStorage1.Appointments
        End Get
    End Property

    Private Function OpenCalendar() As Form1
        Dim f As Form1 = ShownForm1()
        f.NavBarItem_Calendar.Links(0).PerformClick()
        Return f
    End Function

    ''' <summary>Opens the Calendar page, adds two appointments and closes: Cancel keeps it open, Yes saves and the app ends.</summary>
    Private Sub SaveTwoAppointments()
        Dim f As Form1 = OpenCalendar()
        Appointments.Add(New Appointment With {.Subject = "Dentist", .Start = #2026-12-16 09:00#, .End = #2026-12-16 10:00#})
        Appointments.Add(New Appointment With {.Subject = "Team <meeting> & lunch", .Start = #2026-12-17 13:00#, .End = #2026-12-17 14:30#})
        Assert.Equal({"Unsaved Calendar"}, Answering(AddressOf f.Close, Answer("Unsaved Calendar", DialogResult.Cancel)))
        Assert.False(f.IsDisposed)
        ' A Yes whose Save As is cancelled, or whose file can't be written, keeps the app open.
        Answering(AddressOf f.Close, Answer("Unsaved Calendar", DialogResult.Yes), Answer("Save As", DialogResult.Cancel))
        Assert.False(f.IsDisposed)
        Answering(Sub() Accepting("Save As", AddressOf f.Close, "/proc/calendar.xml"), Answer("Unsaved Calendar", DialogResult.Yes), Answer("Essential Office", DialogResult.OK))
        Assert.False(f.IsDisposed)
        Answering(Sub() Accepting("Save As", AddressOf f.Close), Answer("Unsaved Calendar", DialogResult.Yes))
        Assert.True(f.IsDisposed)
        Restart()
    End Sub

    <Fact>
    Public Sub ClosingWithNewAppointmentsSavesThemOnYes()
        SaveTwoAppointments()
        Assert.Equal({"Dentist", "Team <meeting> & lunch"}, XElement.Load(Saved).Elements.Select(Function(x) x.@Subject))
    End Sub

    <Fact>
    Public Sub DefaultCalendarIsShownAfterARestart()
        SaveTwoAppointments()
        Settings.DefaultCalendarFile = ""
        Dim f As Form1 = ShownForm1()
        f.NavBarItem_Options.Links(0).PerformClick()
        Dim options As XtraUserControl_OPT = XtraUserControl_OPT.Instance
        options.XtraOpenFileDialog1.FileName = Saved
        Accepting("Open", AddressOf options.btnSetDefaultCalendar.PerformClick)
        options.btnSaveChanges.PerformClick()
        f.Close()
        Settings.Reload()

        f = OpenCalendar()
        Assert.Equal({"Dentist", "Team <meeting> & lunch"}, Appointments.Select(Function(a) a.Subject))
        Assert.Empty(Answering(AddressOf f.Close, Answer("Unsaved Calendar", DialogResult.Cancel)))
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub XmlRoundTripKeepsEachAppointmentAndLoadReplacesTheList()
        Appointments.Add(New Appointment With {.Subject = "Dentist", .Start = #2026-12-16 09:00#, .End = #2026-12-16 10:15#})
        Appointments.Add(New Appointment With {.Subject = "", .Start = #2026-12-31 23:00#, .End = #2027-01-01 01:00#})
        Dim before = Appointments.Select(Function(a) (a.Subject, a.Start, a.End)).ToList()
        Appointments.SaveToXml(Saved)
        Appointments.RemoveAt(0)
        Appointments.LoadFromXml(Saved)
        Assert.Equal(before, Appointments.Select(Function(a) (a.Subject, a.Start, a.End)))
    End Sub

    <Fact>
    Public Sub ChangingOrDeletingAnAppointmentNeedsSavingButLoadingDoesNot()
        SaveTwoAppointments()
        Dim f As Form1 = OpenCalendar()
        Dim page As XtraUserControl_CAL = XtraUserControl_CAL.Instance
        Assert.False(page.CalendarNeedsSaving)
        Appointments(0).End = #2026-12-16 11:00#
        Assert.True(page.CalendarNeedsSaving)
        page.CalendarNeedsSaving = False
        Appointments.RemoveAt(1)
        Assert.True(page.CalendarNeedsSaving)
        Answering(AddressOf f.Close, Answer("Unsaved Calendar", DialogResult.No))
        Assert.True(f.IsDisposed)
        Assert.Equal(2, XElement.Load(Saved).Elements.Count)
    End Sub
End Class
