Imports OPUS.Original
Imports Xunit

' The dental trauma form (frm_TraumeD, opened from the journal for code 12101): a tooth typed in one of its six tooth boxes
' is copied to the diagnosis and pulp rows of the same column, and only to those.
Public Class TraumaFormTests

    <Fact>
    Public Sub ToothTypedInATraumaColumnFillsItsDiagnosisAndPulpRows()
        Using f As New frm_TraumeD()
            f.Tann(2).Text = "21"
            Assert.Equal("21", f.dTann(2).Text)
            Assert.Equal("21", f.pTann(2).Text)
            Assert.Equal("", f.dTann(1).Text)
            Assert.Equal("", f.pTann(3).Text)
            f.Tann(2).Text = "11"
            Assert.Equal("11", f.dTann(2).Text)
        End Using
    End Sub

    ' The printed trauma diagnosis chart (rptTraumeD, an unbound one-record report) shows every filled free-text
    ' section, each in its own pass of the detail, not only the first.
    <Fact>
    Public Sub PrintedDiagnosisChartShowsEveryFilledTextSection()
        Dim rpt As New rptTraumeD()
        rpt.strPresent = "Falt fra sykkel"
        rpt.strNote = "Kontroll om en uke"
        rpt.Run()
        Dim texts = ReportFamilyTests.PageTexts(rpt)
        Assert.Contains("Falt fra sykkel", texts)
        Assert.Contains("Kontroll om en uke", texts)
    End Sub

    ' Its twin, the printed trauma treatment chart (rptTraumeU), prints every examination block of frm_TraumeU whose
    ' first tooth is filled.
    <Fact>
    Public Sub PrintedTreatmentChartShowsEveryFilledExaminationBlock()
        Dim f As frm_TraumeU = frm_TraumeU.DefInstance
        Try
            f.Tann(0).Text = "11"
            f.Tann(6).Text = "21"
            Dim rpt As New rptTraumeU()
            rpt.Run()
            Dim texts = ReportFamilyTests.PageTexts(rpt)
            Assert.Contains("11", texts)
            Assert.Contains("21", texts)
        Finally
            f.Dispose()
        End Try
    End Sub

End Class
