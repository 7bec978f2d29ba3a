Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ixtarex.FrmDeck
        End Sub
    End Class
End Namespace
