' Marks the process DPI-aware on Windows NT at startup, and hands unhandled exceptions to
' VBAll.SystemError without ending the application.
Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Startup runs before the main form is created, so DPI awareness is set before any
            ' form is shown.
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then SetProcessDPIAware()
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Global.GALBETIA.VBAll.SystemError(e.Exception)
            e.ExitApplication = False 'False使程序不因为错误而退出
        End Sub
        Private Declare Function SetProcessDPIAware Lib "user32.dll" () As Boolean

    End Class
End Namespace
