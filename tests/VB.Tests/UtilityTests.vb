Imports GestionaleSemplice
Imports GestionaleSempliceDataModels
Imports Xunit

Public Class UtilityTests

    <Fact>
    Public Sub PartitaIvaChecksItsCheckDigit()
        Assert.True(PartitaIva.ValidatePartitaIva("00743110157"))
        ' Changing only the last digit makes the check fail, and a 10-digit value fails too.
        Assert.False(PartitaIva.ValidatePartitaIva("00743110158"))
        Assert.False(PartitaIva.ValidatePartitaIva("0074311015"))
    End Sub

    <Fact>
    Public Sub CodiceFiscaleChecksItsCheckLetter()
        Assert.True(CodiceFiscale.CheckCodiceFiscale("RSSMRA85T10A562S"))
        ' Lower case is accepted. A wrong final letter or a 15-character code is rejected.
        Assert.True(CodiceFiscale.CheckCodiceFiscale("rssmra85t10a562s"))
        Assert.False(CodiceFiscale.CheckCodiceFiscale("RSSMRA85T10A562T"))
        Assert.False(CodiceFiscale.CheckCodiceFiscale("RSSMRA85T10A562"))
    End Sub

    <Fact>
    Public Sub AmountsAreReadAndWrittenTheItalianWay()
        ' The expected text uses a dot for thousands and a comma for decimals. It depends on the
        ' thread culture being it-IT, and "1234,50" parses as 1234.5 under that culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Assert.Equal("1.234,50", Utility.EuroOut(1234.5D))
        Assert.Equal("€ 1.234,50", Utility.EuroOutSimbolo(1234.5D))
        Assert.Equal(1234.5D, Utility.tryparseDecimal("1234,50", 0D))
        ' Text that is not a number returns the default, here 7.
        Assert.Equal(7D, Utility.tryparseDecimal("sette", 7D))
    End Sub

    <Fact>
    Public Sub InitializeOpensTheCompanyDatabaseOfTheCoreRow()
        Using db As New TestDb
            ' DbConnection is cleared first, so the checks show that Initialize(1) rebuilt it from
            ' the core row TestDb pointed at the test's company database.
            CurrentSession.DbConnection = Nothing
            ClsCurrent.Initialize(1)
            Assert.Equal(db.Nome, CurrentSession.CurrentDBName)
            Assert.Contains("database=" & db.Nome, CurrentSession.DbConnection)
            Assert.Equal("GestionaleSemplice", ClsCurrent.CurrentDBAliasName)
            Assert.True(IO.Directory.Exists(ClsCurrent.CurrentPathFilePdf))
        End Using
    End Sub

    <Fact>
    Public Sub TrialQuotaStopsNewCustomersAtTheLimit()
        Using db As New TestDb
            ' The loop inserts QuotaProva minus one customers, so CountClienti still allows more.
            ' The single insert that follows reaches the quota and makes it return False.
            For i = 1 To Utility.QuotaProva - 1
                TestDb.Esegui(CurrentSession.DbConnection, "INSERT INTO Cliente (nome, attivo) VALUES (@n, 1)", "c" & i)
            Next
            Assert.True(Utility.CountClienti())
            TestDb.Esegui(CurrentSession.DbConnection, "INSERT INTO Cliente (nome, attivo) VALUES ('ultimo', 1)")
            Assert.False(Utility.CountClienti())
        End Using
    End Sub
End Class
