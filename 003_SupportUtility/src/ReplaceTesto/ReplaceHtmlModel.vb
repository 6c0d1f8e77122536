' Holds the client and company strings that ReplaceHtml writes into the matching {GS...}
' placeholders.
Namespace ReplaceTesto
Public Class ReplaceHtmlModel

    Public Cliente As String

    Public AziendaDenominazione As String
    Public AziendaIndirizzo As String
    Public AziendaCap As String
    Public AziendaCitta As String
    Public AziendaProvincia As String
    Public AziendaPiva As String
    Public AziendaCF As String
    Public AziendaEmail As String

End Class
End Namespace
