' A DevExpress splash screen that shows the application's major.minor.build version and paints
' itself through its own look-and-feel, fixed to the Office 2013 skin rather than the
' application's default.
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraSplashScreen

Public Class SplashScreen1
    Inherits SplashScreen

    Private lookAndFeel As UserLookAndFeel

    Public Sub New()

        InitializeComponent()
        Me.lblversion.Text = String.Format("v{0}.{1}.{2}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build)

    End Sub

#Region "Overrides"
    Public Overrides Sub ProcessCommand(ByVal cmd As [Enum], ByVal arg As Object)
        MyBase.ProcessCommand(cmd, arg)
    End Sub
#End Region

#Region "ProcessCommand method"
    Public Enum SplashScreenCommand
        SomeCommandId
    End Enum
#End Region

    Protected Overrides ReadOnly Property TargetLookAndFeel As UserLookAndFeel
        Get
            ' Created on first access and kept in the field, so later calls return the same
            ' object.
            If lookAndFeel Is Nothing Then
                lookAndFeel = New UserLookAndFeel(Me)
                lookAndFeel.UseDefaultLookAndFeel = False
                lookAndFeel.SkinName = "Office 2013"
            End If
            Return lookAndFeel
        End Get
    End Property
End Class
