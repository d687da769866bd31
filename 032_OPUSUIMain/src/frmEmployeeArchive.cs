/*
 * Lets the user pick the active employee, optionally narrowed to one business, from cached
 * employee–business data held in OpusGlobal's DSControlFiller. On Load the business combo is
 * filled, then FillEmployeeGrid binds the grid to a sorted, read-only DataView whose RowFilter is
 * built from the combo value and the search boxes. Typing only changes that RowFilter through
 * SearchCriteriaChanged, while a business change rebuilds the view. The _loadingData flag keeps
 * event handlers quiet during these refills. The selected row is tracked in _lastSelectedIndex
 * rather than read from the grid, and Select_ uses it to resolve a business and call
 * ChangeActiveEmployee.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.BusinessLogic.DA;
using System.Linq;
using System.Data.SqlClient;
using System.Reflection;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Select an employee from a given business
    /// </summary>
    public class frmEmployeeArchive : frmBase
    {
        #region private properties
        /// <summary>
        /// True while the form refills the combo or the grid from code. The combo, text box and
        /// checkbox handlers skip their work while it is set, so setting DataSource, SelectedValue
        /// or Checked does not start FillEmployeeGrid or SearchCriteriaChanged halfway through a
        /// refill.
        /// </summary>
        private bool _loadingData;
        /// <summary>
        /// Number of employees that are both Active and ActiveLicense, counted by
        /// SetNoOfActiveLabel over the whole Employee table and passed to the status dialog opened
        /// by cmdEdit_Click.
        /// </summary>
        private int _activeEmployees;
        /// <summary>
        /// True when the grid shows one distinct row per employee and has no Business_ID column;
        /// false when it shows one row per employee–business link. FillEmployeeGrid sets it, and
        /// GetSelectedEmployeeID and Select_ read it.
        /// </summary>
        private bool _unique;
        /// <summary>
        /// Mirrors the hidden chkUnique checkbox; starts true, so the "All" business entry shows
        /// distinct employees.
        /// </summary>
        private bool _allowUnique = true;
        /// <summary>
        /// Position in the bound, filtered and sorted DataView that counts as the selected row; -1
        /// means no selection. It is written by SetSelectedIndex and read back by GetSelectedIndex,
        /// not taken from the grid.
        /// </summary>
        private int _lastSelectedIndex = -1;
        #endregion private properties

        #region Controls
        private OPUS.UI.General.OpusComboBox cboBusiness;
        private OPUS.UI.General.OpusLabel lblBusiness;
        private OPUS.UI.General.OpusButton cmdRegCard;
        private OPUS.UI.General.OpusButton cmdEdit;
        private OPUS.UI.General.OpusLabel lblInformation;
        private OPUS.UI.General.OpusPanel pnlStatus;
        private OPUS.UI.General.OpusCheckBox chkActive;
        private OPUS.UI.General.OpusTextBox txtTitle;
        private OPUS.UI.General.OpusTextBox txtFirstName;
        private OPUS.UI.General.OpusTextBox txtLastName;
        private OPUS.UI.General.OpusLabel lblTitle;
        private OPUS.UI.General.OpusLabel lblStatus;
        private OPUS.UI.General.OpusLabel lblLastName;
        private OPUS.UI.General.OpusLabel lblFirstName;
        private OPUS.UI.General.OpusButton cmdCancel;
        private OPUS.UI.General.OpusButton cmdSelect;
        private OPUS.UI.General.OpusLabel lblNoOf;
        private OPUS.UI.General.OpusLabel lblActive;
        private OPUS.UI.General.OpusLabel lblEmployeeID;
        private OPUS.UI.General.OpusTextBox txtEmployeeNo;
        /// <summary>
        /// Bound to the DataView that FillEmployeeGrid builds; several methods cast its DataSource
        /// back to DataView to read rows by index.
        /// </summary>
        private OPUS.UI.General.OpusDataGrid gridSearch;
        private OPUS.UI.General.OpusCheckBox chkUnique;
        private OPUS.UI.General.OpusButton cmdBusiness;
        private OPUS.UI.General.OpusButton btnAddEmployee;
        private OPUS.UI.General.OpusLabel lblYear;
        private OPUS.UI.General.OpusTextBox txtYear;
        private OPUS.UI.General.OpusCheckBox chkShowEmployeeColours;
        #endregion Controls

        #region Resource text
        /// <summary>
        /// Captions for the two extra combo entries (ID 0 and ID -1); Translate fills them, and
        /// FillBusinessSelector reads them, so Translate has to run first.
        /// </summary>
        private string _resAll = "";
        private string _resNone = "";
        #endregion Resource text

        #region Constructor/destructor
        /// <summary>
        /// Basic constructor for Employee archive
        /// </summary>
        public frmEmployeeArchive()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();

            // Runs in the constructor, before Load, so that _resAll and _resNone already hold text
            // when FillBusinessSelector builds the combo items.
            Translate();

            // Real values are set later by SetNoOfActiveLabel and by the end of Load.
            _activeEmployees = 0;
            _loadingData = false;
        }

        #endregion Constructor/destructor

        #region form events
        /// <summary>
        /// Method for handeling the Load event
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Employee Archive form</param>
        /// <param name="e">Event arguments</param>
        private void frmEmployeeArchive_Load(object sender, EventArgs e)
        {
            // Setting the combo's data and the checkboxes below would otherwise fire their change
            // handlers and rebuild or refilter a grid that is not built yet; the grid is filled
            // once, explicitly, further down.
            _loadingData = true;
            // Fill businesses
            FillBusinessSelector();

            // Sets properties of controls
            this.chkActive.Checked = true;
            // chkUnique is never shown; its state only keeps _allowUnique in sync, and because
            // _loadingData is set its handler does not refill here.
            this.chkUnique.Checked = _allowUnique;
            this.chkUnique.Visible = false;

            // Fill Grid
            FillEmployeeGrid();

            // Set no of active employees
            SetNoOfActiveLabel();

            // Set controls
            SetControls();



            // For this application type the grid already got a Class column from FillEmployeeGrid;
            // this only adjusts layout and the information text.
            if (OpusGlobal.Instance().App.MinorType == OPUS.Main.MinorApplicationType.SEAM_HIU)
            {
                ShowUniversityElements();
            }

            // Starts the cursor in the last-name search box.
            this.txtLastName.Select();

            // From here on, user input in the combo, boxes and checkboxes updates the grid.
            _loadingData = false;

            // Restores chkShowEmployeeColours; SaveSettings writes it back each time OkToLeave
            // runs.
            GetSettings();
        }


        /// <summary>
        /// Method for handling the FormClosing event
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Employee Archive form</param>
        /// <param name="e">Event arguments</param>
        private void frmEmployeeArchive_FormClosing(object sender, FormClosingEventArgs e)
        {
            // OkToLeave refuses while the global active employee has no positive ActorID.
            // Cancelling the event keeps the dialog open, and this applies to the Cancel button
            // too, since it closes through Close.
            if (!OkToLeave())
            {
                e.Cancel = true;
            }


        }

        #endregion form events


        #region private business methods
        /// <summary>
        /// Reloads employee data after another window may have changed it, then rebuilds the grid,
        /// the counter label and the button states under the loading guard.
        /// </summary>
        private void RefreshEmployees()
        {
            _loadingData = true;


            // This reloads the shared DSControlFiller tables that FillEmployeeGrid and
            // SetNoOfActiveLabel read, so it has to come before them.
            OpusGlobal.Instance().RefreshEmployees(this);

            // Fill grid
            FillEmployeeGrid();

            // Set no of active employees
            SetNoOfActiveLabel();

            // Set controls
            SetControls();

            _loadingData = false;
        }

        /// <summary>
        /// Makes room for the Year column: the form widens to 620 and each header label gets the
        /// same Left and Width as its text box, so the headers line up with the inputs. The columns
        /// tile without gaps: Title 136+133 = 269 where Year starts, 269+60 = 329 Last name,
        /// 329+136 = 465 First name.
        /// </summary>
        private void ShowUniversityElements()
        {
            this.Width = 620;
            this.btnAddEmployee.Visible = true;
            this.lblEmployeeID.Width = 72;
            this.lblTitle.Width = 133;
            this.lblYear.Width = 60;
            this.lblLastName.Width = 136;
            this.lblFirstName.Width = 144;
            this.txtEmployeeNo.Width = 72;
            this.txtTitle.Width = 133;
            this.txtYear.Width = 60;
            this.txtLastName.Width = 136;
            this.txtFirstName.Width = 144;
            this.lblEmployeeID.Left = 64;
            this.lblTitle.Left = 136;
            this.lblYear.Left = 269;
            this.lblLastName.Left = 329;
            this.lblFirstName.Left = 465;
            this.txtEmployeeNo.Left = 64;
            this.txtTitle.Left = 136;
            this.txtYear.Left = 269;
            this.txtLastName.Left = 329;
            this.txtFirstName.Left = 465;
            // The designer placed the year label and box over the title area; BringToFront draws
            // them above their neighbours.
            this.lblYear.Visible = true;
            this.lblYear.BringToFront();
            this.txtYear.Visible = true;
            this.txtYear.BringToFront();
            // Replaces the default search hint set by Translate with the university variant.
            this.lblInformation.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblInfoUniveristy_Text;

            DatabaseFactory.ExecuteDataSet(@"SELECT * FROM StudentActor", null, null);
        }
        /// <summary>
        /// Fills the businesses into the selector
        /// </summary>
        private void FillBusinessSelector()
        {
            // Builds the combo list as ID 0 (all), ID -1 (none), then every active business from
            // the cached Business table with ActorID as ID and CompanyName as text (empty text
            // when CompanyName is DBNull). Inactive businesses are left out. Any exception goes to
            // HandleError.
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                OPUS.Data.Main.DSControlFiller.BusinessDataTable businessTable =
                    opusGlobal.DSControlFiller.Business;
                List<CboItemOpus> items = new List<CboItemOpus>();

                // The DataSource is detached before Items.Clear, because WinForms throws when
                // Items of a data-bound combo is changed.
                this.cboBusiness.DataSource = null;
                this.cboBusiness.Items.Clear();
                items.Add(new CboItemOpus(0, this._resAll));
                items.Add(new CboItemOpus(-1, this._resNone));

                // Fill in the active businesses
                foreach (OPUS.Data.Main.DSControlFiller.BusinessRow row in businessTable.Rows)
                {
                    int businessID = (int)row["ActorID"];
                    string businessName = row["CompanyName"] != System.DBNull.Value ? (string)row["CompanyName"] : "";
                    if (row.Active == true)
                    {
                        CboItemOpus item = new CboItemOpus(businessID, businessName);
                        items.Add(item);
                    }
                }
                // Bound only after the list is complete; ValueMember "ID" makes SelectedValue the
                // int that FillEmployeeGrid and Select_ cast.
                this.cboBusiness.DataSource = items;
                this.cboBusiness.ValueMember = "ID";
                this.cboBusiness.DisplayMember = "DisplayedName";

                // Preselects the globally active business when it has a positive ID, otherwise the
                // "none" entry.
                int activeBusinessID = opusGlobal.ActiveBusiness.ActorID;
                if (activeBusinessID > 0)
                {
                    this.cboBusiness.SelectedValue = activeBusinessID;
                }
                else
                {
                    // Select none
                    this.cboBusiness.SelectedValue = -1;
                }

            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Fills employees in the grid
        /// </summary>
        private void FillEmployeeGrid()
        {
            // Rebuilds the grid from scratch. The combo value picks the mode: above 0 is one
            // business, -1 is employees without a business, and 0 is all. Example: business 7,
            // last name "Han", Active checked gives "Business_ID = 7 AND ActiveLicense = 1 and
            // Lastname like 'Han%'  and Active = 1 and ActiveLicense = 1". Exceptions are reported
            // through HandleError.
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();

                // Detaches the old view and styles first, so the grid does not paint a
                // half-replaced view while this runs.
                this.gridSearch.DataSource = null;
                this.gridSearch.TableStyles.Clear();

                // SelectedValue is null when the combo has nothing selected; the grid then stays
                // empty.
                if (this.cboBusiness.SelectedValue != null)
                {
                    int businessID = (int)this.cboBusiness.SelectedValue;
                    string searchString = "";
                    // Set search criteria

                    if (businessID > 0)
                    {
                        // A specific business always shows per-link rows, because the filter needs
                        // the Business_ID column.
                        searchString = string.Format("Business_ID = {0} AND ActiveLicense = 1", businessID.ToString());
                        searchString += this.GetFilterString(true);
                        _unique = false;
                    }
                    else if (businessID == -1)
                    {
                        // Employees with no business link have DBNull in Business_ID; the column
                        // is made nullable below so such rows can exist.
                        searchString = string.Format("Business_ID is null");
                        searchString += this.GetFilterString(true);
                        _unique = false;
                    }
                    else
                    {
                        // No business clause, so GetFilterString(false) starts without a leading
                        // "and".
                        searchString = "";
                        searchString += this.GetFilterString(false);

                        // Only the "All" entry can switch to distinct rows, following the hidden
                        // checkbox.
                        _unique = this._allowUnique;
                    }


                    /* Set the dataset */
                    DataTable businessEmployeeTable = new DataTable();

                    // The table is replaced right away; which one depends on the application type.
                    businessEmployeeTable = null;
                    if (OpusGlobal.Instance().App.MinorType == OPUS.Main.MinorApplicationType.SEAM_HIU)
                    {
                        // Gives a new table with a Class column joined in; the shared cached table
                        // is not touched in this branch.
                        businessEmployeeTable = SetUniversityTable(opusGlobal.DSControlFiller.BusinessEmployee);

                    }
                    else
                    {
                        // Here the view sits on the shared cached table itself.
                        businessEmployeeTable = opusGlobal.DSControlFiller.BusinessEmployee;
                        // Making Business_ID nullable changes the shared DSControlFiller table, so
                        // the change stays for every later reader.
                        businessEmployeeTable.Columns["Business_ID"].AllowDBNull = true;
                    }
                    
                    DataView businessEmployeeView = null;
                    // Per-link mode: one row per employee–business pair, Business_ID kept for
                    // filtering and for Select_.
                    if (!_unique)
                    {
                        businessEmployeeView = new DataView(businessEmployeeTable);
                    }
                    else
                    {

                        // ToTable(true, ...) below keeps only the listed columns and drops
                        // duplicate rows. An employee linked to three businesses becomes one row
                        // if all listed values match, but stays as several rows if any listed
                        // value differs.
                        DataView dataViewTmp = new DataView(businessEmployeeTable);
                        if (OpusGlobal.Instance().App.MinorType == OPUS.Main.MinorApplicationType.SEAM_HIU)
                        {
                            // The university variant also keeps Class in the distinct columns.
                            businessEmployeeView = new DataView(SetUniveristyNonDefaultDataView(dataViewTmp));
                        }
                        else
                        {
                            businessEmployeeView = new DataView(dataViewTmp.ToTable(
                                true, 
                                "Employee_ID", 
                                "EmployeeNo", 
                                "Active", 
                                "ActiveLicense",
                                "DisplayedName",
                                "Title", 
                                "LastName", 
                                "FirstName", 
                                "RegQuitted"));                            
                        }
                    }


                    // In distinct mode the view has no Business_ID column. That mode is only
                    // chosen for the "All" entry, whose filter never mentions Business_ID, so the
                    // filter stays valid.
                    businessEmployeeView.RowFilter = searchString;
                    // Row indexes held in _lastSelectedIndex and used by the formatting handler
                    // refer to this filtered, sorted order.
                    businessEmployeeView.Sort = "EmployeeNo Asc";
                    // The grid is for selection only; the view refuses new, edited and deleted
                    // rows.
                    businessEmployeeView.AllowNew = false;
                    businessEmployeeView.AllowEdit = false;
                    businessEmployeeView.AllowDelete = false;

                    this.gridSearch.DataSource = businessEmployeeView;
                    this.gridSearch.DataMember = "";

                    this.gridSearch.TableStyles.Clear();
                    DataGridTableStyle TextBoxTableStyle = new DataGridTableStyle();
                    // A DataGrid table style applies only when MappingName matches the bound
                    // table's name. DataView.ToTable keeps the source table's name, and
                    // SetUniversityTable names its result "BusinessEmployee".
                    TextBoxTableStyle.MappingName = "BusinessEmployee";

                    // Create Columns
                    this.gridSearch.OpusCreateColumn(ref TextBoxTableStyle, "Employee_ID", "ID").CellFormatting +=
                                new OpusDataGrid.OpusDataGridNoActiveCellColumn.CellFormattingEventHandler
                                (this.opusColumn_CellFormatting);
                    // The bool column gets no formatting handler, so the strikeout for quit
                    // employees shows on the text columns only.
                    this.gridSearch.OpusCreateBoolColumn(ref TextBoxTableStyle, "Active",
                                                     OPUS.UI.General.Properties.Resources.ResText_Active);
                    this.gridSearch.OpusCreateColumn(ref TextBoxTableStyle,
                                                                      "EmployeeNo",
                                                                      OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblEmployeeID_Text).CellFormatting +=
                                new OpusDataGrid.OpusDataGridNoActiveCellColumn.CellFormattingEventHandler
                                (this.opusColumn_CellFormatting);
                    this.gridSearch.OpusCreateColumn(ref TextBoxTableStyle,
                                                                      "Title",
                                                                      OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblTitle_Text).CellFormatting +=
                                new OpusDataGrid.OpusDataGridNoActiveCellColumn.CellFormattingEventHandler
                                (this.opusColumn_CellFormatting);
                    this.gridSearch.OpusCreateColumn(ref TextBoxTableStyle, "Class",
                                                                      OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblYear_Text).CellFormatting +=
                                new OpusDataGrid.OpusDataGridNoActiveCellColumn.CellFormattingEventHandler(
                                this.
                                    opusColumn_CellFormatting);
                    this.gridSearch.OpusCreateColumn(ref TextBoxTableStyle, "LastName",
                                                                      OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblLastName_Text).
                        CellFormatting +=
                                new OpusDataGrid.OpusDataGridNoActiveCellColumn.CellFormattingEventHandler(
                                this.
                                    opusColumn_CellFormatting);
                    this.gridSearch.OpusCreateColumn(ref TextBoxTableStyle, "FirstName",
                                                                      OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblFirstName_Text).
                        CellFormatting +=
                                new OpusDataGrid.OpusDataGridNoActiveCellColumn.CellFormattingEventHandler(
                                this.
                                    opusColumn_CellFormatting);
                    // Business_ID exists only in per-link views; creating a style for it in
                    // distinct mode would reference a missing column.
                    if (!_unique)
                    {
                        this.gridSearch.OpusCreateColumn(ref TextBoxTableStyle, "Business_ID", OPUS.UI.General.Properties.Resources.ResText_Business).
                            CellFormatting +=
                                    new OpusDataGrid.OpusDataGridNoActiveCellColumn.CellFormattingEventHandler(this.
                                                                                                                    opusColumn_CellFormatting);
                    }
                    this.gridSearch.OpusCreateColumn(ref TextBoxTableStyle, "RegQuitted",
                                                                      OPUS.UI.Main.Properties.Resources.frmPatientBase_chkQuitted_Text).
                        CellFormatting +=
                                new OpusDataGrid.OpusDataGridNoActiveCellColumn.CellFormattingEventHandler(
                                this.
                                    opusColumn_CellFormatting);


                    // Set style
                    TextBoxTableStyle.GridLineStyle = DataGridLineStyle.None;
                    TextBoxTableStyle.RowHeadersVisible = false;


                    // A width of 0 hides the ID column while keeping it in the style.
                    TextBoxTableStyle.GridColumnStyles["Employee_ID"].Width = 0;
                    TextBoxTableStyle.GridColumnStyles["Active"].Width = 56;
                    // The university layout widens Title and shows Class, while the default layout
                    // sets the number, title and last-name widths.
                    if (OpusGlobal.Instance().App.MinorType == OPUS.Main.MinorApplicationType.SEAM_HIU)
                    {
                        TextBoxTableStyle.GridColumnStyles["Title"].Width = 128;
                        TextBoxTableStyle.GridColumnStyles["Class"].Width = 60;
                    }
                    else
                    {
                        TextBoxTableStyle.GridColumnStyles["EmployeeNo"].Width = 56;
                        TextBoxTableStyle.GridColumnStyles["Title"].Width = 158;
                        TextBoxTableStyle.GridColumnStyles["LastName"].Width = 117;
                    }
                    TextBoxTableStyle.GridColumnStyles["FirstName"].Width = 116;
                    if (!_unique)
                    {
                        // Hidden in the same way; it is kept only for Select_ and
                        // GetSelectedEmployeeID.
                        TextBoxTableStyle.GridColumnStyles["Business_ID"].Width = 0;
                    }
                    // Hidden, but opusColumn_CellFormatting still reads it to strike out quit
                    // employees.
                    TextBoxTableStyle.GridColumnStyles["RegQuitted"].Width = 0;
                    


                    //set the table style to the grid
                    this.gridSearch.TableStyles.Add(TextBoxTableStyle);
                    this.gridSearch.RowHeadersVisible = false;
                    this.gridSearch.ColumnHeadersVisible = true;

                    // Set selected index

                    if (((DataView)this.gridSearch.DataSource).Count != 0)
                    {
                        // Only records row 0 in _lastSelectedIndex; -1 below marks an empty result
                        // so the buttons disable.
                        SetSelectedIndex(this.gridSearch, 0);
                    }
                    else
                    {
                        SetSelectedIndex(this.gridSearch, -1);
                    }
                }
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Event handelr for cell formatting
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the grid column</param>
        /// <param name="e">Event arguments</param>
        private void opusColumn_CellFormatting(
            object sender,
            OpusDataGrid.DataGridCellFormattingEventArgs e)
        {
            // Called for every drawn cell. The row is looked up by e.RowIndex in the current view,
            // so indexes refer to the filtered and sorted order. The font is replaced only when
            // the style is not Regular.
            DataView dv = gridSearch.DataSource as DataView;

            if (dv != null)
            {
                DataRowView rowView = dv[e.RowIndex];

                FontStyle customStyle = GetCustomFontStyle(rowView.Row);

                if (customStyle != FontStyle.Regular)
                {
                    e.Font = new Font(e.Font, customStyle);
                }
            }
        }

        /// <summary>
        /// Gets the font style for an employee row:
        /// strikeout if the employee has quit, otherwise regular
        /// </summary>
        /// <param name="dataRow">The employee row</param>
        /// <returns>The font style to draw the text</returns>
        private FontStyle GetCustomFontStyle(DataRow dataRow)
        {
            // Returns Strikeout when RegQuitted holds any date. A DBNull value, a null row, or an
            // exception (such as a missing column) gives Regular, and exceptions are only traced.
            FontStyle retVal = FontStyle.Regular;

            try
            {
                if (dataRow != null)
                {
                    DateTime? regQuitted = dataRow["RegQuitted"] == DBNull.Value
                                               ? null
                                               : (DateTime?)dataRow["RegQuitted"];

                    if (regQuitted.HasValue)
                    {
                        retVal = FontStyle.Strikeout;
                    }
                    else
                    {
                        retVal = FontStyle.Regular; 
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                retVal = FontStyle.Regular; 
            }

            return retVal;
        }

        /// <summary>
        /// Sets the label with number of active employees
        /// </summary>
        private void SetNoOfActiveLabel()
        {
            // Counts over the whole Employee table, not over the grid view, so search filters
            // never change the number. With 5 active and a maximum of 20 the label reads "5 / 20";
            // with a maximum of 0 (not set) it reads "5 / ~"; on an exception it reads "n/a".
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();

                OPUS.Data.Main.DSControlFiller.EmployeeDataTable employeeTable = opusGlobal.DSControlFiller.Employee;

                _activeEmployees = 0;
                foreach (OPUS.Data.Main.DSControlFiller.EmployeeRow employeeRow in employeeTable.Rows)
                {
                    if (employeeRow.Active && employeeRow.ActiveLicense)
                    {
                        _activeEmployees++;
                    }
                }

                // Returns 0 when the setting is missing or cannot be parsed, which selects the "~"
                // form below.
                int maxEmployees = GetMaxActiveEmployees();

                if (maxEmployees != 0)
                {
                    this.lblNoOf.Text = string.Format("{0} / {1}", _activeEmployees, maxEmployees);
                }
                else
                {
                    this.lblNoOf.Text = string.Format("{0} / ~", _activeEmployees);
                }
            }
            catch (Exception e)
            {
                this.lblNoOf.Text = "n/a";
                HandleError(e);
            }
        }

        /// <summary>
        /// Escapes a value for use inside a quoted LIKE pattern of a row filter
        /// </summary>
        /// <param name="value">The value typed by the user</param>
        /// <returns>The escaped value</returns>
        private static string EscapeFilterValue(string value)
        {
            // Makes user text literal inside a quoted LIKE pattern. Each of * % [ ] is wrapped in
            // brackets, and a single quote is doubled so it cannot end the string literal.
            // Example: "O'Br*" becomes "O''Br[*]".
            StringBuilder builder = new StringBuilder();
            foreach (char c in value)
            {
                if (c == '*' || c == '%' || c == '[' || c == ']')
                {
                    builder.Append('[').Append(c).Append(']');
                }
                else if (c == '\'')
                {
                    builder.Append("''");
                }
                else
                {
                    builder.Append(c);
                }
            }
            return builder.ToString();
        }

        /// <summary>
        /// Returns a search string to be concatenated with the other criterias
        /// </summary>
        /// <param name="initialAnd">True if at least one key field is filled, False if no fields are filled</param>
        /// <returns>Search string</returns>
        private string GetFilterString(bool initialAnd)
        {
            // Adds one clause per non-blank search box, joined by " and ". The blank test uses
            // Trim, but the untrimmed text is escaped, so leading spaces stay in the pattern. A
            // trailing % makes each clause a prefix match. When initialAnd is true the first
            // clause also gets a leading " and ", because the caller has already written a
            // business clause.
            string searchString = "";

            if (this.txtEmployeeNo.Text.Trim() != "")
            {
                if (initialAnd || searchString != "")
                {
                    searchString += " and ";
                }
                searchString += "EmployeeNo like '" + EscapeFilterValue(this.txtEmployeeNo.Text) + "%' ";
            }

            if (this.txtTitle.Text.Trim() != "")
            {
                if (initialAnd || searchString != "")
                {
                    searchString += " and ";
                }
                searchString += "Title like '" + EscapeFilterValue(this.txtTitle.Text) + "%' ";
            }
            if (this.txtLastName.Text.Trim() != "")
            {
                if (initialAnd || searchString != "")
                {
                    searchString += " and ";
                }
                searchString += "Lastname like '" + EscapeFilterValue(this.txtLastName.Text) + "%' ";
            }
            if (this.txtFirstName.Text.Trim() != "")
            {
                if (initialAnd || searchString != "")
                {
                    searchString += " and ";
                }
                searchString += " FirstName like '" + EscapeFilterValue(this.txtFirstName.Text) + "%' ";
            }

            // With Active checked, only active employees match; unchecked, active and inactive
            // both show.
            if (this.chkActive.Checked)
            {
                if (initialAnd || searchString != "")
                {
                    searchString += " and ";
                }
                searchString += "Active = 1";
            }

            // This clause is always added, so the result is never empty. With initialAnd false and
            // no boxes filled it is just "ActiveLicense = 1".
            if (initialAnd || searchString != "")
            {
                searchString += " and ";
            }
            searchString += "ActiveLicense = 1";

            // University
            if (OpusGlobal.Instance().App.MinorType == OPUS.Main.MinorApplicationType.SEAM_HIU)
            {
                if (this.txtYear.Text.Trim() != "")
                {
                    if (initialAnd || searchString != "")
                    {
                        searchString += " and ";
                    }
                    // SetUniversityTable builds Class as an object column, so it is converted to
                    // string before LIKE. The '*' wildcard works like '%' in DataView filters.
                    searchString += "Convert(Class, 'System.String') like '" + EscapeFilterValue(this.txtYear.Text) + "*' ";
                }
            }
            
            return searchString;
        }

        /// <summary>
        /// Gets the selected employee in the grid, if no employee is selected = -1
        /// </summary>
        /// <param name="rActive">Out parameter: True if the person is active</param>
        /// <param name="rBusinessID">Out parameter: The employee's business</param>
        /// <param name="rDisplayedName">Out parameter: The selected employee's display name</param>
        /// <returns>Selected employee, if no employee is selected = -1</returns>
        private int GetSelectedEmployeeID(ref bool rActive, ref int rBusinessID, ref string rDisplayedName)
        {
            // All outputs are reset first, so callers get -1, false, "" and -1 when nothing is
            // selected or an exception is handled. The row comes from the DataView at the position
            // GetSelectedIndex returns.
            rActive = false;
            rBusinessID = -1;
            rDisplayedName = "";
            int retVal = -1;

            try
            {
                if (this.gridSearch.DataSource != null)
                {
                    DataView dv = this.gridSearch.DataSource as DataView;

                    if (dv != null)
                    {
                        int selectedIndex = GetSelectedIndex(this.gridSearch);
                        if (selectedIndex != -1)
                        {
                            DataRowView rowView = dv[selectedIndex];

                            if (rowView["Employee_ID"] != System.DBNull.Value)
                            {
                                retVal = (int)rowView["Employee_ID"];
                            }
                            if (rowView["DisplayedName"] != System.DBNull.Value)
                            {
                                rDisplayedName = (string)rowView["DisplayedName"];
                            }
                            // Business_ID is read only in per-link mode, because the distinct view
                            // has no such column.
                            if (_unique == false && rowView["Business_ID"] != System.DBNull.Value)
                            {
                                rBusinessID = (int)rowView["Business_ID"];
                            }
                            if (rowView["Active"] != System.DBNull.Value)
                            {
                                rActive = (bool)rowView["Active"];
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            return retVal;
        }

        /// <summary>
        /// Fill new datagrid when a search criteria is changed
        /// </summary>
        private void SearchCriteriaChanged()
        {
            // Changes only the RowFilter of the existing view, keeping its column styles and mode;
            // switching between distinct and per-link rows happens only in FillEmployeeGrid. It
            // does nothing while loading or when the combo has no value, and exceptions go to
            // HandleError.
            try
            {
                if (!this._loadingData && this.cboBusiness.SelectedValue != null)
                {
                    int businessID = (int)this.cboBusiness.SelectedValue;
                    string searchString = "";

                    // Set search criteria

                    if (businessID != 0 && businessID != -1)
                    {
                        searchString = string.Format("Business_ID = {0}", businessID.ToString());
                        searchString += this.GetFilterString(true);
                    }
                    else if (businessID == -1)
                    {
                        searchString = string.Format("Business_ID is null");
                        searchString += this.GetFilterString(true);
                    }
                    else
                    {
                        searchString = "";
                        searchString += this.GetFilterString(false);
                    }



                    /* Set the filter of the dataset */
                    DataView dv = this.gridSearch.DataSource as DataView;

                    if (dv != null)
                    {
                        dv.RowFilter = searchString;


                        // Set selected index

                        if (((DataView)this.gridSearch.DataSource).Count != 0)
                        {
                            // Each filter change moves the selection back to the first matching
                            // row, or to -1 when nothing matches.
                            SetSelectedIndex(this.gridSearch, 0);
                        }
                        else
                        {
                            SetSelectedIndex(this.gridSearch, -1);
                        }
                    }

                    // Re-evaluates the buttons for the new selection.
                    this.SetControls();
                }
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Get number of max active employees
        /// </summary>
        /// <returns>Max number of active employees, 0 if not set</returns>
        private int GetMaxActiveEmployees()
        {
            // Reads setting (1000, 9). Null gives 0. Non-numeric text makes int.Parse throw, and
            // the catch reports it and also gives 0.
            int retVal = 0;
            try
            {
                Global.OpusSetting opusSetting = new Global.OpusSetting(false);
                object maxNoofEmployees = opusSetting.GetSetting(1000, 9);
                if (maxNoofEmployees != null)
                {
                    retVal = int.Parse(maxNoofEmployees.ToString());
                }
                else
                {
                    retVal = 0;
                }

            }
            catch (Exception e)
            {
                HandleError(e);
                retVal = 0;
            }

            return retVal;
        }

        #endregion private business methods


        #region private events
        /// <summary>
        /// Method for handling the SelectedIndex event of the Business control
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Business control</param>
        /// <param name="e">Event arguments</param>
        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            // A business change rebuilds the whole view rather than refiltering, because the mode
            // and the Business_ID column may change with it.
            if (!this._loadingData)
            {
                this.FillEmployeeGrid();
            }
        }

        /// <summary>
        /// Method for handling the Click event of the Select button
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Select botton</param>
        /// <param name="e">Event arguments</param>
        private void cmdSelect_Click(object sender, EventArgs e)
        {
            // Same path as Enter, since cmdSelect is the form's AcceptButton.
            this.Select_();
        }

        /// <summary>
        /// Finds the employee's links in the cached BusinessEmployee table. One link gives its
        /// Business_ID. Several links raise DoActiveEmployeeLinkedToManyBusinesses so a business
        /// can be chosen, and that BusinessID is used unless the event is cancelled. No link, a
        /// cancel, or any exception gives 0, which Select_ reads as "not resolved".
        /// </summary>
        private int SelectBusiness(int employeeID)
        {
            int retVal = 0;

            try
            {


                DataRow[] empRows = OpusGlobal.Instance().DSControlFiller.BusinessEmployee.Select("Employee_ID = " + employeeID.ToString());

                if (empRows.Length == 1)
                {
                    // A DBNull Business_ID makes this cast throw, and the empty catch below turns
                    // that into 0.
                    retVal = (int)empRows[0]["Business_ID"];
                }
                else if (empRows.Length > 1)
                {

                    OpusEmployeeBusinessTeamEventArgs args = new OpusEmployeeBusinessTeamEventArgs(employeeID);

                    if (OpusGlobal.Instance().DoActiveEmployeeLinkedToManyBusinesses(this, args) && !args.Cancel)
                    {
                        retVal = args.BusinessID;
                    }

                }
            }
            catch
            {
            }

            return retVal;
        }
        /// <summary>
        /// Method for selecting active employee
        /// </summary>
        private void Select_()
        {
            try
            {
                if (!this._loadingData && this.cboBusiness.SelectedValue != null)
                {
                    OpusGlobal opusGlobal = OpusGlobal.Instance();
                    int activeBusinessID = opusGlobal.ActiveBusiness.ActorID;

                    // Check for selected active employee
                    bool active = false;
                    int businessID = -1;
                    string displayedName = "";
                    // Reads the row at the recorded index; -1 means no row is selected.
                    int selectedEmployee = GetSelectedEmployeeID(ref active, ref businessID, ref displayedName);
                    if (selectedEmployee != -1)
                    {
                        if (active)
                        {
                            bool saved = false;

                            int executingBusiness = SelectBusiness(selectedEmployee);

                            if (executingBusiness != 0)
                            {
                                saved = opusGlobal.ChangeActiveEmployee(this, selectedEmployee, executingBusiness, false);  
                            }
                            else
                            {
                                executingBusiness = (int)this.cboBusiness.SelectedValue;
                                if (executingBusiness != 0 && executingBusiness != -1)
                                {
                                    saved = opusGlobal.ChangeActiveEmployee(this, selectedEmployee, executingBusiness, false);
                                }
                                else if (executingBusiness == -1)
                                {
                                    // The two-argument overload is used whenever no business can
                                    // be attached.
                                    saved = opusGlobal.ChangeActiveEmployee(this, selectedEmployee);
                                }
                                else
                                {
                                    if (this._unique == false)
                                    {
                                        if (businessID > 0)
                                        {
                                            saved = opusGlobal.ChangeActiveEmployee(this, selectedEmployee, businessID, false);
                                        }
                                        else
                                        {
                                            saved = opusGlobal.ChangeActiveEmployee(this, selectedEmployee);

                                        }
                                    }
                                    else if (activeBusinessID > 0)
                                    {
                                        saved = opusGlobal.ChangeActiveEmployee(this, selectedEmployee, activeBusinessID, false);
                                    }
                                    else
                                    {
                                        saved = opusGlobal.ChangeActiveEmployee(this, selectedEmployee);
                                    }
                                }
                            }

                            // Closes with OK only when ChangeActiveEmployee reports success;
                            // otherwise the dialog stays open. FormClosing still runs OkToLeave,
                            // which now finds an active employee.
                            if (saved)
                            {
                                this.DialogResult = DialogResult.OK;
                                this.Close();
                            }
                        }
                        else
                        {
                            // An inactive employee cannot become the active one; the user gets a
                            // warning and the form stays open.
                            UserMessage.ShowWarning(this, OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_ErrMsg_NoActiveEmployeeSelected);
                            this.Refresh();
                        }
                    }
                    else
                    {
                        UserMessage.ShowWarning(this, OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_ErrMsg_NoEmployeesSelected);
                        this.Refresh();
                    }
                }
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }


        /// <summary>
        /// Method for handling the Cancel button click event 
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Close button</param>
        /// <param name="e">Event arguements</param>
        private void cmdCancel_Click(object sender, EventArgs e)
        {
            // Closing still goes through FormClosing, so Cancel is refused while no active
            // employee exists globally.
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        /// <summary>
        /// Method for updating the datagrid
        /// </summary>
        /// <param name="sender">The object that initiates the event, in this case the search fields/checkboxes</param>
        /// <param name="e">Event arguments</param>
        private void txt_TextChanged(object sender, EventArgs e)
        {
            // Shared by every search text box; it refilters without rebuilding the grid.
            if (!this._loadingData)
            {
                this.SearchCriteriaChanged();
            }
        }

        /// <summary>
        /// Method for Handling Registry Card Button event
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Registry Card button</param>
        /// <param name="e">Event arguments</param>
        private void cmdRegCard_Click(object sender, EventArgs e)
        {
            // Opens the employee window for the selected employee, then reloads, since that window
            // may change employee data. This handler does not check the Active flag itself;
            // SetControls enables the button only for active rows. The finally block re-evaluates
            // the buttons even after an error.
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();

                // Check for selected active employee
                bool active = false;
                int businessID = -1;
                string displayedName = "";
                int selectedEmployee = GetSelectedEmployeeID(ref active, ref businessID, ref displayedName);
                if (selectedEmployee != -1)
                {
                    opusGlobal.OpenTabsEmployeeWindow(sender, selectedEmployee);

                    RefreshEmployees();
                }
                else
                {
                    UserMessage.ShowWarning(this, OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_ErrMsg_NoEmployeesSelected);
                    this.Refresh();
                }

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                this.SetControls();
            }
        }

        /// <summary>
        /// Method for handling Edit button Active status 
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Edit button</param>
        /// <param name="e">Event arguments</param>
        private void cmdEdit_Click(object sender, EventArgs e)
        {
            // Opens the status dialog with the current active count and the licence maximum. The
            // data is reloaded only when the dialog returns OK.
            try
            {

                // Check for selected active employee
                bool active = false;
                int businessID = -1;
                string displayedName = "";
                int selectedEmployee = GetSelectedEmployeeID(ref active, ref businessID, ref displayedName);
                if (selectedEmployee != -1)
                {

                    int maxEmployees = GetMaxActiveEmployees();

                    // The count comes from the last SetNoOfActiveLabel run, so it matches what the
                    // label shows.
                    frmEmployeeChangeActive f = new frmEmployeeChangeActive(selectedEmployee, _activeEmployees, maxEmployees);
                    if (f.ShowDialog() == DialogResult.OK)
                    {
                        RefreshEmployees();
                    }

                }
                else
                {
                    UserMessage.ShowWarning(this, OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_ErrMsg_NoEmployeesSelected);
                    this.Refresh();
                }

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                this.SetControls();
            }
        }

        /// <summary>
        /// Method for handling the event when checking active checkbox
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Active checkbox</param>
        /// <param name="e">Event arguments</param>
        private void chkActive_CheckedChanged(object sender, EventArgs e)
        {
            if (!this._loadingData)
            {
                this.SearchCriteriaChanged();
            }
        }

        /// <summary>
        /// Method for handling the event when checking Unique checkbox
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Unique checkbox</param>
        /// <param name="e">Event arguments</param>
        private void chkUnique_CheckedChanged(object sender, EventArgs e)
        {
            // Rebuilds the grid, because switching between distinct and per-link rows changes the
            // view's columns.
            if (!this._loadingData)
            {
                this._allowUnique = this.chkUnique.Checked;
                this.FillEmployeeGrid();
            }
        }

        /// <summary>
        /// Method for selecting index
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Datagrid</param>
        /// <param name="e">Event arguments</param>
        private void gridSearch_Click(object sender, EventArgs e)
        {
            // The grid's current cell row becomes the recorded selection, and SetControls then
            // enables buttons for that row.
            DataGridCell currentCell = this.gridSearch.CurrentCell;

            int position = currentCell.RowNumber;

            SetSelectedIndex(this.gridSearch, position);

            int index = GetSelectedIndex(this.gridSearch);

            SetControls();
        }

        /// <summary>
        /// Method for selecting index
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Datagrid</param>
        /// <param name="e">Event arguments</param>
        private void gridSearch_CurrentCellChanged(object sender, EventArgs e)
        {
            // Also covers keyboard navigation, which changes the current cell without a Click.
            DataGridCell currentCell = this.gridSearch.CurrentCell;

            int position = currentCell.RowNumber;

            SetSelectedIndex(this.gridSearch, position);

            GetSelectedIndex(this.gridSearch);

            SetControls();
        }

        /// <summary>
        /// Method for the relevant action when doubleclicking in the datagrid
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Datagrid</param>
        /// <param name="e">Event arguments</param>
        private void gridSearch_DoubleClick(object sender, EventArgs e)
        {
            // Records the clicked row and calls Select_ only for an active employee; an inactive
            // row gets the same warning Select_ would give.
            try
            {
                DataGridCell currentCell = this.gridSearch.CurrentCell;

                int position = currentCell.RowNumber;

                SetSelectedIndex(this.gridSearch, position);

                GetSelectedIndex(this.gridSearch);

                // Check for selected active employee
                bool active = false;
                int businessID = -1;
                string displayedName = "";
                int selectedEmployee = GetSelectedEmployeeID(ref active, ref businessID, ref displayedName);
                if (active)
                {
                    Select_();
                }
                else
                {
                    UserMessage.ShowWarning(this, OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_ErrMsg_NoActiveEmployeeSelected);
                    this.Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>
        /// Special handling of selected index for datagrids. Selected index;
        /// </summary>
        /// <param name="opusDataGrid">The datagrid to get selected index for</param>
        /// <param name="index">The selected index to set</param>
        private void SetSelectedIndex(OpusDataGrid opusDataGrid, int index)
        {
            // Only records the index in _lastSelectedIndex; the grid's own highlighted row is not
            // changed here.
            _lastSelectedIndex = index;
        }

        /// <summary>
        /// Special handling of selected index for datagrids. Selected index;
        /// </summary>
        /// <param name="opusDataGrid">The datagrid to get selected index for</param>
        /// <returns>Selected index</returns>
        private int GetSelectedIndex(OpusDataGrid opusDataGrid)
        {
            // Returns _lastSelectedIndex while the grid is bound to a DataView. Otherwise, or on
            // an exception, it resets the stored index and returns -1.
            int retVal = -1;

            try
            {
                if (opusDataGrid.DataSource is DataView)
                {
                    if (retVal != -1)
                    {
                        _lastSelectedIndex = retVal;
                    }
                    else if (_lastSelectedIndex != -1)
                    {
                        retVal = _lastSelectedIndex;
                    }
                    else
                    {
                        retVal = -1;
                        _lastSelectedIndex = -1;
                    }
                }
                else
                {
                    retVal = -1;
                    _lastSelectedIndex = -1;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                retVal = -1;
                _lastSelectedIndex = -1;
            }
            return retVal;
        }

        /// <summary>
        /// Is it allowed to exit form
        /// </summary>
        /// <returns>True if it is allowed to exit/False if not allowed</returns>
        private bool OkToLeave()
        {
            // Leaving is allowed only when the global active employee has a positive ActorID. If
            // reading it throws, the error is reported and retVal keeps its starting true.
            // SaveSettings runs on every attempt, whether leaving is allowed or not.
            bool retVal = true;


            try
            {
                retVal = OpusGlobal.Instance().ActiveEmployee.ActorID > 0;
                if (!retVal)
                {
                    UserMessage.ShowWarning(this, OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_ErrMsg_NoActiveEmployeeSelected);
                    this.Refresh();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            SaveSettings();
            return retVal;
        }

        /// <summary>
        /// Method for setting Select and Registry Card buttons enable status
        /// </summary>
        private void SetControls()
        {

            // Edit needs any selected employee, while Select and Registry Card also need an active
            // one. The permission block below assigns cmdEdit.Enabled again, so Edit's final state
            // follows the permission check alone.
            bool active = false;

            int businessID = -1;
            string displayedName = "";
            bool emplSelected = GetSelectedEmployeeID(ref active, ref businessID, ref displayedName) != -1;

            this.cmdEdit.Enabled = emplSelected;
            this.cmdRegCard.Enabled = emplSelected && active;
            this.cmdSelect.Enabled = emplSelected && active;
            


            #region Enable controls according to permissions
            // Enable BusinessArchive if user has permission
            bool cmdBusinessEnabled = OpusGlobal.Instance().Permission.HasAccess((OPUS.Main.Entity)150,
                                                                            OPUS.Main.Permission.Update);
            // Locked is always the opposite of the permission result, for this button and for the
            // ones below.
            this.cmdBusiness.Enabled = cmdBusinessEnabled;
            this.cmdBusiness.Locked = !cmdBusinessEnabled;

            // Enable cmdEdit if user has permission
            cmdBusinessEnabled = OpusGlobal.Instance().Permission.HasAccess(
                (OPUS.Main.Entity)153,
                    OPUS.Main.Permission.Update);
            this.cmdEdit.Enabled = cmdBusinessEnabled;
            this.cmdEdit.Locked = !cmdBusinessEnabled;
            this.btnAddEmployee.Enabled = cmdBusinessEnabled;
            this.btnAddEmployee.Locked = !cmdBusinessEnabled;
            #endregion Enable controls according to permissions
        }
        #endregion private events
        #region Overrides

        /// <summary>
        /// Method for translation Titlebar and controls
        /// </summary>
        public override void Translate()
        {
            // Sets captions, tooltips and the two combo captions from resources. Exceptions are
            // only traced, so a missing resource leaves the designer text in place.
            try
            {
                //
                // Filter
                //
                this.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_Text;
                this.lblBusiness.Text = OPUS.UI.General.Properties.Resources.ResText_Business + ":";

                this.cmdEdit.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_cmdEdit_Text;
                this.cmdRegCard.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_cmdPerson_Text;
                this.lblInformation.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblInfo_Text;

                this.lblActive.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblActive_Text;
                this.chkActive.Text = OPUS.UI.General.Properties.Resources.ResText_Active;
                this.lblEmployeeID.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblEmployeeID_Text;
                this.lblTitle.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblTitle_Text;
                this.lblStatus.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblStatus_Text;
                this.lblLastName.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblLastName_Text;
                this.lblFirstName.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblFirstName_Text;

                this.cmdSelect.Text = OPUS.UI.General.Properties.Resources.cmdChoose_Text;
                this.cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                this.btnAddEmployee.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_btnAddEmployee;


                // These two are read by FillBusinessSelector when it builds the combo list.
                this._resAll = OPUS.UI.General.Properties.Resources.ResText_All_;
                this._resNone = OPUS.UI.General.Properties.Resources.ResText_None_;


                // Tooltip
                this.toolTip.SetToolTip(this.cmdBusiness, OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_cmdBusiness_Tooltip);
                this.toolTip.SetToolTip(this.cmdEdit, OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_cmdEdit_Tooltip);

                this.lblYear.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_lblYear_Text;
                this.chkShowEmployeeColours.Text = OPUS.UI.Main.Properties.Resources.frmEmployeeArchive_chkShowEmployeeColours_Text;
            }
            catch (Exception exp)
            {
                Trace.WriteLine("Exception: " + exp.Message);
            }
        }

        #endregion Overrides


        /// <summary>
        /// Opens the business archive and reloads businesses and employees
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Business button</param>
        /// <param name="e">Event arguments</param>
        private void cmdBusiness_Click(object sender, EventArgs e)
        {
            // After the business archive closes, businesses are reloaded and the combo and grid
            // are rebuilt under the loading guard, so the combo's change event does not rebuild
            // the grid a second time.
            frmBusinessArchive f = new frmBusinessArchive();
            f.ShowDialog();

            // Refresh businesses from database
            OpusGlobal.Instance().RefreshBusinesses(this);

            this._loadingData = true;

            // Fill businesses
            FillBusinessSelector();

            // Fill Grid
            FillEmployeeGrid();

            // Set no of active employees
            SetNoOfActiveLabel();

            // Set controls
            SetControls();

            // Puts focus back on the last-name box, as on Load.
            this.txtLastName.Select();
            this._loadingData = false;
        }

        private void btnAddEmployee_Click(object sender, EventArgs e)
        {
            // Opens the add-employee window through the global object; this button is shown only
            // in the university layout.
            OpusGlobal.Instance().OpenfrmAddEmployee(sender, e);
        }

        /// <summary>
        /// Copies the BusinessEmployee rows into a clone whose Business_ID is nullable, loads
        /// StudentActor, and left-joins on Employee_ID = ActorID to add a Class column. Employees
        /// without a StudentActor row get "" as Class. The result is named "BusinessEmployee" so
        /// the grid's table style matches it.
        /// </summary>
        private DataTable SetUniversityTable(DataTable dt)
        {
            // Clone copies only the schema; the rows are imported one by one below. The clone
            // belongs to no DataSet, so it can be added to ds.
            DataTable dtUni = dt.Clone();
            dtUni.Columns["Business_ID"].AllowDBNull = true;
            foreach (DataRow dr in dt.Rows)
                dtUni.ImportRow(dr);

            DataSet ds = DatabaseFactory.ExecuteDataSet(@"SELECT * FROM StudentActor", null, null);
            // The query result becomes table 0 and the clone is added as table 1; the indexes
            // below rely on that order.
            ds.Tables[0].TableName = "StudentActor";
            ds.Tables.Add(dtUni);

            var BusinessEmployeeTable = ds.Tables[1].AsEnumerable();
            var StudentActorTable = ds.Tables[0].AsEnumerable();
            
            // "into ... DefaultIfEmpty()" makes this a left join: every employee row is kept, with
            // BusinessEmployeeTmp null when no StudentActor row matches.
            var finalTable = from BusinessEmployee in BusinessEmployeeTable
                       join BusinessEmployeeTmp in StudentActorTable on BusinessEmployee.Field<int>("Employee_ID") equals BusinessEmployeeTmp.Field<int>("ActorID")
                       into BusinessEmployeeTmps from BusinessEmployeeTmp in BusinessEmployeeTmps.DefaultIfEmpty()
                       select new
                       {
                           // Business_ID is read as nullable int so that rows without a business
                           // survive the copy as DBNull.
                           Business_ID = BusinessEmployee.Field<Nullable<int>>("Business_ID"),
                           Employee_ID = BusinessEmployee.Field<Int32>("Employee_ID"),
                           DisplayedName = BusinessEmployee.Field<String>("DisplayedName"),
                           Active = BusinessEmployee.Field<Boolean>("Active"),
                           ActiveLicense = BusinessEmployee.Field<Boolean>("ActiveLicense"),
                           FullName = BusinessEmployee.Field<String>("FullName"),
                           EmployeeLicenseID = BusinessEmployee.Field<Int32>("EmployeeLicenseID"),
                           FirstName = BusinessEmployee.Field<String>("FirstName"),
                           LastName = BusinessEmployee.Field<String>("LastName"),
                           Title = BusinessEmployee.Field<String>("Title"),
                           EmployeeNo = (dynamic)BusinessEmployee.Field<object>("EmployeeNO"),
                           RegQuitted = BusinessEmployee.Field<Nullable<DateTime>>("RegQuitted"),
                           Initials = BusinessEmployee.Field<String>("Initials"),
                           Class = (dynamic)(BusinessEmployeeTmp != null ? BusinessEmployeeTmp.Field<object>("Class") : "")
                       };
            // The empty table is replaced at once by the converted one.
            DataTable dtCast = new DataTable();
            dtCast = ConvertToDataTable(finalTable);
            dtCast.TableName = "BusinessEmployee";
            return dtCast;
        }

        /// <summary>
        /// Builds the columns from the properties of the first element, and each element becomes a
        /// row. Nullable&lt;T&gt; is unwrapped to T because DataColumn does not accept nullable
        /// types, and null values are stored as DBNull. An empty or null sequence returns a table
        /// with no columns. Properties declared dynamic compile to object, so EmployeeNo and Class
        /// become object columns.
        /// </summary>
        public DataTable ConvertToDataTable<T>(IEnumerable<T> varlist)
        {
            DataTable dtReturn = new DataTable();
            PropertyInfo[] oProps = null;
            if (varlist == null) return dtReturn;

            foreach (T rec in varlist)
            {
                if (oProps == null)
                {
                    oProps = rec.GetType().GetProperties();
                    foreach (PropertyInfo pi in oProps)
                    {
                        Type colType = pi.PropertyType;
                        if ((colType.IsGenericType) && (colType.GetGenericTypeDefinition() == typeof(Nullable<>))) colType = colType.GetGenericArguments()[0];
                        dtReturn.Columns.Add(new DataColumn(pi.Name, colType));
                    }
                }
                DataRow dr = dtReturn.NewRow();
                foreach (PropertyInfo pi in oProps) dr[pi.Name] = pi.GetValue(rec, null) == null ? DBNull.Value : pi.GetValue(rec, null);
                dtReturn.Rows.Add(dr);
            }
            return (dtReturn);
        }



        /// <summary>
        /// Same distinct-row reduction as in FillEmployeeGrid, but keeping Class, which exists only
        /// in the table built by SetUniversityTable.
        /// </summary>
        public DataTable SetUniveristyNonDefaultDataView(DataView dv)
        {
            return dv.ToTable(
                                true, 
                                "Employee_ID", 
                                "EmployeeNo", 
                                "Active", 
                                "ActiveLicense",
                                "DisplayedName",
                                "Title", 
                                "Class", 
                                "LastName", 
                                "FirstName", 
                                "RegQuitted"
                );
        }

        /// <summary>
        /// Reads setting group 10000 and converts entry (GeneralGUISettings)1 to bool for the
        /// colours checkbox.
        /// </summary>
        private void GetSettings()
        {
            Global.OpusSetting opusSetting = new Global.OpusSetting(false);

            OPUS.General.GroupSetting groupSetting = opusSetting.GetSettingGroup(10000);

            chkShowEmployeeColours.Checked = groupSetting[(OPUS.Main.GeneralGUISettings)1].ValueToBool(); 
        }

        /// <summary>
        /// Writes the checkbox state back to the same group entry; OkToLeave calls it on every
        /// close attempt.
        /// </summary>
        private void SaveSettings()
        {
            Global.OpusSetting opusSetting = new Global.OpusSetting(false);

            OPUS.General.GroupSetting groupSetting = opusSetting.GetSettingGroup(10000);
            groupSetting[(OPUS.Main.GeneralGUISettings)1].Value = chkShowEmployeeColours.Checked;
            opusSetting.SaveSetting(groupSetting[(OPUS.Main.GeneralGUISettings)1]); 
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmEmployeeArchive));
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.cmdRegCard = new OPUS.UI.General.OpusButton();
            this.cmdEdit = new OPUS.UI.General.OpusButton();
            this.lblInformation = new OPUS.UI.General.OpusLabel();
            this.pnlStatus = new OPUS.UI.General.OpusPanel();
            this.chkActive = new OPUS.UI.General.OpusCheckBox();
            this.txtTitle = new OPUS.UI.General.OpusTextBox();
            this.txtFirstName = new OPUS.UI.General.OpusTextBox();
            this.txtLastName = new OPUS.UI.General.OpusTextBox();
            this.lblTitle = new OPUS.UI.General.OpusLabel();
            this.lblStatus = new OPUS.UI.General.OpusLabel();
            this.lblLastName = new OPUS.UI.General.OpusLabel();
            this.lblFirstName = new OPUS.UI.General.OpusLabel();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.cmdSelect = new OPUS.UI.General.OpusButton();
            this.lblNoOf = new OPUS.UI.General.OpusLabel();
            this.lblActive = new OPUS.UI.General.OpusLabel();
            this.lblEmployeeID = new OPUS.UI.General.OpusLabel();
            this.txtEmployeeNo = new OPUS.UI.General.OpusTextBox();
            this.gridSearch = new OPUS.UI.General.OpusDataGrid();
            this.chkUnique = new OPUS.UI.General.OpusCheckBox();
            this.cmdBusiness = new OPUS.UI.General.OpusButton();
            this.btnAddEmployee = new OPUS.UI.General.OpusButton();
            this.lblYear = new OPUS.UI.General.OpusLabel();
            this.txtYear = new OPUS.UI.General.OpusTextBox();
            this.chkShowEmployeeColours = new OPUS.UI.General.OpusCheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.pnlStatus.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridSearch)).BeginInit();
            this.SuspendLayout();
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.BackColor = System.Drawing.SystemColors.Window;
            this.cboBusiness.Cursor = System.Windows.Forms.Cursors.Default;
            this.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusiness, ((OPUS.UI.General.FieldType)(1)));
            this.cboBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cboBusiness.ForeColor = System.Drawing.SystemColors.WindowText;
            this.cboBusiness.IntegralHeight = false;
            this.cboBusiness.Location = new System.Drawing.Point(8, 24);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cboBusiness.Size = new System.Drawing.Size(291, 21);
            this.cboBusiness.TabIndex = 1;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // lblBusiness
            // 
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblBusiness.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblBusiness.Location = new System.Drawing.Point(8, 8);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblBusiness.Size = new System.Drawing.Size(145, 15);
            this.lblBusiness.TabIndex = 0;
            this.lblBusiness.Text = "Business";
            // 
            // cmdRegCard
            // 
            this.cmdRegCard.BackColor = System.Drawing.Color.Transparent;
            this.cmdRegCard.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdRegCard.DockingControl = null;
            this.cmdRegCard.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdRegCard.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdRegCard.Location = new System.Drawing.Point(425, 23);
            this.cmdRegCard.Name = "cmdRegCard";
            this.cmdRegCard.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdRegCard.Size = new System.Drawing.Size(89, 23);
            this.cmdRegCard.TabIndex = 3;
            this.cmdRegCard.Text = "&Registry Card...";
            this.cmdRegCard.UseVisualStyleBackColor = false;
            this.cmdRegCard.Click += new System.EventHandler(this.cmdRegCard_Click);
            // 
            // cmdEdit
            // 
            this.cmdEdit.BackColor = System.Drawing.Color.Transparent;
            this.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdEdit.DockingControl = null;
            this.cmdEdit.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdEdit.Location = new System.Drawing.Point(333, 23);
            this.cmdEdit.Name = "cmdEdit";
            this.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdEdit.Size = new System.Drawing.Size(89, 23);
            this.cmdEdit.TabIndex = 2;
            this.cmdEdit.Text = "&Edit status...";
            this.cmdEdit.UseVisualStyleBackColor = false;
            this.cmdEdit.Click += new System.EventHandler(this.cmdEdit_Click);
            // 
            // lblInformation
            // 
            this.lblInformation.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblInformation.BorderColor = System.Drawing.Color.Black;
            this.lblInformation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblInformation.BorderWidth = 1;
            this.lblInformation.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblInformation.Font = new System.Drawing.Font("Microsoft Sans Serif", 7.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblInformation.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblInformation.Location = new System.Drawing.Point(8, 55);
            this.lblInformation.Name = "lblInformation";
            this.lblInformation.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblInformation.Size = new System.Drawing.Size(509, 19);
            this.lblInformation.TabIndex = 4;
            this.lblInformation.Text = "Velg søkekriterier (du kan søke på hele eller deler av for- og etternavn,  Ansattnummer og Tittel)";
            this.lblInformation.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // pnlStatus
            // 
            this.pnlStatus.BackColor = System.Drawing.Color.White;
            this.pnlStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.pnlStatus.Controls.Add(this.chkActive);
            this.pnlStatus.Cursor = System.Windows.Forms.Cursors.Default;
            this.pnlStatus.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.pnlStatus.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlStatus.Location = new System.Drawing.Point(8, 96);
            this.pnlStatus.Name = "pnlStatus";
            this.pnlStatus.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.pnlStatus.Size = new System.Drawing.Size(57, 21);
            this.pnlStatus.TabIndex = 6;
            this.pnlStatus.TabStop = true;
            // 
            // chkActive
            // 
            this.chkActive.Cursor = System.Windows.Forms.Cursors.Default;
            this.chkActive.DockingControl = null;
            this.chkActive.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkActive.ForeColor = System.Drawing.SystemColors.ControlText;
            this.chkActive.Location = new System.Drawing.Point(0, 2);
            this.chkActive.Name = "chkActive";
            this.chkActive.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.chkActive.Size = new System.Drawing.Size(57, 16);
            this.chkActive.TabIndex = 0;
            this.chkActive.Text = "Active";
            this.chkActive.UseVisualStyleBackColor = false;
            this.chkActive.CheckedChanged += new System.EventHandler(this.chkActive_CheckedChanged);
            // 
            // txtTitle
            // 
            this.txtTitle.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtTitle, true);
            this.txtTitle.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtTitle.BackColor = System.Drawing.SystemColors.Window;
            this.txtTitle.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtTitle, ((OPUS.UI.General.FieldType)(1)));
            this.txtTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtTitle.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtTitle.Location = new System.Drawing.Point(120, 97);
            this.txtTitle.MaxLength = 30;
            this.errorProvider.SetMaxSize(this.txtTitle, 0);
            this.errorProvider.SetMinSize(this.txtTitle, 0);
            this.txtTitle.Name = "txtTitle";
            this.txtTitle.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtTitle.Size = new System.Drawing.Size(163, 20);
            this.txtTitle.TabIndex = 10;
            this.txtTitle.TextChanged += new System.EventHandler(this.txt_TextChanged);
            // 
            // txtFirstName
            // 
            this.txtFirstName.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.txtFirstName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.txtFirstName.BackColor = System.Drawing.SystemColors.Window;
            this.txtFirstName.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtFirstName, ((OPUS.UI.General.FieldType)(1)));
            this.txtFirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtFirstName.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtFirstName.Location = new System.Drawing.Point(399, 97);
            this.txtFirstName.MaxLength = 30;
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            this.txtFirstName.Name = "txtFirstName";
            this.txtFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtFirstName.Size = new System.Drawing.Size(118, 20);
            this.txtFirstName.TabIndex = 14;
            this.txtFirstName.TextChanged += new System.EventHandler(this.txt_TextChanged);
            // 
            // txtLastName
            // 
            this.txtLastName.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.txtLastName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.txtLastName.BackColor = System.Drawing.SystemColors.Window;
            this.txtLastName.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtLastName, ((OPUS.UI.General.FieldType)(1)));
            this.txtLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtLastName.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtLastName.Location = new System.Drawing.Point(282, 97);
            this.txtLastName.MaxLength = 30;
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            this.txtLastName.Name = "txtLastName";
            this.txtLastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtLastName.Size = new System.Drawing.Size(118, 20);
            this.txtLastName.TabIndex = 12;
            this.txtLastName.TextChanged += new System.EventHandler(this.txt_TextChanged);
            // 
            // lblTitle
            // 
            this.lblTitle.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblTitle.BorderColor = System.Drawing.Color.Black;
            this.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblTitle.BorderWidth = 1;
            this.lblTitle.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblTitle.Location = new System.Drawing.Point(120, 81);
            this.lblTitle.Name = "lblTitle";
            this.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblTitle.Size = new System.Drawing.Size(163, 17);
            this.lblTitle.TabIndex = 9;
            this.lblTitle.Text = "Title";
            this.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblStatus
            // 
            this.lblStatus.BorderColor = System.Drawing.Color.Black;
            this.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblStatus.BorderWidth = 1;
            this.lblStatus.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblStatus.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblStatus.Location = new System.Drawing.Point(8, 81);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblStatus.Size = new System.Drawing.Size(57, 17);
            this.lblStatus.TabIndex = 5;
            this.lblStatus.Text = "Status";
            this.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblLastName
            // 
            this.lblLastName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblLastName.BorderColor = System.Drawing.Color.Black;
            this.lblLastName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblLastName.BorderWidth = 1;
            this.lblLastName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblLastName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblLastName.Location = new System.Drawing.Point(282, 81);
            this.lblLastName.Name = "lblLastName";
            this.lblLastName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblLastName.Size = new System.Drawing.Size(118, 17);
            this.lblLastName.TabIndex = 11;
            this.lblLastName.Text = "LastName";
            this.lblLastName.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblFirstName
            // 
            this.lblFirstName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblFirstName.BorderColor = System.Drawing.Color.Black;
            this.lblFirstName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblFirstName.BorderWidth = 1;
            this.lblFirstName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblFirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFirstName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblFirstName.Location = new System.Drawing.Point(399, 81);
            this.lblFirstName.Name = "lblFirstName";
            this.lblFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblFirstName.Size = new System.Drawing.Size(118, 17);
            this.lblFirstName.TabIndex = 13;
            this.lblFirstName.Text = "FirstName";
            this.lblFirstName.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdCancel.Location = new System.Drawing.Point(424, 384);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdCancel.Size = new System.Drawing.Size(89, 23);
            this.cmdCancel.TabIndex = 20;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            // 
            // cmdSelect
            // 
            this.cmdSelect.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSelect.BackColor = System.Drawing.Color.Transparent;
            this.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdSelect.DockingControl = null;
            this.cmdSelect.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdSelect.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdSelect.Location = new System.Drawing.Point(329, 384);
            this.cmdSelect.Name = "cmdSelect";
            this.cmdSelect.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdSelect.Size = new System.Drawing.Size(89, 23);
            this.cmdSelect.TabIndex = 19;
            this.cmdSelect.Text = "Select";
            this.cmdSelect.UseVisualStyleBackColor = false;
            this.cmdSelect.Click += new System.EventHandler(this.cmdSelect_Click);
            // 
            // lblNoOf
            // 
            this.lblNoOf.BorderColor = System.Drawing.Color.Black;
            this.lblNoOf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblNoOf.BorderWidth = 1;
            this.lblNoOf.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblNoOf.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblNoOf.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblNoOf.Location = new System.Drawing.Point(135, 386);
            this.lblNoOf.Name = "lblNoOf";
            this.lblNoOf.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblNoOf.Size = new System.Drawing.Size(81, 17);
            this.lblNoOf.TabIndex = 17;
            this.lblNoOf.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblActive
            // 
            this.lblActive.BorderColor = System.Drawing.Color.Black;
            this.lblActive.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblActive.BorderWidth = 1;
            this.lblActive.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblActive.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblActive.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblActive.Location = new System.Drawing.Point(7, 386);
            this.lblActive.Name = "lblActive";
            this.lblActive.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblActive.Size = new System.Drawing.Size(129, 17);
            this.lblActive.TabIndex = 16;
            this.lblActive.Text = "Active / Max employees: ";
            this.lblActive.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblEmployeeID
            // 
            this.lblEmployeeID.BorderColor = System.Drawing.Color.Black;
            this.lblEmployeeID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblEmployeeID.BorderWidth = 1;
            this.lblEmployeeID.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblEmployeeID.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblEmployeeID.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblEmployeeID.Location = new System.Drawing.Point(64, 81);
            this.lblEmployeeID.Name = "lblEmployeeID";
            this.lblEmployeeID.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblEmployeeID.Size = new System.Drawing.Size(57, 17);
            this.lblEmployeeID.TabIndex = 7;
            this.lblEmployeeID.Text = "Number";
            this.lblEmployeeID.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // txtEmployeeNo
            // 
            this.txtEmployeeNo.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtEmployeeNo, true);
            this.txtEmployeeNo.BackColor = System.Drawing.SystemColors.Window;
            this.txtEmployeeNo.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtEmployeeNo, ((OPUS.UI.General.FieldType)(1)));
            this.txtEmployeeNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtEmployeeNo.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtEmployeeNo.Location = new System.Drawing.Point(64, 97);
            this.txtEmployeeNo.MaxLength = 5;
            this.errorProvider.SetMaxSize(this.txtEmployeeNo, 0);
            this.errorProvider.SetMinSize(this.txtEmployeeNo, 0);
            this.txtEmployeeNo.Name = "txtEmployeeNo";
            this.txtEmployeeNo.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtEmployeeNo.Size = new System.Drawing.Size(57, 20);
            this.txtEmployeeNo.TabIndex = 8;
            this.txtEmployeeNo.TextChanged += new System.EventHandler(this.txt_TextChanged);
            // 
            // gridSearch
            // 
            this.gridSearch.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridSearch.CaptionVisible = false;
            this.gridSearch.DataMember = "";
            this.gridSearch.GridLineColor = System.Drawing.SystemColors.ActiveCaption;
            this.gridSearch.HeaderForeColor = System.Drawing.SystemColors.ControlText;
            this.gridSearch.Location = new System.Drawing.Point(7, 121);
            this.gridSearch.Name = "gridSearch";
            this.gridSearch.PreferredRowHeight = 14;
            this.gridSearch.ReadOnly = true;
            this.gridSearch.Size = new System.Drawing.Size(509, 240);
            this.gridSearch.TabIndex = 15;
            this.gridSearch.CurrentCellChanged += new System.EventHandler(this.gridSearch_CurrentCellChanged);
            this.gridSearch.Click += new System.EventHandler(this.gridSearch_Click);
            this.gridSearch.DoubleClick += new System.EventHandler(this.gridSearch_DoubleClick);
            // 
            // chkUnique
            // 
            this.chkUnique.DockingControl = null;
            this.chkUnique.Location = new System.Drawing.Point(222, 383);
            this.chkUnique.Name = "chkUnique";
            this.chkUnique.Size = new System.Drawing.Size(105, 24);
            this.chkUnique.TabIndex = 18;
            this.chkUnique.Text = "Unique (Debug)";
            this.chkUnique.CheckedChanged += new System.EventHandler(this.chkUnique_CheckedChanged);
            // 
            // cmdBusiness
            // 
            this.cmdBusiness.BackColor = System.Drawing.Color.Transparent;
            this.cmdBusiness.DockingControl = null;
            this.cmdBusiness.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdBusiness.Location = new System.Drawing.Point(305, 23);
            this.cmdBusiness.Name = "cmdBusiness";
            this.cmdBusiness.Size = new System.Drawing.Size(24, 23);
            this.cmdBusiness.TabIndex = 21;
            this.cmdBusiness.Text = "...";
            this.cmdBusiness.UseVisualStyleBackColor = false;
            this.cmdBusiness.Click += new System.EventHandler(this.cmdBusiness_Click);
            // 
            // btnAddEmployee
            // 
            this.btnAddEmployee.DockingControl = null;
            this.btnAddEmployee.Location = new System.Drawing.Point(520, 23);
            this.btnAddEmployee.Name = "btnAddEmployee";
            this.btnAddEmployee.Size = new System.Drawing.Size(89, 23);
            this.btnAddEmployee.TabIndex = 22;
            this.btnAddEmployee.Text = "Add";
            this.btnAddEmployee.UseVisualStyleBackColor = true;
            this.btnAddEmployee.Visible = false;
            this.btnAddEmployee.Click += new System.EventHandler(this.btnAddEmployee_Click);
            // 
            // lblYear
            // 
            this.lblYear.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblYear.BorderColor = System.Drawing.Color.Black;
            this.lblYear.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblYear.BorderWidth = 1;
            this.lblYear.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblYear.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblYear.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblYear.Location = new System.Drawing.Point(240, 81);
            this.lblYear.Name = "lblYear";
            this.lblYear.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblYear.Size = new System.Drawing.Size(43, 17);
            this.lblYear.TabIndex = 23;
            this.lblYear.Text = "Year";
            this.lblYear.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.lblYear.Visible = false;
            // 
            // txtYear
            // 
            this.txtYear.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtYear, true);
            this.txtYear.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtYear.BackColor = System.Drawing.SystemColors.Window;
            this.txtYear.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtYear, ((OPUS.UI.General.FieldType)(1)));
            this.txtYear.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtYear.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtYear.Location = new System.Drawing.Point(240, 97);
            this.txtYear.MaxLength = 30;
            this.errorProvider.SetMaxSize(this.txtYear, 0);
            this.errorProvider.SetMinSize(this.txtYear, 0);
            this.txtYear.Name = "txtYear";
            this.txtYear.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtYear.Size = new System.Drawing.Size(43, 20);
            this.txtYear.TabIndex = 24;
            this.txtYear.TextChanged += new System.EventHandler(this.txt_TextChanged);
            // 
            // chkShowEmployeeColours
            // 
            this.chkShowEmployeeColours.AutoSize = true;
            this.chkShowEmployeeColours.DockingControl = null;
            this.chkShowEmployeeColours.Location = new System.Drawing.Point(7, 366);
            this.chkShowEmployeeColours.Name = "chkShowEmployeeColours";
            this.chkShowEmployeeColours.Size = new System.Drawing.Size(164, 17);
            this.chkShowEmployeeColours.TabIndex = 25;
            this.chkShowEmployeeColours.Text = "Show colours in employee list";
            this.chkShowEmployeeColours.UseVisualStyleBackColor = true;
            // 
            // frmEmployeeArchive
            // 
            this.AcceptButton = this.cmdSelect;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(521, 410);
            this.Controls.Add(this.chkShowEmployeeColours);
            this.Controls.Add(this.txtTitle);
            this.Controls.Add(this.cmdSelect);
            this.Controls.Add(this.btnAddEmployee);
            this.Controls.Add(this.cmdBusiness);
            this.Controls.Add(this.chkUnique);
            this.Controls.Add(this.cboBusiness);
            this.Controls.Add(this.gridSearch);
            this.Controls.Add(this.txtEmployeeNo);
            this.Controls.Add(this.lblEmployeeID);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.lblNoOf);
            this.Controls.Add(this.lblActive);
            this.Controls.Add(this.pnlStatus);
            this.Controls.Add(this.txtFirstName);
            this.Controls.Add(this.txtLastName);
            this.Controls.Add(this.lblStatus);
            this.Controls.Add(this.lblLastName);
            this.Controls.Add(this.lblFirstName);
            this.Controls.Add(this.cmdRegCard);
            this.Controls.Add(this.cmdEdit);
            this.Controls.Add(this.lblInformation);
            this.Controls.Add(this.lblBusiness);
            this.Controls.Add(this.lblTitle);
            this.Controls.Add(this.lblYear);
            this.Controls.Add(this.txtYear);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmEmployeeArchive";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Select employee";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmEmployeeArchive_FormClosing);
            this.Load += new System.EventHandler(this.frmEmployeeArchive_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.pnlStatus.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridSearch)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion
    }
   
}
