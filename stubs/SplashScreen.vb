' Stand-in for the DevExpress.XtraSplashScreen library: the splash form is shown while the main form
' is created and closed ClosingDelay ms after the main form is shown. It is hidden first: while a
' message box that the main form opens on Shown is up, Mono ignores Close on the splash.
Imports DevExpress.LookAndFeel

Namespace DevExpress.XtraSplashScreen
    Public Class SplashScreen
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
        End Sub

        Public Overridable Sub ProcessCommand(cmd As [Enum], arg As Object)
        End Sub

        Protected Overridable ReadOnly Property TargetLookAndFeel As UserLookAndFeel
            Get
                Return Nothing
            End Get
        End Property
    End Class

    Public Class SplashScreenManager
        Public Property ClosingDelay As Integer

        Public Sub New(parentForm As Form, splashFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            Dim splash As Form = CType(Activator.CreateInstance(splashFormType), Form)
            splash.TopMost = True
            splash.Show()
            Application.DoEvents()
            AddHandler parentForm.Shown, Sub()
                                             Dim timer As New Timer With {.Interval = Math.Max(ClosingDelay, 1)}
                                             AddHandler timer.Tick, Sub()
                                                                        timer.Dispose()
                                                                        splash.Hide()
                                                                        splash.Close()
                                                                    End Sub
                                             timer.Start()
                                         End Sub
        End Sub
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    ''' <summary>Skin choice of a control; skins are not rebuilt, so it only holds the values.</summary>
    Public Class UserLookAndFeel
        Public Property UseDefaultLookAndFeel As Boolean
        Public Property SkinName As String

        Public Sub New(owner As Object)
        End Sub
    End Class
End Namespace
