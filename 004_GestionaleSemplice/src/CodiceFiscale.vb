''' <summary>Check of an Italian codice fiscale of a person: 16 characters, the last a check letter.</summary>
Public Class CodiceFiscale
    ' Values of the characters in odd places (1st, 3rd...), for 0-9 and then A-Z.
    Private Shared ReadOnly Dispari() As Integer = {1, 0, 5, 7, 9, 13, 15, 17, 19, 21,
        1, 0, 5, 7, 9, 13, 15, 17, 19, 21, 2, 4, 18, 20, 11, 3, 6, 8, 12, 14, 16, 10, 22, 25, 24, 23}

    Public Shared Function CheckCodiceFiscale(cf As String) As Boolean
        If cf Is Nothing Then Return False
        cf = cf.ToUpperInvariant()
        ' Digits may be replaced by letters (omocodia): L-V stand for 0-9.
        If Not Text.RegularExpressions.Regex.IsMatch(cf, "^[A-Z]{6}[0-9LMNPQRSTUV]{2}[A-Z][0-9LMNPQRSTUV]{2}[A-Z][0-9LMNPQRSTUV]{3}[A-Z]$") Then Return False
        Dim somma As Integer = 0
        For i As Integer = 0 To 14
            Dim c As Char = cf(i)
            Dim indice As Integer = If(Char.IsDigit(c), AscW(c) - AscW("0"c), AscW(c) - AscW("A"c) + 10)
            ' Characters in even places count as their digit, or as 0-25 for A-Z.
            somma += If(i Mod 2 = 0, Dispari(indice), If(Char.IsDigit(c), indice, indice - 10))
        Next
        Return ChrW(AscW("A"c) + somma Mod 26) = cf(15)
    End Function
End Class
