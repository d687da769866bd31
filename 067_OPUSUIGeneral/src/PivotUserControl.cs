/*
 * Shows report data in a DevExpress pivot grid and keeps the report's settings in one DataRow,
 * _pivotReportDataRow, which the public properties read and write and which Save, SaveAs and
 * Delete hand to subscribers. One constructor builds a new, unsaved report from a source
 * definition and caller arguments. The other opens a stored report and restores its saved layout.
 * Both fetch rows through the global main web service, mask rows flagged for address protection,
 * bind the table, apply the source's column-mapping XML, then translate captions and apply
 * permissions. Afterwards, UpdateDataFilter and the refresh button re-query while keeping the
 * layout, SaveLayout serializes the layout into ReportContent before saving, and unbound
 * calculated fields are kept in step with matching edit and remove menu items. Printing and Excel
 * export add the active filters as header text, and finishing a print writes an audit record.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using DevExpress.XtraPivotGrid;
using DevExpress.Utils;
using DevExpress.XtraPivotGrid.Customization;
using OPUS.General;
using System.Xml.Linq;
using System.Linq;
using OPUS.BusinessLogic.Helpers;
using DevExpress.Data;
using DevExpress.Data.PivotGrid;
using DevExpress.XtraPivotGrid.Localization;
using DevExpress.XtraPrinting;
using OPUS.UI.General.Properties;
using DevExpress.XtraPrintingLinks;
using OPUS.Global;

namespace OPUS.UI.General
{
    /// <summary>
    /// A user control holding the pivot grid, a left panel that hosts the grid's customization
    /// form, and buttons for save, delete, print, export, refresh and field editing.
    /// </summary>
    public class PivotUserControl : UserControl
    {
        #region Delegates

        /// <summary>
        /// The save, save-as, delete and data-source delegates all receive PivotGridSaveEventArgs
        /// wrapped around the report row; only the export delegate takes plain EventArgs.
        /// </summary>
        public delegate void PivotDataSourceChangeEventHandler(object sender, OPUS.General.PivotGridSaveEventArgs e);
        public delegate void PivotDeleteEventHandler(object sender, OPUS.General.PivotGridSaveEventArgs e);
        public delegate void PivotExportEventHandler(object sender, EventArgs e);
        public delegate void PivotSaveAsEventHandler(object sender, OPUS.General.PivotGridSaveEventArgs e);
        public delegate void PivotSaveEventHandler(object sender, OPUS.General.PivotGridSaveEventArgs e);

        #endregion

        #region Events

        /// <summary>
        /// Save and SaveAs are raised only after SaveLayout has written the current grid layout
        /// into ReportContent, so subscribers receive a row that already holds the layout to
        /// persist.
        /// </summary>
        public event PivotSaveEventHandler Save;
        public event PivotSaveEventHandler SaveAs;
        /// <summary>
        /// Raised by the delete button with the report row as it is, without saving the layout
        /// first.
        /// </summary>
        public event PivotDeleteEventHandler Delete;
        public event PivotDeleteEventHandler DataSourceChangeRequest;
        /// <summary>
        /// Raised by the export button with the button's own sender and args; the file itself is
        /// written by ExportFileToExcel when a caller invokes it.
        /// </summary>
        public event PivotExportEventHandler ExportToExcel;

        #endregion

        #region Internal variables

        /// <summary>
        /// Row of the report table holding name, owner IDs, dates, flags, ParameterXML and the
        /// serialized layout in ReportContent; every public property below reads or writes a column
        /// of it, so it must be assigned before any property is used.
        /// </summary>
        private DataRow _pivotReportDataRow;
        /// <summary>
        /// Row of the report-source table; CommandTSQL, DataSourceName and ColumnMappingXML are
        /// read from it whenever data is fetched again or column settings are reapplied.
        /// </summary>
        private DataRow _pivotReportTypeDataRow;
        /// <summary>
        /// Computed once in SetPermissions; it gates the buttons, the grid's customization options
        /// and CheckPermission.
        /// </summary>
        private bool _hasFullControl;

        private System.ComponentModel.IContainer components;
        private DevExpress.XtraPivotGrid.PivotGridControl pivotGridControl1;
        private OpusButton btnSave;
        private OpusButton btnDelete;
        private System.Windows.Forms.ContextMenuStrip contextSaveMenu;
        private System.Windows.Forms.ToolStripMenuItem menuItemSave;
        private System.Windows.Forms.ToolStripMenuItem menuItemSaveAs;
        private OpusPanel panelCustomization;
        private System.Windows.Forms.ImageList imageList1;
        private OpusButton btnExpressionEditor;
        private OpusButton btnPrint;
        private System.Windows.Forms.ContextMenuStrip contextMenuEditFields;
        private System.Windows.Forms.ToolStripMenuItem menuItemAddField;
        private System.Windows.Forms.ToolStripMenuItem menuItemEditField;
        private System.Windows.Forms.ToolStripMenuItem menuItemRemoveField;
        /// <summary>
        /// Created by the designer with Entity NotDefined; SetPermissions asks it whether the
        /// global permission set grants full control over pivot reports.
        /// </summary>
        private PermissionProvider permissionProvider;
        private OpusButton btnExportToExcel;
        private OpusButton btnRefreshDataSource;

        #endregion
    
        #region Public Properties
        public Guid PIVOTGridReportGUID
        {
            // Direct cast, so a DBNull value throws InvalidCastException; the new-report
            // constructor stores Guid.Empty here until the report is saved elsewhere.
            get { return (Guid)_pivotReportDataRow["PIVOTGridReportGUID"]; }
            set { _pivotReportDataRow["PIVOTGridReportGUID"] = value; }
        }
        public string ReportName
        {
            get { return Functions.NotDBNullString(_pivotReportDataRow["ReportName"]); }
            set { _pivotReportDataRow["ReportName"] = value; }
        }
        public DateTime CreationDate
        {
            get 
            {
                // A DBNull date reads as DateTime.MinValue, so callers get a plain value without
                // checking for DBNull themselves.
                if(_pivotReportDataRow["CreationDate"]==DBNull.Value)
                {
                    return DateTime.MinValue;
                }
                else 
                {
                    return (DateTime)_pivotReportDataRow["CreationDate"];
                }
            }
            set { _pivotReportDataRow["CreationDate"] = value; }
        }
        public DateTime ModifiedDate
        {
            get 
            {
                // Same DBNull rule as CreationDate: DateTime.MinValue stands for no stored value.
                if (_pivotReportDataRow["ModifiedDate"] == DBNull.Value)
                {
                    return DateTime.MinValue;
                }
                else 
                {
                    return (DateTime)_pivotReportDataRow["ModifiedDate"];
                }
            }
            set { _pivotReportDataRow["ModifiedDate"] = value; }
        }
        public int User_ID
        {
            get { return Functions.NotDBNullInt(_pivotReportDataRow["User_ID"]); }
            set { _pivotReportDataRow["User_ID"] = value; }
        }
        public int Business_ID
        {
            get { return Functions.NotDBNullInt(_pivotReportDataRow["Business_ID"]); }
            set { _pivotReportDataRow["Business_ID"] = value; }
        }
        public int Employee_ID
        {
            get { return Functions.NotDBNullInt(_pivotReportDataRow["Employee_ID"]); }
            set { _pivotReportDataRow["Employee_ID"] = value; }
        }
        public Guid PivotGridReportSource_GUID
        {
            // Direct cast like PIVOTGridReportGUID; both constructors fill this column before it
            // can be read.
            get { return (Guid)_pivotReportDataRow["PivotGridReportSource_GUID"]; }
            set { _pivotReportDataRow["PivotGridReportSource_GUID"] = value; }
        }
        public bool SystemReport
        {
            get { return Functions.NotDBNullBool(_pivotReportDataRow["SystemReport"]); }
            set { _pivotReportDataRow["SystemReport"] = value; }
        }
        public bool Locked
        {
            get { return Functions.NotDBNullBool(_pivotReportDataRow["Locked"]); }
            set { _pivotReportDataRow["Locked"] = value; }
        }
        public object ReportContent
        {
            // Holds either the layout text written by SaveLayout or DBNull; RestoreLayout treats
            // DBNull or text shorter than two characters as no layout.
            get { return _pivotReportDataRow["ReportContent"]; }
            set { _pivotReportDataRow["ReportContent"] = value; }
        }
        public string XMLParams
        {
            get 
            {
                // Returns an empty string for DBNull; RefreshPivotDataSource treats blank text as
                // no parameters.
                if( _pivotReportDataRow["ParameterXML"]!=DBNull.Value)
                {
                    return _pivotReportDataRow["ParameterXML"].ToString();
                }
                return string.Empty;
            }
            set { _pivotReportDataRow["ParameterXML"] = value; }
        }
        /// <summary>
        /// Initialized when the instance is created; the stored-report constructor assigns the same
        /// instance again.
        /// </summary>
        private OpusGlobal _opusGlobal = OpusGlobal.Instance();
        #endregion

        /// <summary>
        /// Builds a new report: for the TSQLQuery source type it fetches rows with or without XML
        /// parameters, creates a detached report row from the arguments, and binds the data with
        /// all fields hidden.
        /// </summary>
        public PivotUserControl(
            int businessID,
            int employee_ID,
            int userID,
            string reportName,
            DateTime creationDate,
            OPUS.Main.PivotReportParameterType parameterType,
            string dataSourceName,
            OPUS.Main.PivotDataSourceType sourceType,
            Guid pivotGridReportSource_GUID,
            bool systemReport,
            bool locked,
            string tSQL,
            XDocument xParams
            )
        {
            InitializeComponent();

            // Guid.Empty as the report GUID asks only for the source definition; the result must
            // contain the PivotGridReportSource and PIVOTGridReport tables used below.
            DataSet dsPivotReport =
                _opusGlobal.MainWebService.GetPivotReportByGUID(Guid.Empty, pivotGridReportSource_GUID);

            DataSet ds = null;
            XDocument xmlDoc = null;

            #region Data Source Type: TSQL Query

            // For any other source type nothing is fetched or bound and the report row stays null;
            // only translation and permissions are applied.
            if (sourceType == OPUS.Main.PivotDataSourceType.TSQLQuery)
            {
                switch (parameterType)
                {
                    //Without params
                    case OPUS.Main.PivotReportParameterType.NoParams:
                        ds = GetPivotReportData(tSQL, dataSourceName);
                        break;
                    //With GENERAL params
                    case OPUS.Main.PivotReportParameterType.InParams:
                        ds = GetPivotReportDataGeneral(tSQL, dataSourceName, xParams);
                        break;
                }

                // The source table must contain at least one row, otherwise Rows[0] throws.
                _pivotReportTypeDataRow = dsPivotReport.Tables["PivotGridReportSource"].Rows[0];

                // NewRow gives a detached row with the table's schema; it is not added to the
                // table, so subscribers later receive a row whose RowState is Detached.
                _pivotReportDataRow = dsPivotReport.Tables["PIVOTGridReport"].NewRow();
                _pivotReportDataRow["PIVOTGridReportGUID"] = Guid.Empty;
                _pivotReportDataRow["User_ID"] = userID;
                _pivotReportDataRow["Business_ID"] = businessID;
                _pivotReportDataRow["Employee_ID"] = employee_ID;
                _pivotReportDataRow["ReportName"] = reportName;
                // Creation and modification times are both stamped with the current local time
                // when the report is built.
                _pivotReportDataRow["CreationDate"] = DateTime.Now;
                _pivotReportDataRow["ModifiedDate"] = DateTime.Now;
                _pivotReportDataRow["SystemReport"] = systemReport;
                _pivotReportDataRow["PivotGridReportSource_GUID"] = pivotGridReportSource_GUID;
                _pivotReportDataRow["Locked"] = locked;
                // When xParams is null, ParameterXML is left at whatever the new row holds.
                if (xParams != null)
                {
                    _pivotReportDataRow["ParameterXML"] = xParams.ToString();
                }

                // Installs the grid localizer before the data source is bound, so the grid's first
                // rendering uses it.
                this.ForceTriggerOfGetLocalizedString();

                // The table is looked up here by dataSourceName, whereas the stored-report
                // constructor binds Tables[0].
                pivotGridControl1.DataSource = ds.Tables[dataSourceName];
                // Creates one pivot field for each column of the bound table.
                pivotGridControl1.RetrieveFields();
                //Hide columns until ColumnMapping is fetched
                this.SetFieldsVisibility();
                // The mapping only sets data types, captions, tooltips and widths; visibility is
                // untouched, so a new report opens with an empty grid and the user drags fields in
                // from the customization list.
                if (_pivotReportTypeDataRow["ColumnMappingXML"] != DBNull.Value)
                {
                    xmlDoc = XDocument.Parse(_pivotReportTypeDataRow["ColumnMappingXML"].ToString());
                    this.SetColumnParams(xmlDoc);
                }
                // Opening the customization form raises ShowingCustomizationForm, which docks the
                // form inside panelCustomization; Populate then refills its lists from the current
                // fields.
                pivotGridControl1.FieldsCustomization();
                pivotGridControl1.CustomizationForm.Populate();
            }
            #endregion
            // Runs for every source type; SetPermissions subscribes to the customization form's
            // list, which FieldsCustomization has created on the TSQLQuery path.
            this.Translate();
            this.SetPermissions();
        }

        /// <summary>
        /// Replaces the active pivot-grid localizer with a new GridLocalizer and requests a fixed
        /// set of string IDs from it, discarding the results; both constructors call it before
        /// binding data.
        /// </summary>
        private void ForceTriggerOfGetLocalizedString()
        {
            PivotGridLocalizer.Active = new GridLocalizer();
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)19);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)4);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)6);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)7);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)5);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)21);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)3);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)1);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)2);
            PivotGridLocalizer.Active.GetLocalizedString(0);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)27);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)22);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)23);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)57);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)62);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)65);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)66);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)67);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)68);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)69);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)64);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)67);
            PivotGridLocalizer.Active.GetLocalizedString((PivotGridStringId)74);
        }

        #region Events

        /// <summary>
        /// Selecting an entry in the customization list only shows the no-permission warning when
        /// full control is missing; the selection itself is not undone.
        /// </summary>
        void ActiveListBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            CheckPermission();
        }

        #endregion

        #region Create New Report

        /// <summary>
        /// Checks and sets permissions
        /// </summary>
        private void SetPermissions()
        {
            // A single check against the global permission set decides full control for the whole
            // control; it is not evaluated again later.
            _hasFullControl = permissionProvider.HasAccess(
                _opusGlobal.Permission, OPUS.Main.Entity.PivotGridReport, OPUS.Main.Permission.FullControl);

            // The expression-editor, save and delete buttons all get the same flag on Enabled,
            // Locked and HasAccess; print, export and refresh stay available to every user.
            btnExpressionEditor.Enabled = _hasFullControl;
            btnExpressionEditor.Locked = _hasFullControl;
            btnExpressionEditor.HasAccess = _hasFullControl;

            btnSave.Enabled = _hasFullControl;
            btnSave.Locked = _hasFullControl;
            btnSave.HasAccess = _hasFullControl;

            btnDelete.Enabled = _hasFullControl;
            btnDelete.Locked = _hasFullControl;
            btnDelete.HasAccess = _hasFullControl;

            // Without full control the user cannot drag, edit, expand, filter, prefilter or sort
            // the grid's fields.
            this.pivotGridControl1.OptionsCustomization.AllowDrag = _hasFullControl;
            this.pivotGridControl1.OptionsCustomization.AllowEdit = _hasFullControl;
            this.pivotGridControl1.OptionsCustomization.AllowExpand = _hasFullControl; ;
            this.pivotGridControl1.OptionsCustomization.AllowFilter = _hasFullControl;
            this.pivotGridControl1.OptionsCustomization.AllowPrefilter = _hasFullControl;
            this.pivotGridControl1.OptionsCustomization.AllowSort = _hasFullControl;
            this.pivotGridControl1.OptionsCustomization.AllowSortBySummary = _hasFullControl;

            // Requires the customization form to exist; it is created by the FieldsCustomization
            // call that precedes SetPermissions in the constructors.
            this.pivotGridControl1.CustomizationForm.ActiveListBox.SelectedIndexChanged += new EventHandler(ActiveListBox_SelectedIndexChanged);
        }
        #endregion
      
        #region Create From Existing Report

        /// <summary>
        /// Opens a stored report: both rows come from the fetched data set, the stored ParameterXML
        /// is parsed and passed to the query, then the saved layout is restored, or fields are
        /// generated from the columns when no layout can be restored.
        /// </summary>
        public PivotUserControl(Guid pivotGridReportGUID, Guid pivotGridReportSource_GUID)
        {
            _opusGlobal = OpusGlobal.Instance();

            InitializeComponent();
            ToolStripMenuItem editfield = null;
            ToolStripMenuItem removefield = null;

            DataSet dsPivotReport =
                _opusGlobal.MainWebService.GetPivotReportByGUID(pivotGridReportGUID, pivotGridReportSource_GUID);

            DataSet ds = null;

            // Both tables must contain at least one row; Rows[0] throws otherwise.
            DataRow drPivotReportSource = dsPivotReport.Tables["PivotGridReportSource"].Rows[0];
            // DataTableCollection name lookup ignores case when exactly one table matches, so this
            // finds the same table that the other constructor calls PIVOTGridReport.
            DataRow drPivotReport = dsPivotReport.Tables["PivotGridReport"].Rows[0];

            XDocument xParams = null;
            XDocument xmlDoc = null;
            // The source type is stored as a short and compared with the enum value cast to short.
            Int16 sourceType = Functions.NotDBNullShort(drPivotReportSource["DataSourceType"]);
            OPUS.Main.PivotReportParameterType parameterType =
                (OPUS.Main.PivotReportParameterType)Functions.NotDBNullShort(drPivotReportSource["ParameterType"]);

            _pivotReportDataRow = drPivotReport;
            _pivotReportTypeDataRow = drPivotReportSource;

            // DBNull and empty text both leave xParams null; only non-empty text is parsed, and
            // malformed XML throws out of the constructor.
            if (drPivotReport["ParameterXML"] != DBNull.Value)
            {
                if (drPivotReport["ParameterXML"].ToString() != string.Empty)
                {
                    xParams = XDocument.Parse(drPivotReport["ParameterXML"].ToString());
                }
            }
            if (sourceType == (short)OPUS.Main.PivotDataSourceType.TSQLQuery)
            {
                switch (parameterType)
                {
                    case(OPUS.Main.PivotReportParameterType.NoParams):
                        ds = GetPivotReportData(
                            drPivotReportSource["CommandTSQL"].ToString(), 
                            drPivotReportSource["DataSourceName"].ToString());
                        break;
                    case(OPUS.Main.PivotReportParameterType.InParams):
                        ds = GetPivotReportDataGeneral(
                            drPivotReportSource["CommandTSQL"].ToString(),
                            drPivotReportSource["DataSourceName"].ToString(),
                            xParams);
                        break;
                }
            }
            // The localizer must be in place before the grid is bound and laid out.
            this.ForceTriggerOfGetLocalizedString();

            pivotGridControl1.DataSource = ds.Tables[0];
            
            // RestoreLayout returns false for missing, too-short or unreadable content; only then
            // are fields regenerated from the columns, so a stored layout keeps its own field set,
            // including unbound fields.
            if (!this.RestoreLayout())
            {
                pivotGridControl1.RetrieveFields();
            }

            // Column mapping runs after the layout is restored, so mapped captions, tooltips,
            // widths and formats override the restored values for the fields it names.
            if (drPivotReportSource["ColumnMappingXML"] != DBNull.Value)
            {
                xmlDoc = XDocument.Parse(drPivotReportSource["ColumnMappingXML"].ToString());
                this.SetColumnParams(xmlDoc);
            }

            // Opening the customization form before the unbound-field scan docks it into the left
            // panel and makes it available to SetPermissions.
            pivotGridControl1.FieldsCustomization();
            
            //Unbound fields get bespoke handling
            for (int i = 0; i < pivotGridControl1.Fields.Count;i++ )
            {
                if (pivotGridControl1.Fields[i].UnboundFieldName != "")
                {
                    editfield = new ToolStripMenuItem();
                    removefield = new ToolStripMenuItem();

                    editfield.Text = pivotGridControl1.Fields[i].FieldName;
                    removefield.Text = pivotGridControl1.Fields[i].FieldName;

                    removefield.Click += new EventHandler(menuItemRemoveField_Click);
                    editfield.Click += new EventHandler(menuItemEditField_Click);

                    menuItemEditField.DropDownItems.Add(editfield);
                    menuItemRemoveField.DropDownItems.Add(removefield);
                }
            }
            this.Translate();
            this.SetPermissions();
        }

        #endregion

        #region Set ColumnMapping

        /// <summary>
        /// Expects a root PivotGridColumnParam element whose children each describe one column: a
        /// DataField attribute naming the grid field plus optional DataType, CaptionName,
        /// HeaderToolTip, ValueToolTip and Width elements. Missing parts become empty strings and
        /// are skipped, so a column entry changes only what it specifies.
        /// </summary>
        private void SetColumnParams(XDocument xParams)
        {
            // A document without a PivotGridColumnParam root makes Element return null and throws
            // a NullReferenceException.
            List<XElement> lParamList = xParams.Element(XName.Get("PivotGridColumnParam")).Elements().ToList();

            string datafield;
            string tooltip;
            string tooltipGroup;
            string caption;

            string datatype = "";

            int width = 0;

            foreach (XElement nextParam in lParamList)
            {
                datafield = nextParam.Attribute("DataField") != null
                                ? nextParam.Attribute("DataField").Value.ToString()
                                : "";
                datatype = nextParam.Element("DataType")!=null
                    ? nextParam.Element("DataType").Value.ToString()
                    : "";
                caption = nextParam.Element("CaptionName")!=null
                              ? nextParam.Element("CaptionName").Value.ToString()
                              : "";
                tooltipGroup = nextParam.Element("HeaderToolTip")!=null
                                   ? nextParam.Element("HeaderToolTip").Value.ToString()
                                   : "";
                tooltip = nextParam.Element("ValueToolTip")!=null
                              ? nextParam.Element("ValueToolTip").Value.ToString()
                              : "";
                if (nextParam.Element("Width") != null)
                {
                    // TryParse writes 0 when the text is not a number, so Width "abc" yields 0,
                    // which the width > 0 check below ignores.
                    int.TryParse(nextParam.Element("Width").Value.ToString(), out width);
                }

                // Entries whose DataField matches no field in the grid are skipped entirely.
                if (pivotGridControl1.Fields[datafield] != null)
                {
                    // The data type text chooses the number or date format through EditBoundField.
                    if (datatype.Length > 0)
                    {
                        EditBoundField(pivotGridControl1.Fields[datafield], datatype);
                    }

                    if (caption.Length > 0)
                    {
                        pivotGridControl1.Fields[datafield].Caption = caption;
                    }

                    if (tooltip.Length > 0)
                    {
                        // ValueToolTip feeds the tooltip shown on field values, and HeaderToolTip
                        // feeds the one shown on the field header.
                        pivotGridControl1.Fields[datafield].ToolTips.ValueText = tooltip;
                    }
                    if (tooltipGroup.Length > 0)
                    {
                        pivotGridControl1.Fields[datafield].ToolTips.HeaderText = tooltipGroup;
                    }
                    if (width > 0)
                    {
                        pivotGridControl1.Fields[datafield].Width = width;
                    }
                }
            }
        }

        #endregion

        #region RefreshPivotDataSource

        /// <summary>
        /// Updates dataSource based on user-selected parameters
        /// </summary>
        private void RefreshPivotDataSource()
        {
            // Guards calls made before the grid has been created.
            if (pivotGridControl1 == null)
            {
                return;
            }

            XDocument xDoc=null;
            // Parameters come from the report row, so a refresh repeats the query with the
            // ParameterXML most recently stored by a constructor or UpdateDataFilter.
            string stringDataSourceFilters = this.XMLParams;
            OPUS.Main.PivotReportParameterType parameterType = OPUS.Main.PivotReportParameterType.NoParams;
            if (stringDataSourceFilters.Trim() != "")
            {
                xDoc = XDocument.Parse(stringDataSourceFilters);
                // The parameter type is the integer ParamType attribute of the PivotGridParam
                // root, cast to the enum member with that number; a missing root or attribute
                // throws NullReferenceException and non-numeric text throws FormatException.
                parameterType = (OPUS.Main.PivotReportParameterType)int.Parse(xDoc.Element("PivotGridParam").Attribute("ParamType").Value.ToString());
            }
            switch (parameterType)
            {
                case OPUS.Main.PivotReportParameterType.NoParams:
                    // The no-parameter path re-queries and binds the new table directly, without
                    // saving or restoring the layout.
                    DataSet dsPivotSQL = GetPivotReportData(
                        _pivotReportTypeDataRow["CommandTSQL"].ToString(), _pivotReportTypeDataRow["DataSourceName"].ToString());

                    AddAddressProtection(dsPivotSQL);

                    pivotGridControl1.DataSource = dsPivotSQL.Tables[0];
                    break;
                // The parameter path goes through UpdateDataFilter, which keeps the layout and
                // writes the parameters back to the row.
                case OPUS.Main.PivotReportParameterType.InParams:
                    UpdateDataFilter(parameterType, xDoc);
                    break;
            }
        }
        #endregion
       
        #region DB-Methods

        /// <summary>
        /// Runs the source query through the web service, then masks protected rows using the
        /// person and contact columns; the first table of the result is the one masked.
        /// </summary>
        private DataSet GetPivotReportData(string commandTSQL, string dataSourceName)
        {
            DataSet ds = _opusGlobal.MainWebService.GetPivotReportData(commandTSQL, dataSourceName);

            AddAddressProtection(ds);

            return ds;
        }

        /// <summary>
        /// Runs the source query with XML parameters through the web service, then masks protected
        /// rows using the patient columns.
        /// </summary>
        private DataSet GetPivotReportDataGeneral(string commandTSQL, string dataSourceName, XDocument xmlParams)
        {
            DataSet ds = _opusGlobal.MainWebService.GetPivotReportData(commandTSQL, dataSourceName, xmlParams);

            AddAddressProtectionGeneral(ds);

            return ds;
        }
        #endregion

        #region AddAddressProtection

        /// <summary>
        /// For each row of the first table whose AddressProtection value counts as protected, puts
        /// the protection text in LastName and blanks names, personal numbers, address and contact
        /// columns; the table must contain every column named here, since the DataRow indexer
        /// throws ArgumentException for an unknown column.
        /// </summary>
        private void AddAddressProtection(DataSet dsReportData)
        {
            foreach (DataRow data in dsReportData.Tables[0].Rows)
            {
                if (AddressProtection.HasAddressProtection(OpusConvertDBNull.NullToByte(data["AddressProtection"])))
                {
                    data["LastName"] = AddressProtection.GetAddressProtectionText();
                    data["FirstName"] = "";
                    data["PersonalNo"] = "";
                    data["DisplayedPersonalNo"] = "";
                    // new DateTime() is DateTime.MinValue, which replaces the birth date of a
                    // protected row.
                    data["BirthDate"] = new DateTime();

                    data["Address1"] = "";
                    data["Address2"] = "";
                    data["City"] = "";
                    data["PostalCode"] = "";
                    data["MunicipalityCode"] = "";

                    data["Home"] = "";
                    data["Work"] = "";
                    data["Mobile"] = "";
                    data["Fax"] = "";
                    data["Email"] = "";
                }
            }
        }

        /// <summary>
        /// Masking for parameterized queries, whose result set is expected to have PatientFullName,
        /// PatientCity and PatientPostalCode instead of the person columns.
        /// </summary>
        private void AddAddressProtectionGeneral(DataSet dsReportData)
        {
            foreach (DataRow data in dsReportData.Tables[0].Rows)
            {
                if (AddressProtection.HasAddressProtection(OpusConvertDBNull.NullToByte(data["AddressProtection"])))
                {
                    data["PatientFullName"] = AddressProtection.GetAddressProtectionText();
                    data["PatientCity"] = "";
                    data["PatientPostalCode"] = "";
                }
            }
        }
        #endregion

        #region EditBoundField

        /// <summary>
        /// Compares the type text case-insensitively: "currency" gives numeric cells with "c",
        /// "date" gives field values in short-date "d" form, "datetime" gives "g" (short date and
        /// time), and any other text only makes the cell format numeric without a format string.
        /// </summary>
        private void EditBoundField(PivotGridField pf, string formatString)
        {            
            switch (formatString.ToLower())
            {
                //Sets the formatting of a PivotGridfield
                case "currency":
                    {
                        // CellFormat applies to summary cells in the data area, ValueFormat to the
                        // field's values shown as row or column headers.
                        pf.CellFormat.FormatType = FormatType.Numeric;
                        pf.CellFormat.FormatString = "c";
                        break;
                    }
                case "date":
                    {
                        pf.ValueFormat.FormatType = FormatType.DateTime;
                        pf.ValueFormat.FormatString = "d";
                        break;
                    }
                case "datetime":
                    {
                        pf.ValueFormat.FormatType = FormatType.DateTime;
                        pf.ValueFormat.FormatString = "g";
                        break;
                    }
                default:
                    {
                        pf.CellFormat.FormatType = FormatType.Numeric;
                        break;
                    }
            }
        }
        #endregion

        #region UpdateField

        // 032's frmPivotReport, after its date parameters changed: the data read again with them (UpdateDataFilter), then
        // the grid's rows and its column fields laid out again for the new data.
        public void UpdateFilterDate(OPUS.Main.PivotReportParameterType parameterType, XDocument xParams)
        {
            UpdateDataFilter(parameterType, xParams);
        }

        /// <summary>
        /// Recomputes the pivot from the current data source without changing the fields.
        /// </summary>
        public void ChangeDataRowCount()
        {
            pivotGridControl1.RefreshData();
        }

        /// <summary>
        /// Reopens the customization form only; neither data nor fields are changed.
        /// </summary>
        public void ChangeColumnFieldCount()
        {
            pivotGridControl1.FieldsCustomization();
        }

        /// <summary>
        /// Re-queries for the given parameter type and rebinds while keeping the user's layout,
        /// then stores the parameters in the report row and reapplies the column mapping.
        /// </summary>
        public void UpdateDataFilter(OPUS.Main.PivotReportParameterType parameterType, XDocument xParams)
        {
            DataSet ds = null;

            switch (parameterType)
            {
                case OPUS.Main.PivotReportParameterType.NoParams:
                    // The no-parameter query reads CommandTSQL and DataSourceName from the report
                    // row, unlike the parameter path, which reads them from the source row.
                    ds = this.GetPivotReportData(_pivotReportDataRow["CommandTSQL"].ToString(), _pivotReportDataRow["DataSourceName"].ToString());
                    break;
                case OPUS.Main.PivotReportParameterType.InParams:
                    ds = this.GetPivotReportDataGeneral(
                        _pivotReportTypeDataRow["CommandTSQL"].ToString(), 
                        _pivotReportTypeDataRow["DataSourceName"].ToString(),
                        xParams);
                    break;
            }

            // The layout is captured before the new table is bound, so it reflects the arrangement
            // shown for the old data; this also overwrites ReportContent in the row before any
            // explicit Save.
            SaveLayout();
            pivotGridControl1.DataSource = ds.Tables[0];

            // If the captured layout cannot be applied to the new table, fields are regenerated
            // from its columns instead.
            if (!RestoreLayout())
            {
                pivotGridControl1.RetrieveFields();
            }

            pivotGridControl1.FieldsCustomization();
            
            // Stores the parameters that were used, so the next refresh or save uses them as well.
            _pivotReportDataRow["ParameterXML"] = xParams.ToString();

            // The column mapping is applied again because a restored layout or regenerated fields
            // replace the captions, tooltips and formats it had set.
            if (_pivotReportTypeDataRow["ColumnMappingXML"] != DBNull.Value)
            {
                XDocument xmlDoc = XDocument.Parse(_pivotReportTypeDataRow["ColumnMappingXML"].ToString());
                this.SetColumnParams(xmlDoc);
                pivotGridControl1.FieldsCustomization();
            }
        }

        #endregion

        #region Events

        private void PivotUserControl_Load(object sender, EventArgs e)
        {
            // PivotGridLocalizer.Active is static, so this replaces the localizer for every pivot
            // grid in the process, not only this control.
            PivotGridLocalizer.Active = new GridLocalizer();
        }

        /// <summary>
        /// Hides every field; the new-report constructor calls it right after RetrieveFields so no
        /// column appears in the grid until the user places it.
        /// </summary>
        private void SetFieldsVisibility()
        {
            for (int i = 0; i < pivotGridControl1.Fields.Count; i++)
            {
                pivotGridControl1.Fields[i].Visible = false;
            }
        }

        /// <summary>
        /// Rebuilds the grid layout from the text in ReportContent and returns true, or returns
        /// false when there is no usable text or restoring throws; callers then fall back to
        /// RetrieveFields.
        /// </summary>
        private bool RestoreLayout()
        {
            try
            {
                // Text shorter than two characters counts as no layout, matching SaveLayout, which
                // stores DBNull for such text.
                if (_pivotReportDataRow["ReportContent"] == DBNull.Value || _pivotReportDataRow["ReportContent"].ToString().Length < 2)
                {
                    return false;
                }

                string sString = "";
                // The string length is only the initial capacity; the stream grows as the writer
                // needs.
                MemoryStream mstream = new MemoryStream(_pivotReportDataRow["ReportContent"].ToString().Length);
                // StreamWriter without an encoding writes UTF-8, and AutoFlush pushes each Write
                // into the stream right away, so no explicit Flush is needed before reading.
                StreamWriter writer = new StreamWriter(mstream);
                mstream.Position = 0;
                writer.AutoFlush = true;

                sString = _pivotReportDataRow["ReportContent"].ToString();

                writer.Write(sString);
                // Rewinds after writing; otherwise the grid would read from the end of the stream
                // and find nothing.
                mstream.Position = 0;

                // FullLayout restores every saved layout option, including fields, areas, filters
                // and sort order.
                pivotGridControl1.RestoreLayoutFromStream(mstream, OptionsLayoutBase.FullLayout);

                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Serializes the current grid layout to text and stores it in ReportContent; an empty or
        /// one-character result, or any exception, stores DBNull instead.
        /// </summary>
        private void SaveLayout()
        {
            try
            {
                MemoryStream mstream = new MemoryStream();
                pivotGridControl1.SaveLayoutToStream(mstream);
                StreamReader sr = new StreamReader(mstream);
                // The stream is left at its end after the save, so it is rewound before ReadToEnd;
                // setting Position here is safe because the reader has not read anything yet.
                mstream.Position = 0;
                string sString = sr.ReadToEnd();

                if (sString.Length > 1)
                {
                    _pivotReportDataRow["ReportContent"] = sString;
                }
                else
                {
                    _pivotReportDataRow["ReportContent"] = DBNull.Value;
                }
            }
            catch (Exception)
            {
                _pivotReportDataRow["ReportContent"] = DBNull.Value;
            }
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            // Opens the Save / Save As menu at an offset of (2, 3) from the button's top-left
            // corner rather than saving directly.
            var pt = new Point { X = 2, Y = 3 };

            contextSaveMenu.Show(btnSave, pt);
        }
     
        private void btnExpressionEditor_Click(object sender, EventArgs e)
        {
            // Opens the Add / Edit / Remove field menu at the same small offset from the button.
            var pt = new Point { X = 2, Y = 3 };

            contextMenuEditFields.Show(btnExpressionEditor, pt);
        }

        private void saveMenuItem_Click(object sender, EventArgs e)
        {
            // Without subscribers nothing happens, not even the layout capture; the sender passed
            // on is the menu item, not this control.
            if (Save != null)
            {
                SaveLayout();
                Save(menuItemSave,new OPUS.General.PivotGridSaveEventArgs(this._pivotReportDataRow));
            }
        }

        private void menuItemSaveAs_Click(object sender, EventArgs e)
        {
            // Same sequence as Save: the layout is written to the row first so the subscriber can
            // store the current arrangement under a new report.
            if (SaveAs != null)
            {
                SaveLayout();
                SaveAs(menuItemSaveAs,new OPUS.General.PivotGridSaveEventArgs(_pivotReportDataRow));
            }
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            if (Delete != null)
            {
                Delete(btnDelete,new OPUS.General.PivotGridSaveEventArgs(_pivotReportDataRow));
            }
        }

        /// <summary>
        /// Runs whenever the grid opens its customization form; instead of a floating window, the
        /// form becomes a child of the left panel.
        /// </summary>
        private void pivotGridControl1_ShowingCustomizationForm(object sender, CustomizationFormShowingEventArgs e)
        {
            //Place customization form in a custom panel
            //Set the Dock Property to Fill
            e.ParentControl = panelCustomization;
            e.CustomizationForm.Dock = DockStyle.Fill;
        }

        private void CustomizationForm_Click(object sender, EventArgs e)
        {
            CheckPermission();
        }

        private void CustomizationForm_DragDrop(object sender, DragEventArgs e)
        {
            CheckPermission();
        }

        /// <summary>
        /// Double-clicking a cell opens a modal window listing the underlying records that make up
        /// that cell, from CreateDrillDownDataSource; any error is shown as a warning.
        /// </summary>
        private void pivotGridControl1_CellDoubleClick(object sender, PivotCellEventArgs e)
        {
            try
            {
                //Onclick display a custom dataspecification
                Form dataSpecification = new Form();
                dataSpecification.Text = Resources.PivotUserControl_DataSpecificationForm_Text;
                dataSpecification.StartPosition = FormStartPosition.CenterParent;
                dataSpecification.MinimizeBox = false;
                dataSpecification.MaximizeBox = false;
                dataSpecification.ShowIcon = false;

                DataGridView dataGrid = new DataGridView();
                dataGrid.RowHeadersVisible = false;
                dataGrid.Parent = dataSpecification;
                dataGrid.Dock = DockStyle.Fill;
                dataGrid.DataSource = e.CreateDrillDownDataSource();

                // Bounds are assigned before ShowDialog, which applies the window's start position
                // when it opens.
                dataSpecification.Bounds = new Rectangle(100, 100, 700, 400);
                dataSpecification.ShowDialog();
                // A form shown with ShowDialog is not disposed when it closes, so it is disposed
                // here explicitly.
                dataSpecification.Dispose();
            }
            catch(Exception ex)
            {
                UserMessage.ShowWarning(ex.Message);
            }
        }

        /// <summary>
        /// Returns whether the user has full control and shows a warning when not; it blocks
        /// nothing by itself, and callers decide what to do with the result.
        /// </summary>
        private bool CheckPermission()
        {
            if (!_hasFullControl)
            {
                UserMessage.ShowWarning("You do not have permission to perform this operation.");
                return false;
            }
            else
            {
                return true;
            }
        }
        #endregion

        #region Calculation of fields

        /// <summary>
        /// Collects the new column's settings from a modal dialog through ref parameters; on OK it
        /// creates a data-area field, opens the DevExpress expression editor for its formula,
        /// refreshes, and adds matching edit and remove menu items.
        /// </summary>
        private void AddUnboundField()
        {
            //Col name
            string colName = "";
            string formatString = "";
            // Defaults handed to the dialog; after OK each ref value holds what the user chose.
            UnboundColumnType unboundType=UnboundColumnType.String;
            bool showSummaryTypeName = false;
            bool showTotal = false;
            bool showCustomTotals = false;
            bool showGrandTotal = false;
            PivotSummaryDisplayType showSummaryAs=PivotSummaryDisplayType.Default;

            frmNewPivotGridColumn editForm = new frmNewPivotGridColumn();
            PivotGridField unboundField=null;

            if (editForm.ShowDialog(ref colName, 
                ref formatString, 
                ref unboundType,
                ref showSummaryTypeName,
                ref showTotal,
                ref showCustomTotals,
                ref showGrandTotal,
                ref showSummaryAs) == DialogResult.OK)
            {
                // The constructor sets FieldName to colName, which is the name the Fields indexer
                // uses a few lines below.
                unboundField = new PivotGridField(colName, PivotArea.DataArea);
                unboundField.CellFormat.FormatType = FormatType.Custom;
                unboundField.CellFormat.FormatString = formatString;
                unboundField.ValueFormat.FormatString = formatString;
                unboundField.UnboundType = unboundType;
                unboundField.ValueFormat.FormatType = FormatType.Custom;
                unboundField.Options.AllowRunTimeSummaryChange = true;
                unboundField.Options.ShowSummaryTypeName = showSummaryTypeName;
                unboundField.Options.ShowTotals = showTotal;
                unboundField.Options.ShowCustomTotals = showCustomTotals;
                unboundField.Options.ShowGrandTotal = showGrandTotal;
                unboundField.Options.ShowUnboundExpressionMenu = true;
                unboundField.SummaryDisplayType = showSummaryAs;
                // The "unbound_" prefix links the field to its menu items: the click handlers
                // rebuild the same key as "unbound_" plus the item's Text and look the field up
                // with it.
                unboundField.Name = "unbound_" + colName;
                unboundField.UnboundFieldName = "unbound_" + colName;

                pivotGridControl1.Fields.Add(unboundField);

                // Fields[colName] finds a field by FieldName; if an earlier field already uses
                // that name, the first match gets the editor.
                pivotGridControl1.ShowUnboundExpressionEditor(pivotGridControl1.Fields[colName]);

                pivotGridControl1.RefreshData();


                ToolStripMenuItem editfield = new ToolStripMenuItem();
                ToolStripMenuItem removefield = new ToolStripMenuItem();

                editfield.Text = colName;
                // Both items carry the field's Name so RemoveToolStripItem, which searches by item
                // Name, can find and remove them later.
                editfield.Name=unboundField.Name;

                removefield.Text = colName;
                removefield.Name = unboundField.Name;

                removefield.Click += new EventHandler(menuItemRemoveField_Click);
                editfield.Click += new EventHandler(menuItemEditField_Click);

                menuItemEditField.DropDownItems.Add(editfield);
                menuItemRemoveField.DropDownItems.Add(removefield);
            }
        }

        /// <summary>
        /// Prefills the dialog with the field's current options and applies the returned values on
        /// OK; unboundType starts as Object rather than the field's current type, so the dialog's
        /// returned value replaces UnboundType.
        /// </summary>
        private void EditUnboundField(ref PivotGridField field)
        {
            string colName = field.FieldName;
            bool showSummaryTypeName=field.Options.ShowSummaryTypeName;
            bool showTotal=field.Options.ShowTotals;
            bool showCustomTotals=field.Options.ShowCustomTotals;
            bool showGrandTotal=field.Options.ShowGrandTotal;
            string formatString = field.CellFormat.FormatString;
            UnboundColumnType unboundType=UnboundColumnType.Object;
            PivotSummaryDisplayType showSummaryAs = field.SummaryDisplayType;

            
            frmNewPivotGridColumn editForm = new frmNewPivotGridColumn(colName,
                                                                       formatString,
                                                                       showSummaryTypeName,
                                                                       showTotal,
                                                                       showCustomTotals,
                                                                       showGrandTotal,
                                                                       showSummaryAs);

            if (editForm.ShowDialog(ref colName, 
                ref formatString, 
                ref unboundType,
                ref showSummaryTypeName,
                ref showTotal,
                ref showCustomTotals,
                ref showGrandTotal,
                ref showSummaryAs) == DialogResult.OK)
            {
                field.CellFormat.FormatType = FormatType.Custom;
                field.CellFormat.FormatString = formatString;
                field.ValueFormat.FormatString = formatString;
                field.UnboundType = unboundType;
                field.ValueFormat.FormatType = FormatType.Custom;
                field.Options.ShowSummaryTypeName = showSummaryTypeName;
                field.Options.ShowTotals = showTotal;
                field.Options.ShowCustomTotals = showCustomTotals;
                field.Options.ShowGrandTotal = showGrandTotal;
                field.SummaryDisplayType = showSummaryAs;

                // Only fields with an unbound name get the expression editor; a bound data field
                // opened from a header double-click only has its formatting and totals changed.
                if (field.UnboundFieldName != "")
                {
                    this.pivotGridControl1.ShowUnboundExpressionEditor(pivotGridControl1.Fields[colName]);
                }

                pivotGridControl1.RefreshData();
            }
        }
        #endregion

        #region Print
         
        /// <summary>
        /// Builds a print preview from a PrintableComponentLink over the grid, with a marginal
        /// header drawn by link_CreateMarginalHeaderArea; it first checks that the printing library
        /// can be loaded.
        /// </summary>
        private void btnPrint_Click(object sender, EventArgs e)
        {
            if (!pivotGridControl1.IsPrintingAvailable)
            {
                UserMessage.ShowError(
                    "The 'DevExpress.XtraPrinting.v7.2.dll' is not found");
                return;
            }

            // Create a link that will print a control.
            PrintingSystem ps = new PrintingSystem();

            PrintableComponentLink link = new PrintableComponentLink(ps);
            link.Margins.Top = 157; //ca 3 rows of column values
            link.Margins.Right = 50;
            // The header handler is attached only while CreateDocument builds the pages and is
            // detached right after, so later builds do not draw the header twice.
            link.CreateMarginalHeaderArea += new CreateAreaEventHandler(link_CreateMarginalHeaderArea);

            link.Component = this.pivotGridControl1;

            link.CreateDocument();

            link.CreateMarginalHeaderArea -= new CreateAreaEventHandler(link_CreateMarginalHeaderArea);

            // Hides one command of the preview window by its numeric command ID.
            ps.SetCommandVisibility((PrintingSystemCommand)57, DevExpress.XtraPrinting.CommandVisibility.None);

            ps.PreviewFormEx.ShowIcon = true;
            ps.PreviewFormEx.Text = "Utskrift och export";
            
            // EndPrint is hooked only for as long as the modal preview is open, so printing from
            // this preview is what triggers the audit record in ps_EndPrint.
            ps.EndPrint+=new EventHandler(ps_EndPrint);

            link.ShowPreviewDialog();

            ps.EndPrint -= new EventHandler(ps_EndPrint);
        }

        /// <summary>
        /// Draws three header areas above the grid: FilterDateParameters at the top, the prefilter
        /// criteria at y 20 and the field filter values at y 60, which the 157-unit top margin
        /// makes room for.
        /// </summary>
        private void link_CreateMarginalHeaderArea(object sender, CreateAreaEventArgs e)
        {
            string valueString = "Prefilter: " + GetPreFilterString();

            string paramString = "Filter params: " + GetFilterParametersAndValues();

            //Decide font, size and color
            System.Drawing.Font brickFont = new System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif,10);
            e.Graph.Font = brickFont;
            e.Graph.BackColor = Color.Transparent;

            // Zero width with AutoWidth lets the page-info brick size itself to its text, one font
            // height tall.
            RectangleF rBounds = new RectangleF(0, 0, 0, brickFont.Height);

            PageInfoBrick info = e.Graph.DrawPageInfo(PageInfo.None, FilterDateParameters, Color.Black, rBounds, BorderSide.None);
            info.Alignment = BrickAlignment.Near; //Align
            info.AutoWidth = true;

            SizeF tb = new SizeF();

            //Force line 2 to newline if to long
            if (valueString.Length > 100)
            {
                // Length above 100 ensures start index 101 lies within the string. The newline
                // goes right before the first space at or after index 101, so a 150-character line
                // whose next space is at 104 breaks there; if there is no space, the line stays
                // unbroken.
                int position = valueString.IndexOf(" ", 101);
                if (position > -1)
                {
                    valueString = valueString.Insert(position, Environment.NewLine);
                }
            }
            // The text is measured after the line breaks are inserted, so the bounds grow to fit
            // every line.
            tb = e.Graph.MeasureString(valueString);
            rBounds = new RectangleF(new Point(0, 20), tb);
            e.Graph.DrawString(valueString, Color.Black, rBounds, BorderSide.None);

            //Force line 3 and 4 to newline if to long
            if (paramString.Length > 100)
            {
                // This line breaks at exactly 100 characters, even in the middle of a word.
                paramString = paramString.Insert(100, Environment.NewLine);
            }
            if (paramString.Length > 200)
            {
                // The length is checked after the first insert, so with a two-character Windows
                // newline a 199-character string becomes 201 and also breaks at 200, which is
                // original character 198.
                paramString = paramString.Insert(200, Environment.NewLine);
            }
            
            tb = e.Graph.MeasureString(paramString);
            rBounds = new RectangleF(new Point(0, 60), tb);

            e.Graph.DrawString(paramString, Color.Black, rBounds, BorderSide.None);
        }

        private string GetPreFilterString()
        {
            //Construct string from prefilter
            return pivotGridControl1.Prefilter.CriteriaString;
        }

        /// <summary>
        /// Builds "FieldName = v1, v2, " for every visible field from its included filter values;
        /// values whose text is empty leave a null slot that string.Join prints as empty, so {"A",
        /// "", "B"} gives "F = A, , B, ", and the text always ends in ", " when at least one field
        /// is visible.
        /// </summary>
        private string GetFilterParametersAndValues()
        {
            //Construct string from headerfilter
            string paramString = "";

            foreach (PivotGridField field in pivotGridControl1.Fields)
            {
                if (field.Visible)
                {
                    object[] valuesSelected = field.FilterValues.ValuesIncluded;

                    string[] printValuesSelected = new string[valuesSelected.Length];

                    for (int i = 0; i < valuesSelected.Length; i++)
                    {
                        if (valuesSelected[i].ToString() != "")
                        {
                            printValuesSelected[i] = valuesSelected[i].ToString();
                        }
                    }

                    paramString +=
                        field.FieldName + " = " + string.Join(", ", printValuesSelected) + ", ";
                }
            }

            return paramString;
        }

        /// <summary>
        /// Combines date parameters, prefilter and field filters separated by single spaces; the
        /// Excel export writes this into its header cell.
        /// </summary>
        public string GetAllFilterParameters()
        {
            return this.FilterDateParameters + " " + GetPreFilterString() + " " + GetFilterParametersAndValues();
        }
        #endregion

        #region Events

        /// <summary>
        /// Writes an information-level audit entry tied to the active employee, business and
        /// customer; all three must be set on the global instance, because their ActorID values are
        /// read.
        /// </summary>
        private void ps_EndPrint(object sender, EventArgs e)
        {
            this._opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs
                                                      (_opusGlobal.ActiveEmployee.ActorID,
                                                       _opusGlobal.ActiveBusiness.ActorID,
                                                       _opusGlobal.ActiveCustomer.ActorID,
                                                       OPUS.Main.AuditTable.NotDefined,
                                                       0,
                                                       0,
                                                       OPUS.Main.AuditType.PatientAudit,
                                                       OPUS.Main.AuditEvent.PivotReportPrint,
                                                       OPUS.Main.AuditSeverity.Information,
                                                       string.Format("Print Pivot Report {0}", this.ReportName),
                                                       false));
		}

        private void menuItemAddField_Click(object sender, EventArgs e)
        {
            // Any error while adding a field, including from the expression editor, is shown as a
            // warning instead of propagating into the menu.
            try
            {
                this.AddUnboundField();
            }
            catch(Exception ex)
            {
                UserMessage.ShowWarning(ex.Message);
            }
        }

        private void menuItemEditField_Click(object sender, EventArgs e)
        {
        try
            {
                // The exact type check accepts only ToolStripMenuItem itself, not subclasses; the
                // item's Text is the column name without the prefix.
                if (sender.GetType() == typeof(ToolStripMenuItem))
                {
                    ToolStripMenuItem menuItem = sender as ToolStripMenuItem;

                    string key = "unbound_" + menuItem.Text;

                    PivotGridField field = pivotGridControl1.Fields.FieldByName(key);

                    if (field != null)
                    {
                        this.EditUnboundField(ref field);
                    }
                    else
                    {
                        // When no field matches, the menu entry is stale and is passed to
                        // RemoveToolStripItem for removal.
                        this.RemoveToolStripItem(menuItem.Text);
                    }
                }
            }
            catch (Exception ex)
            {
                UserMessage.ShowWarning(ex.Message);
            }
        }

        private void menuItemRemoveField_Click(object sender, EventArgs e)
        {
        try
            {
                if (sender.GetType() == typeof(ToolStripMenuItem))
                {
                    ToolStripMenuItem menuItem = sender as ToolStripMenuItem;

                    string key = "unbound_" + menuItem.Text;

                    PivotGridField field = pivotGridControl1.Fields.FieldByName(key);

                    if (field != null)
                    {
                        // Nothing is removed unless the user confirms the question, which includes
                        // the field's FieldName.
                        if (UserMessage.ShowQuestion(
                            String.Format(Resources.PivotUserControl_RemoveFieldQuestion,
                                          field.FieldName))== DialogResult.Yes)
                        {
                            // The menu items are removed by the prefixed key before the field
                            // leaves the grid, so both menus stop offering it.
                            this.RemoveToolStripItem(key);

                            this.pivotGridControl1.Fields.Remove(field);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                UserMessage.ShowWarning(ex.Message);
            }
        }

        /// <summary>
        /// Removes a toolstripmenuitem form edit and remove context menu
        /// </summary>
        /// <param name="key">The menuitem-key</param>
        private void RemoveToolStripItem(string key)
        {
            try
            {
                ToolStripItem[] items = menuItemEditField.DropDownItems.Find(key, false);

                ToolStripItem[] items2 = menuItemRemoveField.DropDownItems.Find(key, false);

                if (items != null && items.Length != 0)
                {
                    // The click handler is detached before the item is removed, so the control
                    // holds no handler on an item it no longer shows.
                    items[0].Click -= new EventHandler(menuItemEditField_Click);
                    menuItemEditField.DropDownItems.Remove(items[0]);

                }
                if (items2 != null && items2.Length != 0)
                {
                    items2[0].Click -= new EventHandler(menuItemRemoveField_Click);
                    menuItemRemoveField.DropDownItems.Remove(items2[0]);
                }
            }
            catch (Exception)
            {
            }
        }

        private void pivotGridControl1_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            try
            {
                // Retrieve information on the control's elements
                // positioned at the mouse pointer's current position. 
                PivotGridHitInfo hitInfo = pivotGridControl1.CalcHitInfo(e.Location);

                PivotGridField field = null;

                // Only a double-click on a header of a field in the data area opens the edit
                // dialog, for bound and unbound data fields alike; other areas and empty space are
                // ignored.
                if (hitInfo.HitTest == PivotGridHitTest.HeadersArea &&
                    hitInfo.HeaderField!=null &&
                    hitInfo.HeaderField.Area == PivotArea.DataArea)
                {
                    field = this.pivotGridControl1.Fields[hitInfo.HeadersAreaInfo.Field.FieldName];
                    this.EditUnboundField(ref field);
                }
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }

        /// <summary>
        /// Translates the form labels
        /// </summary>
        private void Translate()
        {
            // A new ToolTip is created on each call, with half-second initial and reshow delays.
            ToolTip tt = new ToolTip {InitialDelay = 500, ReshowDelay = 500};
            tt.SetToolTip(btnDelete, Resources.PivotUserControl_btnDelete_Tooltip);
            tt.SetToolTip(btnSave, Resources.PivotUserControl_btnSave_Tooltip);
            tt.SetToolTip(btnExpressionEditor, Resources.PivotUserControl_btnExpressionEditor_Tooltip);
            tt.SetToolTip(btnPrint, Resources.PivotUserControl_btnPrint_Tooltip);
            tt.SetToolTip(btnExportToExcel, Resources.PivotUserControl_btnExportToExcel_Tooltip);
            tt.SetToolTip(btnRefreshDataSource, Resources.PivotUserControl_btnRefresh_Tooltip);

            // Menu captions come from the resource file and replace the English designer defaults.
            menuItemSave.Text = Resources.PivotUserControl_menuitem_Save;
            menuItemSaveAs.Text = Resources.PivotUserControl_menuitem_SaveAs;
            menuItemAddField.Text = Resources.PivotUserControl_menuItemAddField;
            menuItemEditField.Text = Resources.PivotUserControl_menuItemEditField;
            menuItemRemoveField.Text = Resources.PivotUserControl_menuItemRemoveField;
        }

        #endregion

        #region Public Properties

        /// <summary>
        /// SetPermissions reads this provider only during construction, so a provider assigned
        /// later does not change permissions that are already applied.
        /// </summary>
        public PermissionProvider PermissionProvider
        {
            get { return permissionProvider; }
            set { permissionProvider = value; }
        }

        /// <summary>
        /// Gets and sets the date intervall parameter.
        /// </summary>
        public string FilterDateParameters { get; set; }
        #endregion

        #region Export to excel

        /// <summary>
        /// Temporarily hides column, data and filter headers and adds a column-area field,
        /// f_ExportHeader, at index 0 with no totals, whose value cell CustomExportFieldValue fills
        /// with the filter summary. The finally block removes that field and restores the saved
        /// options whether export succeeds or fails; it returns true on success and false after
        /// showing the error.
        /// </summary>
        public bool ExportFileToExcel(string path)
        {
            this.pivotGridControl1.BeginUpdate();

            // The original option values are saved so the finally block can put them back after
            // the export.
            DefaultBoolean oldPrintColumnHeaders = this.pivotGridControl1.OptionsPrint.PrintColumnHeaders;
            DefaultBoolean oldPrintDataHeaders = this.pivotGridControl1.OptionsPrint.PrintDataHeaders;
            DefaultBoolean oldPrintFilterHeaders = this.pivotGridControl1.OptionsPrint.PrintFilterHeaders;
            bool oldShowGrandTotalsForSingleValues = this.pivotGridControl1.OptionsView.ShowGrandTotalsForSingleValues;

            this.pivotGridControl1.OptionsPrint.PrintColumnHeaders = DefaultBoolean.False;
            this.pivotGridControl1.OptionsPrint.PrintDataHeaders = DefaultBoolean.False;
            this.pivotGridControl1.OptionsPrint.PrintFilterHeaders = DefaultBoolean.False;

            //Insert the export header field
            PivotGridField pf = this.pivotGridControl1.Fields.Add();
            pf.Caption = "Export";
            pf.Name = "f_ExportHeader";
            pf.Area = PivotArea.ColumnArea;
            pf.Visible = true;
            pf.AreaIndex = 0;
            pf.TotalsVisibility = PivotTotalsVisibility.None;

            // Suppresses grand totals for single values during export so the helper field does not
            // produce an extra totals column.
            this.pivotGridControl1.OptionsView.ShowGrandTotalsForSingleValues = false;

            // Begin and EndUpdate bracket the changes so the grid rebuilds once, before the export
            // reads it.
            this.pivotGridControl1.EndUpdate();

            try
            {
                XlsxExportOptions xlsExportOptions =
                    new XlsxExportOptions(TextExportMode.Value,
                    true, false);

                // The sheet is named after the report.
                xlsExportOptions.SheetName = ReportName;

                this.pivotGridControl1.ExportToXlsx(path, xlsExportOptions);

                return true;
            }
            catch(Exception ex)
            {
                UserMessage.ShowError(ex.Message);
                return false;
            }
            finally
            {
                //Remove the export header field
                this.pivotGridControl1.Fields.Remove(pf);

                this.pivotGridControl1.OptionsPrint.PrintColumnHeaders = oldPrintColumnHeaders;
                this.pivotGridControl1.OptionsPrint.PrintDataHeaders = oldPrintDataHeaders;
                this.pivotGridControl1.OptionsPrint.PrintFilterHeaders = oldPrintFilterHeaders;
                this.pivotGridControl1.OptionsView.ShowGrandTotalsForSingleValues = oldShowGrandTotalsForSingleValues;
            }
        }

        private void btnExportToExcel_Click(object sender, EventArgs e)
        {
            //Code to export to Excel is controlled in UC
            if (ExportToExcel != null)
            {
                ExportToExcel(sender, e);
            }
        }

        #region Filter fixes (?)

        /// <summary>
        /// Replaces the value cell of the export header field with the full filter text, so the
        /// exported sheet begins with the date parameters, prefilter and field filters; every other
        /// cell is exported unchanged.
        /// </summary>
        private void pivotGridControl1_CustomExportFieldValue(object sender, CustomExportFieldValueEventArgs e)
        {
            TextBrick brick = e.Brick as TextBrick;

            if (e.Brick == null)
            {
                return;
            }

            if (e.Field != null && e.Field.Name == "f_ExportHeader" && e.ValueType == PivotGridValueType.Value)
            {
                brick.Text = this.GetAllFilterParameters();
            }
        }
        #endregion

        #endregion

        private void btnRefreshDataSource_Click(object sender, EventArgs e)
        {
            try
            {
                // The refresh runs the query again, so the user must confirm first; any answer
                // other than Yes cancels it.
                if (UserMessage.ShowWarningQuestion(Resources.PivotUserControl_SelectDataWarningQuestion)
                    != DialogResult.Yes)
                {
                    return;
                }
                // The wait cursor is reset both after a successful refresh and in the catch block,
                // so an error does not leave it showing.
                Cursor = Cursors.WaitCursor;
                this.RefreshPivotDataSource();
                Cursor = Cursors.Default;
            }
            catch(Exception ex)
            {
                Cursor = Cursors.Default;
                UserMessage.ShowError(ex.Message);
            }
        }

        #region Component Designer generated code

        protected override void Dispose(bool disposing)
        {
            // Disposes designer components such as the context menus and the image list together
            // with the control.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer-built layout: the grid fills the right side, the customization panel the left,
        /// and the buttons sit along the bottom. The grid's customization-form, cell and mouse
        /// double-click and export-value events are wired here; Edit field and Remove field get no
        /// Click handlers of their own, because their per-field sub-items receive handlers at
        /// runtime.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PivotUserControl));
            this.pivotGridControl1 = new DevExpress.XtraPivotGrid.PivotGridControl();
            this.contextSaveMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.menuItemSave = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemSaveAs = new System.Windows.Forms.ToolStripMenuItem();
            this.panelCustomization = new OpusPanel();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.btnExpressionEditor = new OpusButton();
            this.btnSave = new OpusButton();
            this.btnDelete = new OpusButton();
            this.btnPrint = new OpusButton();
            this.contextMenuEditFields = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.menuItemAddField = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemEditField = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemRemoveField = new System.Windows.Forms.ToolStripMenuItem();
            this.permissionProvider = new PermissionProvider();
            this.btnExportToExcel = new OpusButton();
            this.btnRefreshDataSource = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.pivotGridControl1)).BeginInit();
            this.contextSaveMenu.SuspendLayout();
            this.contextMenuEditFields.SuspendLayout();
            this.SuspendLayout();
            // 
            // pivotGridControl1
            // 
            this.pivotGridControl1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.pivotGridControl1.Cursor = System.Windows.Forms.Cursors.Default;
            this.pivotGridControl1.Location = new System.Drawing.Point(256, 1);
            this.pivotGridControl1.LookAndFeel.SkinName = "Blue";
            this.pivotGridControl1.LookAndFeel.UseDefaultLookAndFeel = false;
            this.pivotGridControl1.Name = "pivotGridControl1";
            this.pivotGridControl1.OptionsCustomization.CustomizationFormStyle = DevExpress.XtraPivotGrid.Customization.CustomizationFormStyle.Excel2007;
            this.pivotGridControl1.Size = new System.Drawing.Size(769, 588);
            this.pivotGridControl1.TabIndex = 0;
            this.pivotGridControl1.ShowingCustomizationForm += new DevExpress.XtraPivotGrid.CustomizationFormShowingEventHandler(this.pivotGridControl1_ShowingCustomizationForm);
            this.pivotGridControl1.CellDoubleClick += new DevExpress.XtraPivotGrid.PivotCellEventHandler(this.pivotGridControl1_CellDoubleClick);
            this.pivotGridControl1.CustomExportFieldValue += new System.EventHandler<DevExpress.XtraPivotGrid.CustomExportFieldValueEventArgs>(this.pivotGridControl1_CustomExportFieldValue);
            this.pivotGridControl1.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.pivotGridControl1_MouseDoubleClick);
            // 
            // contextSaveMenu
            // 
            this.contextSaveMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuItemSave,
            this.menuItemSaveAs});
            this.contextSaveMenu.Name = "contextSaveMenu";
            this.contextSaveMenu.Size = new System.Drawing.Size(124, 48);
            // 
            // menuItemSave
            // 
            this.menuItemSave.Name = "menuItemSave";
            this.menuItemSave.Size = new System.Drawing.Size(123, 22);
            this.menuItemSave.Text = "Save";
            this.menuItemSave.Click += new System.EventHandler(this.saveMenuItem_Click);
            // 
            // menuItemSaveAs
            // 
            this.menuItemSaveAs.Name = "menuItemSaveAs";
            this.menuItemSaveAs.Size = new System.Drawing.Size(123, 22);
            this.menuItemSaveAs.Text = "Save As...";
            this.menuItemSaveAs.Click += new System.EventHandler(this.menuItemSaveAs_Click);
            // 
            // panelCustomization
            // 
            this.panelCustomization.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.panelCustomization.Location = new System.Drawing.Point(4, 1);
            this.panelCustomization.Name = "panelCustomization";
            this.panelCustomization.Size = new System.Drawing.Size(249, 588);
            this.panelCustomization.TabIndex = 3;
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "PivotGridIcon");
            // 
            // btnExpressionEditor
            // 
            this.btnExpressionEditor.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.btnExpressionEditor.DockingControl = null;
            this.btnExpressionEditor.Image = ((System.Drawing.Image)(resources.GetObject("btnExpressionEditor.Image")));
            this.btnExpressionEditor.Location = new System.Drawing.Point(256, 594);
            this.btnExpressionEditor.Name = "btnExpressionEditor";
            this.btnExpressionEditor.Size = new System.Drawing.Size(37, 37);
            this.btnExpressionEditor.TabIndex = 2;
            this.btnExpressionEditor.UseVisualStyleBackColor = true;
            this.btnExpressionEditor.Click += new System.EventHandler(this.btnExpressionEditor_Click);
            // 
            // btnSave
            // 
            this.btnSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSave.ContextMenuStrip = this.contextSaveMenu;
            this.btnSave.DockingControl = null;
            this.btnSave.Image = ((System.Drawing.Image)(resources.GetObject("btnSave.Image")));
            this.btnSave.Location = new System.Drawing.Point(985, 594);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(37, 37);
            this.btnSave.TabIndex = 1;
            this.btnSave.UseVisualStyleBackColor = true;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnDelete
            // 
            this.btnDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnDelete.DockingControl = null;
            this.btnDelete.Image = global::OPUS.UI.General.Properties.Resources.Delete;
            this.btnDelete.Location = new System.Drawing.Point(944, 594);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(37, 37);
            this.btnDelete.TabIndex = 2;
            this.btnDelete.UseVisualStyleBackColor = true;
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // btnPrint
            // 
            this.btnPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnPrint.DockingControl = null;
            this.btnPrint.Image = global::OPUS.UI.General.Properties.Resources.Print;
            this.btnPrint.Location = new System.Drawing.Point(901, 594);
            this.btnPrint.Name = "btnPrint";
            this.btnPrint.Size = new System.Drawing.Size(37, 37);
            this.btnPrint.TabIndex = 2;
            this.btnPrint.UseVisualStyleBackColor = true;
            this.btnPrint.Click += new System.EventHandler(this.btnPrint_Click);
            // 
            // contextMenuEditFields
            // 
            this.contextMenuEditFields.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuItemAddField,
            this.menuItemEditField,
            this.menuItemRemoveField});
            this.contextMenuEditFields.Name = "contextMenuEditFields";
            this.contextMenuEditFields.Size = new System.Drawing.Size(144, 70);
            // 
            // menuItemAddField
            // 
            this.menuItemAddField.Name = "menuItemAddField";
            this.menuItemAddField.Size = new System.Drawing.Size(143, 22);
            this.menuItemAddField.Text = "Add field";
            this.menuItemAddField.Click += new System.EventHandler(this.menuItemAddField_Click);
            // 
            // menuItemEditField
            // 
            this.menuItemEditField.Name = "menuItemEditField";
            this.menuItemEditField.Size = new System.Drawing.Size(143, 22);
            this.menuItemEditField.Text = "Edit field";
            // 
            // menuItemRemoveField
            // 
            this.menuItemRemoveField.Name = "menuItemRemoveField";
            this.menuItemRemoveField.Size = new System.Drawing.Size(143, 22);
            this.menuItemRemoveField.Text = "Remove field";
            // 
            // permissionProvider
            // 
            this.permissionProvider.Entity = OPUS.Main.Entity.NotDefined;
            // 
            // btnExportToExcel
            // 
            this.btnExportToExcel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnExportToExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExportToExcel.DockingControl = null;
            this.btnExportToExcel.Image = ((System.Drawing.Image)(resources.GetObject("btnExportToExcel.Image")));
            this.btnExportToExcel.Location = new System.Drawing.Point(858, 594);
            this.btnExportToExcel.Name = "btnExportToExcel";
            this.btnExportToExcel.Size = new System.Drawing.Size(37, 37);
            this.btnExportToExcel.TabIndex = 2;
            this.btnExportToExcel.UseVisualStyleBackColor = true;
            this.btnExportToExcel.Click += new System.EventHandler(this.btnExportToExcel_Click);
            // 
            // btnRefreshDataSource
            // 
            this.btnRefreshDataSource.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.btnRefreshDataSource.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRefreshDataSource.DockingControl = null;
            this.btnRefreshDataSource.Image = ((System.Drawing.Image)(resources.GetObject("btnRefreshDataSource.Image")));
            this.btnRefreshDataSource.Location = new System.Drawing.Point(299, 594);
            this.btnRefreshDataSource.Name = "btnRefreshDataSource";
            this.btnRefreshDataSource.Size = new System.Drawing.Size(40, 37);
            this.btnRefreshDataSource.TabIndex = 2;
            this.btnRefreshDataSource.UseVisualStyleBackColor = true;
            this.btnRefreshDataSource.Click += new System.EventHandler(this.btnRefreshDataSource_Click);
            // 
            // PivotUserControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.panelCustomization);
            this.Controls.Add(this.btnExpressionEditor);
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.btnDelete);
            this.Controls.Add(this.pivotGridControl1);
            this.Controls.Add(this.btnPrint);
            this.Controls.Add(this.btnExportToExcel);
            this.Controls.Add(this.btnRefreshDataSource);
            this.Name = "PivotUserControl";
            this.Size = new System.Drawing.Size(1025, 636);
            this.Load += new System.EventHandler(this.PivotUserControl_Load);
            ((System.ComponentModel.ISupportInitialize)(this.pivotGridControl1)).EndInit();
            this.contextSaveMenu.ResumeLayout(false);
            this.contextMenuEditFields.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion
    }
}
