Imports System.Data
Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The payment screen's invoice list (InngGiro2): how an invoice number is shown and how a sorted column is asked of the database.
Public Class PaymentScreenTests

    Private Shared Function CallPrivate(name As String, ParamArray args As Object()) As Object
        ' The rules need no state of the window, so it is taken without running its constructor (no database).
        Dim screen As Object = FormatterServices.GetUninitializedObject(GetType(InngGiro2))
        Return GetType(InngGiro2).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(screen, args)
    End Function

    Private Shared Function InvoiceRow(no As Integer, noX As Integer, paymentPlan As Boolean) As DataRow
        Dim t As New DataTable()
        t.Columns.Add("No", GetType(Integer))
        t.Columns.Add("NoX", GetType(Integer))
        t.Columns.Add("PL", GetType(Boolean))
        Return t.Rows.Add(no, noX, paymentPlan)
    End Function

    <Fact>
    Public Sub InvoiceNumberShowsThePartOfAPaymentPlan()
        Assert.Equal("BP-1234-2", CallPrivate("GetInvoiceNrFromDataRow", InvoiceRow(1234, 2, True)))
        Assert.Equal("B-1234-2", CallPrivate("GetInvoiceNrFromDataRow", InvoiceRow(1234, 2, False)))
        Assert.Equal("1234", CallPrivate("GetInvoiceNrFromDataRow", InvoiceRow(1234, 0, False)))
    End Sub

    <Fact>
    Public Sub SortedColumnBecomesTheOrderOfTheQuery()
        Assert.Equal("No ASC, NoX ASC", CallPrivate("GetSortColumn", 2, SortOrder.Ascending))
        Assert.Equal("Navn DESC, Fornavn DESC", CallPrivate("GetSortColumn", 5, SortOrder.Descending))
    End Sub

    ' A double-click on a grey (marked) row unmarks it and gives back the colour of its payment (InngGiro2.GiroRs,
    ' found by the payment ID in the row's column 11): here payment 7 on its second reminder, due 20 days ago.
    Private Shared Function UnmarkedRowColour(nextReminder As Object) As Color
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim t As New DataTable()
        t.Columns.Add("ID", GetType(Integer))
        t.Columns.Add("PurreStatus", GetType(Integer))
        t.Columns.Add("NestePurring", GetType(Date))
        t.Columns.Add("Forfall", GetType(Date))
        t.Rows.Add(7, 2, nextReminder, Today.AddDays(-20))
        Dim rs As New ADODB.Recordset
        rs.GetType().GetMethod("OpenFromTable", flags).Invoke(rs, {t, Nothing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockBatchOptimistic, ""})
        Dim terminal As OPUS.BusinessLogic.Entities.PayTerminal = Nothing
        Using form As Form = New Service().GetPaymentForm(terminal, "", Nothing, "")
            GetType(InngGiro2).GetField("GiroRs", flags).SetValue(form, rs)
            Dim grid = CType(GetType(InngGiro2).GetField("_DV", flags).GetValue(form), DataGridView)
            Dim i As Integer = grid.Rows.Add()
            grid.Rows(i).Cells(2).Value = "1234"
            grid.Rows(i).Cells(9).Value = "2"
            grid.Rows(i).Cells(11).Value = "7"
            grid.Rows(i).DefaultCellStyle.BackColor = Color.Gray
            GetType(InngGiro2).GetMethod("DV_CellDoubleClick", flags).Invoke(form, {grid, New DataGridViewCellEventArgs(5, i)})
            Return grid.Rows(i).DefaultCellStyle.BackColor
        End Using
    End Function

    <Fact>
    Public Sub UnmarkedRowGetsBackTheColourOfItsReminder()
        Assert.Equal(Color.Magenta, UnmarkedRowColour(Today.AddDays(-3)))
    End Sub

    <Fact>
    Public Sub UnmarkedRowWithoutANextReminderDateGetsTheColourOfItsDueDate()
        Assert.Equal(Color.Cyan, UnmarkedRowColour(DBNull.Value))
    End Sub

End Class
