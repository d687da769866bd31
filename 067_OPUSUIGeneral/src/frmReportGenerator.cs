/*
 * Shows a DataSet as a report the user can shape: they choose which tables (up to four) and which
 * columns appear, see the result in an Infragistics grid, and can print it or export it to Excel.
 * The constructor loads localized strings; the Load event then runs Initialize, which checks the
 * data set, fills the table and column checked list boxes from DataTable and DataColumn extended
 * properties, binds the parent table to the grid, and shows, hides, captions and sizes bands and
 * columns to match the list boxes. Table slot i ties together a label, a list box whose Tag holds
 * the DataTable, and a grid band found through that table's relation. The _updatingData flag stops
 * ItemCheck events raised during setup from changing the grid; after setup, each check hides or
 * shows a band or column. Printing copies the grid's rows and column layout into a schema clone
 * and passes it to rptReportGenerator.
 */
#region Using Directives

using System;
using System.Collections;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinGrid.ExcelExport;

using OPUS.UI.General.Reports;

#endregion

namespace OPUS.UI.General
{
    public partial class frmReportGenerator : frmBase
    {
        #region Private data members

        /// <summary>
        /// Source data for the whole form. It is read only when the form loads, so assigning it
        /// later through the DataSet property does not refresh the list boxes or the grid.
        /// </summary>
        private System.Data.DataSet _dataSet = null;

        /// <summary>
        /// Guard flag. While it is true, the ItemCheck handlers still enable or disable labels and
        /// list boxes but leave the grid bands and columns alone, because SetItemChecked during
        /// setup raises the same events as user clicks.
        /// </summary>
        private bool _updatingData = false;
        /// <summary>
        /// Computer identifier taken from the global active computer when the form is built and
        /// passed to the print service on every print.
        /// </summary>
        private int _computerID = 0;
        /// <summary>
        /// Names of parent-table columns that GroupColumns grouped by. UpdateGrid checks this list
        /// to decide whether hiding or showing a column must also regroup the grid.
        /// </summary>
        private ArrayList _groupByColumn = null;
        /// <summary>
        /// Running total of widths of visible, non-grouped columns, added up by InitializeGrid and
        /// used by SetAutoSizeColumnWidth to find leftover grid width.
        /// </summary>
        private int _totalColumnSize = 0;
        /// <summary>
        /// Name of the column that has an "AutoSize" extended property; it takes the leftover grid
        /// width. Empty means no column is widened.
        /// </summary>
        private string _autoSizeColumn = string.Empty;
        /// <summary>
        /// Name of the column that has an "AutoSort" extended property; it gets an ascending sort
        /// indicator in the root band. Empty means none.
        /// </summary>
        private string _autoSortColumn = string.Empty;

        /// <summary>
        /// Matches the four label and list box pairs; a data set with more visible tables than this
        /// makes FillListBoxes and InitializeGrid throw.
        /// </summary>
        private const int _maxNoOfTables = 4;

        /// <summary>
        /// TableName of the table bound to the root band. GroupColumns, RegroupGrid and PrintReport
        /// use it to find the matching DataTable by name.
        /// </summary>
        private string _parentTable = string.Empty;

        /// <summary>
        /// Header lines passed unchanged to rptReportGenerator when printing.
        /// </summary>
        private string _header1 = string.Empty;
        private string _header2 = string.Empty;

        /// <summary>
        /// Print options passed unchanged to the report constructor.
        /// </summary>
        private bool _printLicence = false;
        private bool _printDate = false;

        #endregion

        /// <summary>
        /// Item stored in each column list box. It keeps the real DataColumn name for grid lookups
        /// apart from the text the user sees and the header tooltip.
        /// </summary>
        private class ColumnItem
        {
            #region Constructors and destructor

            /// <summary>
            /// Empty item with all three strings set to "".
            /// </summary>
            public ColumnItem()
            {
                _columnName = "";
                _displayedName = "";
                _description = "";
            }

            /// <summary>
            /// Uses the displayed name as the description too, so the header tooltip repeats the
            /// caption.
            /// </summary>
            public ColumnItem(string columnName, string displayedName)
            {
                _columnName = columnName;
                _displayedName = displayedName;
                _description = displayedName;
            }

            /// <summary>
            /// Sets the column key, the caption and the tooltip separately.
            /// </summary>
            public ColumnItem(string columnName, string displayedName, string description)
            {
                _columnName = columnName;
                _displayedName = displayedName;
                _description = description;
            }

            #endregion

            #region Public properties

            public string ColumnName
            {
                get
                {
                    return _columnName;
                }
                set
                {
                    _columnName = value;
                }
            }

            public string DisplayedName
            {
                get
                {
                    return _displayedName;
                }
                set
                {
                    _displayedName = value;
                }
            }

            public string Description
            {
                get
                {
                    return _description;
                }
                set
                {
                    _description = value;
                }
            }

            #endregion

            #region Private data members

            private string _columnName = "";
            private string _displayedName = "";
            private string _description = "";

            #endregion

            #region Public overridden methods

            /// <summary>
            /// CheckedListBox shows an item through ToString, so this makes the list box show the
            /// friendly name and not the column key.
            /// </summary>
            public override string ToString()
            {
                return _displayedName;
            }

            #endregion
        }

        #region Public roperties

        /// <summary>
        /// Exposes the source data set. Only the value present when the form loads is used.
        /// </summary>
        public DataSet DataSet
        {
            get
            {
                return _dataSet;
            }
            set
            {
                _dataSet = value;
            }
        }

