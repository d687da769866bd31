Imports System.Data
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

End Class
