Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Tuner_Express.frmMain
        End Sub
    End Class
End Namespace
