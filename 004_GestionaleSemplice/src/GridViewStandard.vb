Partial Public Class GridViewStandard

    ''' <summary>
    ''' Read-only grid with single full-row selection, filled only from code.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

End Class
