<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Helpers shared by the tests: answering the program's modal boxes as a user would.</summary>
Public Module TestHelpers
    ''' <summary>
    ''' Runs action; while it runs, each modal window whose title is the next given caption is answered
    ''' with the paired result. Returns the captions of the questions that were seen.
    ''' </summary>
    Public Function Answering(action As Action, ParamArray answers As Tuple(Of String, DialogResult)()) As List(Of String)
        Dim seen As New List(Of String)
        Dim pending As New Queue(Of Tuple(Of String, DialogResult))(answers)
        Ticking(action, Sub()
                            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If f.Modal AndAlso pending.Count > 0 AndAlso f.Text = pending.Peek().Item1 Then
                                    seen.Add(f.Text)
                                    f.DialogResult = pending.Dequeue().Item2
                                ElseIf f.Modal AndAlso f.Text.StartsWith("Unsaved ") Then
                                    ' An unexpected question is seen and answered No rather than left waiting.
                                    seen.Add(f.Text)
                                    f.DialogResult = DialogResult.No
                                End If
                            Next
                        End Sub)
        Return seen
    End Function

    ''' <summary>
    ''' Runs action; while it runs, each file dialog titled caption gets fileName typed in, when one is
    ''' given, and its accept button pressed: Mono's file dialogs ignore a DialogResult set from outside.
    ''' </summary>
    Public Sub Accepting(caption As String, action As Action, Optional fileName As String = Nothing)
        Ticking(action, Sub()
                            For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Text = caption).ToList()
                                If fileName IsNot Nothing Then dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                                dialog.AcceptButton.PerformClick()
                            Next
                        End Sub)
    End Sub

    ''' <summary>Runs action and calls tick every 50 ms until it returns, also while a modal window it opened waits.</summary>
    Private Sub Ticking(action As Action, tick As Action)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub() tick()
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A shown main window, not the first start. The pages are shared by every window, so they are taken out of this one
    ''' when it closes, before it disposes of its controls, and the next window can host them again.
    ''' </summary>
    Public Function ShownForm1() As Form1
        ' A later start: the settings' one-time upgrade, which reloads them, has run already.
        Essential_Office.My.MySettings.Default.SettingsUpdateRequired = False
        Dim f As New Form1()
        AddHandler f.FormClosed, Sub()
                                     f.PanelControl1.Controls.Clear()
                                     ' The program ends with its window, unsaved work and all; the next window starts clean.
                                     XtraUserControl_WP.Instance.RichEditControl1.Modified = False
                                     XtraUserControl_SS.Instance.SpreadsheetControl1.Modified = False
                                     XtraUserControl_CAL.Instance.CalendarNeedsSaving = False
                                 End Sub
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Function Answer(caption As String, result As DialogResult) As Tuple(Of String, DialogResult)
        Return Tuple.Create(caption, result)
    End Function
End Module
