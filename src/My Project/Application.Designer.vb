Namespace My
    ' The application framework's start: timer_form is the main window.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.turbo_notification.timer_form
        End Sub
    End Class
End Namespace
