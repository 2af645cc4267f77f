Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.autotyper.frmautotyper
        End Sub

    End Class

End Namespace
