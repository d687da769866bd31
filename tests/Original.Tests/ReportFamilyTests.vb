Imports System.Linq
Imports DataDynamics.ActiveReports
Imports OPUS.Original
Imports Xunit

' Reports (ActiveReports stand-in): one report of each country family run through its own event code.
Public Class ReportFamilyTests

    Friend Shared Function PageTexts(ByVal rpt As ActiveReport) As String()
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

    ' Sweden: the turnover survey prints the rows of its grid (a small DataTable) into its column text boxes, one row per
    ' record (rptTurnover.ReportStart/FetchData).
    <Fact>
    Public Sub TurnoverReportPrintsTheRowsOfItsGrid()
        Dim table As New System.Data.DataTable()
        table.Columns.Add("Namn", GetType(String))
        table.Columns.Add("Belopp", GetType(Decimal))
        table.Rows.Add("Andersson", 1250D)
        table.Rows.Add("Berg", 830.5D)
        Using form As New System.Windows.Forms.Form()
            Dim grid As New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
            form.Controls.Add(grid)
            grid.DataSource = table
            form.CreateControl()
            Dim rpt As New rptTurnover(grid, "Omsättning")
            rpt.Run()
            Dim texts = PageTexts(rpt)
            Assert.Contains("Omsättning", texts)
            Assert.Contains("Andersson", texts)
            Assert.Contains("Berg", texts)
        End Using
    End Sub

    ' The price list (a grid on the form frmPrintPrisListe) printed through rptTDH: every row prints, and the category
    ' column shows each category once (rptTDH.FetchData).
    <Fact>
    Public Sub PriceListPrintsEveryRowWithEachCategoryOnce()
        Dim table As New System.Data.DataTable()
        table.Columns.Add("Kategori", GetType(String))
        table.Columns.Add("Behandling", GetType(String))
        table.Rows.Add("Fyllning", "Amalgam")
        table.Rows.Add("Fyllning", "Komposit")
        table.Rows.Add("Krona", "Guldkrona")
        Using form As New System.Windows.Forms.Form() With {.Name = "frmPrintPrisListe"}
            Dim grid As New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
            form.Controls.Add(grid)
            grid.DataSource = table
            form.CreateControl()
            Dim rpt As New rptTDH()
            rpt.Grid = grid
            rpt.Run()
            Dim texts = PageTexts(rpt)
            Assert.Equal({"Amalgam", "Komposit", "Guldkrona"}, texts.Where(Function(t) {"Amalgam", "Komposit", "Guldkrona"}.Contains(t)).ToArray())
            Assert.Equal({"Fyllning", "Krona"}, texts.Where(Function(t) t = "Fyllning" OrElse t = "Krona").ToArray())
        End Using
    End Sub

    ' The label sheet (frm_RptJourLabel): one page of journal labels prints its five rows, a label on the left and one on
    ' the right of each (rptJourLabel.Detail_Format).
    <Fact>
    Public Sub LabelSheetPrintsEveryRowOfItsPage()
        Dim rpt As New rptJourLabel(1, "Kontroll", 1)
        rpt.Run()
        Assert.Equal(10, PageTexts(rpt).Count(Function(t) t = "Tekst   : Kontroll"))
    End Sub

    ' Norway: the blank work-injury claim NAV 13-00.08 (Service.PrintIA130008) is laid out by its designer parts: the
    ' form's texts print at their places and its yes/no ticks stay hidden until the claim's answers show one.
    <Fact>
    Public Sub HelfoWorkInjuryClaimIsLaidOutByItsDesignerParts()
        Dim rpt As New rptNoTSoknadYrkesskade()
        Assert.False(rpt.imgDefFraForJa.Visible Or rpt.imgDefFraForNei.Visible Or rpt.imgTreatmentFinishedYes.Visible)
        rpt.Run()
        Dim sum = rpt.Document.Pages.Cast(Of Document.Page)().SelectMany(Function(p) p.Texts).Single(Function(t) t.Text = "Sum total")
        Assert.Equal(0.3472222 + 3.445369, sum.Left, 4)
        Assert.Contains("NAV 13-00.08 Bokmål Fastsatt 11.2003 Endret 09.2007", PageTexts(rpt))
        Assert.Equal(1, rpt.Sections.Count)
    End Sub

    ' Norway, orthodontics: the agreement's two reports print their unbound Detail once per text or instalment; only the
    ' last pass may move on to the next (and only) record, or the diagnosis, the plan or the other instalments are lost
    ' (rptKjOrtBehAvtale.Detail_Format, rptKjOrtBehAvtalCalc.Detail_Format).
    <Fact>
    Public Sub OrthodonticAgreementReportsPrintBothTextsAndEveryInstalment()
        Dim agreement As New rptKjOrtBehAvtale()
        agreement.strDiagnose = "Klasse II"
        agreement.strBehPlan = "Aktiv plate"
        agreement.Run()
        Dim texts = PageTexts(agreement)
        Assert.Contains("Klasse II", texts)
        Assert.Contains("Aktiv plate", texts)

        Dim dates = {New Date(2026, 2, 15), New Date(2026, 3, 15), New Date(2026, 4, 15)}.Select(Function(d) d.ToShortDateString()).ToArray()
        Dim calc As New rptKjOrtBehAvtalCalc()
        calc.TermList = New ArrayList(dates.Select(Function(d, n) New String() {CStr(n + 1), d, "1000"}).ToArray())
        ' Its ReportStart prints the date in the program's date format (OpusApp's culture).
        Dim app = OPUS.Global.OpusGlobal.Instance().App
        Dim kept = app.RegSettingCultureInfo
        app.RegSettingCultureInfo = Globalization.CultureInfo.CurrentCulture
        Try
            calc.Run()
        Finally
            app.RegSettingCultureInfo = kept
        End Try
        texts = PageTexts(calc)
        Assert.All(dates, Sub(d) Assert.Contains(d, texts))
    End Sub

End Class
