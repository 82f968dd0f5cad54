' Opens either wait screen through the DevExpress SplashScreenManager and closes the one that is
' showing.
Imports DevExpress.XtraSplashScreen

Public Class Utils
    Public Shared Sub OpenBuildCubeDialog()
        SplashScreenManager.ShowForm(Nothing, GetType(WaitBuildCube), True, True, False)
    End Sub
    Public Shared Sub OpenLoadingDataDialog()
        SplashScreenManager.ShowForm(Nothing, GetType(WaitLoadingData), True, True, False)
    End Sub

    Public Shared Sub CloseWaitDialog()
        ' Any exception from closing is discarded, so callers never see it.
        Try
            SplashScreenManager.CloseForm()
        Catch ex As Exception

        End Try
    End Sub
 
End Class
