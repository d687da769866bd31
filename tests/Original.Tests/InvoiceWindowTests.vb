Imports System.Data
Imports OPUS.Original
Imports Xunit

' The invoicing window frmFaktKont (MainOpus.StartFakturering/StartBetaling): which journal lines one window invoices, per
' insurance-scheme year, and their total.
Public Class InvoiceWindowTests

    <Fact>
    Public Sub EachSchemeYearsWindowTakesItsOwnLines()
        ' No scheme (the ordinary invoice): every uninvoiced line with a fee.
        Dim alle As String = frmFaktKont.LinjeUtvalg(0, modFaktura.EDIFakturaType.Vanlig)
        Assert.DoesNotContain("InsuranceSystem", alle)
        Assert.DoesNotContain("TKassen", alle)
        ' The 2007 window takes the lines of no scheme too.
        Assert.Contains("(Journal.InsuranceSystem = 0 OR Journal.InsuranceSystem = @IS)", frmFaktKont.LinjeUtvalg(Norsk.OpusNInsuranceSystem.IS2007, modFaktura.EDIFakturaType.Vanlig))
        Assert.DoesNotContain("InsuranceSystem = 0", frmFaktKont.LinjeUtvalg(Norsk.OpusNInsuranceSystem.IS2008, modFaktura.EDIFakturaType.Vanlig))
        ' From 2009 on the ordinary and the electronic single bills go in windows of their own.
        Dim vanlig As String = frmFaktKont.LinjeUtvalg(Norsk.OpusNInsuranceSystem.IS2010, modFaktura.EDIFakturaType.Vanlig)
        Dim edi As String = frmFaktKont.LinjeUtvalg(Norsk.OpusNInsuranceSystem.IS2010, modFaktura.EDIFakturaType.EDI)
        Assert.Contains("AND TKassen.RegningGuid IS NULL", vanlig)
        Assert.Contains("AND Journal.Hon <> 0 AND NOT TKassen.RegningGuid IS NULL", edi)
    End Sub

    <Fact>
    Public Sub TotalIsTheSumOfTheFeesAndALineWithoutFeeCountsNothing()
        Dim t As New DataTable()
        t.Columns.Add("Hon", GetType(Double))
        t.Rows.Add(450.5)
        t.Rows.Add(DBNull.Value)
        t.Rows.Add(-100.25)
        Assert.Equal(350.25, frmFaktKont.SumHon(t), 6)
    End Sub

End Class
