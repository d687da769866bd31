Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The instalment agreement window (BetAvt, opened from the payment screen) splits an amount into terms with interest.
Public Class InstalmentPlanTests

    Private Shared Sub CallPrivate(form As Object, name As String)
        form.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
    End Sub

    <Fact>
    Public Sub AmountIsSplitIntoWholeTermsWithTheRestOnTheLast()
        Using f As New BetAvt()
            ' The real grid reads its nine columns from its saved layout (PropBag); the grid stand-in gets them here.
            For i As Integer = 0 To 8
                f.TDBGrid.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn())
            Next
            CallPrivate(f, "IniTDbGrid")
            f.Forfall1.Value = New Date(2026, 1, 15)
            f.txtBetAvtGebyr.Text = "0"
            f.RentesatsT.Text = "12"
            f.TermingebyrT.Text = "0"
            f.AntAvdragT.Text = "3"
            f.AvdrHyppighetT.Text = "12"
            f.MndForfDatoT.Text = "15"
            f.tAvtBel.Text = "1000"
            CallPrivate(f, "Settgrid")

            ' Principal (column 3): 333, 333 and the rest 334; interest (column 4) on the straight-line balance.
            Assert.Equal(333.0, CDbl(f.TDBGrid(0, 3)))
            Assert.Equal(333.0, CDbl(f.TDBGrid(1, 3)))
            Assert.Equal(334.0, CDbl(f.TDBGrid(2, 3)))
            Assert.Equal(10.0, CDbl(f.TDBGrid(0, 4)))
            Assert.Equal(6.67, CDbl(f.TDBGrid(1, 4)))
            Assert.Equal(3.33, CDbl(f.TDBGrid(2, 4)))
            ' Term amount (column 7) = fee + principal + interest.
            Assert.Equal(343.0, CDbl(f.TDBGrid(0, 7)))
        End Using
    End Sub

    ' An amount that is no number yet (as typed) leaves the plan uncalculated and OK off, without an error.
    <Fact>
    Public Sub AmountThatIsNoNumberLeavesThePlanUncalculated()
        Using f As New BetAvt()
            For i As Integer = 0 To 8
                f.TDBGrid.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn())
            Next
            CallPrivate(f, "IniTDbGrid")
            f.Forfall1.Value = New Date(2026, 1, 15)
            f.txtBetAvtGebyr.Text = "0"
            f.RentesatsT.Text = "12"
            f.TermingebyrT.Text = "0"
            f.AntAvdragT.Text = "3"
            f.AvdrHyppighetT.Text = "12"
            f.MndForfDatoT.Text = "15"
            f.tAvtBel.Text = "1000x"
            CallPrivate(f, "Settgrid")

            Assert.False(f.OKPB.Enabled)
            Assert.Equal(0, f.TDBGrid.RowCount)
        End Using
    End Sub

    ' The orthodontic agreement's plan (frm_KjOrtBehAvtale.SettGrid2): an empty first-payment field is no first payment, so
    ' no term of nothing but interest and fee is built before the equal ones.
    <Fact>
    Public Sub OrthodonticPlanWithoutAFirstPaymentSplitsTheAmountEqually()
        Using f As New frm_KjOrtBehAvtale()
            CallPrivate(f, "IniTDBGrid")
            f.ds = New System.Data.DataSet()
            f.ds.Tables.Add().Columns.AddRange({New System.Data.DataColumn("ID"), New System.Data.DataColumn("TerminID"), New System.Data.DataColumn("Date"), New System.Data.DataColumn("Amount")})
            f.cboFDato.Value = New Date(2026, 1, 15)
            f.RentesatsT.Text = "0"
            f.TermingebyrT.Text = "50"
            f.AntAvdragT.Text = "3"
            f.AvdrHyppighetT.Text = "12"
            f.MndForfDatoT.Text = "15"
            f.tAvtBel.Text = "3000"
            f.Honorar.Text = "3000"
            f.TerminA.Text = "0"
            f.Termin1.Text = ""
            CallPrivate(f, "SettGrid2")

            Assert.Equal({1000.0, 1000.0, 1000.0}, f.ds.Tables(0).Rows.Cast(Of System.Data.DataRow)().Select(Function(r) CDbl(r("Amount"))).ToArray())
        End Using
    End Sub

End Class