        /// <summary>
        /// Gets or sets the text of the form.
        /// </summary>
        public override string Text
        {
            get
            {
                return base.Text;
            }
            set
            {
                base.Text = value;
            }
        }

        #endregion

        #region Constructors and destructor

        /// <summary>
        /// Builds the form with no data. Initialize then finds _dataSet null and shows the
        /// no-data-set message.
        /// </summary>
        public frmReportGenerator() : this(null)
        {
        }

        /// <summary>
        /// Builds the form with empty report headers and with licence and date printing turned off.
        /// </summary>
        public frmReportGenerator(System.Data.DataSet dataSet) : this(dataSet, "", "", false, false)
        {
        }

        /// <summary>
        /// Localized message formats set by Translate. Initialize, FillGrid and InitializeGrid pass
        /// them to string.Format with the data set name and other values as arguments.
        /// </summary>
        private string _resNoDataSet = string.Empty;
        private string _resNoDataTables = string.Empty;
        private string _resTooManyParentTables = string.Empty;
        private string _resTooManyTables = string.Empty;
        private string _resNoParentTable = string.Empty;
        private string _resNoDataRelation = string.Empty;

        /// <summary>
        /// Full constructor. Translate must run here, before Load, because Initialize reads the
        /// _res message fields that Translate fills.
        /// </summary>
        public frmReportGenerator(System.Data.DataSet dataSet, string header1, string header2, bool printLicence, bool printDate)
        {
            InitializeComponent();
            Translate();

            // Global singleton that supplies the active computer whose ID is used for printing.
            OPUS.Global.OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();

            _dataSet = dataSet;
            _printLicence = printLicence;
            _printDate = printDate;

            _computerID = opusGlobal.ActiveComputer.ComputerID;

            // Created here so that GroupColumns and UpdateGrid never see a null list.
            _groupByColumn = new ArrayList();

            _header1 = header1;
            _header2 = header2;
        }

        #endregion

        #region Event methods

        /// <summary>
        /// All data-dependent setup waits until Load, when the controls exist and the grid can
        /// build its bands.
        /// </summary>
        private void frmReportGenerator_Load(object sender, EventArgs e)
        {
            Initialize();
        }

        #endregion

        #region Private methods

        /// <summary>
        /// Initializes the report generator.
        /// </summary>
        private void Initialize()
        {
            // Shows the wait cursor during setup. The finally block restores the previous cursor
            // even when an error is shown.
            Cursor itsCurrentCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                // Set before Clear and the fills so that ItemCheck events raised while filling the
                // list boxes do not reach the grid. The finally block clears it again.
                _updatingData = true;
                Clear();
                if (_dataSet != null)
                {
                    if (_dataSet.Tables != null && _dataSet.Tables.Count > 0)
                    {
                        // A data set with more than one parent table can't be shown as one bound
                        // hierarchy, so only zero or one parent table lets setup continue. A zero
                        // count leads to the no-parent-table message in FillGrid.
                        int numberOfParentTables = GetNumberOfParentTables();
                        if (numberOfParentTables <= 1)
                        {
                            // Order matters: the list boxes must be filled, with their Tags set,
                            // before InitializeGrid can match bands through GetTableBand, and
                            // FillGrid must bind the grid so that the bands exist.
                            FillListBoxes();
                            FillGrid();
                            InitializeGrid();
                        }
                        else
                        {
                            string message = string.Format(_resTooManyParentTables, _dataSet.DataSetName, numberOfParentTables);
                            UserMessage.ShowError(this, message);
                        }
                    }
                    else
                    {
                        string message = string.Format(_resNoDataTables, _dataSet.DataSetName);
                        UserMessage.ShowError(this, message);
                    }
                }
                else
                {
                    // The no-data-set format is used with no arguments.
                    string message = string.Format(_resNoDataSet);
                    UserMessage.ShowError(this, message);
                }
            }
            catch (Exception ex)
            {
                // Errors are traced and passed to the base form's HandleError rather than
                // rethrown, so the form stays open with whatever was filled so far.
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = itsCurrentCursor;
                _updatingData = false;
            }
        }

        /// <summary>
        /// Clears the list boxes.
        /// </summary>
        private void Clear()
        {
            // The grid is disabled until FillGrid finds rows to show.
            ClearListBoxes();
            uwgReport.Enabled = false;
        }

