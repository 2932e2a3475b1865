Namespace My

    ' The start: the window shown is Form1's default instance, the one Module_SaveLoad loads and saves.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.LanraNia.Form1
        End Sub
    End Class
End Namespace
