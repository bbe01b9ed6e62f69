Namespace My

    'The application framework opens StartForm as splash screen, then MainForm; closing MainForm ends the program.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MUST.MainForm
        End Sub

        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.MUST.StartForm
        End Sub
    End Class

End Namespace
