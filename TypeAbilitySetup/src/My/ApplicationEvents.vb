Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' With arguments on the command line the setup installs without a window: see
        ''' SilentInstaller. Without any, the wizard starts.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As StartupEventArgs) Handles Me.Startup
            If e.CommandLine.Count > 0 Then
                Call New SilentInstaller().Install(e)
                e.Cancel = True
            End If
        End Sub
    End Class
End Namespace
