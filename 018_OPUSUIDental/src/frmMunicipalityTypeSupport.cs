/*
 * Lets the user pick municipality type support claims by date range, actor scope and response
 * status, and shows them in a main grid with a one-row total grid beneath it. cmdSelect_Click
 * checks the input, gets the claims from the controller and builds a string DataTable with
 * BuildGridTable. That table holds either a claim row followed by its treatment rows, or one row
 * per day. The table is kept in _gridData, while ShowTotal fills _totalData. Both grids use the
 * same column names, so the main grid's widths and horizontal scrolling are copied to the total
 * grid by name. Export and printing both use a copy of _gridData with the total row merged in, and
 * both do nothing until a selection has been made.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;

namespace OPUS.UI.Dental
{
    /// <summary>
    /// Municipality type support (kommuntypsstöd).
    /// </summary>
    public partial class frmMunicipalityTypeSupport : frmBase
    {
        // Claims can be handed over at the earliest this many days after the treatment date
        private const int ApplicationWaitDays = 14;

        // Claims should be handed over within 18 months of the treatment date
        private const int TreatmentMaxAgeMonths = 18;

        // Consecutive claims alternate between these colors
        private static readonly Color OddGroupColor = Color.Aqua;
        /// <summary>
        /// Group numbers start at 1, so the first claim is drawn in the odd color and claims
        /// alternate from there.
        /// </summary>
        private static readonly Color EvenGroupColor = Color.White;
        /// <summary>
        /// Used for every cell of the total grid, including selected cells, so the total row never
        /// looks selected.
        /// </summary>
        private static readonly Color TotalColor = Color.Yellow;

        /// <summary>
        /// Each name is used three ways: as a grid column name, as a DataTable column name, and for
        /// lookups in gridTotal. The export and the printout read row values through each grid
        /// column's DataPropertyName, so these names must stay the same in both places.
        /// </summary>
        private const string ColDate = "Date";
        private const string ColNo = "No";
        private const string ColName = "Name";
        private const string ColClaimID = "ClaimID";
        private const string ColStatus = "Status";
        private const string ColReferencePrice = "ReferencePrice";
        private const string ColSteReferencePrice = "SteReferencePrice";
        private const string ColDistrict = "District";
        private const string ColSupportPercent = "SupportPercent";
        private const string ColSupportAmount = "SupportAmount";
        /// <summary>
        /// GroupNo and ActorID exist only in the DataTable and have no grid column. They drive row
        /// coloring and the double-click patient change.
        /// </summary>
        private const string ColGroup = "GroupNo";
        private const string ColActorID = "ActorID";

        /// <summary>
        /// Shown in the district cell of a claim with no municipality. It also prefixes the
        /// footnote label, so the two match on screen and in the export.
        /// </summary>
        private const string NoAddressMark = "*";

        private readonly OpusGlobal _opusGlobal = OpusGlobal.Instance();
        private readonly MunicipalityTypeSupportController _controller = new MunicipalityTypeSupportController();

        /// <summary>
        /// Stays null until the first successful selection; the export and print handlers return
        /// early while it is null. It is replaced, not changed, on each new selection.
        /// </summary>
        private DataTable _gridData;
        private DataTable _totalData;
        /// <summary>
        /// Built once per selection and reused as the export's first line and the printout's
        /// subtitle, so both show the period that was actually queried.
        /// </summary>
        private string _periodText = string.Empty;

        public frmMunicipalityTypeSupport()
        {
            InitializeComponent();
            // Runs before Translate, because it creates the columns whose headers come from
            // resources; Translate then sets only the form and control texts.
            InitGrid();
            Translate();
        }

        #region " Form load "

        private void frmMunicipalityTypeSupport_Load(object sender, EventArgs e)
        {
            try
            {
                // MinDate must be set before Value. Setting a Value below the current MinDate
                // throws, and the pickers must never go earlier than the register's start date.
                dtpFrom.MinDate = SeMunicipalityTypeRegister.ValidFrom;
                dtpTo.MinDate = SeMunicipalityTypeRegister.ValidFrom;

                // Clamps the start value so the pickers never begin before the register's start.
                // If today is earlier than ValidFrom, both pickers show ValidFrom.
                var initialDate = DateTime.Today < SeMunicipalityTypeRegister.ValidFrom
                    ? SeMunicipalityTypeRegister.ValidFrom
                    : DateTime.Today;
                dtpFrom.Value = initialDate;
                dtpTo.Value = initialDate;

                // Checking this radio button can raise optScope_CheckedChanged, which already sets
                // permissions. The explicit SetPermissions call below covers the case where no
                // change event fires.
                optBusiness.Checked = true;
                optName.Checked = true;
                chkStatusApproved.Checked = true;
                chkStatusManualHandling.Checked = false;

                SetPermissions();
                // Shows a total row of zero before any selection, so the footer grid is not empty
                // when the form opens.
                ShowTotal(0);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion

        #region " Translating "

        /// <summary>
        /// Use translation in embeded resources
        /// </summary>
        public override void Translate()
        {
            Text = Properties.Resources.frmMunicipalityTypeSupport_Text;
            lblFrom.Text = Properties.Resources.frmMunicipalityTypeSupport_lblFrom;
            chkTo.Text = Properties.Resources.frmMunicipalityTypeSupport_chkTo;
            optProvider.Text = Properties.Resources.frmMunicipalityTypeSupport_optProvider;
            optBusiness.Text = Properties.Resources.frmMunicipalityTypeSupport_optBusiness;
            optEnterprise.Text = Properties.Resources.frmMunicipalityTypeSupport_optEnterprise;
            optName.Text = Properties.Resources.frmMunicipalityTypeSupport_optName;
            optDailyTotals.Text = Properties.Resources.frmMunicipalityTypeSupport_optDailyTotals;
            lblStatus.Text = Properties.Resources.frmMunicipalityTypeSupport_lblStatus;
            chkStatusApproved.Text = Properties.Resources.frmMunicipalityTypeSupport_chkStatusApproved;
            chkStatusManualHandling.Text = Properties.Resources.frmMunicipalityTypeSupport_chkStatusManualHandling;
            // Built from the same mark as FormatDistrict, so the footnote explains the asterisk in
            // the district column.
            lblNoAddress.Text = NoAddressMark + " " + Properties.Resources.frmMunicipalityTypeSupport_NoAddress;
            cmdSelect.Text = Properties.Resources.frmMunicipalityTypeSupport_cmdSelect;
            cmdClose.Text = Properties.Resources.frmMunicipalityTypeSupport_cmdClose;
        }

        #endregion

        #region " Grid setup "

        private void InitGrid()
        {
            AddColumns(grid);
            AddColumns(gridTotal);
            // Only the main grid's name column fills the free width. The total grid gets the
            // resulting width through grid_ColumnWidthChanged and SyncTotalColumns.
            grid.Columns[ColName].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            grid.Columns[ColName].MinimumWidth = 150;
            gridTotal.DefaultCellStyle.BackColor = TotalColor;
            gridTotal.DefaultCellStyle.SelectionBackColor = TotalColor;
            gridTotal.DefaultCellStyle.SelectionForeColor = SystemColors.ControlText;

            // The handlers are added in code rather than in the designer. Only the main grid gets
            // them, so the total grid keeps its single TotalColor.
            grid.CellFormatting += grid_CellFormatting;
            grid.ColumnWidthChanged += grid_ColumnWidthChanged;
            grid.Scroll += grid_Scroll;
            grid.CellDoubleClick += grid_CellDoubleClick;
        }

        /// <summary>
        /// Gives both grids the same ten columns in the same order. This is what lets widths and
        /// visibility be matched by column name between them. Automatic column generation is turned
        /// off, so the GroupNo and ActorID table columns never show up in either grid.
        /// </summary>
        private static void AddColumns(OpusDataGridView target)
        {
            target.AllowUserToAddRows = false;
            target.AllowUserToDeleteRows = false;
            target.AllowUserToResizeRows = false;
            target.AutoGenerateColumns = false;

            AddColumn(target, ColDate, Properties.Resources.frmMunicipalityTypeSupport_colDate, 80, DataGridViewContentAlignment.MiddleLeft);
            AddColumn(target, ColNo, Properties.Resources.frmMunicipalityTypeSupport_colNo, 60, DataGridViewContentAlignment.MiddleLeft);
            AddColumn(target, ColName, Properties.Resources.frmMunicipalityTypeSupport_colName, 240, DataGridViewContentAlignment.MiddleLeft);
            AddColumn(target, ColClaimID, Properties.Resources.frmMunicipalityTypeSupport_colClaimIDs, 110, DataGridViewContentAlignment.MiddleLeft);
            AddColumn(target, ColStatus, Properties.Resources.frmMunicipalityTypeSupport_colStatus, 70, DataGridViewContentAlignment.MiddleLeft);
            AddColumn(target, ColReferencePrice, Properties.Resources.frmMunicipalityTypeSupport_colReferencePrice, 110, DataGridViewContentAlignment.MiddleRight);
            AddColumn(target, ColSteReferencePrice, Properties.Resources.frmMunicipalityTypeSupport_colSteReferencePrice, 125, DataGridViewContentAlignment.MiddleRight);
            AddColumn(target, ColDistrict, Properties.Resources.frmMunicipalityTypeSupport_colDistrict, 150, DataGridViewContentAlignment.MiddleLeft);
            AddColumn(target, ColSupportPercent, Properties.Resources.frmMunicipalityTypeSupport_colSupportPercent, 130, DataGridViewContentAlignment.MiddleRight);
            AddColumn(target, ColSupportAmount, Properties.Resources.frmMunicipalityTypeSupport_colSupportAmount, 130, DataGridViewContentAlignment.MiddleRight);

            // Headers of the right-aligned amount columns and the district column are centered.
            // The five text columns keep the default header alignment.
            foreach (DataGridViewColumn column in target.Columns)
            {
                if (column.Name != ColDate && column.Name != ColNo && column.Name != ColName
                    && column.Name != ColClaimID && column.Name != ColStatus)
                    column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            }
        }

        /// <summary>
        /// Sorting is turned off for every column. Sorting would split treatment rows from their
        /// claim row and break the alternating group colors.
        /// </summary>
        private static void AddColumn(OpusDataGridView target, string name, string headerText, int width,
            DataGridViewContentAlignment alignment)
        {
            target.OpusCreateColumn(name, headerText, alignment);
            target.Columns[name].Width = width;
            target.Columns[name].SortMode = DataGridViewColumnSortMode.NotSortable;
        }

        /// <summary>
        /// In the daily view only Date, Name, SteReferencePrice and SupportAmount stay visible, and
        /// the Name column gets the claim IDs header. This matches BuildGridTable, which puts the
        /// joined claim ID list into the Name column of each daily row.
        /// </summary>
        private void ShowColumns(bool showNames)
        {
            foreach (var target in new[] { grid, gridTotal })
            {
                foreach (var columnName in new[] { ColNo, ColClaimID, ColStatus, ColReferencePrice, ColDistrict, ColSupportPercent })
                    target.Columns[columnName].Visible = showNames;

                target.Columns[ColName].HeaderText = showNames
                    ? Properties.Resources.frmMunicipalityTypeSupport_colName
                    : Properties.Resources.frmMunicipalityTypeSupport_colClaimIDs;
            }

            // Daily rows can hold a long comma-separated ID list, so that view wraps the text and
            // sizes rows to fit. The name view keeps single-line rows of fixed height.
            grid.Columns[ColName].DefaultCellStyle.WrapMode = showNames
                ? DataGridViewTriState.False
                : DataGridViewTriState.True;
            grid.AutoSizeRowsMode = showNames
                ? DataGridViewAutoSizeRowsMode.None
                : DataGridViewAutoSizeRowsMode.AllCells;
        }

        // Keep the total grid aligned with the main grid
        private void grid_ColumnWidthChanged(object sender, DataGridViewColumnEventArgs e)
        {
            // Lookup by name works because AddColumns created an equally named column in the total
            // grid.
            gridTotal.Columns[e.Column.Name].Width = e.Column.Width;
        }

        private void grid_Scroll(object sender, ScrollEventArgs e)
        {
            // The total grid has no scroll bars of its own, so it follows only the main grid's
            // horizontal offset. Vertical scrolling does not apply to it.
            if (e.ScrollOrientation == ScrollOrientation.HorizontalScroll)
                gridTotal.HorizontalScrollingOffset = grid.HorizontalScrollingOffset;
        }

        /// <summary>
        /// Replaces the total table instead of editing it. ClearSelection stops the single row from
        /// showing as selected. The sync runs last, after data binding, so the total columns line
        /// up with the current main grid.
        /// </summary>
        private void ShowTotal(decimal total)
        {
            _totalData = BuildTotalTable(total);
            gridTotal.DataSource = _totalData;
            gridTotal.ClearSelection();
            SyncTotalColumns();
        }

        private void SyncTotalColumns()
        {
            // Copies every width, hidden columns included, so the grids still line up after
            // ShowColumns changes which columns are visible.
            foreach (DataGridViewColumn column in grid.Columns)
                gridTotal.Columns[column.Name].Width = column.Width;
            gridTotal.HorizontalScrollingOffset = grid.HorizontalScrollingOffset;
        }

        #endregion

        #region " Building grid data "

        /// <summary>
        /// The same table is used both in the name view and in the daily totals view so that
        /// printing and excel export behave the same way in both views.
        /// </summary>
        private static DataTable NewGridTable()
        {
            // The table name travels with Copy, and cmdPrint_Click passes it to the report to
            // identify the merged table.
            var table = new DataTable("MunicipalityTypeSupport");
            // Rows are added by position, so this order is fixed: ten display strings, then
            // GroupNo, then ActorID. The values are stored as preformatted strings, so the grid,
            // the export and the printout all show the same text.
            foreach (var columnName in new[] { ColDate, ColNo, ColName, ColClaimID, ColStatus,
                ColReferencePrice, ColSteReferencePrice, ColDistrict, ColSupportPercent, ColSupportAmount })
                table.Columns.Add(columnName, typeof(string));
            table.Columns.Add(ColGroup, typeof(int));
            table.Columns.Add(ColActorID, typeof(int));
            return table;
        }

        /// <summary>
        /// One row per claim plus one row per treatment. The support amount
        /// exists only on the claim row, so the total is the sum of the claim rows.
        /// </summary>
        private DataTable BuildGridTable(List<MunicipalityTypeSupportClaim> claims, bool showNames, out decimal total)
        {
            // In the name view each claim row comes first, followed by its treatment rows. All of
            // them share one group number and the claim's ActorID, so double-clicking a treatment
            // row also switches to that patient. For example, two claims with two treatments each
            // give six rows, grouped 1,1,1,2,2,2.
            var table = NewGridTable();
            var group = 0;
            total = 0;

            if (showNames)
            {
                foreach (var claim in claims)
                {
                    group++;
                    total += claim.SupportAmount;

                    // On the claim row the claim's reference price goes into the SteReferencePrice
                    // column and the ReferencePrice column stays empty. Each treatment's own price
                    // appears in ReferencePrice on its treatment row.
                    table.Rows.Add(
                        FormatDate(claim.TreatmentDate),
                        claim.CustomerNo.ToString(System.Globalization.CultureInfo.CurrentCulture),
                        claim.PatientName,
                        claim.ClaimID,
                        FormatStatus(claim.FKResponse),
                        string.Empty,
                        FormatAmount(claim.ReferencePrice),
                        FormatDistrict(claim),
                        FormatPercent(claim.SupportPercent),
                        FormatAmount(claim.SupportAmount),
                        group,
                        claim.ActorID);

                    foreach (var treatment in claim.Treatments)
                    {
                        table.Rows.Add(
                            string.Empty,
                            string.Empty,
                            FormatTreatment(treatment),
                            string.Empty,
                            string.Empty,
                            FormatAmount(treatment.ReferencePrice),
                            string.Empty,
                            string.Empty,
                            string.Empty,
                            string.Empty,
                            group,
                            claim.ActorID);
                    }
                }
            }
            else
            {
                // One row per day from the controller, each with its own group number, so days
                // alternate colors. ActorID is DBNull here, so double-clicking a daily row does
                // nothing.
                foreach (var dailyTotal in MunicipalityTypeSupportController.GetDailyTotals(claims))
                {
                    group++;
                    total += dailyTotal.SupportAmount;

                    table.Rows.Add(
                        FormatDate(dailyTotal.TreatmentDate),
                        string.Empty,
                        string.Join(", ", dailyTotal.ClaimIDs.ToArray()),
                        string.Empty,
                        string.Empty,
                        string.Empty,
                        FormatAmount(dailyTotal.ReferencePrice),
                        string.Empty,
                        string.Empty,
                        FormatAmount(dailyTotal.SupportAmount),
                        group,
                        DBNull.Value);
                }
            }

            return table;
        }

        /// <summary>
        /// Same schema as the grid table, so GetRowsWithTotal can merge the two. GroupNo 0 is never
        /// used for coloring, because the total grid has no CellFormatting handler.
        /// </summary>
        private static DataTable BuildTotalTable(decimal total)
        {
            var table = NewGridTable();
            table.Rows.Add(
                string.Empty,
                string.Empty,
                Properties.Resources.frmMunicipalityTypeSupport_Total,
                string.Empty,
                string.Empty,
                string.Empty,
                string.Empty,
                string.Empty,
                string.Empty,
                FormatAmount(total),
                0,
                DBNull.Value);
            return table;
        }

        private DataTable GetRowsWithTotal()
        {
            // Copy leaves _gridData, the grid's data source, untouched. Merging a table with the
            // same columns and no primary key adds the total row after all data rows.
            var rows = _gridData.Copy();
            rows.Merge(_totalData);
            return rows;
        }

        #endregion

        #region " Grid events "

        // Consecutive claims are displayed in alternating colors. The treatment rows get
        // the color of their claim row.
        private void grid_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            try
            {
                // The row's group number decides the color. Odd groups get OddGroupColor and even
                // groups get EvenGroupColor, so group 3 is Aqua and group 4 is White. Rows not
                // bound to a DataRowView keep their default style.
                var rowView = grid.Rows[e.RowIndex].DataBoundItem as DataRowView;
                if (rowView == null)
                    return;

                var group = Convert.ToInt32(rowView[ColGroup]);
                e.CellStyle.BackColor = group % 2 == 1 ? OddGroupColor : EvenGroupColor;
            }
            catch (Exception ex)
            {
                HandleError(ex, false);
            }
        }

        // Double click changes the patient to the one of the clicked row
        private void grid_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                // A negative row index means the header was double-clicked.
                if (e.RowIndex < 0)
                    return;
                var rowView = grid.Rows[e.RowIndex].DataBoundItem as DataRowView;
                // Daily-total rows carry no ActorID, so they are ignored here.
                if (rowView == null || rowView[ColActorID] == DBNull.Value)
                    return;

                _opusGlobal.ChangeActiveCustomer(this, Convert.ToInt32(rowView[ColActorID]), false, false, false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion

        #region " Formatting "

        private static string FormatDate(DateTime date)
        {
            return date.ToString("d", System.Globalization.CultureInfo.CurrentCulture);
        }

        private static string FormatTreatment(MunicipalityTypeSupportClaim.Treatment treatment)
        {
            var date = FormatDate(treatment.TreatmentDate);
            // The date is shown alone when the treatment has no text. Otherwise two spaces
            // separate the date from the text.
            return string.IsNullOrEmpty(treatment.Text) ? date : date + "  " + treatment.Text;
        }

        private static string FormatStatus(FKResponseResultType response)
        {
            // Both accepted kinds show the same OK text. Any response not listed shows an empty
            // status.
            switch (response)
            {
                case FKResponseResultType.Accepted:
                case FKResponseResultType.AcceptedIndividual:
                    return Properties.Resources.frmMunicipalityTypeSupport_StatusOK;
                case FKResponseResultType.PartiallyApprovedIndividual:
                    return Properties.Resources.frmMunicipalityTypeSupport_StatusPartiallyApproved;
                case FKResponseResultType.ManualHandling:
                    return Properties.Resources.frmMunicipalityTypeSupport_StatusManualHandling;
                default:
                    return string.Empty;
            }
        }

        private static string FormatDistrict(MunicipalityTypeSupportClaim claim)
        {
            return claim.HasMunicipality ? claim.District : NoAddressMark;
        }

        private static string FormatAmount(decimal amount)
        {
            // Two decimals with the current culture's group and decimal separators.
            return amount.ToString("N2", System.Globalization.CultureInfo.CurrentCulture);
        }

        private static string FormatPercent(decimal percent)
        {
            // Rounds to a whole number, so 12.4 shows as 12 %.
            return percent.ToString("0", System.Globalization.CultureInfo.CurrentCulture) + " %";
        }

        #endregion

        #region " Selection "

        private DateTime FromDate
        {
            get { return dtpFrom.Value.Date; }
        }

        /// <summary>
        /// When the To box is unchecked the selection covers only the From day, since both bounds
        /// are the same date.
        /// </summary>
        private DateTime ToDate
        {
            get { return chkTo.Checked ? dtpTo.Value.Date : dtpFrom.Value.Date; }
        }

        private ActorSelection Scope
        {
            get
            {
                // If neither provider nor enterprise is checked, the scope falls back to business,
                // the option Load selects.
                if (optProvider.Checked)
                    return ActorSelection.Provider;
                if (optEnterprise.Checked)
                    return ActorSelection.Enterprise;
                return ActorSelection.Business;
            }
        }

        private List<FKResponseResultType> SelectedResponses
        {
            get
            {
                var responses = new List<FKResponseResultType>();
                // The approved box stands for three response types, which FormatStatus later shows
                // as either OK or partially approved. An empty list means no status box is
                // checked, and cmdSelect_Click rejects that.
                if (chkStatusApproved.Checked)
                {
                    responses.Add(FKResponseResultType.Accepted);
                    responses.Add(FKResponseResultType.AcceptedIndividual);
                    responses.Add(FKResponseResultType.PartiallyApprovedIndividual);
                }
                if (chkStatusManualHandling.Checked)
                    responses.Add(FKResponseResultType.ManualHandling);
                return responses;
            }
        }

        #endregion

        #region " Permissions "

        private void SetPermissions()
        {
            // The Select button's entity and permission follow the scope. View is granted only if
            // the active employee, business or enterprise for that scope is connected to the
            // current user; otherwise NoUserRight is set. ApplyPermissions then applies the new
            // state.
            PermissionProvider.SetState(cmdSelect, true);
            if (optProvider.Checked)
            {
                PermissionProvider.SetEntity(cmdSelect, Entity.DentalCustomer);
                PermissionProvider.SetPermission(cmdSelect, OPUSPermission.IsActiveEmployeeConnectedToActiveUser()
                    ? Permission.View : Permission.NoUserRight);
            }
            else if (optEnterprise.Checked)
            {
                PermissionProvider.SetEntity(cmdSelect, Entity.DentalEnterPriseConnectMainUserActivity);
                PermissionProvider.SetPermission(cmdSelect, OPUSPermission.IsActiveEnterpriseConnectedToActiveUser()
                    ? Permission.View : Permission.NoUserRight);
            }
            else
            {
                PermissionProvider.SetEntity(cmdSelect, Entity.DentalBusiness);
                PermissionProvider.SetPermission(cmdSelect, OPUSPermission.IsActiveBusinessConnectedToActiveUser()
                    ? Permission.View : Permission.NoUserRight);
            }

            ApplyPermissions();
        }

        private void optScope_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                // Switching radio buttons raises CheckedChanged for both the one being cleared and
                // the one being set. Reacting only to the checked one makes SetPermissions run
                // once per switch.
                if (((RadioButton)sender).Checked)
                    SetPermissions();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion

        #region " Buttons "

        private void cmdSelect_Click(object sender, EventArgs e)
        {
            try
            {
                // The checks run in this order: date range, status choice, then password. The
                // controller is only queried once all three pass.
                if (ToDate < FromDate)
                {
                    UserMessage.ShowWarning(this, Properties.Resources.frmMunicipalityTypeSupport_ToBeforeFrom);
                    return;
                }
                var responses = SelectedResponses;
                if (responses.Count == 0)
                {
                    UserMessage.ShowWarning(this, Properties.Resources.frmMunicipalityTypeSupport_NoStatusSelected);
                    return;
                }
                if (!CheckPassword())
                    return;

                Cursor = Cursors.WaitCursor;
                // Each identifier of the active employee, business and enterprise is passed. Scope
                // tells the controller which of them to use.
                var claims = _controller.GetClaims(FromDate, ToDate, Scope,
                    _opusGlobal.ActiveEmployee.ELID,
                    _opusGlobal.ActiveBusiness.BLID,
                    _opusGlobal.ActiveEnterprise.ActorID,
                    responses);

                decimal total;
                // Built before ShowColumns and binding, so the columns the new view needs are
                // already visible when the data arrives.
                _gridData = BuildGridTable(claims, optName.Checked, out total);
                ShowColumns(optName.Checked);
                grid.DataSource = _gridData;
                ShowTotal(total);

                // The footnote is shown only in the name view, since only claim rows carry the
                // asterisk mark.
                lblNoAddress.Visible = optName.Checked && claims.Any(c => !c.HasMunicipality);
                _periodText = string.Format(Properties.Resources.frmMunicipalityTypeSupport_Period,
                    FormatDate(FromDate), FormatDate(ToDate), SelectedScopeText());
                lblPeriod.Text = _periodText;
                // The cursor is reset before ShowSelectionWarnings so its message box is not shown
                // under a wait cursor. The finally block resets it again on errors and early
                // exits.
                Cursor = Cursors.Default;

                ShowSelectionWarnings(claims);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor = Cursors.Default;
            }
        }

        /// <summary>
        /// Information messages shown once a selection has been made: treatments older than
        /// the maximum age, and treatments too recent to be handed over yet.
        /// </summary>
        private void ShowSelectionWarnings(List<MunicipalityTypeSupportClaim> claims)
        {
            // With no claims there is no latest date to test, and Max would throw on an empty
            // sequence.
            if (claims.Count == 0)
                return;

            var messages = new List<string>();

            var oldestAllowedDate = DateTime.Today.AddMonths(-TreatmentMaxAgeMonths);
            // Counts treatment rows, not distinct dates, that fall strictly before the date
            // TreatmentMaxAgeMonths before today. The earliest such date is shown in the message.
            var oldTreatmentDates = claims
                .SelectMany(c => c.Treatments)
                .Select(t => t.TreatmentDate.Date)
                .Where(d => d < oldestAllowedDate)
                .ToList();
            if (oldTreatmentDates.Count > 0)
            {
                messages.Add(string.Format(Properties.Resources.frmMunicipalityTypeSupport_OldTreatmentWarning,
                    oldTreatmentDates.Count, TreatmentMaxAgeMonths,
                    FormatDate(oldTreatmentDates.Min())));
            }

            // Uses the claims' own treatment dates, not the individual treatments. For example, if
            // the latest claim is 5 days old, the earliest handover date is 9 days ahead, so the
            // warning is shown. A claim exactly 14 days old gives today and no warning.
            var latestDate = claims.Max(c => c.TreatmentDate).Date;
            var earliestHandoverDate = latestDate.AddDays(ApplicationWaitDays);
            if (earliestHandoverDate > DateTime.Today)
            {
                messages.Add(string.Format(Properties.Resources.frmMunicipalityTypeSupport_RecentPeriodWarning,
                    ApplicationWaitDays, FormatDate(latestDate), FormatDate(earliestHandoverDate)));
            }

            // Both messages, when present, are shown together in one box, separated by a blank
            // line.
            if (messages.Count > 0)
                UserMessage.ShowWarning(this, string.Join(Environment.NewLine + Environment.NewLine, messages.ToArray()));
        }

        private bool CheckPassword()
        {
            // The provider scope asks for the provider password type; the business and enterprise
            // scopes share the statistics type.
            var type = optProvider.Checked ? OpusPWType.OpusDentalProvider : OpusPWType.OpusDentalStatistics;
            return new UIMain().CheckPassword(type, -1, "-1", -1, "-1");
        }

        private string SelectedScopeText()
        {
            // Pairs the translated radio text with the active actor's display name. The name is
            // read at the time of the selection, which is why _periodText is cached.
            switch (Scope)
            {
                case ActorSelection.Provider:
                    return optProvider.Text + ": " + _opusGlobal.ActiveEmployee.DisplayedName;
                case ActorSelection.Enterprise:
                    return optEnterprise.Text + ": " + _opusGlobal.ActiveEnterprise.DisplayedName;
                default:
                    return optBusiness.Text + ": " + _opusGlobal.ActiveBusiness.DisplayedName;
            }
        }

        private void cmdExcel_Click(object sender, EventArgs e)
        {
            try
            {
                if (_gridData == null)
                    return;

                // The suggested file name is the form's translated title.
                using (var fileDialog = new SaveFileDialog())
                {
                    fileDialog.Filter = "Excel CSV (*.csv)|*.csv";
                    fileDialog.FilterIndex = 1;
                    fileDialog.RestoreDirectory = true;
                    fileDialog.FileName = Text + ".csv";
                    if (fileDialog.ShowDialog(this) == DialogResult.OK)
                        ExportToFile(fileDialog.FileName);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void ExportToFile(string fileName)
        {
            // Only visible columns are written, in grid column order, so the file matches the
            // current view.
            var columns = new List<DataGridViewColumn>();
            foreach (DataGridViewColumn column in grid.Columns)
            {
                if (column.Visible)
                    columns.Add(column);
            }

            // The file is UTF-16 encoded and its fields are separated by tabs. The lines come in
            // this order: title and period, header texts with line breaks flattened to spaces,
            // every data row, the total row, and the footnote if it is shown.
            using (var writer = new StreamWriter(fileName, false, Encoding.Unicode))
            {
                writer.WriteLine(Text + " " + _periodText);
                writer.WriteLine(string.Join("\t", columns.ConvertAll(
                    c => c.HeaderText.Replace("\r\n", " ").Replace("\n", " ")).ToArray()));
                foreach (DataRow row in GetRowsWithTotal().Rows)
                {
                    // Values are read by each column's DataPropertyName from the merged table.
                    // Missing or DBNull values become empty strings.
                    writer.WriteLine(string.Join("\t", columns.ConvertAll(
                        c => Convert.ToString(row[c.DataPropertyName])).ToArray()));
                }
                if (lblNoAddress.Visible)
                    writer.WriteLine(lblNoAddress.Text);
            }
        }

        private void cmdPrint_Click(object sender, EventArgs e)
        {
            try
            {
                if (_gridData == null)
                    return;

                Cursor = Cursors.WaitCursor;
                // The report gets the same merged table as the export, so the total row is printed
                // last.
                var dataSet = new DataSet { Tables = { GetRowsWithTotal() } };
                var report = new rptDynamicDataset(dataSet, _gridData.TableName, GetPrintRowStyles(),
                    false, Properties.Resources.frmMunicipalityTypeSupport_Text, _periodText,
                    string.Empty, string.Empty, true, false, 10f, 0.4f, false);
                // Shading alternates by row in the printout rather than by claim group as on
                // screen.
                report.AltenateType = ReportAlternateType.AlternateRow;
                PrintUI.PrintReport(report, PrintType.GroupedByEntityType, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor = Cursors.Default;
            }
        }

        /// <summary>
        /// The printout shows the same columns as the grid, with the column widths scaled down.
        /// </summary>
        private List<OPUS.Main.RowStyle> GetPrintRowStyles()
        {
            var styles = new List<OPUS.Main.RowStyle>();
            var position = 0;
            // Width is the grid width divided by four, but never less than 10. A 240 wide column
            // prints at 60, and a 30 wide one becomes 7 and is raised to 10. Positions count
            // visible columns only, starting at 1.
            foreach (DataGridViewColumn column in grid.Columns)
            {
                if (!column.Visible)
                    continue;
                position++;
                styles.Add(new OPUS.Main.RowStyle
                {
                    DataField = column.DataPropertyName,
                    HeaderText = column.HeaderText,
                    ColumnWidth = Math.Max(10, column.Width / 4),
                    VisiblePosition = position
                });
            }
            return styles;
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        #endregion
    }
}
