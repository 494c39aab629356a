Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.EnergyMeter_1_Phase.Form1
        End Sub
    End Class
End Namespace
