Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CRNav.fNavegadorTile
        End Sub
    End Class
End Namespace
