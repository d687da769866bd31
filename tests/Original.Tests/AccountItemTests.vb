Imports OPUS.Global
Imports OPUS.Original
Imports Xunit

' An account item looked up by its internal code fills the defaults of the Account row that code stands for.
Public Class AccountItemTests

    <Fact>
    Public Sub CashAndBankItemsGetTheirAccountsDefaults()
        Dim app = OpusGlobal.Instance().App
        Dim country = app.Country, economy = app.EconomyType
        Try
            app.Country = OPUS.Main.OpusCountry.Sweden
            app.EconomyType = OPUS.Main.EconomyType.G ' the President table, reached without a database
            Dim cash As New clsAccountItem With {.InternNo = OPUS.Main.EconomiAccountInternNo.Cash}
            Assert.Equal("1911", cash.ExternNo)
            Assert.Equal("Kontant/växelkassa", cash.AccountName)
            Dim bank As New clsAccountItem With {.InternNo = OPUS.Main.EconomiAccountInternNo.Bank}
            Assert.Equal("1584", bank.ExternNo)
            Assert.Equal("Bankgiro", bank.AccountName)
        Finally
            app.Country = country
            app.EconomyType = economy
        End Try
    End Sub

End Class
