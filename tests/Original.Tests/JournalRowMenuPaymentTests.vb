Imports OPUS.Original
Imports Xunit

' The record's row menu on a payment or invoiced line (ShowRowItems' invoices and payments): the receipt items of a cash
' or card payment, the card-receipt variants of a terminal payment outside OpusLang 1-3, the invoice items of a line on
' an invoice (FaktID), and the receipt choice acted on after the menu (ActOnRowChoice -> MainOpus.LagKvittering).
Public Class JournalRowMenuPaymentTests

    Private Shared ReadOnly CardReceipts As String() = {"mUtskriftKortbetBeggeEks", "mUtskriftKortbetKundeEks", "mUtskriftKortbetKlinikkEks",
                                                       "mUtskriftSpesKortBetBeggeEks", "mUtskriftSpesKortBetKundeEks", "mUtskriftSpesKortBetKlinikkEks"}

    ' The visible items of the row menu on the line, with the country set (OpusLang as UpgradeSupport maps it).
    Private Shared Function RowItems(ByVal country As OPUS.Main.OpusCountry, ByVal line As Dictionary(Of String, Object)) As String()
        Dim app = OPUS.Global.OpusGlobal.Instance().App
        Dim was = app.Country
        app.Country = country
        Try
            Dim shown = JournalRowMenuTests.RightClick(line, Function() JOURNAL1.SSCol.Tekst)
            Assert.Equal("mJrGrid", Assert.Single(shown).Key)
            Return shown(0).Value
        Finally
            app.Country = was
        End Try
    End Function

    ' A cash payment (2000): its receipt and specification, no card-receipt variant (no terminal payment).
    <Fact>
    Public Sub PaymentRowShowsTheReceiptItems()
        Dim items = RowItems(OPUS.Main.OpusCountry.Denmark, JournalRowMenuTests.Line(oKodeInnbetKontant))
        Assert.Contains("mUtskrift", items)
        Assert.Contains("mUtskriftSpes", items)
        Assert.Empty(items.Intersect(CardReceipts))
    End Sub

    ' A terminal card payment (2100 with its CAT row in RefTBID): the card-receipt variants on OpusLang 0 (Denmark's
    ' value, LagKvittering's Case Else: PrintCAT), none on OpusLang 1 (Norway's value, LagKvittering's PrintSKvitto).
    <Fact>
    Public Sub CardReceiptsShowForATerminalPaymentOutsideOpusLang1To3()
        Dim line = JournalRowMenuTests.Line(oKodeInnbetKort, "RefTBID", 3)
        Assert.Equal(CardReceipts, RowItems(OPUS.Main.OpusCountry.Denmark, line).Intersect(CardReceipts))
        Dim items = RowItems(OPUS.Main.OpusCountry.Norway, line)
        Assert.Contains("mUtskrift", items)
        Assert.Empty(items.Intersect(CardReceipts))
    End Sub

    ' A treatment line on an invoice: delete part invoice, and print all of the visit on OpusLang 0, not on OpusLang 2
    ' (Sweden's value: no print-all of its own); no receipt items (not a payment).
    <Fact>
    Public Sub InvoicedRowShowsTheInvoiceItems()
        Dim line = JournalRowMenuTests.Line(1100, "FaktID", 5)
        Dim items = RowItems(OPUS.Main.OpusCountry.Denmark, line)
        Assert.Contains("mDeletePartInvoice", items)
        Assert.Contains("mnuPrintAll", items)
        Assert.DoesNotContain("mUtskrift", items)
        items = RowItems(OPUS.Main.OpusCountry.Sweden, line)
        Assert.Contains("mDeletePartInvoice", items)
        Assert.DoesNotContain("mnuPrintAll", items)
    End Sub

    ' The receipt chosen on a cash payment: after the menu, ActOnRowChoice prints it through MainOpus.LagKvittering, whose
    ' first read (the receipt printer's settings of this computer, OPUSPrinterSettings.Load) stops at the login (none
    ' here), with LagKvittering's own error box.
    <Fact>
    Public Sub ReceiptChoiceReachesLagKvittering()
        Dim errors As New List(Of String)
        JournalRowMenuTests.RightClick(JournalRowMenuTests.Line(oKodeInnbetKontant), Function() JOURNAL1.SSCol.Tekst, choose:="mUtskrift", errors:=errors)
        Assert.Contains(errors, Function(e) e.Contains("MainOpus, LagKvittering") AndAlso e.Contains("You are not logged in."))
    End Sub

End Class
