Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Drug_Infomation_Dyna.frmMain
        End Sub

    End Class

End Namespace
