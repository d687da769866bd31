Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
' The members of frmMain that its pieces call (RefreshData, LoadSum, InitDataGridView) and the handlers of the
' events its designer wires and no other piece handles.
Partial Friend Class frmMain
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Handler of OpusGlobal's ActiveBusinessChanged/ActiveBusinessRefreshed (added in frmMain_Load, removed in
    ''' FormClosed): takes the business data again and reloads the overview.
    ''' </summary>
    Private Sub RefreshData(ByVal sender As Object, ByVal e As EventArgs)
        Evlevan.RefreshBusinessData()
        LaddaÖversikt()
    End Sub

    ''' <summary>
    ''' Shows the totals of the rows bound to dgvJournal: the positive amounts (zero included) in txtPlus2 and the
    ''' negative ones in txtMinus2, by the same sign rule as the loaders' dblPlus/dblMinus.
    ''' </summary>
    Private Sub LoadSum()
        Dim dt As DataTable = TryCast(dgvJournal.DataSource, DataTable)
        Dim plus As Double = 0
        Dim minus As Double = 0
        If dt IsNot Nothing AndAlso dt.Columns.Contains("belopp") Then
            For Each row As DataRow In dt.Rows
                If BNum(row("belopp")) < 0 Then
                    minus = minus + BNum(row("belopp"))
                Else
                    plus = plus + BNum(row("belopp"))
                End If
            Next
        End If
        txtPlus2.Text = VB6.Format(plus, "#0.00")
        txtMinus2.Text = VB6.Format(minus, "#0.00")
    End Sub

    ''' <summary>
    ''' The selection buttons work as one group: the button pressed releases the others and loads its list; when
    ''' the last one is released the overview is shown again.
    ''' </summary>
    Private Sub ChkBtn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkBtnSell.CheckedChanged, ChkBtnBuy.CheckedChanged, ChkBtnTuning.CheckedChanged, ChkBtnDeposit.CheckedChanged, ChkBtnAccount.CheckedChanged, ChkBtnReceipt.CheckedChanged, ChkBtnTransID.CheckedChanged, ChkBtnOtherExpenses.CheckedChanged, ChkBtnDepositWithdraw.CheckedChanged, ChkBtnStartingAmount.CheckedChanged, ChkBtnOtherIncome.CheckedChanged
        Dim buttons() As OPUS.UI.General.OpusCheckBox = {ChkBtnSell, ChkBtnBuy, ChkBtnTuning, ChkBtnDeposit, ChkBtnAccount, ChkBtnReceipt, ChkBtnTransID, ChkBtnOtherExpenses, ChkBtnDepositWithdraw, ChkBtnStartingAmount, ChkBtnOtherIncome}
        Dim chk As OPUS.UI.General.OpusCheckBox = CType(sender, OPUS.UI.General.OpusCheckBox)

        If Not chk.Checked Then
            For Each b As OPUS.UI.General.OpusCheckBox In buttons
                If b.Checked Then Exit Sub
            Next
            LaddaÖversikt()
            Exit Sub
        End If

        For Each b As OPUS.UI.General.OpusCheckBox In buttons
            If b IsNot chk Then b.Checked = False
        Next

        If chk Is ChkBtnSell Then
            LaddaFörsäljning()
        ElseIf chk Is ChkBtnBuy Then
            LaddaInköp()
        ElseIf chk Is ChkBtnTuning Then
            LaddaAvstämning()
        ElseIf chk Is ChkBtnDeposit Then
            LaddaCentralt()
        ElseIf chk Is ChkBtnAccount Then
            LaddaKonto()
        ElseIf chk Is ChkBtnReceipt Then
            LaddaKvitto()
        ElseIf chk Is ChkBtnTransID Then
            LaddaOverforingsID()
        ElseIf chk Is ChkBtnOtherExpenses Then
            LaddaKostnader()
        ElseIf chk Is ChkBtnDepositWithdraw Then
            HentInnskudd()
        ElseIf chk Is ChkBtnStartingAmount Or chk Is ChkBtnOtherIncome Then
            ' LaddaIntäkter lists code 11001 for Norway, the code LagreInngaendeSaldo books the opening balance on.
            LaddaIntäkter()
        End If
    End Sub

    ''' <summary>
    ''' Evlevan.Main, frmImport and frmReimport set bLaddaÖversikt when the overview must be read again.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        If bLaddaÖversikt Then
            bLaddaÖversikt = False
            LaddaÖversikt()
        End If
    End Sub

    ''' <summary>
    ''' Sets up the journal grid before the first load (frmMain_Load): the loaders bind a DataTable to it and address
    ''' its columns by name, and the overview is read only.
    ''' </summary>
    Private Sub InitDataGridView()
        dgvJournal.AutoGenerateColumns = True
        dgvJournal.ReadOnly = True
        dgvJournal.AllowUserToAddRows = False
        dgvJournal.AllowUserToDeleteRows = False
    End Sub

    ''' <summary>
    ''' A click on a cell selects its whole row.
    ''' </summary>
    Private Sub dgvJournal_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvJournal.CellClick
        If e.RowIndex >= 0 Then
            dgvJournal.Rows(e.RowIndex).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Colours the rows by the rule of LaddaÖversikt: transfers to the economy system cyan, voids yellow and rows
    ''' without account (cash withdrawals) lime.
    ''' </summary>
    Private Sub dgvJournal_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvJournal.CellFormatting
        If e.RowIndex < 0 Then Exit Sub
        Dim row As DataRowView = TryCast(dgvJournal.Rows(e.RowIndex).DataBoundItem, DataRowView)
        If row Is Nothing Then Exit Sub
        Dim sText As String = ""
        Dim nKonto As Double = 0
        If row.Row.Table.Columns.Contains("text") Then sText = BStr(row("text"))
        If row.Row.Table.Columns.Contains("kontoid") Then nKonto = BNum(row("kontoid"))
        If sText = "Överföring till ekonomisystem" Then
            e.CellStyle.BackColor = Color.Cyan
        ElseIf Microsoft.VisualBasic.Left(sText, 10) = "Makulering" Then
            e.CellStyle.BackColor = Color.Yellow
        ElseIf nKonto = 0 Then
            e.CellStyle.BackColor = Color.Lime
        End If
    End Sub

End Class
End Namespace
