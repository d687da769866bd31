Imports OPUS.Original
Imports Xunit

' Invoices: the check digit of the amount on a Norwegian giro (modFaktura.MakeNCheckOCR, MOD10 over the amount in øre).
Public Class FakturaOcrTests

    <Fact>
    Public Sub AmountCheckDigitIsMod10OverTheAmountInOre()
        Assert.Equal("5", modFaktura.MakeNCheckOCR("123,45"))
        ' "125,5" is read as 125,50: 12550 weighs 0+5+1+2+2 = 10, so the digit is 0.
        Assert.Equal("0", modFaktura.MakeNCheckOCR("125,5"))
        Assert.Equal(modFaktura.MakeNCheckOCR("123,45"), modFaktura.MakeNCheckOCR("123.45"))
    End Sub

End Class
