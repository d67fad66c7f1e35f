Namespace My

    Partial Friend Class MyApplication

        ' Une erreur que le code ne traite pas (par exemple une liste déjà écrite que le système ne
        ' sait pas ouvrir) est affichée, et Papi continue.
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            MessageBox.Show(e.Exception.Message, "Papi", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.ExitApplication = False
        End Sub

    End Class

End Namespace
