Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The Icelandic claim print (modIslandsk.SkrivIsTrygdRegning, frmIsTrygdRegning's OK/Print): each treatment line fills a
' row of rptIsTReikningur; the insurer's shares add up to the claimed total, a counted rate shows its fee per item, a
' time-billed line its minutes and hourly fee, and the technician's lab lines are summed apart.
Public Class IcelandClaimPrintTests

    <Fact>
    Public Sub LinesGiveTheirAmountsAndTheClaimedTotal()
        Dim rpt As New rptIsTReikningur
        Dim lab As Double
        Dim total As Double = 0
        total += modIslandsk.SettIsRegningLinje(rpt, 1, New Date(2024, 3, 5), 16, "201", "Fylling", 24100, 3, 0, 0, 900, 600, lab)
        total += modIslandsk.SettIsRegningLinje(rpt, 2, New Date(2024, 3, 6), DBNull.Value, "T1", "Tími", 10000, 3, 45, 1200, 900, 700, lab)
        total += modIslandsk.SettIsRegningLinje(rpt, 3, New Date(2024, 3, 7), DBNull.Value, "L", "Smíði", 27500, 0, 0, 0, 2500, 0, lab)
        Assert.Equal(1300.0, total)
        Assert.Equal(2500.0, lab)
        Assert.Equal("3", rpt.txtCount1.Text)
        Assert.Equal("300", rpt.txtPrice1.Text)
        Assert.Equal("600", rpt.txtFee1.Text)
        Assert.Equal("16", rpt.txtTooth1.Text)
        Assert.Equal("45", rpt.txtMinutes2.Text)
        Assert.Equal("1200", rpt.txtTime2.Text)
        Assert.Equal("900", rpt.txtPrice2.Text)
        Assert.True(String.IsNullOrEmpty(rpt.txtCount2.Text))
        Assert.True(String.IsNullOrEmpty(rpt.txtMinutes3.Text))
    End Sub

    ' An orthodontic type (DeknType 1), chosen twice, lays the grid out in the orthodontic 14 columns whatever the
    ' claim type's number, and the second choice does not add to the first.
    <Fact>
    Public Sub OrthodonticTypeLaysOutTheOrthodonticGrid()
        Using frm As New frmIsTrygdRegning
            GetType(frmIsTrygdRegning).GetField("m_DeknType", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, 1)
            Dim visType = GetType(frmIsTrygdRegning).GetMethod("VisType", BindingFlags.Instance Or BindingFlags.NonPublic)
            visType.Invoke(frm, New Object() {5})
            visType.Invoke(frm, New Object() {5})
            Assert.Equal(14, frm.TDBGrid.Columns.Count)
        End Using
    End Sub

End Class
