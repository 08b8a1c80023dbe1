' An About panel that shows the version and hides the donation label and button when the app runs
' as a UWP package. Its two buttons open web pages in the default handler. Callers reach one
' shared control through Instance, which builds it lazily.
Imports System.Diagnostics
Imports DesktopBridge

Public Class XtraUserControl_ABOUT
#Region "Singleton"
    Private Shared _instance As XtraUserControl_ABOUT
    Public Shared ReadOnly Property Instance() As XtraUserControl_ABOUT
        Get
            ' The first access creates the control, and every later access returns that same
            ' instance.
            If _instance Is Nothing Then
                _instance = New XtraUserControl_ABOUT()
            End If
            Return _instance
        End Get
    End Property

#End Region
    Private Sub XtraUserControl_ABOUT_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim helper As New Helpers

        If helper.IsRunningAsUwp Then
            lblDonate.Visible = False
            btnDonate.Visible = False
        End If
    End Sub

    Private Sub PanelControl1_Paint(sender As Object, e As PaintEventArgs) Handles PanelControl1.Paint

        Me.lblversion.Text = String.Format("v{0}.{1}.{2}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build)

    End Sub

    Private Sub btnDonate_Click(sender As Object, e As EventArgs) Handles btnDonate.Click

        Process.Start("https://www.paypal.com/donate/?hosted_button_id=YOUR_BUTTON_ID")

    End Sub

    Private Sub btnWebsite_Click(sender As Object, e As EventArgs) Handles btnWebsite.Click

        Process.Start("https://www.northwindlabs.example")

    End Sub
End Class
