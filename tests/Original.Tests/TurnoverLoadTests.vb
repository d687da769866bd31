Imports System.Data
Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The turnover window's load (frmOmsetn.HentData's row read, LesOmsetning) over journal rows built here on the ADODB
' stand-in.
Public Class TurnoverLoadTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact>
    Public Sub JournalRowsBecomeOneGridRowPerDayWithFeePaymentsAndVat()
        ' The read needs no state of the window but its grid (the constructor's session checks end at the login).
        Dim form = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmOmsetn))
        Dim grid As New OPUS.Rome.Service.OPUSXarrayDB
        grid.AppendColumn("PID", GetType(Integer), 0)
        grid.AppendColumn("PasNr", GetType(Integer), 0)
        grid.AppendColumn("Dato", GetType(Date), 0)
        grid.AppendColumn("Navn", GetType(String), 0)
        For i As Integer = 4 To 36
            grid.AppendColumn("c" & i, GetType(Decimal), 0)
        Next
        grid.AppendColumn("EcoExport_ID", GetType(Integer), 0)
        GetType(frmOmsetn).GetField("arrGrid", Flags).SetValue(form, grid)

        Dim day1 As New Date(2026, 3, 2), day2 As New Date(2026, 3, 3)
        ' ID, Kode, Hon, CodeX, TechnicanAmount, jrDato: a treatment with technician work and its cash payment on day 1, a
        ' cash-card payment and a VAT row on day 2
        Dim rs = JournalRecordSet(New Object() {11, 23500, 1000.0, 0, 300.0, day1}, New Object() {12, 2000, -500.0, 0, 0.0, day1},
                                  New Object() {15, 2100, -200.0, 1, 0.0, day2}, New Object() {14, 7500, 50.0, 0, 0.0, day2})
        Dim ids As New List(Of Integer)
        Dim last = GetType(frmOmsetn).GetMethod("LesOmsetning", Flags).Invoke(form, New Object() {rs, True, False, ids})

        Assert.Equal(15, last)
        Assert.Equal({11, 12, 15, 14}, ids.ToArray())
        Assert.Equal(2, grid.DataTable.Rows.Count)
        Assert.Equal(day1, grid(0, 2))
        Assert.Equal(700D, grid(0, 4))    ' the fee less the technician's part
        Assert.Equal(500D, grid(0, 6))    ' cash
        Assert.Equal(300D, grid(0, 14))   ' technician
        Assert.Equal(200D, grid(1, 24))   ' cash card
        Assert.Equal(50D, grid(1, 27))    ' VAT 1
        Assert.Equal(DBNull.Value, grid(1, 7))
    End Sub

    <Fact>
    Public Sub InvoiceLineCountsItsAmountAsInvoiced()
        ' An invoice's 22000 line (frmFaktKont.FakturaReg, BetAvt) holds its amount in FaktHon, its Hon empty.
        Dim form = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmOmsetn))
        Dim grid As New OPUS.Rome.Service.OPUSXarrayDB
        For i As Integer = 0 To 37
            grid.AppendColumn("c" & i, If(i = 2, GetType(Date), GetType(Object)), 0)
        Next
        GetType(frmOmsetn).GetField("arrGrid", Flags).SetValue(form, grid)
        Dim rs = JournalRecordSet(New Object() {21, 22000, DBNull.Value, 0, 0.0, New Date(2026, 3, 2), 800.0})
        GetType(frmOmsetn).GetMethod("LesOmsetning", Flags).Invoke(form, New Object() {rs, True, False, Nothing})
        Assert.Equal(800.0, CDbl(grid(0, 25)))   ' invoiced
    End Sub

    Private Shared Function JournalRecordSet(ParamArray rows As Object()()) As ADODB.Recordset
        Dim t As New DataTable("Journal")
        For Each name As String In {"ID", "Kode", "Hon", "CodeX", "TechnicanAmount", "jrDato", "FaktHon", "PID", "CodeY", "MvaSats", "EcoExport_ID",
                                    "Code1", "Navn", "Fornavn", "AddressProtection"}
            t.Columns.Add(name, GetType(Object))
        Next
        For Each r As Object() In rows
            Dim row As DataRow = t.NewRow()
            For i As Integer = 0 To r.Length - 1
                row(i) = r(i)
            Next
            row("PID") = 7
            row("EcoExport_ID") = 0
            row("Code1") = "1001"
            t.Rows.Add(row)
        Next
        Dim rs As New ADODB.Recordset
        GetType(ADODB.Recordset).GetMethod("OpenFromTable", Flags).Invoke(rs, New Object() {t, Nothing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, t.TableName})
        Return rs
    End Function
End Class
