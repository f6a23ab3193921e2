Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Master_Form.Form1
        End Sub
    End Class
End Namespace
