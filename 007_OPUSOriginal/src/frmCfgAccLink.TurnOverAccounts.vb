' Builds the account-link grid for this form and writes the edited values back to `objAccounts`.
' `InitializeTurnOverTables` defines the columns of `_dtAccounts` and the grid columns bound to
' them. A list builder (`AddValuesToDgv`, `AddValuesToDgvBrilato`, `SetNorwegianStandardIhht` or
' `SetAccountsForICount`) picks an ordered set of `EconomiAccountInternNo` values with titles and
' passes it through `AddColumnsForSieXml` to `AddDataRowToTurnOver`, which copies each account's
' current fields from `objAccounts` into a row. `SaveAccount` walks those rows and uses the hidden
' `InternNo` column to find each account again. It writes the edited values back, along with
' settings chosen by the first matching accounting-system flag, and then calls `UpdateAccount`.
' Rows are filled by position, so the column order and the value order must agree.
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
        ' The order of these seven columns must match the order of the values in
        ' `AddDataRowToTurnOver`, which adds rows by position. Inserting or moving a column here
        ' shifts every value into the wrong column. `DataColumnCollection.Add` throws on a name
        ' that already exists, so this runs once per table.
        _dtAccounts.Columns.Add("Konto")
        _dtAccounts.Columns.Add("KontoNamn")
        _dtAccounts.Columns.Add("Project")
        _dtAccounts.Columns.Add("VatCode")
        ' No grid column below binds to the hidden `AccountName` and `InternNo` columns, so they
        ' stay out of view. `SaveAccount` still reads `InternNo` to find each account again.
        _dtAccounts.Columns.Add("AccountName").ColumnMapping = MappingType.Hidden
        _dtAccounts.Columns.Add("InternNo").ColumnMapping = MappingType.Hidden

        ' With `AutoGenerateColumns` off, only the five columns added here appear, each linked to
        ' the table through `DataPropertyName`. Grid names differ from table names: grid `Account`
        ' reads `Konto`, and grid `AccountName` reads `KontoNamn`, not the hidden table column
        ' `AccountName`.
        dgvTurnOver.AutoGenerateColumns = False
        dgvTurnOver.Columns.Add("AccountId", "")
        dgvTurnOver.Columns.Add("Account", "Konto")
        dgvTurnOver.Columns.Add("AccountName", "Kontonamn")
        dgvTurnOver.Columns.Add("Project", ProjectResources.ACCLINK_Project)
        dgvTurnOver.Columns.Add("VatCode", ProjectResources.ACCLINK_VatCode)
        dgvTurnOver.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        dgvTurnOver.Columns("AccountId").DataPropertyName = "AccountId"
        ' The title column is read-only, so labels from the translation tables cannot be edited.
        ' `SaveAccount` never reads `AccountId`.
        dgvTurnOver.Columns("AccountId").ReadOnly = True
        dgvTurnOver.Columns("Account").DataPropertyName = "Konto"
        dgvTurnOver.Columns("Account").Width = 60
        dgvTurnOver.Columns("AccountName").DataPropertyName = "KontoNamn"
        dgvTurnOver.Columns("Project").DataPropertyName = "Project"
        ' The Project column is shown only for Bellaren, the only setup that saves Project.
        dgvTurnOver.Columns("Project").Visible = UpgradeSupport.IsBellaren
        dgvTurnOver.Columns("VatCode").DataPropertyName = "VatCode"
        ' The VatCode column is shown only for Bellaren, the only setup that saves VatCode.
        dgvTurnOver.Columns("VatCode").Visible = UpgradeSupport.IsBellaren

        ' Row header width and row height are fixed so the user cannot resize them.
        dgvTurnOver.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgvTurnOver.AllowUserToResizeRows = False

    End Sub

    ''' <summary>
    ''' Points the grid at any table. Only grid columns whose `DataPropertyName` matches a column of
    ''' that table get values.
    ''' </summary>
    Private Sub BindTableToDataGrid(ByVal dataTable As DataTable)
        dgvTurnOver.DataSource = dataTable
    End Sub

    ''' <summary>
    ''' Binds the grid to the shared `_dtAccounts`, the same table `SaveAccount` reads, so cell
    ''' edits in the grid are what gets saved.
    ''' </summary>
    Private Sub FillDataSetFromAccount()
        dgvTurnOver.DataSource = _dtAccounts
    End Sub

    ''' <summary>
    ''' Builds one row from the live account object. The values are, in order: the title;
    ''' `ExternNo`, `AccountName`, `Project` and `VatCode` of `objAccounts.Item` at the enum's
    ''' integer value; that item's `InternNo`; and last, the enum converted to a string for the
    ''' hidden `InternNo` column. Example: for an enum value of 5, `Item(5)` supplies the editable
    ''' fields and the last column holds "5", which `SaveAccount` converts back to reach `Item(5)`.
    ''' </summary>
    Private Sub AddDataRowToTurnOver(ByRef EconomyAccountInternNo As EconomiAccountInternNo, _
            ByVal title As String, ByRef dt As DataTable)

        With objAccounts
            dt.Rows.Add(New Object() {title, .Item(CType(EconomyAccountInternNo, Integer)).ExternNo, .Item(CType(EconomyAccountInternNo, Integer)).AccountName, _
            .Item(CInt(EconomyAccountInternNo)).Project, .Item(CInt(EconomyAccountInternNo)).VatCode, .Item(CType(EconomyAccountInternNo, Integer)).InternNo, CType(EconomyAccountInternNo, String)})
        End With
    End Sub

    'Fills the data table with SieXml values


    Private Sub chkExtendedSie_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExtendedSie.CheckStateChanged
        ' Cost center and employee can only be ticked while `chkExtendedSie` is ticked;
        ' `SaveAccount` applies the same rule when it stores the flags.
        If chkExtendedSie.Checked Then
            chkCostCenter.Enabled = True
            chkEmployee.Enabled = True
        Else
            ' `Checked` is cleared as well as `Enabled`, because a disabled box still reports its
            ' last `Checked` value.
            chkCostCenter.Checked = False
            chkEmployee.Checked = False
            chkCostCenter.Enabled = False
            chkEmployee.Enabled = False
        End If
    End Sub

    Private Sub btnAgressoExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgressoExport.Click
        ' The chosen path replaces the export folder text only on OK; a cancelled dialog leaves
        ' the current text unchanged.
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
            ' The sort array, not the `Hashtable`, fixes the row order, since `Hashtable`
            ' enumeration order is not defined. Lookups match because keys are stored and fetched
            ' as boxed `EconomiAccountInternNo`; a boxed `Integer` with the same value would not
            ' equal them.
            AddDataRowToTurnOver(account, CStr(translations(account)), _dtAccounts)
        Next account

    End Sub

    ''' <summary>
    ''' Default list of 22 accounts in display order, with titles taken partly from resource strings
    ''' and partly from literals. `Hashtable.Add` throws on a repeated key, so each account can
    ''' appear only once in the title table.
    ''' </summary>
    Private Sub AddValuesToDgv()
        'Set up SieXml standard account order
        Dim sieXmlSort As EconomiAccountInternNo() = New EconomiAccountInternNo() {EconomiAccountInternNo.AvdStandardUnits, _
           EconomiAccountInternNo.UtestEjFakt, EconomiAccountInternNo.UtestFakt, EconomiAccountInternNo.UtestEjFaktFK, _
           EconomiAccountInternNo.UtestFaktFK, EconomiAccountInternNo.UtestaendeKunder, EconomiAccountInternNo.Forskott, _
           EconomiAccountInternNo.CentraltInbet, EconomiAccountInternNo.Inbetald, EconomiAccountInternNo.InbetaldFK, _
           EconomiAccountInternNo.MomsErsattning, EconomiAccountInternNo.Momsskuld12, EconomiAccountInternNo.TandvIntFK, _
           EconomiAccountInternNo.Rorelsekostnad, EconomiAccountInternNo.KonstRasFK, EconomiAccountInternNo.Pensionsskuld, _
           EconomiAccountInternNo.TeknikerKostnad, EconomiAccountInternNo.KonstForlFK, _
           EconomiAccountInternNo.AterKundForl, EconomiAccountInternNo.BetaltFK, _
           EconomiAccountInternNo.Forsaljning12, EconomiAccountInternNo.Forsaljning25}


        'Set up a hash table of SieXml standard account names
        Dim sieXmlAccounts As New Hashtable()

        'Hardcoded names for SieXml
        sieXmlAccounts.Add(EconomiAccountInternNo.AvdStandardUnits, UpgradeSupport.LoadResString(3317))
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestEjFakt, "Utest ej fakt")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestFakt, "Utest fakt")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestEjFaktFK, "Utest ej fakt FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestFaktFK, "Utest fakt FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunder, UpgradeSupport.LoadResString(3318))
        sieXmlAccounts.Add(EconomiAccountInternNo.Forskott, UpgradeSupport.LoadResString(3319))
        sieXmlAccounts.Add(EconomiAccountInternNo.CentraltInbet, "Centralt inbet:")
        sieXmlAccounts.Add(EconomiAccountInternNo.Inbetald, UpgradeSupport.LoadResString(5384))
        sieXmlAccounts.Add(EconomiAccountInternNo.InbetaldFK, UpgradeSupport.LoadResString(5383))
        sieXmlAccounts.Add(EconomiAccountInternNo.MomsErsattning, "Moms 12%")
        sieXmlAccounts.Add(EconomiAccountInternNo.Momsskuld12, "Moms 25%")
        sieXmlAccounts.Add(EconomiAccountInternNo.TandvIntFK, "Tandv int FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.Rorelsekostnad, UpgradeSupport.LoadResString(3324))
        sieXmlAccounts.Add(EconomiAccountInternNo.KonstRasFK, UpgradeSupport.LoadResString(2862))
        sieXmlAccounts.Add(EconomiAccountInternNo.Pensionsskuld, UpgradeSupport.LoadResString(3323))
        sieXmlAccounts.Add(EconomiAccountInternNo.TeknikerKostnad, "Teknikerkostnad")
        sieXmlAccounts.Add(EconomiAccountInternNo.KonstForlFK, "Konst. förl. FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.AterKundForl, "Återv. kundförl.")
        sieXmlAccounts.Add(EconomiAccountInternNo.BetaltFK, "Betalt FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.Forsaljning12, "Försäljning 12 %")
        sieXmlAccounts.Add(EconomiAccountInternNo.Forsaljning25, "Försäljning 25 %")
        sieXmlAccounts.Add(EconomiAccountInternNo.InbetaldMotFakt, "Inbet mot faktura")

        'Add the rows to the data table.
        AddColumnsForSieXml(sieXmlSort, sieXmlAccounts)
    End Sub
    ''' <summary>
    ''' Alternative list of 14 accounts in its own order, including `UtestaendeKunderFK` and
    ''' `Arbetsgivaravgifter`, which the default list lacks. Rows are appended to whatever
    ''' `_dtAccounts` already holds, so running two list builders on one table repeats the shared
    ''' accounts.
    ''' </summary>
    Private Sub AddValuesToDgvBrilato()
        'Set up SieXml standard account order
        Dim sieXmlSort As EconomiAccountInternNo() = New EconomiAccountInternNo() {EconomiAccountInternNo.CentraltInbet, _
           EconomiAccountInternNo.TandvIntFK, EconomiAccountInternNo.UtestaendeKunderFK, EconomiAccountInternNo.UtestFaktFK, _
           EconomiAccountInternNo.AvdStandardUnits, EconomiAccountInternNo.MomsErsattning, EconomiAccountInternNo.Momsskuld12, _
           EconomiAccountInternNo.Pensionsskuld, EconomiAccountInternNo.KonstRasFK, EconomiAccountInternNo.Arbetsgivaravgifter, _
           EconomiAccountInternNo.Rorelsekostnad, EconomiAccountInternNo.UtestaendeKunder, EconomiAccountInternNo.Forskott, _
           EconomiAccountInternNo.Inbetald}

        'Set up a hash table of SieXml standard account names
        Dim sieXmlAccounts As New Hashtable()

        'Hardcoded names for SieXml
        sieXmlAccounts.Add(EconomiAccountInternNo.CentraltInbet, "Centralt inbet")
        sieXmlAccounts.Add(EconomiAccountInternNo.TandvIntFK, "Tandv int FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunderFK, "Utestående")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestFaktFK, "Utestående FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.AvdStandardUnits, UpgradeSupport.LoadResString(3317))
        sieXmlAccounts.Add(EconomiAccountInternNo.MomsErsattning, "Moms 12%")
        sieXmlAccounts.Add(EconomiAccountInternNo.Momsskuld12, "Moms 25%")
        sieXmlAccounts.Add(EconomiAccountInternNo.Pensionsskuld, UpgradeSupport.LoadResString(3323))
        sieXmlAccounts.Add(EconomiAccountInternNo.KonstRasFK, UpgradeSupport.LoadResString(2862))
        sieXmlAccounts.Add(EconomiAccountInternNo.Arbetsgivaravgifter, UpgradeSupport.LoadResString(3326))
        sieXmlAccounts.Add(EconomiAccountInternNo.Rorelsekostnad, UpgradeSupport.LoadResString(3324))
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunder, UpgradeSupport.LoadResString(3318))
        sieXmlAccounts.Add(EconomiAccountInternNo.Forskott, UpgradeSupport.LoadResString(3319))
        sieXmlAccounts.Add(EconomiAccountInternNo.Inbetald, UpgradeSupport.LoadResString(5384))

        'Add the rows to the data table.
        AddColumnsForSieXml(sieXmlSort, sieXmlAccounts)
    End Sub
    ''' <summary>
    ''' List of 13 accounts, starting with `AvdStandardUnits` and two key entries titled from
    ''' `ProjectResources`, and ending with `Rabatt`.
    ''' </summary>
    Private Sub SetNorwegianStandardIhht()
        'Set up SieXml standard account order
        Dim sieXmlSort As EconomiAccountInternNo() = New EconomiAccountInternNo() {EconomiAccountInternNo.AvdStandardUnits, _
            EconomiAccountInternNo.KeyNo1, EconomiAccountInternNo.KeyNo2, EconomiAccountInternNo.UtestaendeKunderFK, _
            EconomiAccountInternNo.UtestaendeKunder, EconomiAccountInternNo.Forskott, EconomiAccountInternNo.Inbetald, _
            EconomiAccountInternNo.InbetaldFK, EconomiAccountInternNo.Arbetsgivaravgifter, EconomiAccountInternNo.Rorelsekostnad, _
            EconomiAccountInternNo.KonstRasFK, EconomiAccountInternNo.Pensionsskuld, EconomiAccountInternNo.Rabatt}

        'Set up a hash table of SieXml standard account names
        Dim sieXmlAccounts As New Hashtable()

        'Hardcoded names for SieXml
        sieXmlAccounts.Add(EconomiAccountInternNo.AvdStandardUnits, UpgradeSupport.LoadResString(3317))
        sieXmlAccounts.Add(EconomiAccountInternNo.KeyNo1, ProjectResources.ACCLINK_DF_County)
        sieXmlAccounts.Add(EconomiAccountInternNo.KeyNo2, ProjectResources.ACCLINK_DF_HonRedGrpG)
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunder, UpgradeSupport.LoadResString(3318))
        sieXmlAccounts.Add(EconomiAccountInternNo.Forskott, UpgradeSupport.LoadResString(3319))
        sieXmlAccounts.Add(EconomiAccountInternNo.Inbetald, UpgradeSupport.LoadResString(5384))
        sieXmlAccounts.Add(EconomiAccountInternNo.InbetaldFK, UpgradeSupport.LoadResString(5383))
        sieXmlAccounts.Add(EconomiAccountInternNo.Arbetsgivaravgifter, UpgradeSupport.LoadResString(3326))
        sieXmlAccounts.Add(EconomiAccountInternNo.Rorelsekostnad, UpgradeSupport.LoadResString(3324))
        sieXmlAccounts.Add(EconomiAccountInternNo.KonstRasFK, UpgradeSupport.LoadResString(2862))
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunderFK, "Utestående")
        sieXmlAccounts.Add(EconomiAccountInternNo.Pensionsskuld, UpgradeSupport.LoadResString(3323))
        sieXmlAccounts.Add(EconomiAccountInternNo.Rabatt, "Rabatt")

        'Add the rows to the data table.
        AddColumnsForSieXml(sieXmlSort, sieXmlAccounts)
    End Sub
    ''' <summary>
    ''' The same 13 accounts and titles as `SetNorwegianStandardIhht`, plus `MomsErsattning` and
    ''' `Momsskuld12` at the end, giving 15 rows.
    ''' </summary>
    Private Sub SetAccountsForICount()
        'Set up SieXml standard account order
        Dim sieXmlSort As EconomiAccountInternNo() = New EconomiAccountInternNo() {EconomiAccountInternNo.AvdStandardUnits, _
           EconomiAccountInternNo.KeyNo1, EconomiAccountInternNo.KeyNo2, EconomiAccountInternNo.UtestaendeKunderFK, _
           EconomiAccountInternNo.UtestaendeKunder, EconomiAccountInternNo.Forskott, EconomiAccountInternNo.Inbetald, _
           EconomiAccountInternNo.InbetaldFK, EconomiAccountInternNo.Arbetsgivaravgifter, EconomiAccountInternNo.Rorelsekostnad, _
           EconomiAccountInternNo.KonstRasFK, EconomiAccountInternNo.Pensionsskuld, EconomiAccountInternNo.Rabatt, _
           EconomiAccountInternNo.MomsErsattning, EconomiAccountInternNo.Momsskuld12}

        'Set up a hash table of SieXml standard account names
        Dim sieXmlAccounts As New Hashtable()

        'Hardcoded names for SieXml
        sieXmlAccounts.Add(EconomiAccountInternNo.AvdStandardUnits, UpgradeSupport.LoadResString(3317))
        sieXmlAccounts.Add(EconomiAccountInternNo.KeyNo1, ProjectResources.ACCLINK_DF_County)
        sieXmlAccounts.Add(EconomiAccountInternNo.KeyNo2, ProjectResources.ACCLINK_DF_HonRedGrpG)
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunder, UpgradeSupport.LoadResString(3318))
        sieXmlAccounts.Add(EconomiAccountInternNo.Forskott, UpgradeSupport.LoadResString(3319))
        sieXmlAccounts.Add(EconomiAccountInternNo.Inbetald, UpgradeSupport.LoadResString(5384))
        sieXmlAccounts.Add(EconomiAccountInternNo.InbetaldFK, UpgradeSupport.LoadResString(5383))
        sieXmlAccounts.Add(EconomiAccountInternNo.Arbetsgivaravgifter, UpgradeSupport.LoadResString(3326))
        sieXmlAccounts.Add(EconomiAccountInternNo.Rorelsekostnad, UpgradeSupport.LoadResString(3324))
        sieXmlAccounts.Add(EconomiAccountInternNo.KonstRasFK, UpgradeSupport.LoadResString(2862))
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunderFK, "Utestående")
        sieXmlAccounts.Add(EconomiAccountInternNo.Pensionsskuld, UpgradeSupport.LoadResString(3323))
        sieXmlAccounts.Add(EconomiAccountInternNo.Rabatt, "Rabatt")
        sieXmlAccounts.Add(EconomiAccountInternNo.Momsskuld12, "MVA lav")
        sieXmlAccounts.Add(EconomiAccountInternNo.MomsErsattning, "MVA høy")

        'Add the rows to the data table.
        AddColumnsForSieXml(sieXmlSort, sieXmlAccounts)
    End Sub
    ''' <summary>
    ''' Copies the form's values into `objAccounts` and then calls `UpdateAccount`. The fields
    ''' written depend on the first true branch. Each branch that copies rows looks up the account
    ''' by the hidden `InternNo` value and overwrites its `ExternNo` and `AccountName` from `Konto`
    ''' and `KontoNamn`.
    ''' </summary>
    Private Sub SaveAccount()
        ' Any runtime error in the branches or in `UpdateAccount` jumps to `L0`, which shows the
        ' error number and text. An error before `UpdateAccount` leaves `objAccounts` partly
        ' changed, and `UpdateAccount` is not called.
        On Error GoTo L0
        With objAccounts
            ' Only the first matching condition is used. A Bellaren setup never reaches the
            ' later branches, even if another accounting flag is also set. Keep this order when
            ' adding new systems.
            If UpgradeSupport.IsBellaren Then
                .FinancialYearFrom = _cboDato_2.Value
                .FinancialYearTo = _cboDato_3.Value
                .CompanyName = txtCompanyNameEvlevan.Text
                ' `UseDailyCashRecord` is written only for Sweden; for other countries the current
                ' value is kept.
                If _opusCountry = OpusCountry.Sweden Then .UseDailyCashRecord = chkUseDailyCashRecord.Checked
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    ' `InternNo` holds the enum's number as a string, set in
                    ' `AddDataRowToTurnOver`, and is converted back here to index
                    ' `objAccounts.Item`.
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)

                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                    ' Only the Bellaren branch saves Project and VatCode. This matches the grid,
                    ' which shows those two columns only for Bellaren.
                    .Item(CType(economyAccountInternNo, Integer)).Project = row("Project").ToString()
                    ' `Konto` and `KontoNamn` use `CType`, which raises an error on a `DBNull`
                    ' cell and sends control to `L0`. `Project` and `VatCode` use `ToString`,
                    ' which turns `DBNull` into an empty string.
                    .Item(CType(economyAccountInternNo, Integer)).VatCode = row("VatCode").ToString()
                Next

            ElseIf UpgradeSupport.ProgRegn10() Or UpgradeSupport.ProgRegn11() Then
                .FinancialYearFrom = _cboDato_2.Value
                .FinancialYearTo = _cboDato_3.Value
                .CompanyName = txtCompanyNameEvlevan.Text
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next
            ElseIf UpgradeSupport.IsEconomyTypePresident Then
                ' This branch reads its dates and company name from the `dtoSieXML` pickers and
                ' `txtSieXMLCompanyName`, not from the `_cboDato` pair the other branches use.
                .FinancialYearFrom = dtoSieXML1.Value
                If dtoSieXML2.Checked Then
                    .FinancialYearTo = dtoSieXML2.Value
                Else
                    ' An unchecked end-date picker stores `Nothing`, which becomes the default
                    ' value of the type of `FinancialYearTo`.
                    .FinancialYearTo = Nothing
                End If
                .CompanyName = txtSieXMLCompanyName.Text
                ' Comparing before assigning records whether the `SieXML` flag changed; only then
                ' is the active business refreshed after saving.
                If .SieXML <> chkSieXML.Checked Then bRefreshBusiness = True
                .SieXML = chkSieXML.Checked
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next
            ElseIf UpgradeSupport.ProgRegn5() And Not OpusGlobal.Instance().App.Permission.HasAccess(Entity.TechTeethCalcVirtual, Permission.WriteAccess) Then
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next
            ElseIf UpgradeSupport.IsEconomyTypeSie Then
                ' Uses `_cboDato_0` and `_cboDato_1` and `txtCompanyName`, unlike the other
                ' branches that store dates.
                .FinancialYearFrom = _cboDato_0.Value
                .FinancialYearTo = _cboDato_1.Value
                .CompanyName = txtCompanyName.Text
                ' `UseDailyCashRecord` is written only when `OpusLang` is 1.
                If UpgradeSupport.OpusLang = 1 Then .UseDailyCashRecord = chkUseDailyCashRecord.Checked
                .ExtendedSie = chkExtendedSie.Checked
                ' `CostCenter` and `Employee` are forced off when `ExtendedSie` is off, matching
                ' what the checkbox handler does on screen.
                If .Extendedsie Then
                    .CostCenter = chkCostCenter.Checked
                    .Employee = chkEmployee.Checked
                Else
                    .CostCenter = False
                    .Employee = False
                End If
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next
            ElseIf UpgradeSupport.GlbUseKasseDagbok And Not UpgradeSupport.ProgRegn9 Then
                ' This branch stores only the dates and the extended flags; it does not copy the
                ' grid rows or a company name.
                .FinancialYearFrom = _cboDato_2.Value
                .FinancialYearTo = _cboDato_3.Value
                .ExtendedSie = chkExtendedSie.Checked
                If .ExtendedSie Then
                    .CostCenter = chkCostCenter.Checked
                    .Employee = chkEmployee.Checked
                Else
                    .CostCenter = False
                    .Employee = False
                End If
            ElseIf UpgradeSupport.IsEconomyTypeAgresso() Then
                ' Saves the same fields as the `ProgRegn10`/`ProgRegn11` branch: dates, company
                ' name, and each row's number and name.
                .FinancialYearFrom = _cboDato_2.Value
                .FinancialYearTo = _cboDato_3.Value
                .CompanyName = txtCompanyNameEvlevan.Text
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next

            ElseIf UpgradeSupport.objNet.REGNSKAP = 7 Then
                ' Reached only when no earlier check matched and `REGNSKAP` equals 7. It stores
                ' the company, department and login fields as typed, then the account rows, but no
                ' dates.
                .CompanyNo = txtGalbemexCompanyNumber.Text
                .DepartmentNo = txtGalbemexDepartment.Text
                .User = txtGalbemexUserName.Text
                .Password = txtGalbemexPassword.Text
                Dim row As DataRow
                For Each row In _dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next
            End If

            ' `UpdateAccount` is called after whichever branch matched, and also when no branch
            ' matched.
            .UpdateAccount()

            ' `bRefreshBusiness` is set only in the `IsEconomyTypePresident` branch of this
            ' method. The refresh comes after `UpdateAccount`, so it follows the save.
            If bRefreshBusiness Then OpusGlobal.Instance().RefreshActiveBusiness(Me, CType(OpusGlobal.Instance().ActiveBusiness, OPUS.Data.Main.Actor).ActorID)


        End With
        ' `Exit Sub` keeps the normal path from falling into the `L0` handler.
        Exit Sub
L0:
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmCfgAccLink: SaveAccount")
    End Sub
    ''' <summary>
    ''' Sets up the table and grid columns, then passes the license id to `GetAccount`.
    ''' `InitializeTurnOverTables` adds columns by name, so a second call on the same form raises a
    ''' duplicate-column error on `_dtAccounts`.
    ''' </summary>
    Public Sub CreateAccountsAccordingToStandard(ByVal businessLicenseId As Integer)
        InitializeTurnOverTables()
        GetAccount(businessLicenseId)
    End Sub
End Class
