Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            vLibrary.General.SetDateFormat()
            Me.MainForm = Global.ClinicManager.frmMain
        End Sub
    End Class
End Namespace
