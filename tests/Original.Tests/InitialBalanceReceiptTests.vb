Imports System.Data
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports OPUS.Original
Imports Xunit

' The initial balance saved (Balanse.Lagre's journal line) and the receipts of a payment.
Public Class InitialBalanceReceiptTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact>
    Public Sub InitialQualifyingAmountIsSavedAsTheJournalLineTheCompensationSumsRead()
        ' The 65+ choice as Service.OpenInitialBalance opens it: its caption, then the line OK saves.
        Using f As New Balanse With {.LoadType = 6}
            f.GetType().GetMethod("Balanse_Load", Flags).Invoke(f, {f, EventArgs.Empty})
            Assert.Equal("Ingående högkostnadsskydd 65+", f.Text)
        End Using
        Dim dato As New Date(2026, 3, 2)
        Dim cmd As ADODB.Command = Balanse.LagreKommando(6, dato, 1250.5, "Folktandvården", 2, 1, 3, 9)
        Assert.StartsWith("INSERT INTO Journal (BID, RID, PID, User_ID, Dato, RefDato, Kode, Tekst, Status, Fakturert, Skjult, RefHon, Fordeling)", cmd.CommandText)
        Dim values = Enumerable.Range(0, cmd.Parameters.Count).Select(Function(i) cmd.Parameters(i).Value).ToArray()
        Assert.Equal(New Object() {2, 1, 3, 9, dato, dato, 1401}, values.Take(7).ToArray())
        Assert.Equal(New Object() {1250.5, "Ä"}, values.Skip(8).ToArray())
        ' FKassen reads the caregiver between "från" and the comma.
        Dim tekst As String = CStr(values(7))
        Dim x As Integer = InStr(tekst, "från"), y As Integer = InStr(tekst, ",")
        Assert.Equal("Folktandvården", Mid(tekst, x + 5, y - (x + 5)))
        ' Under 65 the line is a 1400 of Fordeling N; the period start (load type 3) a 1300 with no amount.
        Assert.Equal(New Object() {1400, "N"}, {Balanse.LagreKommando(4, dato, 10, "", 2, 1, 3, 9).Parameters(6).Value, Balanse.LagreKommando(4, dato, 10, "", 2, 1, 3, 9).Parameters(9).Value})
        Dim start As ADODB.Command = Balanse.LagreKommando(3, dato, 0, "", 2, 1, 3, 9)
        Assert.Equal(New Object() {1300, DBNull.Value}, {start.Parameters(6).Value, start.Parameters(8).Value})
    End Sub

    <Fact>
    Public Sub SwedishReceiptShowsTheTreatmentsTheInsurersShareAndThePatientsPayment()
        ' PrintSKvitto's report, unspecified: the payment's lines (two treatments, the 2008 claim, the rounding) and
        ' the payment of 700.
        Dim t As New DataTable()
        For Each c In {"Kode", "InsuranceSystem", "Hon", "RefHon", "RefTB", "FKHon1", "FkHon2"}
            t.Columns.Add(c, GetType(Double))
        Next
        t.Rows.Add(24010, 200807, 800.4, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        t.Rows.Add(24020, 200807, 400, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        t.Rows.Add(32001, 200807, DBNull.Value, 300, 200, DBNull.Value, DBNull.Value)
        t.Rows.Add(2600, DBNull.Value, -0.4, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        Dim rs As New ADODB.Recordset
        rs.GetType().GetMethod("OpenFromTable", Flags).Invoke(rs, {t, Nothing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockBatchOptimistic, ""})
        Dim rpt As New rptSKvitto With {.Spes = False}
        rpt.GetType().GetField("rs", Flags).SetValue(rpt, rs)
        rpt.GetType().GetField("Kvittoarvode", Flags).SetValue(rpt, -700.0)
        Dim saved = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Try
            rpt.GetType().GetMethod("Detail_Format", Flags).Invoke(rpt, {rpt, EventArgs.Empty})
        Finally
            Thread.CurrentThread.CurrentCulture = saved
        End Try
        Assert.Equal("1,200.40", rpt.DTotal.Text)
        Assert.Equal("-0.40", rpt.Label20.Text)
        Assert.Equal("300.00", rpt.lblATB.Text)
        ' What the insurer still owes once the patient's 700 is paid: 1200.40 - 700 - 300 - 200 - 0.40.
        Assert.Equal("0.00", rpt.lblFKArvode.Text)
        Assert.Equal("700.00", rpt.lblPatAvg.Text)
    End Sub

    <Fact>
    Public Sub IcelandicSummedReceiptOfAPartPaymentTakesTheInsurersShareOff()
        ' PrintKvitteringIs's and PrintMiniKvitteringIs's reports, unspecified, for a part payment: its journal row
        ' (Hon -1000, the insurer's share FKHon -400, stored negative) sums to one line, then the share line.
        Dim t As New DataTable()
        For Each c In {"Hon", "FKHon", "FKHon1"}
            t.Columns.Add(c, GetType(Double))
        Next
        t.Rows.Add(-1000, -400, DBNull.Value)
        Dim lines = Function(rpt As DataDynamics.ActiveReports.ActiveReport, arvode As Func(Of String), total As Func(Of String)) As String()
                        Dim rs As New ADODB.Recordset
                        rs.GetType().GetMethod("OpenFromTable", Flags).Invoke(rs, {t, Nothing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockBatchOptimistic, ""})
                        rpt.GetType().GetField("rs", Flags).SetValue(rpt, rs)
                        rpt.GetType().GetField("bDelbet", Flags).SetValue(rpt, True)
                        Dim texts As New List(Of String)
                        Dim saved = Thread.CurrentThread.CurrentCulture
                        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
                        Try
                            For i = 1 To 2
                                rpt.GetType().GetMethod("Detail_Format", Flags).Invoke(rpt, {rpt, EventArgs.Empty})
                                texts.Add(arvode())
                                texts.Add(total())
                            Next
                        Finally
                            Thread.CurrentThread.CurrentCulture = saved
                        End Try
                        Return texts.ToArray()
                    End Function
        ' The paid 1000 and the share -400 as lines, the patient's 600 as the total.
        Dim full As New rptIsKvittering With {.Spes = False}
        Assert.Equal({"1,000.00", "1,000.00", "-400.00", "600.00"}, lines(full, Function() full.dArvode.Text, Function() full.lblPatAvg.Text))
        Dim mini As New rptIsMinikvittering
        mini.SetSpes(False)
        Assert.Equal({"1,000.00", "1,000.00", "-400.00", "600.00"}, lines(mini, Function() mini.dArvode.Text, Function() mini.lblPatAvg.Text))
    End Sub

    <Fact>
    Public Sub MiniReceiptSummaryCountsALineWithoutFeeAsNothing()
        ' The Norwegian mini receipt, unspecified: a line of 100 at 25% VAT, then a line with no fee. The second line
        ' adds nothing to the total or to the VAT summary.
        Dim t As New DataTable()
        For Each c In {"Hon", "MvaSats", "FKHon", "FKHon1"}
            t.Columns.Add(c, GetType(Double))
        Next
        t.Rows.Add(100, 25, DBNull.Value, DBNull.Value)
        t.Rows.Add(DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        Dim rs As New ADODB.Recordset
        rs.GetType().GetMethod("OpenFromTable", Flags).Invoke(rs, {t, Nothing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockBatchOptimistic, ""})
        Dim rpt As New rptMinikvittering
        rpt.GetType().GetField("rs", Flags).SetValue(rpt, rs)
        Dim saved = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Try
            rpt.GetType().GetMethod("Detail_Format", Flags).Invoke(rpt, {rpt, EventArgs.Empty})
            Assert.Equal("125.00", rpt.dArvode.Text)
        Finally
            Thread.CurrentThread.CurrentCulture = saved
        End Try
        Dim summary = rpt.GetType().GetField("_vatSummary", Flags).GetValue(rpt)
        Assert.Equal(100.0, CDbl(summary.GetType().GetProperty("Amount25").GetValue(summary)))
    End Sub
End Class
