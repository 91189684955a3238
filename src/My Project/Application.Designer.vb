Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Dodt_Detector_Control.frmMain
        End Sub
    End Class
End Namespace
