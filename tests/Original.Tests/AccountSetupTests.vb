' Reaches private members of frmCfgAccLink, frmOmsetn and InngGiro2 by reflection. The tests set
' fields that a database load would fill, call one private setup, writer or event method, and read
' the result from a private field, a stream or the grid. The account-link tests build a
' clsAccounts with one item per EconomiAccountInternNo value, so expected account numbers follow
' from the enum itself.
Imports System.Data
Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The accounts link setup (frmCfgAccLink) as 056 opens it through Service, and the SIE lines of the turnover window's
' exports (frmOmsetn), and the payment list's row marking (InngGiro2).
Public Class AccountSetupTests

    ''' <summary>
    ''' Includes private, protected and public instance members, so the same flags find form fields,
    ''' setup methods and Control.OnMouseUp.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' GetField returns Nothing for an unknown name, so a renamed field fails here with a
    ''' NullReferenceException rather than an assertion.
    ''' </summary>
    Private Shared Function Field(o As Object, name As String) As Object
        Return o.GetType().GetField(name, Flags).GetValue(o)
    End Function

    <Fact>
    Public Sub SieXmlSetupListsItsAccountsInOrderUnderTheirLabels()
        Dim form = CType(New Service().GetCfgAccLinkForm(), frmCfgAccLink)
        Dim accounts As New clsAccounts
        For Each intern As OPUS.Main.EconomiAccountInternNo In [Enum].GetValues(GetType(OPUS.Main.EconomiAccountInternNo))
            ' ExternNo and the collection key are both the value's integer, so a row's Konto can
            ' be predicted as CStr(CInt(value)).
            Dim item As New clsAccountItem With {.InternNo = intern, .ExternNo = CStr(CInt(intern)), .AccountName = intern.ToString()}
            accounts.add(item, CStr(CInt(intern)))
        Next
        form.GetType().GetField("objAccounts", Flags).SetValue(form, accounts)
        form.GetType().GetMethod("InitializeTurnOverTables", Flags).Invoke(form, Nothing)
        Dim table = CType(Field(form, "_dtAccounts"), DataTable)
        ' The table was taken before this call, so the assertions rely on AddValuesToDgv filling
        ' that same DataTable.
        form.GetType().GetMethod("AddValuesToDgv", Flags).Invoke(form, Nothing)
        Assert.Equal(22, table.Rows.Count)
        Assert.Equal("Utest ej fakt", table.Rows(1)("AccountId"))
        Assert.Equal(CStr(CInt(OPUS.Main.EconomiAccountInternNo.UtestEjFakt)), table.Rows(1)("Konto"))
        Assert.Equal("Försäljning 25 %", table.Rows(21)("AccountId"))
    End Sub

    <Fact>
    Public Sub BellarenSetupOutsideNorwayAndSwedenLabelsItsSwishAccount()
        Dim form = CType(New Service().GetCfgAccLinkForm(), frmCfgAccLink)
        Dim accounts As New clsAccounts
        For Each intern As OPUS.Main.EconomiAccountInternNo In [Enum].GetValues(GetType(OPUS.Main.EconomiAccountInternNo))
            accounts.add(New clsAccountItem With {.InternNo = intern, .ExternNo = CStr(CInt(intern)), .AccountName = intern.ToString()}, CStr(CInt(intern)))
        Next
        form.GetType().GetField("objAccounts", Flags).SetValue(form, accounts)
        ' Denmark selects the setup used outside Norway and Sweden.
        form.GetType().GetField("_opusCountry", Flags).SetValue(form, OPUS.Main.OpusCountry.Denmark)
        form.GetType().GetMethod("InitializeTurnOverTables", Flags).Invoke(form, Nothing)
        form.GetType().GetMethod("SetAccountsForBellaren", Flags).Invoke(form, Nothing)
        Dim table = CType(Field(form, "_dtAccounts"), DataTable)
        ' Fee, Technician, County, Outstanding, Cash, Card, then Swish.
        Assert.Equal(CStr(CInt(OPUS.Main.EconomiAccountInternNo.DFacc_Swish)), table.Rows(6)("Konto"))
        ' The expected label is read from the same resources, so the check holds in any UI
        ' language.
        Assert.Equal(ProjectResources.FAKTKVIT_Swish, table.Rows(6)("AccountId").ToString())
    End Sub

    <Fact>
    Public Sub TurnoverSieLineCarriesTheAccountsNumberCostCenterEmployeeAndADotDecimalAmount()
        ' The line needs no state of the window (its constructor's session checks end at the login).
        Dim form = System.Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmOmsetn))
        Dim accounts As New clsAccounts
        accounts.add(New clsAccountItem With {.InternNo = OPUS.Main.EconomiAccountInternNo.Cash, .ExternNo = "1910"}, CStr(CInt(OPUS.Main.EconomiAccountInternNo.Cash)))
        Using writer As New IO.StreamWriter(New IO.MemoryStream())
            Dim saved = Threading.Thread.CurrentThread.CurrentCulture
            ' Swedish culture uses a decimal comma, so the expected dot in -1234.50 shows the
            ' amount is written independently of culture.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("sv-SE")
            Try
                Dim args As Object() = {writer, accounts, OPUS.Main.EconomiAccountInternNo.Cash, -1234.5, "7", 2, "T", "CC1"}
                GetType(frmOmsetn).GetMethod("PrintLineToSIE", Flags).Invoke(form, args)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = saved
            End Try
            ' StreamWriter buffers, so it is flushed and the stream rewound before the line is
            ' read back.
            writer.Flush()
            writer.BaseStream.Position = 0
            ' ExternNo 1910 is printed as the account, not the enum's integer; the 7 and 2 passed
            ' in reappear inside the braces.
            Assert.Equal("    #TRANS 1910 {CC1 ""4"" ""7"" ""22"" ""2""} -1234.50", New IO.StreamReader(writer.BaseStream).ReadLine())
        End Using
    End Sub

    <Fact>
    Public Sub PaymentListMarksTheRowsADragCoversAndSkipsOnesWithoutAnInvoice()
        Dim terminal As OPUS.BusinessLogic.Entities.PayTerminal = Nothing
        Using form = CType(New Service().GetPaymentForm(terminal, "", Nothing, ""), InngGiro2)
            ' Marks the form as loaded, since no database load runs here.
            form.GetType().GetField("DataLoaded", Flags).SetValue(form, True)
            Dim grid = form.DV
            For Each invoice In {"10", "", "12"}
                grid.Rows(grid.Rows.Add()).Cells(2).Value = invoice
            Next
            ' Selecting cells in rows 0 and 2 spans row 1, yet only rows with an invoice number
            ' turn gray.
            grid.Rows(0).Cells(5).Selected = True
            grid.Rows(2).Cells(5).Selected = True
            ' A left button let go over the grid, as the designer joins the grid's MouseUp.
            GetType(Control).GetMethod("OnMouseUp", Flags).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
            Assert.Equal({Drawing.Color.Gray, Drawing.Color.Empty, Drawing.Color.Gray}, Enumerable.Range(0, 3).Select(Function(i) grid.Rows(i).DefaultCellStyle.BackColor).ToArray())
            Assert.Equal(0, grid.SelectedCells.Count)
        End Using
    End Sub

End Class
