''' <summary>
''' The start-up splash. frmStartup shows it and goes on loading; it closes itself.
''' </summary>
Public Class frmSplashAirBack

    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        tmrClose.Enabled = False
        Me.Close()
    End Sub

End Class
