#Region "Imports"

Imports OPUS.Main
Imports OPUS.Global
Imports OPUS.UI.General

#End Region

Partial Public Class frmCfgAccLink
    Inherits OPUS.UI.General.frmBase
    'Local vars to hold ref to the assigned business object

    'Initierar DataTable
    Private Sub InitializeTurnOverTables()
        'Add columns to _dtAccounts
        _dtAccounts.Columns.Add("AccountId")
        _dtAccounts.Columns.Add("Konto")
        _dtAccounts.Columns.Add("KontoNamn")
        _dtAccounts.Columns.Add("Project")
        _dtAccounts.Columns.Add("VatCode")
        ' Hidden only changes how the table is written as XML. The grid does not show these
        ' columns because no grid column is bound to them.
        _dtAccounts.Columns.Add("AccountName").ColumnMapping = MappingType.Hidden
        _dtAccounts.Columns.Add("InternNo").ColumnMapping = MappingType.Hidden

        ' This must be set before a DataSource is assigned. Otherwise the grid would create a
        ' column for every table column, including InternNo and AccountName.
        dgvTurnOver.AutoGenerateColumns = False
        ' This column shows the title from the standard lists and is read-only, so users can only
        ' edit the account number, name, project and VAT code.
        dgvTurnOver.Columns.Add("AccountId", "")
        dgvTurnOver.Columns.Add("Account", "Konto")
        dgvTurnOver.Columns.Add("AccountName", "Kontonamn")
        dgvTurnOver.Columns.Add("Project", ProjectResources.ACCLINK_Project)
        dgvTurnOver.Columns.Add("VatCode", ProjectResources.ACCLINK_VatCode)
        dgvTurnOver.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        dgvTurnOver.Columns("AccountId").DataPropertyName = "AccountId"
        dgvTurnOver.Columns("AccountId").ReadOnly = True
        dgvTurnOver.Columns("Account").DataPropertyName = "Konto"
        ' Account numbers are short, so this column gets a fixed width while the others fill the
        ' remaining space.
        dgvTurnOver.Columns("Account").Width = 60
        dgvTurnOver.Columns("AccountName").DataPropertyName = "KontoNamn"
        dgvTurnOver.Columns("Project").DataPropertyName = "Project"
        ' The Project column is shown only for Bellaren, the only setup that saves Project.
        dgvTurnOver.Columns("Project").Visible = UpgradeSupport.IsBellaren
        dgvTurnOver.Columns("VatCode").DataPropertyName = "VatCode"
        ' The VatCode column is shown only for Bellaren, the only setup that saves VatCode.
        dgvTurnOver.Columns("VatCode").Visible = UpgradeSupport.IsBellaren

        ' Row header width and row height are locked, so the layout stays the same for every
        ' standard list.
        dgvTurnOver.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgvTurnOver.AllowUserToResizeRows = False

    End Sub

    Private Sub BindTableToDataGrid(ByVal dataTable As DataTable)
        dgvTurnOver.DataSource = dataTable
    End Sub

    Private Sub FillDataSetFromAccount()
        ' The grid is bound directly to _dtAccounts, so cell edits go into the table rows.
        ' SaveAccount reads from those rows, not from the grid cells.
        dgvTurnOver.DataSource = _dtAccounts
    End Sub

    Private Sub AddDataRowToTurnOver(ByRef EconomyAccountInternNo As EconomiAccountInternNo, _
            ByVal title As String, ByRef dt As DataTable)

        With objAccounts
            ' Values are matched to columns by position, so this array must follow the column
            ' order of InitializeTurnOverTables: title, Konto, KontoNamn, Project, VatCode,
            ' AccountName, InternNo. The last value is the account key that SaveAccount reads back
            ' from the InternNo column.
            dt.Rows.Add(New Object() {title, .Item(CType(EconomyAccountInternNo, Integer)).ExternNo, .Item(CType(EconomyAccountInternNo, Integer)).AccountName, _
            .Item(CInt(EconomyAccountInternNo)).Project, .Item(CInt(EconomyAccountInternNo)).VatCode, .Item(CType(EconomyAccountInternNo, Integer)).InternNo, CType(EconomyAccountInternNo, String)})
        End With
    End Sub

    'Fills the data table with SieXml values


    Private Sub chkExtendedSie_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExtendedSie.CheckStateChanged
        If chkExtendedSie.Checked Then
            chkCostCenter.Enabled = True
            chkEmployee.Enabled = True
        Else
            ' The sub-options are cleared before they are disabled, so that a hidden checked state
            ' cannot be saved while extended SIE is off.
            chkCostCenter.Checked = False
            chkEmployee.Checked = False
            chkCostCenter.Enabled = False
            chkEmployee.Enabled = False
        End If
    End Sub

    Private Sub btnAgressoExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgressoExport.Click
        ' The folder text changes only when the user confirms. Cancelling keeps the previous path.
        If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtAgressoExportFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Adds a row for each account to the turnover data table.
    ''' </summary>
    ''' <param name="sieXmlSort">Economy account intern numbers in the order they are displayed.</param>
    Private Sub AddColumnsForSieXml(ByVal sieXmlSort() As EconomiAccountInternNo, ByVal translations As Hashtable)
        ' Add standard SieXml accounts in correct order

        For Each account As EconomiAccountInternNo In sieXmlSort
            ' Rows are added in the order of sieXmlSort, which is the order shown in the grid. An
            ' account with no entry in translations gets no title.
            AddDataRowToTurnOver(account, CStr(translations(account)), _dtAccounts)
        Next account

    End Sub

End Class
