Namespace My
    ''' <summary>The tray form frmStartup is the main form, so My.Forms.frmStartup is the running one.</summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.AirBackPersonal.frmStartup
        End Sub
    End Class
End Namespace
