Imports System.Linq
Imports DataDynamics.ActiveReports
Imports OPUS.Original
Imports Xunit

' Reports (ActiveReports stand-in): one report of each country family run through its own event code.
Public Class ReportFamilyTests

    Private Shared Function PageTexts(ByVal rpt As ActiveReport) As String()
        Return rpt.Document.Pages.Cast(Of Document.Page)().SelectMany(Function(p) p.Texts).Select(Function(t) t.Text).ToArray()
    End Function

    ' Norway (HELFO): the collective claim of 2016 bookmarks itself under its scheme year (rptNoTSamleregning16.Detail_Format).
    <Fact>
    Public Sub HelfoCollectiveClaimBookmarksUnderItsSchemeYear()
        Dim rpt As New rptNoTSamleregning16(201601)
        rpt.ID = 42
        rpt.Run()
        Assert.Equal(1, rpt.Document.Bookmarks.Count)
        Assert.StartsWith("Samleregning HELFO 2016\Periode ", rpt.Document.Bookmarks(0).Label)
        Assert.EndsWith(" - ID 42", rpt.Document.Bookmarks(0).Label)

        ' A scheme code the form does not know gets no bookmark.
        Dim other As New rptNoTSamleregning16(200801)
        other.ID = 42
        other.Run()
        Assert.Equal(0, other.Document.Bookmarks.Count)
    End Sub

    ' Iceland: the treatment invoice bookmarks the patient with its total and ID (rptIsTReikningur.Detail_Format).
    <Fact>
    Public Sub IcelandicTreatmentInvoiceBookmarksPatientTotalAndId()
        Dim rpt As New rptIsTReikningur()
        rpt.lblName.Text = "Jon Jonsson"
        rpt.txtSumTotal.Text = "12 500"
        rpt.ID = "7"
        rpt.Detail.Tag = "Reikningar"
        rpt.Run()
        Assert.Equal("Reikningar\Jon Jonsson , kr 12 500 - ID 7", rpt.Document.Bookmarks(0).Label)
        Assert.Contains("Jon Jonsson", PageTexts(rpt))
    End Sub

    ' Finland: the prescription's first page is titled in the language chosen (rptFPrescription.PageHeader_Format).
    <Fact>
    Public Sub FinnishPrescriptionTitlesItsFirstPageInTheChosenLanguage()
        Dim fi As New rptFPrescription()
        fi.Run()
        Assert.Contains("LÄÄKEMÄÄRÄYS", PageTexts(fi))
        Assert.Contains("Osa 1", PageTexts(fi))

        Dim sv As New rptFPrescription()
        sv.bSwedish = True
        sv.Run()
        Assert.Contains("RECEPT", PageTexts(sv))
        Assert.Contains("Del 1", PageTexts(sv))
    End Sub

End Class
