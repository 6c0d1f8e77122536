''' <summary>Check of an Italian partita IVA: 11 digits, the last one a Luhn check digit.</summary>
Public Class PartitaIva
    Public Shared Function ValidatePartitaIva(pi As String) As Boolean
        If pi Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(pi, "^[0-9]{11}$") Then Return False
        Dim somma As Integer = 0
        For i As Integer = 0 To 9
            Dim c As Integer = AscW(pi(i)) - AscW("0"c)
            ' Digits in even places (2nd, 4th...) are doubled, less 9 when over 9.
            If i Mod 2 = 1 Then
                c *= 2
                If c > 9 Then c -= 9
            End If
            somma += c
        Next
        Return (10 - somma Mod 10) Mod 10 = AscW(pi(10)) - AscW("0"c)
    End Function
End Class
