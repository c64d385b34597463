Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SEKanten.SEKanten
        End Sub

    End Class

End Namespace
