Namespace My
Partial Friend Class MyApplication
    ' Gestion de l'initialisation de l'application.
    Private Sub MyApplication_Startup(ByVal sender As Object, _
        ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) _
        Handles Me.Startup
        ' N'effectue pas d'initialisation automatique s'il n'est pas demandé.
        If e.CommandLine.Contains("-launch") = False Then
            ' The switch must be an exact, case-sensitive argument, so "-Launch" or "/launch" does
            ' not count. Cancelling here means the main form is never created and the application
            ' ends.
            e.Cancel = True
        End If
    End Sub
    ' Réagit aux exceptions non traitées.
    Private Sub MyApplication_UnhandledException(ByVal sender As Object, _
        ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) _
        Handles Me.UnhandledException

        ' Le comportement par défaut du système a été modifié, en interceptant l'exception
        ' et en affichant une fenêtre de dialogue personnalisée. Vous pouvez remplacer le
        ' code ci-dessous par votre code de gestion des exceptions personnalisée.

        MessageBox.Show(e.Exception.Message, "Mon livre de recettes", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' Re-enables the options and buttons so the user can try again after the error.
        My.Forms.Form1.RadioButton1.Enabled = True
        My.Forms.Form1.RadioButton2.Enabled = True
        My.Forms.Form1.RadioButton3.Enabled = True
        My.Forms.Form1.RadioButton4.Enabled = True
        My.Forms.Form1.RadioButton5.Enabled = True
        My.Forms.Form1.CheckBox1.Enabled = True
        My.Forms.Form1.CheckBox2.Enabled = True
        My.Forms.Form1.Button1.Enabled = True
        My.Forms.Form1.Button2.Enabled = True
        My.Forms.Form1.Button3.Enabled = True
        ' Without this, the application would close after the message box instead of letting the
        ' user continue.
        e.ExitApplication = False
    End Sub
End Class
End Namespace
