Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Evvira.My.Forms.F_メイン
        End Sub

    End Class

End Namespace
