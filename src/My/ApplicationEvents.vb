Namespace My

    Partial Friend Class MyApplication

        'Beim Start einmal nach einem angeschlossenen Gerät suchen, bevor Form3 geladen wird
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Runtime_COM_Search()
        End Sub

    End Class
End Namespace
