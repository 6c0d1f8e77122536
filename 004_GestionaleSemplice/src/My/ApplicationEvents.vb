Namespace My

    Partial Friend Class MyApplication

        ' PDFsharp finds fonts only through a resolver: it is set once, before any print.
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            PdfSharp.Fonts.GlobalFontSettings.FontResolver = New LiberationFontResolver()
        End Sub

    End Class
End Namespace
