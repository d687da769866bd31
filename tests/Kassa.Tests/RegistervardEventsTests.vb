Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Kassa
Imports Xunit

' The account maintenance of the day-book (frmRegistervård): the account number takes digits only.
Public Class RegistervardEventsTests

    <Fact>
    Public Sub A_letter_in_the_account_number_is_refused()
        Dim shown As New List(Of String)
        Using frm As New frmRegistervård
            ' Handled is checked after the call. True means the form's handler stopped the letter
            ' from reaching the text box.
            Dim letter As New KeyPressEventArgs("a"c)
            ' The message box is modal, so the timer is started before the key press. Its ticks
            ' run inside the box's message loop, record the box's msgbox_text, and close it so
            ' that the call can return.
            Using closer As New Timer With {.Interval = 300}
                AddHandler closer.Tick, Sub()
                                            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                                If text IsNot Nothing Then
                                                    shown.Add(CStr(text.GetValue(f)))
                                                    f.Close()
                                                End If
                                            Next
                                        End Sub
                closer.Start()
                ' OnKeyPress is protected, so reflection raises KeyPress on txtKontoNr as typing
                ' "a" would.
                GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.txtKontoNr, New Object() {letter})
            End Using
            Assert.True(letter.Handled)
            ' Exactly one message is shown, with this text.
            Assert.Equal({"Endast siffror tillåtna."}, shown)
        End Using
    End Sub

    <Fact>
    Public Sub Clicking_an_expense_account_selects_expense_where_debt_and_revenue_are_listed()
        ' The customer code and the economy type are set before the form is created. EconomyType
        ' is shared application state, so the Finally block restores it.
        gsKund = "NO"
        Dim app = OPUS.Global.OpusGlobal.Instance.App
        Dim economy = app.EconomyType
        app.EconomyType = OPUS.Main.EconomyType.CompanyOwner
        Try
            Using frm As New frmRegistervård
                ' The load fills the type list (Asset, Debt, Revenue, Expense) and the grid's columns, then stops at the
                ' account query (no server).
                Assert.ThrowsAny(Of Exception)(Sub() GetType(frmRegistervård).GetMethod("frmRegistervård_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {frm, EventArgs.Empty}))
                ' The row's last cell holds the account type as an Integer, the value the click
                ' handler turns into a type-list entry.
                frm.dgvKonto.Rows.Add(Nothing, 4010, "Material", DBNull.Value, CInt(AccountTypeEnum.Expense))
                ' A click on row 0, column 1 (account number 4010) makes the grid's handler select
                ' that row's type in cboKontoTyp.
                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.dgvKonto, New Object() {New DataGridViewCellEventArgs(1, 0)})
                Assert.Equal(LoadResString("AccountType_Expense"), frm.cboKontoTyp.Text)
            End Using
        Finally
            app.EconomyType = economy
        End Try
    End Sub

End Class