        /// <summary>
        /// Clears the list box.
        /// </summary>
        private void ClearListBoxes()
        {
            // Resets the table list and every table slot to an empty, hidden, disabled state, with
            // layout suspended so the controls are not redrawn one by one.
            try
            {
                this.SuspendLayout();
                clbTables.SuspendLayout();
                // Indexes 0 to 3 always map to a list box, so GetTableListBox never returns null
                // inside these loops.
                for (int tableIndex = 0; tableIndex < _maxNoOfTables; tableIndex++)
                {
                    GetTableListBox(tableIndex).SuspendLayout();
                }
                clbTables.Items.Clear();
                clbTables.Enabled = false;
                for (int tableIndex = 0; tableIndex < _maxNoOfTables; tableIndex++)
                {
                    Label tableLabel = GetTableLabel(tableIndex);
                    if (tableLabel != null)
                    {
                        tableLabel.Visible = false;
                        tableLabel.Enabled = false;
                    }

                    CheckedListBox tableListBox = GetTableListBox(tableIndex);
                    if (tableListBox != null)
                    {
                        // Drops the DataTable link, so GetTableBand finds no band for this slot
                        // until FillListBoxes sets the Tag again.
                        tableListBox.Tag = null;
                        tableListBox.Items.Clear();
                        tableListBox.Visible = false;
                        tableListBox.Enabled = false;
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                this.ResumeLayout();
                clbTables.ResumeLayout();
                for (int tableIndex = 0; tableIndex < _maxNoOfTables; tableIndex++)
                {
                    GetTableListBox(tableIndex).ResumeLayout();
                }
            }
        }

        /// <summary>
        /// Fills the list boxes.
        /// </summary>
        private void FillListBoxes()
        {
            // Saves the caller's flag value and restores it in finally, so this method can run
            // with or without an outer setup in progress.
            bool saveUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                this.SuspendLayout();
                for (int tableIndex = 0; tableIndex < _maxNoOfTables; tableIndex++)
                {
                    GetTableListBox(tableIndex).SuspendLayout();
                }
                // Slot index counting only tables that are not hidden. It keeps clbTables item i,
                // label i, list box i and, later, InitializeGrid's slot i pointing at the same
                // table.
                int i = 0;
                foreach (System.Data.DataTable dataTable in _dataSet.Tables)
                {
                    string displayedTableName = "";
                    if (dataTable.ExtendedProperties.ContainsKey("Name"))
                    {
                        // An extended property "Name" overrides TableName as the caption. It must
                        // hold a string, or the cast throws.
                        displayedTableName = (string)dataTable.ExtendedProperties["Name"];
                    }
                    else
                    {
                        displayedTableName = dataTable.TableName;
                    }

                    bool toBeChecked = false;
                    if (dataTable.ExtendedProperties.ContainsKey("Checked"))
                    {
                        // Extended properties "Checked" and "Hidden" must hold bool values when
                        // present. A missing key counts as false.
                        toBeChecked = (bool)dataTable.ExtendedProperties["Checked"];
                    }
                    else
                    {
                        toBeChecked = false;
                    }

                    bool hidden = false;
                    if (dataTable.ExtendedProperties.ContainsKey("Hidden"))
                    {
                        hidden = (bool)dataTable.ExtendedProperties["Hidden"];
                    }
                    else
                    {
                        hidden = false;
                    }

                    // Hidden tables take no slot. Their rows can still appear in the grid through
                    // relations, but the user can't pick them.
                    if (!hidden)
                    {
                        if (i < _maxNoOfTables)
                        {
                            clbTables.Items.Add(displayedTableName);
                            // Raises clbTables_ItemCheck, which enables this slot's label and list
                            // box when the table starts checked. Because _updatingData is true,
                            // the band is not touched.
                            clbTables.SetItemChecked(i, toBeChecked);

                            Label tableLabel = GetTableLabel(i);
                            if (tableLabel != null)
                            {
                                tableLabel.Text = displayedTableName + ":";
                                tableLabel.Visible = true;
                                // The parent table's caption is drawn in bold so the user can tell
                                // it apart from child tables.
                                if (dataTable == GetParentTable())
                                {
                                    tableLabel.Font = new Font(tableLabel.Font, FontStyle.Bold);
                                }
                                else
                                {
                                    tableLabel.Font = new Font(tableLabel.Font, FontStyle.Regular);
                                }
                            }

                            CheckedListBox tableListBox = GetTableListBox(i);
                            if (tableListBox != null)
                            {
                                // The Tag links the slot to its DataTable; GetTableBand reads it
                                // to find the grid band.
                                tableListBox.Tag = dataTable;
                                tableListBox.Items.Clear();

                                // Column item index counting only columns that are not hidden, so
                                // SetItemChecked(j) targets the item just added.
                                int j = 0;
                                foreach (DataColumn dataColumn in dataTable.Columns)
                                {
                                    bool hiddenColumn = false;
                                    if (dataColumn.ExtendedProperties.ContainsKey("Hidden"))
                                    {
                                        hiddenColumn = (bool)dataColumn.ExtendedProperties["Hidden"];
                                    }
                                    else
                                    {
                                        hiddenColumn = false;
                                    }

                                    bool checkedColumn = false;
                                    if (dataColumn.ExtendedProperties.ContainsKey("Checked"))
                                    {
                                        checkedColumn = (bool)dataColumn.ExtendedProperties["Checked"];
                                    }
                                    else
                                    {
                                        checkedColumn = false;
                                    }

                                    string displayedColumnName = "";
                                    if (dataColumn.ExtendedProperties.ContainsKey("Name"))
                                    {
                                        displayedColumnName = (string)dataColumn.ExtendedProperties["Name"];
                                    }
                                    else
                                    {
                                        displayedColumnName = dataColumn.ColumnName;
                                    }

                                    string description = "";
                                    if (dataColumn.ExtendedProperties.ContainsKey("Description"))
                                    {
                                        description = (string)dataColumn.ExtendedProperties["Description"];
                                    }
                                    else
                                    {
                                        description = displayedColumnName;
                                    }

                                    // Only the presence of the "AutoSize" or "AutoSort" key
                                    // matters, not its value. If several columns carry the key,
                                    // the last one read wins, across all tables and including
                                    // hidden columns.
                                    if (dataColumn.ExtendedProperties.ContainsKey("AutoSize"))
                                    {
                                        _autoSizeColumn = dataColumn.ColumnName;
                                    }

                                    if (dataColumn.ExtendedProperties.ContainsKey("AutoSort"))
                                    {
                                        _autoSortColumn = dataColumn.ColumnName;
                                    }

                                    if (!hiddenColumn)
                                    {
                                        ColumnItem columnItem = new ColumnItem(dataColumn.ColumnName, displayedColumnName, description);
                                        tableListBox.Items.Add(columnItem);
                                        // Raises clbTableN_ItemCheck, which UpdateGrid ignores
                                        // while _updatingData is true. InitializeGrid applies
                                        // these check states to the grid afterwards.
                                        tableListBox.SetItemChecked(j, checkedColumn);
                                        j++;
                                    }
                                }
                                tableListBox.Visible = true;
                            }
                            i++;
                        }
                        else
                        {
                            // A fifth visible table aborts the fill. The catch below traces and
                            // rethrows it, and Initialize then reports it through HandleError.
                            throw new Exception(string.Format("DataSet '{0}':s number of tables exceeds {1}.", _dataSet.DataSetName, _maxNoOfTables));
                        }
                    }
                    // Runs once per table, so the table list ends up enabled only when at least
                    // one visible table was added.
                    clbTables.Enabled = clbTables.Items.Count > 0;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw ex;
            }
            finally
            {
                for (int tableIndex = 0; tableIndex < _maxNoOfTables; tableIndex++)
                {
                    GetTableListBox(tableIndex).ResumeLayout();
                }
                this.ResumeLayout();
                _updatingData = saveUpdatingData;
            }
        }

        /// <summary>
        /// Fills the grid.
        /// </summary>
        private void FillGrid()
        {
            // Binds the parent table to the grid. The grid builds child bands from the data set's
            // relations, and binding also raises InitializeLayout.
            try
            {
                uwgReport.SuspendLayout();
                // Clears the old binding and selection first so that a rebind starts from a fresh
                // layout.
                uwgReport.DataSource = null;
                uwgReport.Selected.Rows.Clear();

                System.Data.DataTable parentTable = GetParentTable();
                if (parentTable != null)
                {
                    // Binds through a DataView of the parent table so that the grid follows its
                    // relations into the child tables.
                    DataView view = new DataView(parentTable);
                    uwgReport.DataSource = view;
                    _parentTable = parentTable.TableName;
                    // Enables the grid and expands every row only when the parent table has rows.
                    // With no rows the grid stays disabled from Clear.
                    uwgReport.Enabled = uwgReport.Rows.Count > 0;
                    if (uwgReport.Rows.Count > 0)
                    {
                        uwgReport.Rows.ExpandAll(true);
                    }
                    // Grouping needs the bound columns of the root band, so it runs only after
                    // DataSource is set.
                    GroupColumns();
                }
                else
                {
                    string message = string.Format(_resNoParentTable, _dataSet.DataSetName);
                    UserMessage.ShowError(this, message);
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                uwgReport.ResumeLayout();
            }
        }

        /// <summary>
        /// Groups columns.
        /// </summary>
        private void GroupColumns()
        {
            // Scans the root band's columns and groups by each one whose DataColumn has a bool
            // "GroupBy" extended property set to true.
            UltraGridBand band = uwgReport.DisplayLayout.Bands[0];
            DataColumn dataColumn = null;
            bool groupByColumn = false;
            for (int i = 0; i < uwgReport.DisplayLayout.Bands[0].Columns.Count; i++)
            {
                // Maps the grid column back to its DataColumn by key, using the parent table name
                // stored in FillGrid.
                dataColumn = _dataSet.Tables[_parentTable].Columns[uwgReport.DisplayLayout.Bands[0].Columns[i].Key];
                if (dataColumn.ExtendedProperties.ContainsKey("GroupBy"))
                {
                    groupByColumn = (bool)dataColumn.ExtendedProperties["GroupBy"];
                }
                else
                {
                    groupByColumn = false;
                }
                if (groupByColumn)
                {
                    // Adds the column as an ascending group-by column. Group rows start expanded
                    // and can't be collapsed, so every data row stays visible.
                    band.SortedColumns.Add(band.Columns[dataColumn.ColumnName], false, true);
                    band.Override.HeaderPlacement = HeaderPlacement.FixedOnTop;
                    band.Override.RowSelectors = DefaultableBoolean.False;
                    band.Override.GroupByRowInitialExpansionState = GroupByRowInitialExpansionState.Expanded;
                    band.Override.GroupByRowExpansionStyle = GroupByRowExpansionStyle.Disabled;
                    // Remembered so that UpdateGrid regroups when the user hides or shows this
                    // column later.
                    _groupByColumn.Add(dataColumn.ColumnName);
                }
            }
        }

        /// <summary>
        /// Initializes the grid.
        /// </summary>
        private void InitializeGrid()
        {
            // Applies the list box state to the grid bands and columns, then widens the autosize
            // column and marks the autosort column.
            try
            {
                uwgReport.SuspendLayout();
                int i = 0;
                // Turns off auto-fit (InitializeLayout set it to ExtendLastColumn) so that the
                // column widths summed below, and the later autosize widening, are kept as set.
                uwgReport.DisplayLayout.AutoFitStyle = AutoFitStyle.None;
                // Walks the tables with the same hidden-table rule and counter as FillListBoxes,
                // so slot i here is the same table as list box i.
                foreach (System.Data.DataTable dataTable in _dataSet.Tables)
                {
                    string displayedTableName = "";
                    if (dataTable.ExtendedProperties.ContainsKey("Name"))
                    {
                        displayedTableName = (string)dataTable.ExtendedProperties["Name"];
                    }
                    else
                    {
                        displayedTableName = dataTable.TableName;
                    }

                    bool hiddenTable = false;
                    if (dataTable.ExtendedProperties.ContainsKey("Hidden"))
                    {
                        hiddenTable = (bool)dataTable.ExtendedProperties["Hidden"];
                    }
                    else
                    {
                        hiddenTable = false;
                    }
                    
                    if (!hiddenTable)
                    {
                        if (i < _maxNoOfTables)
                        {
                            CheckedListBox tableListBox = GetTableListBox(i);
                            if (tableListBox != null)
                            {
                                UltraGridBand tableBand = GetTableBand(i);
                                if (tableBand != null)
                                {
                                    tableBand.Header.Caption = displayedTableName;
                                    tableBand.HeaderVisible = true;
                                    // The band is shown only if the table is checked in the table
                                    // list.
                                    bool hiddenBand = !clbTables.GetItemChecked(i);
                                    tableBand.Hidden = hiddenBand;
                                    // Every column is hidden first, so columns left out of the
                                    // list box (those marked Hidden) stay hidden. Only checked
                                    // list items are shown again.
                                    foreach (UltraGridColumn column in tableBand.Columns)
                                    {
                                        column.Hidden = true;
                                    }
                                    int j = 0;
                                    foreach (ColumnItem columnItem in tableListBox.Items)
                                    {
                                        bool hiddenColumn = !tableListBox.GetItemChecked(j);
                                        // Looks the column up by DataColumn name, which is the
                                        // grid column key when the grid is bound to a DataTable.
                                        UltraGridColumn column = tableBand.Columns[columnItem.ColumnName];
                                        column.Header.Caption = columnItem.DisplayedName;
                                        column.Header.ToolTipText = columnItem.Description;
                                        column.Hidden = hiddenColumn;
                                        j++;
                                        // Only visible, non-grouped columns count toward the width
                                        // used to find free space. Grouped columns are left out of
                                        // the sum.
                                        if (!column.Hidden && !column.IsGroupByColumn)
                                        {
                                            _totalColumnSize += column.Width;
                                        }
                                    }
                                }
                                else
                                {
                                    // A visible table whose band can't be found (no relation
                                    // reaches it) is reported, and the loop continues with the
                                    // next slot.
                                    string message = string.Format(_resNoDataRelation, _dataSet.DataSetName, dataTable.TableName);
                                    UserMessage.ShowError(this, message);
                                }
                            }
                            i++;
                        }
                        else
                        {
                            // The message gets the data set name, the count reached (i + 1) and
                            // the limit.
                            throw new Exception(string.Format(_resTooManyTables, _dataSet.DataSetName, i + 1, _maxNoOfTables));
                        }
                    }
                }
                SetAutoSizeColumnWidth();
                SetAutoSortColumnHeader();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw ex;
            }
            finally
            {
                uwgReport.ResumeLayout();
            }
        }

        /// <summary>
        /// Sets sort indicator on column.
        /// </summary>
        private void SetAutoSortColumnHeader()
        {
            // Does nothing when no column carried an "AutoSort" property.
            if (_autoSortColumn == null || _autoSortColumn == "")
            {
                return;
            }

            SortIndicator order = SortIndicator.Ascending;
            // The column is looked up in the root band only, so the autosort column must belong to
            // the parent table.
            uwgReport.DisplayLayout.Bands[0].Columns[_autoSortColumn].SortIndicator = order;
        }

        /// <summary>
        /// Sets width on assigned autosize column.
        /// </summary>
        private void SetAutoSizeColumnWidth()
        {
            int freeSpace = 0;

            // Does nothing when no column carried an "AutoSize" property.
            if (_autoSizeColumn == null || _autoSizeColumn == "")
            {
                return;
            }

            // Example: grid width 757 and visible columns adding up to 600 give freeSpace 157, so
            // the autosize column grows by 157 - 34 = 123 pixels. When the columns already fill
            // the grid, nothing changes.
            freeSpace = uwgReport.Width - _totalColumnSize;
            if (freeSpace > 0)
            {
                // Like autosort, the autosize column is looked up in the root band only.
                uwgReport.DisplayLayout.Bands[0].Columns[_autoSizeColumn].Width += freeSpace - 34;
            }
        }

        /// <summary>
        /// Updates the grid.
        /// </summary>
        /// <param name="tableIndex">The table index.</param>
        /// <param name="columnIndex">The index of the column.</param>
        /// <param name="itemChecked">The item checked.</param>
        private void UpdateGrid(int tableIndex, int columnIndex, bool itemChecked)
        {
            // Hides or shows one grid column after the user checks or unchecks its list item, and
            // regroups when that column is a group-by column.
            try
            {
                uwgReport.SuspendLayout();
                // Ignored while setup is running. InitializeGrid applies the initial check states
                // in one pass instead.
                if (!_updatingData)
                {
                    CheckedListBox tableListBox = GetTableListBox(tableIndex);
                    if (tableListBox != null)
                    {
                        UltraGridBand tableBand = GetTableBand(tableIndex);
                        if (tableBand != null)
                        {
                            // columnIndex is the list item index, which differs from the
                            // DataColumn index when hidden columns were skipped. The ColumnItem
                            // holds the real column key.
                            ColumnItem columnItem = (ColumnItem)tableListBox.Items[columnIndex];
                            // Uses the new state passed in, because ItemCheck is raised before the
                            // list box changes its check state.
                            tableBand.Columns[columnItem.ColumnName].Hidden = !itemChecked;
                            if (_groupByColumn.Contains(columnItem.ColumnName))
                            {
                                RegroupGrid(itemChecked, columnItem.ColumnName);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                uwgReport.ResumeLayout();
            }
        }

        /// <summary>
        /// Regroups the grid.
        /// </summary>
        /// <param name="group">The group column flag</param>
        /// <param name="name">The name of the column.</param>
        private void RegroupGrid(bool group, string name)
        {
            // Adds a group-by column back to, or removes it from, the root band's sorted columns,
            // so hiding a grouped column also ungroups it.
            UltraGridBand band = uwgReport.DisplayLayout.Bands[0];

            // The column is taken from _dataSet, so the "GroupBy" update below changes the
            // caller's data set as well.
            DataColumn dataColumn = _dataSet.Tables[_parentTable].Columns[name];
            if (group)
            {
                band.SortedColumns.Add(band.Columns[name], false, true);
            }
            else
            {
                band.SortedColumns.Remove(name);
            }
            // The property is rewritten only when it already exists. Remove comes before Add
            // because the property collection is a Hashtable, whose Add throws on a key that is
            // already present.
            if (dataColumn.ExtendedProperties.ContainsKey("GroupBy"))
            {
                dataColumn.ExtendedProperties.Remove("GroupBy");
                dataColumn.ExtendedProperties.Add("GroupBy", group);
            }
        }

        /// <summary>
        /// Gets the number of parent tables.
        /// </summary>
        /// <returns></returns>
        private int GetNumberOfParentTables()
        {
            // Counts tables that appear as the parent of a relation. A one-table data set counts
            // as one parent and skips the scan.
            int parentTables = 0;
            DataTable firstParentTable = null;
            if (_dataSet.Tables.Count != 1)
            {
                foreach (DataRelation relation in _dataSet.Relations)
                {
                    foreach (DataTable dataTable in _dataSet.Tables)
                    {
                        // A table is counted only when it differs from the last table counted.
                        // With relations A→B and A→C, A is counted once (result 1); with A→B and
                        // B→C, both A and B are counted (result 2), and Initialize refuses the
                        // data set.
                        if (dataTable.TableName == relation.ParentTable.TableName && dataTable != firstParentTable)
                        {
                            parentTables++;
                            firstParentTable = dataTable;
                        }
                    }
                }
            }
            else
            {
                // A single table is its own parent, even with no relations.
                parentTables = 1;
            }
            return parentTables;
        }

        /// <summary>
        /// Gets the parent table of the data set.
        /// </summary>
        /// <returns>The parent table.</returns>
        private System.Data.DataTable GetParentTable()
        {
            // Picks the table bound to the root band. With several tables and no relations the
            // result stays null, and FillGrid reports the no-parent-table message.
            System.Data.DataTable result = null;
            if (_dataSet.Tables.Count != 1)
            {
                foreach (DataRelation relation in _dataSet.Relations)
                {
                    foreach (DataTable dataTable in _dataSet.Tables)
                    {
                        if (dataTable.TableName == relation.ParentTable.TableName)
                        {
                            result = dataTable;
                            // The break leaves only the inner loop, so the result ends as the
                            // parent of the last relation. When there is just one parent table, as
                            // Initialize requires, every relation gives the same table.
                            break;
                        }
                    }
                }
            }
            else
            {
                result = _dataSet.Tables[0];
            }
            return result;
        }

        /// <summary>
        /// Gets the child table relation.
        /// </summary>
        /// <param name="dataTable">The data table.</param>
        /// <returns>A data relation or null if relation cannot be found</returns>
        private DataRelation GetChildTableRelation(DataTable dataTable)
        {
            // Returns the first relation in which the table is the child. The parent table has
            // none and gets null, which GetTableBand uses to tell it apart from the child tables.
            DataRelation dataRelation = null;
            foreach (DataRelation relation in _dataSet.Relations)
            {
                if (dataTable.TableName == relation.ChildTable.TableName)
                {
                    dataRelation = relation;
                    break;
                }
            }
            return dataRelation;
        }

        /// <summary>
        /// Gets the table label with the specified index.
        /// </summary>
        /// <param name="tableIndex">The index of the label.</param>
        /// <returns>A label or null if label cannot be found</returns>
        private Label GetTableLabel(int tableIndex)
        {
            // Maps slot 0 to 3 to its label. Any other index gives null, which callers check.
            Label label = null;
            switch (tableIndex)
            {
                case 0:
                    label = lblTable0;
                    break;
                case 1:
                    label = lblTable1;
                    break;
                case 2:
                    label = lblTable2;
                    break;
                case 3:
                    label = lblTable3;
                    break;
                default:
                    string.Format("There is no Table Label with index {0}.", tableIndex);
                    label = null;
                    break;
            }
            return label;
        }

        /// <summary>
        /// Gets the table list box.
        /// </summary>
        /// <param name="tableIndex">The index of the table.</param>
        /// <returns>A list box or null if list box cannot be found</returns>
        private CheckedListBox GetTableListBox(int tableIndex)
        {
            // Maps slot 0 to 3 to its column list box. Any other index gives null.
            CheckedListBox listBox = null;
            switch (tableIndex)
            {
                case 0:
                    listBox = clbTable0;
                    break;
                case 1:
                    listBox = clbTable1;
                    break;
                case 2:
                    listBox = clbTable2;
                    break;
                case 3:
                    listBox = clbTable3;
                    break;
                default:
                    string.Format("There is no Table ListBox with index {0}.", tableIndex);
                    listBox = null;
                    break;
            }
            return listBox;
        }

        /// <summary>
        /// Gets the grid band from the table index.
        /// </summary>
        /// <param name="tableIndex">The index of the table.</param>
        /// <returns>A grid band or null if band cannot be found</returns>
        private UltraGridBand GetTableBand(int tableIndex)
        {
            // Finds a slot's grid band by key. A child table's band is keyed by the name of the
            // relation that reaches it, and the root band by the table name. A null Tag (cleared
            // slot) or a key with no match returns null.
            UltraGridBand resultBand = null;

            CheckedListBox listBox = GetTableListBox(tableIndex);
            if (listBox != null)
            {
                DataTable dataTable = (DataTable)listBox.Tag;
                if (dataTable != null)
                {
                    string key = "";
                    DataRelation relation = GetChildTableRelation(dataTable);
                    if (relation != null)
                    {
                        key = relation.RelationName;
                    }
                    else
                    {
                        key = dataTable.TableName;
                    }

                    // Bands.All also covers nested child bands, so a table two relations deep is
                    // still found.
                    foreach (UltraGridBand band in uwgReport.DisplayLayout.Bands.All)
                    {
                        if (band.Key == key)
                        {
                            resultBand = band;
                            break;
                        }
                    }
                }
            }
            return resultBand;
        }

        #endregion

        #region Overridden methods

        /// <summary>
        /// Loads the localized captions and the message formats. The constructor calls it before
        /// any data is shown, so the _res fields are set before Initialize uses them.
        /// </summary>
        public override void Translate()
        {
            try
            {
                Text = OPUS.UI.General.Properties.Resources.frmReportGenerator_Text;

                // The colon is added in code so the resource strings stay free of punctuation.
                lblTables.Text = OPUS.UI.General.Properties.Resources.frmReportGenerator_lblTables_Text + ":";
                lblReport.Text = OPUS.UI.General.Properties.Resources.frmReportGenerator_lblReport_Text + ":";

                uwgReport.Text = OPUS.UI.General.Properties.Resources.frmReportGenerator_uwgReport_Text;

                cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;

                _resNoDataSet = OPUS.UI.General.Properties.Resources.frmReportGenerator_NoDataSet;
                _resNoDataTables = OPUS.UI.General.Properties.Resources.frmReportGenerator_NoDataTables;
                _resTooManyParentTables = OPUS.UI.General.Properties.Resources.frmReportGenerator_TooManyParentTables;
                _resTooManyTables = OPUS.UI.General.Properties.Resources.frmReportGenerator_TooManyTables;
                _resNoParentTable = OPUS.UI.General.Properties.Resources.frmReportGenerator_NoParentTable;
                _resNoDataRelation = OPUS.UI.General.Properties.Resources.frmReportGenerator_NoDataRelation;

                grpFormat.Text = OPUS.UI.General.Properties.Resources.frmReportGenerator_grpFormat_Text;
                optLandscape.Text = OPUS.UI.General.Properties.Resources.frmReportGenerator_optLandscape_Text;
                optPortrait.Text = OPUS.UI.General.Properties.Resources.frmReportGenerator_optPortrait_Text;
                chkAlternate.Text = OPUS.UI.General.Properties.Resources.frmReportGenerator_chkAlternate_Text;
                chkGrid.Text = OPUS.UI.General.Properties.Resources.frmReportGenerator_chkGrid_Text;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        #endregion

        #region Event methods

        private void cmdClose_Click(object sender, System.EventArgs e)
        {
            // The form reports OK no matter how the report was used, then closes.
            DialogResult = DialogResult.OK;
            Close();
        }

        private void cmdPrint_Click(object sender, EventArgs e)
        {
            try
            {
                // Prints with the computer captured in the constructor.
                PrintReport(_computerID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdExport_Click(object sender, EventArgs e)
        {
            try
            {
                // Suggests a default file name and limits the choice to .xls. The export runs only
                // when the dialog returns OK and the path is not blank.
                SaveFileDialog saveFileDialog = new SaveFileDialog();
                saveFileDialog.FileName = "List.xls";
                saveFileDialog.Filter = "Excel-files|*.xls";
                saveFileDialog.CheckPathExists = true;
                if (saveFileDialog.ShowDialog() == DialogResult.OK)
                {
                    if (saveFileDialog.FileName.Trim() != "")
                    {
                        ExportDataToExcel(saveFileDialog.FileName);
                    }
                }                
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void ExportDataToExcel(string path)
        {
            // The grid normally shows in OutlookGroupBy style. It is switched to Vertical just for
            // the export and then set back.
            ViewStyleBand viewStyle = uwgReport.DisplayLayout.ViewStyleBand;
            uwgReport.DisplayLayout.ViewStyleBand = ViewStyleBand.Vertical;
            UltraGridExcelExporter excelExporter = new UltraGridExcelExporter();
            excelExporter.Export(uwgReport, path);
            uwgReport.DisplayLayout.ViewStyleBand = viewStyle;
        }

        /// <summary>
        /// Prints the report.
        /// </summary>
        private void PrintReport(int computerID)
        {
            // Make a clone of the base data set.
            UltraGridColumn ugColumn = null;
            // Clone copies the schema and relations but no rows, so the print data set starts
            // empty and gets only the rows chosen below.
            System.Data.DataSet printDataSet = _dataSet.Clone();

            // Update criteria in clone data set depending on data in grid.
            for (int i = 0; i < uwgReport.DisplayLayout.Bands[0].Columns.Count; i++)
            {
                ugColumn = uwgReport.DisplayLayout.Bands[0].Columns[i];
                // Records each root column's current visibility, width and display order as
                // extended properties on the clone's column, so the report can lay out its columns
                // like the grid. Each key is removed first because the property collection's Add
                // throws on an existing key.
                printDataSet.Tables[_parentTable].Columns[ugColumn.Key].ExtendedProperties.Remove("Hidden");
                printDataSet.Tables[_parentTable].Columns[ugColumn.Key].ExtendedProperties.Add("Hidden", ugColumn.Hidden);
                printDataSet.Tables[_parentTable].Columns[ugColumn.Key].ExtendedProperties.Remove("Width");
                printDataSet.Tables[_parentTable].Columns[ugColumn.Key].ExtendedProperties.Add("Width", ugColumn.Width);
                printDataSet.Tables[_parentTable].Columns[ugColumn.Key].ExtendedProperties.Remove("VisiblePosition");
                printDataSet.Tables[_parentTable].Columns[ugColumn.Key].ExtendedProperties.Add("VisiblePosition", ugColumn.Header.VisiblePosition);
            }

            // Add rows to be printed to the clone data set.
            for (int i = 0; i < uwgReport.Rows.Count; i++)
            {
                // Top-level rows are either data rows, taken only when not filtered out, or
                // group-by rows, whose grouped data rows are taken from their first child band.
                if (uwgReport.Rows[i].IsDataRow)
                {
                    if (!uwgReport.Rows[i].IsFilteredOut)
                    {
                        DataRowView view = (DataRowView)uwgReport.Rows[i].ListObject;
                        // Adds a new row built from the source row's values. Only parent table
                        // rows are copied, so the clone's child tables stay empty.
                        printDataSet.Tables[_parentTable].Rows.Add(view.Row.ItemArray);
                    }
                }
                else
                {
                    for (int y = 0; y < uwgReport.Rows[i].ChildBands[0].Rows.Count; y++)
                    {
                        DataRowView view = (DataRowView)uwgReport.Rows[i].ChildBands[0].Rows[y].ListObject;
                        printDataSet.Tables[_parentTable].Rows.Add(view.Row.ItemArray);
                    }
                }
            }

            // Initialize the report.
            Reports.rptReportGenerator report = new Reports.rptReportGenerator(printDataSet, _header1, _header2, _printLicence, _printDate);
            // Page orientation, alternate row coloring and grid lines come from the Format group
            // options at the time of printing.
            report.LandscapeMode = optLandscape.Checked;
            report.AlternateColor = chkAlternate.Checked;
            report.Grid = chkGrid.Checked;
            
            // Order the print
            PrintUI.PrintReport(computerID, report, PrintType.Standard);
            printDataSet = null;
        }

        private void clbTables_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            // The index is the table slot, because clbTables items were added in slot order.
            int index = e.Index;
            CheckState currentValue = e.CurrentValue;
            bool newValue = (e.NewValue == CheckState.Checked);

            Label tableLabel = GetTableLabel(index);
            if (tableLabel != null)
            {
                // Enables the slot's label and column list only while its table is checked. This
                // also runs during setup, so the initial enabled state follows the "Checked"
                // property.
                tableLabel.Enabled = newValue;
            }

            CheckedListBox tableListBox = GetTableListBox(index);
            if (tableListBox != null)
            {
                tableListBox.Enabled = newValue;
            }

            // The band is shown or hidden only after setup. During setup InitializeGrid sets band
            // visibility from the check states itself.
            if (!_updatingData)
            {
                UltraGridBand tableBand = GetTableBand(index);
                if (tableBand != null)
                {
                    tableBand.Hidden = !newValue;
                }
            }
        }

        /// <summary>
        /// Handlers for slots 0 to 3 differ only in the slot number they pass to UpdateGrid,
        /// together with the list item index and the new check state.
        /// </summary>
        private void clbTable0_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            int index = e.Index;
            CheckState currentValue = e.CurrentValue;
            bool newValue = (e.NewValue == CheckState.Checked);
            UpdateGrid(0, index, newValue);
        }

        private void clbTable1_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            int index = e.Index;
            CheckState currentValue = e.CurrentValue;
            bool newValue = (e.NewValue == CheckState.Checked);
            UpdateGrid(1, index, newValue);
        }

        private void clbTable2_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            int index = e.Index;
            CheckState currentValue = e.CurrentValue;
            bool newValue = (e.NewValue == CheckState.Checked);
            UpdateGrid(2, index, newValue);
        }

        private void clbTable3_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            int index = e.Index;
            CheckState currentValue = e.CurrentValue;
            bool newValue = (e.NewValue == CheckState.Checked);
            UpdateGrid(3, index, newValue);
        }

        #endregion

        /// <summary>
        /// Raised when the grid is bound. It makes the grid read-only with whole-row selection and
        /// allows free row and column sizing. MultiBand view lets child bands show under their
        /// parent rows. The ExtendLastColumn auto-fit set here is replaced by None in
        /// InitializeGrid.
        /// </summary>
        private void uwgReport_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            try
            {
                e.Layout.AutoFitStyle = AutoFitStyle.ExtendLastColumn;
                e.Layout.Override.AllowUpdate = DefaultableBoolean.False;
                e.Layout.Override.CellClickAction = CellClickAction.RowSelect;
                e.Layout.Override.RowSizing = RowSizing.AutoFree;
                e.Layout.Override.AllowColSizing = AllowColSizing.Free;
                e.Layout.MaxRowScrollRegions = 1;
                e.Layout.ViewStyle = ViewStyle.MultiBand;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }
    }
}
