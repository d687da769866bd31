Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The refund editor of a Norwegian line (frmNoEndreRefusjon, which Journal opens for a line of 2015 on): a coverage
' with frikort shows the frikort box, and with it ticked the public fee is all refund (SettNoPriser); a coverage without
' frikort hides and clears the box.
Public Class NorskEndreRefusjonTests

    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact>
    Public Sub FrikortMakesThePublicFeeAllRefund()
        ' The journal line it edits (the ADODB stand-in's record set, no connection).
        Dim journal As New DataTable("Journal")
        journal.Columns.Add("kode", GetType(Object)) : journal.Columns.Add("ForhojdErs", GetType(Object))
        journal.Rows.Add(0, False)
        Dim rs As New ADODB.Recordset()
        GetType(ADODB.Recordset).GetMethod("OpenFromTable", Flags).Invoke(rs, {journal, Nothing, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, "Journal"})
        MainOpus.objJr = New Jr With {.rs = rs}
        Using f As New frmNoEndreRefusjon
            f.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2016
            ' Its load ends at the price lists it asks the server for and leaves OK off.
            f.Show()
            Assert.False(f.OKPB.Enabled)
            Norsk.FillcboNODekning(f.cboDekning, f.InsuranceSystem)
            GetType(frmNoEndreRefusjon).GetField("m_lNoOffHonM", Flags).SetValue(f, 500.0)
            f.optPriceType(2).Checked = True
            Dim pris = Sub(refType As Integer)
                           GetType(frmNoEndreRefusjon).GetField("m_lNoRefType", Flags).SetValue(f, refType)
                           GetType(frmNoEndreRefusjon).GetMethod("VisFrikort15", Flags).Invoke(f, {CType(refType, Norsk.OpusNRefType15)})
                           GetType(frmNoEndreRefusjon).GetMethod("VisRefCombo", Flags).Invoke(f, {refType})
                           GetType(frmNoEndreRefusjon).GetMethod("SettNoPriser", Flags).Invoke(f, {800.0, "0"})
                       End Sub
            ' Type 3 (consultation) has frikort: ticked, the public fee 500 is refunded and the patient pays none of it.
            pris(3)
            Assert.True(f.chkFrikort.Visible)
            f.chkFrikort.Checked = True
            pris(3)
            Assert.Equal(New String() {"500", "500"}, New String() {f.txtDKdanmark.Text, f.txtDKSFU.Text})
            Assert.NotEqual("500", f.txtPat.Text)
            ' Type 9 has no frikort from 2016: the box is hidden and cleared, and the refund is no longer the whole fee.
            pris(9)
            Assert.False(f.chkFrikort.Visible Or f.chkFrikort.Checked)
            Assert.NotEqual("500", f.txtDKSFU.Text)
        End Using
    End Sub

End Class
