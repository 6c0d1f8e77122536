Imports Xunit
Imports SupportUtility

Public Class UtilitiesTests

    <Fact>
    Public Sub TryParse_BadInputGivesDefault()
        ' Each bad input returns the supplied default: non-numeric text, Nothing, DBNull, and
        ' values out of the type's range (99999 is above Short's 32767, 300 is above Byte's 255).
        Assert.Equal(5, Utilities.TryParse("abc", 5))
        Assert.Equal(7, Utilities.TryParse(Nothing, 7))
        Assert.Equal(3, Utilities.TryParse(DBNull.Value, 3))
        Assert.Equal(CShort(2), Utilities.TryParse("99999", CShort(2)))
        Assert.Equal(CByte(1), Utilities.TryParseByte("300", CByte(1)))
        Assert.Equal(1.5D, Utilities.TryParse("x", 1.5D))
        Assert.Equal("def", Utilities.TryParse(Nothing, "def"))
    End Sub

    <Fact>
    Public Sub TryParse_GoodInputIsTrimmedAndParsed()
        Assert.Equal(42, Utilities.TryParse(" 42 ", 0))
        Assert.Equal("abc", Utilities.TryParse("  abc ", ""))
        Assert.Equal(CByte(200), Utilities.TryParseByte("200", CByte(0)))
    End Sub

    <Fact>
    Public Sub TryParse_BooleanOnlyReadsTrueFalseText()
        ' "1" is not read as a Boolean, so the default comes back unchanged in both cases. Only
        ' "true"/"false" text is parsed.
        Assert.True(Utilities.TryParse("true", False))
        Assert.True(Utilities.TryParse("1", True))
        Assert.False(Utilities.TryParse("1", False))
    End Sub

    <Fact>
    Public Sub TryParse_DateTextIsDayFirst()
        ' "04/03/2020" becomes 4 March 2020, so the day comes first.
        Assert.Equal(New Date(2020, 3, 4), Utilities.TryParse("04/03/2020", Date.MinValue))
        Assert.Equal(New Date(1900, 1, 1), Utilities.TryParse("not a date", New Date(1900, 1, 1)))
    End Sub

    <Fact>
    Public Sub ControlloApici_DoublesQuotes()
        ' Each single quote is doubled, and Nothing gives an empty string.
        Assert.Equal("l''anno", Utilities.ControlloApici("l'anno"))
        Assert.Equal("", Utilities.ControlloApici(Nothing))
    End Sub

End Class
