Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            ' The default instance of frmMainPage is the form shown at startup.
            Me.MainForm = Global.FSCollectorAdmin.frmMainPage
        End Sub

    End Class

End Namespace
