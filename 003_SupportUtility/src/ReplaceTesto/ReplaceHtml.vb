' Fills {GS...} placeholders in an HTML text with values from a ReplaceHtmlModel; both fields must
' be set before Replace is called.
Namespace ReplaceTesto
Public Class ReplaceHtml

    Public Model As ReplaceHtmlModel
    Public TestoHtml As String

    ''' <summary>
    ''' The result is also stored back into TestoHtml, so a second call finds no placeholders left;
    ''' a Nothing value removes its placeholder, as String.Replace does with a null replacement.
    ''' </summary>
    Public Function Replace() As String

        TestoHtml = TestoHtml.Replace("{GSCliente}", Model.Cliente). _
                             Replace("{GSAziendaDenominazione}", Model.AziendaDenominazione). _
                             Replace("{GSAziendaIndirizzo}", Model.AziendaIndirizzo)

        TestoHtml = TestoHtml.Replace("{GSAziendaCap}", Model.AziendaCap)
        TestoHtml = TestoHtml.Replace("{GSAziendaCitta}", Model.AziendaCitta)
        TestoHtml = TestoHtml.Replace("{GSAziendaProvincia}", Model.AziendaProvincia)
        TestoHtml = TestoHtml.Replace("{GSAziendaPiva}", Model.AziendaPiva)
        TestoHtml = TestoHtml.Replace("{GSAziendaProvincia}", Model.AziendaProvincia)
        TestoHtml = TestoHtml.Replace("{GSAziendaCF}", Model.AziendaCF)
        TestoHtml = TestoHtml.Replace("{GSAziendaEmail}", Model.AziendaEmail)

        Return (TestoHtml)
    End Function

End Class
End Namespace
