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

    ' The OCR CreateOCR stores for an invoice (modFaktura.MakeNOCR): OCRID "12", invoice number 12345 with NoX "01" as
    ' "12" & "001234501", the first free suffix 0, then the MOD10 digit (weights 2,1,2,... from the right, digit sums).
    <Fact>
    Public Sub InvoiceReferenceEndsInItsMod10CheckDigit()
        Assert.Equal("1200123450103", modFaktura.AddNOCRCheckDigit("120012345010"))
        ' 8*2 = 16 counts 1+6; the sum 67 gives 3.
        Assert.Equal("79927398713", modFaktura.AddNOCRCheckDigit("7992739871"))
    End Sub

    ' The Danish payment line (modFaktura.MakeDKOCR, used by PrintDPurring): OCRID "12345", invoice number 42, giro
    ' "1234 5678". Type 71 takes a 15-digit reference, type 75 a 16-digit one, each ending in its MOD10 digit.
    <Fact>
    Public Sub DanishPaymentLineHasTheReferenceLengthOfItsType()
        Assert.Equal("+71< 123450000000421+12345678<", modFaktura.MakeDKOCR("12345", "42", "1234 5678", "", OPUS.Main.InvoiceDesignType.OpusDK71))
        Assert.Equal("+75< 1234500000000427+12345678<", modFaktura.MakeDKOCR("12345", "42", "1234 5678", "", OPUS.Main.InvoiceDesignType.OpusDK75))
    End Sub

    ' The plain (no OCR) giro slip of an on-account invoice, as rptDelFaktura's last page fills it (PageFooter_Format): the
    ' amount 150.25 is split into kroner and øre as for an invoice.
    <Fact>
    Public Sub OnAccountSlipSplitsItsAmountIntoKronerAndOre()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim savedId = modFaktura.prnFaktId, savedAKonto = modFaktura.AKontoBelop
        Dim saved = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
            modFaktura.prnFaktId = -7
            modFaktura.AKontoBelop = -150.25
            Dim rpt As New rptDelFaktura
            rpt.GetType().GetField("bRptEnd", flags).SetValue(rpt, True)
            rpt.GetType().GetMethod("PageFooter_Format", flags).Invoke(rpt, {rpt, EventArgs.Empty})
            Assert.Equal({"150", "25", "150.25"}, {rpt.GBelop2.Text, rpt.gOre2.Text, rpt.GBelop1.Text})
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = saved
            modFaktura.prnFaktId = savedId
            modFaktura.AKontoBelop = savedAKonto
        End Try
    End Sub

End Class
