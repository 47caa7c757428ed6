Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.AIR300exampleAdvanced_VB.Form1
        End Sub
    End Class
End Namespace
