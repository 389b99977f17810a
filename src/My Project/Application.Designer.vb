Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Geburtstage.frmBirthdayMessenger
        End Sub
    End Class
End Namespace
