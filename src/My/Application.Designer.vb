Option Strict On
Option Explicit On


Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Graphics_Checker.Form1
        End Sub

        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.Graphics_Checker.SplashScreen1
        End Sub
    End Class
End Namespace
