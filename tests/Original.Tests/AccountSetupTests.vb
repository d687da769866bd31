Imports System.Data
Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The accounts link setup (frmCfgAccLink) as 056 opens it through Service (s9-economy).
Public Class AccountSetupTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Field(o As Object, name As String) As Object
        Return o.GetType().GetField(name, Flags).GetValue(o)
    End Function

    <Fact>
    Public Sub SieXmlSetupListsItsAccountsInOrderUnderTheirLabels()
        Dim form = CType(New Service().GetCfgAccLinkForm(), frmCfgAccLink)
        Dim accounts As New clsAccounts
        For Each intern As OPUS.Main.EconomiAccountInternNo In [Enum].GetValues(GetType(OPUS.Main.EconomiAccountInternNo))
            Dim item As New clsAccountItem With {.InternNo = intern, .ExternNo = CStr(CInt(intern)), .AccountName = intern.ToString()}
            accounts.add(item, CStr(CInt(intern)))
        Next
        form.GetType().GetField("objAccounts", Flags).SetValue(form, accounts)
        form.GetType().GetMethod("InitializeTurnOverTables", Flags).Invoke(form, Nothing)
        Dim table = CType(Field(form, "_dtAccounts"), DataTable)
        form.GetType().GetMethod("AddValuesToDgv", Flags).Invoke(form, Nothing)
        Assert.Equal(22, table.Rows.Count)
        Assert.Equal("Utest ej fakt", table.Rows(1)("AccountId"))
        Assert.Equal(CStr(CInt(OPUS.Main.EconomiAccountInternNo.UtestEjFakt)), table.Rows(1)("Konto"))
        Assert.Equal("Försäljning 25 %", table.Rows(21)("AccountId"))
    End Sub

End Class
