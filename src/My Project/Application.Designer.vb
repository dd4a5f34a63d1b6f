Namespace My

    ' The compiler supplies My.Application for MyType WindowsForms; this part names the window
    ' that it opens at the start.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.DalveLin.Form1
        End Sub

    End Class

End Namespace
