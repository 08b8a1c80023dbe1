' Stand-in for the DevExpress.XtraScheduler library: appointments kept in a storage, saved as plain XML, shown on a MonthCalendar with the day's list.
Imports System.Xml.Linq

Namespace DevExpress.XtraScheduler
    Public Class Appointment
        Friend Storage As SchedulerStorage
        Private _subject As String
        Private _start, _end As Date

        Public Property Subject As String
            Get
                Return _subject
            End Get
            Set(value As String)
                _subject = value
                Storage?.Notify("Changed", Me)
            End Set
        End Property

        Public Property Start As Date
            Get
                Return _start
            End Get
            Set(value As Date)
                _start = value
                Storage?.Notify("Changed", Me)
            End Set
        End Property

        Public Property [End] As Date
            Get
                Return _end
            End Get
            Set(value As Date)
                _end = value
                Storage?.Notify("Changed", Me)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return $"{Start:t} - {[End]:t}  {Subject}"
        End Function
    End Class

    Public Class PersistentObjectsEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>Adding or removing an appointment raises the storage's Inserted or Deleted event; loading raises neither.</summary>
    Public Class AppointmentStorage
        Inherits ObjectModel.Collection(Of Appointment)
        Friend Storage As SchedulerStorage

        Protected Overrides Sub InsertItem(index As Integer, item As Appointment)
            MyBase.InsertItem(index, item)
            item.Storage = Storage
            Storage.Notify("Inserted", item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item As Appointment = Me(index)
            MyBase.RemoveItem(index)
            item.Storage = Nothing
            Storage.Notify("Deleted", item)
        End Sub

        ''' <summary>
        ''' Only Subject, Start and End are written, and LoadFromXml reads back only these;
        ''' DevExpress's appointment XML also holds the other appointment fields.
        ''' </summary>
        Public Sub SaveToXml(fileName As String)
            Call New XElement("Appointments", From a In Me Select <Appointment Subject=<%= a.Subject %> Start=<%= a.Start %> End=<%= a.End %>/>).Save(fileName)
        End Sub

        Public Sub LoadFromXml(fileName As String)
            Items.Clear()
            For Each x As XElement In XElement.Load(fileName).Elements
                Items.Add(New Appointment With {.Subject = x.@Subject, .Start = CType(x.Attribute("Start"), Date), .End = CType(x.Attribute("End"), Date), .Storage = Storage})
            Next
            Storage.Notify(Nothing, Nothing)
        End Sub
    End Class

    Public Class SchedulerStorage
        Inherits ComponentModel.Component
        Public Event AppointmentsInserted As EventHandler(Of PersistentObjectsEventArgs)
        Public Event AppointmentsChanged As EventHandler(Of PersistentObjectsEventArgs)
        Public Event AppointmentsDeleted As EventHandler(Of PersistentObjectsEventArgs)
        Friend Event Refresh As EventHandler
        Public ReadOnly Property Appointments As New AppointmentStorage With {.Storage = Me}

        Public Sub New()
        End Sub

        Public Sub New(container As ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Friend Sub Notify(change As String, apt As Appointment)
            ' These arguments carry no appointments, unlike DevExpress's
            ' PersistentObjectsEventArgs, whose Objects list the affected appointments.
            Dim e As New PersistentObjectsEventArgs
            Select Case change
                Case "Inserted" : RaiseEvent AppointmentsInserted(Me, e)
                Case "Changed" : RaiseEvent AppointmentsChanged(Me, e)
                Case "Deleted" : RaiseEvent AppointmentsDeleted(Me, e)
            End Select
            RaiseEvent Refresh(Me, e)
        End Sub
    End Class

    ''' <summary>Days with appointments are bold; the list shows the selected day's. Double-click or the context menu adds and opens one, Delete removes it.</summary>
    Public Class SchedulerControl
        Inherits UserControl
        ' Mono draws no days on a MonthCalendar with a font above 8 points.
        Private WithEvents Calendar As New MonthCalendar With {.Dock = DockStyle.Left, .MaxSelectionCount = 1, .Font = New Font(Font.FontFamily, 8)}
        Private WithEvents List As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False, .ContextMenuStrip = New ContextMenuStrip}
        Private WithEvents _storage As SchedulerStorage

        Public Sub New()
            List.ContextMenuStrip.Items.Add("New Appointment", Nothing, Sub() EditAppointment(Nothing))
            List.ContextMenuStrip.Items.Add("Open", Nothing, Sub() EditAppointment(List.SelectedItem))
            List.ContextMenuStrip.Items.Add("Delete", Nothing, Sub() Storage.Appointments.Remove(List.SelectedItem))
            Controls.AddRange({List, Calendar})
        End Sub

        Public Property Storage As SchedulerStorage
            Get
                Return _storage
            End Get
            Set(value As SchedulerStorage)
                _storage = value
                ShowDay()
            End Set
        End Property

        Private Sub ShowDay() Handles Calendar.DateChanged, _storage.Refresh
            Dim day As Date = Calendar.SelectionStart.Date
            List.Items.Clear()
            List.Items.AddRange(Storage.Appointments.Where(Function(a) a.Start < day.AddDays(1) AndAlso a.End >= day).OrderBy(Function(a) a.Start).ToArray())
            Calendar.BoldedDates = Storage.Appointments.Select(Function(a) a.Start.Date).ToArray()
        End Sub

        Private Sub List_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles List.MouseDoubleClick
            Dim index As Integer = List.IndexFromPoint(e.Location)
            EditAppointment(If(index < 0, Nothing, List.Items(index)))
        End Sub

        Private Sub List_KeyDown(sender As Object, e As KeyEventArgs) Handles List.KeyDown
            If e.KeyCode = Keys.Delete Then Storage.Appointments.Remove(List.SelectedItem)
        End Sub

        Private Sub EditAppointment(apt As Appointment)
            Dim nine As Date = Calendar.SelectionStart.Date.AddHours(9)
            Dim subject As New TextBox With {.Width = 250, .Text = apt?.Subject}
            Dim start As New DateTimePicker With {.Width = 250, .Format = DateTimePickerFormat.Custom, .CustomFormat = "yyyy-MM-dd HH:mm", .Value = If(apt?.Start, nine)}
            Dim finish As New DateTimePicker With {.Width = 250, .Format = DateTimePickerFormat.Custom, .CustomFormat = start.CustomFormat, .Value = If(apt?.End, nine.AddHours(1))}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim fields As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
            fields.Controls.AddRange({New Label With {.Text = "Subject"}, subject, New Label With {.Text = "Start"}, start, New Label With {.Text = "End"}, finish, ok, cancel})
            Using form As New Form With {.Text = "Appointment", .AcceptButton = ok, .CancelButton = cancel, .ClientSize = New Size(270, 250), .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent}
                form.Controls.Add(fields)
                If form.ShowDialog(Me) <> DialogResult.OK Then Return
                If apt Is Nothing Then
                    Storage.Appointments.Add(New Appointment With {.Subject = subject.Text, .Start = start.Value, .End = finish.Value})
                Else
                    apt.Subject = subject.Text
                    apt.Start = start.Value
                    apt.End = finish.Value
                End If
                Calendar.SelectionStart = start.Value
            End Using
        End Sub
    End Class
End Namespace
