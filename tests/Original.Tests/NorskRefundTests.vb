Imports OPUS.Original
Imports Xunit

' Norway: the HELFO refund of a treatment line under the 2009 rules (Norsk.SettNoRef09).
Public Class NorskRefundTests

    <Fact>
    Public Sub RefundFollowsTheRefundTypeAndIsCappedAtTheFee()
        ' A fixed-rate type pays the public rate, scaled down when the fee is below it: fee 800 against a rate of 1000 pays 800.
        Assert.Equal(800.0, Norsk.SettNoRef09(Norsk.OpusNRefType09.PerioA, 800, 500, 1000))
        ' Orthodontics with a Kjeveortoped always pays 75 percent of the public fee.
        Assert.Equal(1500.0, Norsk.SettNoRef09(Norsk.OpusNRefType09.TUFKjort, 3000, 2000, 0))
        ' A percentage type pays its refund class of the public fee; no type and no fee pay nothing.
        Assert.Equal(1200.0, Norsk.SettNoRef09(Norsk.OpusNRefType09.SMT, 3000, 2000, 0, Norsk.OpusNRefusion.Ref60))
        Assert.Equal(0.0, Norsk.SettNoRef09(Norsk.OpusNRefType09.Ingen, 3000, 2000, 1000))
        Assert.Equal(0.0, Norsk.SettNoRef09(Norsk.OpusNRefType09.PerioA, 0, 500, 1000))
    End Sub

    ' The coverage list of a Norwegian line (Norsk.FillcboNODekning, which frmJrLinje's load fills): under IS2013 it ends
    ' with the examination from 75 years, the 2013 set's number 28, and opens on "Ingen".
    <Fact>
    Public Sub CoverageListOf2013EndsWithTheExaminationFrom75Years()
        Dim cbo As New System.Windows.Forms.ComboBox()
        Norsk.FillcboNODekning(cbo, Norsk.OpusNInsuranceSystem.IS2013)
        Dim last As Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem = cbo.Items(cbo.Items.Count - 1)
        Assert.Equal("Undersøkelse fra fylte 75 år", last.ItemString)
        Assert.Equal(28, last.ItemData)
        Assert.Equal("Ingen", cbo.Text)
    End Sub

    ' The treatment time a done line takes (Norsk.GetStartTimeClosest, Journal's SetDone) rounds down to five minutes:
    ' 00:02 is 00:00, the day's first slot.
    <Fact>
    Public Sub TreatmentTimeJustAfterMidnightRoundsDownToMidnight()
        Assert.Equal(New Date(2024, 3, 5, 0, 0, 0), Norsk.GetStartTimeClosest(New Date(2024, 3, 5, 0, 2, 0)))
    End Sub

End Class
