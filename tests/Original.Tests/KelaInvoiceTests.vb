Imports System.Data
Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' Finland: the checks that decide how a Kela invoice row is sent (KelaInvoiceUtilities).
Public Class KelaInvoiceTests

    Private Const Flags As BindingFlags = BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact>
    Public Sub ExaminationProviderShorterThanAnSfNumberIsNoValidSfNumber()
        ' A provider code of four characters cannot hold the six-digit SF number, so the row goes by mail.
        Dim t As New DataTable("Journal")
        t.Columns.Add("ExaminationProvider", GetType(Object))
        t.Rows.Add("1234")
        Dim rs As New ADODB.Recordset
        GetType(ADODB.Recordset).GetMethod("OpenFromTable", Flags).Invoke(rs, New Object() {t, Nothing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, t.TableName})
        Assert.False(CBool(GetType(KelaInvoiceUtilities).GetMethod("ExaminationProviderHasValidSfNumber", Flags).Invoke(Nothing, New Object() {rs})))
    End Sub

End Class
