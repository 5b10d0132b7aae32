Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' The activation check must pass before the program runs.
            If Not dreamKey.runDreamKey() Then
                e.Cancel = True
            End If
        End Sub

    End Class

End Namespace
