/*
 * Shows invoice export batches and the invoices in them, and also runs a new export of a given set
 * of invoices. The form has two modes, chosen by the constructor. In history mode gridBatches
 * lists batches, and clicking one loads its invoices into gridExportedInvoices and sets the
 * re-export and undo buttons. In export mode the batch list is hidden and the passed invoice IDs
 * are loaded for export in a chosen format. Both modes share invoiceTable, the license flags and
 * the business economy settings read once at construction; the two export licenses and a positive
 * enterprise actor ID decide whether the organisation or the single business supplies batches,
 * paths, formats and status.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Attributes;
using OPUS.General;
using OPUS.BusinessLogic.Helpers;
using OPUS.Global;
using OPUS.BusinessLogic.Controllers;
using OPUS.Main;
using OPUS.PayTerminals;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Derives from frmBase, which supplies the errorProvider used in the designer code. The
    /// exporting flag is set only by the constructors and decides which controls Toggle shows and
    /// which branch each grid and button handler takes.
    /// </summary>
    public class frmExportedInvoiceHistory : frmBase
    {
        #region fields

        /// <summary>
        /// Invoice status passed to InvoiceExport.ExportInvoices. It is set only by
        /// SetInvoiceExportStatus, so in history mode it stays at the enum default.
        /// </summary>
        private InvoiceStatusEnum _status;
        /// <summary>
        /// Batches for the current organisation or business. SelectBatchGridRow relies on a batch's
        /// index in this list being the same as its row index in batchTable.
        /// </summary>
        private List<InvoiceBatch> invoiceBatches;
        /// <summary>
        /// Batch last picked in the batch grid; the re-export and undo handlers act on it, so it is
        /// null until a batch row has been clicked or found by search.
        /// </summary>
        private ExportedInvoiceBatchEntity currentBatch;
        /// <summary>
        /// Invoices currently shown on the right; their rows form invoiceTable, and
        /// InvoicesToExport reports how many there are.
        /// </summary>
        private List<InvoiceExported> exportedInvoices;
        /// <summary>
        /// Target folder for file-based exports, set by the export handlers from the path box or
        /// the folder picker; an empty value means the picker was cancelled.
        /// </summary>
        private string folderName;
        /// <summary>
        /// Binding managers for the two grids. Their Current item is the row view under the cursor,
        /// and it stays correct after sorting because the view is sorted, not the table.
        /// </summary>
        private BindingManagerBase bmBatch;
        private BindingManagerBase bmInvoice;
        /// <summary>
        /// In history mode batchTable is keyed on ExportedInvoiceBatchGUID and invoiceTable on
        /// ExportedInvoicesGUID, so Rows.Find can map a selected row back by key.
        /// </summary>
        private DataTable batchTable;
        private DataTable invoiceTable;
        /// <summary>
        /// Economy settings for the active business, loaded once in either constructor; the first
        /// row of table 0 supplies the business-level export file type and path.
        /// </summary>
        private DataSet _businessEconomySettingActor;

        /// <summary>
        /// Evaluated during field initialisation, before either constructor body runs. In every
        /// branch that checks both licenses, the organisation license takes priority over the
        /// business license.
        /// </summary>
        private bool _hasLicenseExportInvoiceOrganisation = OpusGlobal.Instance().App.Permission.HasAccess(Entity.ExportInvoiceOrganisation, Permission.Licensed);
        private bool _hasLicenseExportInvoiceBusiness = OpusGlobal.Instance().ActiveBusinessHandler.Permission.HasAccess(Entity.ExportInvoiceBusiness, Permission.Licensed);
        /// <summary>
        /// When the organisation license is present, a positive value selects the enterprise's
        /// settings and batches; otherwise the active business is used.
        /// </summary>
        private int _organisationID = OpusGlobal.Instance().ActiveEnterprise.ActorID;
        private OpusGlobal _opusGlb = OpusGlobal.Instance();

        #endregion

        #region constructor

        /// <summary>
        /// True only when the form is built with a list of invoice IDs. It must be set before
        /// Toggle and InitExportedInvoiceGrid run, since both read it.
        /// </summary>
        bool exporting = false;

        /// <summary>
        /// History mode: builds and fills the batch grid, then sets up the invoice grid, which
        /// stays empty until a batch is clicked. No export format list is filled, and the export
        /// status keeps its default.
        /// </summary>
        public frmExportedInvoiceHistory()
        {
            exporting = false;
            InitializeComponent();
            this.ActiveControl = btnClose;
       
            _businessEconomySettingActor = InvoiceExport.GetEconomySettingActor(_opusGlb.ActiveBusinessHandler.Data.ActorID);

            Translate();
            Toggle();
            InitBatchesGrid();
            FillBatchGrid();
            InitExportedInvoiceGrid();
        }

        /// <summary>
        /// Export mode: loads the given invoices, looked up by payment ID, into the grid for a new
        /// export. The batch grid is never initialised here because its panel is hidden. A status
        /// other than Undefined overrides the one taken from enterprise or business settings.
        /// </summary>
        public frmExportedInvoiceHistory(List<int> invoiceIds, OPUS.BusinessLogic.Enums.InvoiceStatusEnum status = OPUS.BusinessLogic.Enums.InvoiceStatusEnum.Undefined)
        {
            this.exporting = true;
            InitializeComponent();
            this.ActiveControl = btnExportInvoice;

            _businessEconomySettingActor = InvoiceExport.GetEconomySettingActor(_opusGlb.ActiveBusinessHandler.Data.ActorID);

            Translate();
            Toggle();
            InitExportedInvoiceGrid();

            // Filling the list fires cboExportFileFormat_SelectedIndexChanged, which enables or
            // disables the path box and browse button for the preselected format.
            FillcboExportFileFormat();

            // With a non-empty ID list the lookup goes by payment IDs; if invoiceIds is null or
            // empty it falls back to the batch ID, which here is Guid.Empty.
            FillExportInvoiceGrid(Guid.Empty, invoiceIds);
            // Passing null works only in export mode, where setTextBoxValues reads nothing from
            // the batch.
            setTextBoxValues(null);

            SetInvoiceExportStatus(status);
        }

        /// <summary>
        /// Takes the enterprise's export status when the organisation license is present and the
        /// organisation ID is positive, otherwise the business's; with neither license the field
        /// keeps its previous value. An explicit argument other than Undefined then overrides that
        /// choice.
        /// </summary>
        private void SetInvoiceExportStatus(OPUS.BusinessLogic.Enums.InvoiceStatusEnum status)
        {
            if (_hasLicenseExportInvoiceOrganisation)
            {
                if (_organisationID > 0)
                {
                    _status = _opusGlb.ActiveEnterpriseHandler.Data.ExportInvoiceStatus;
                }
                else
                {
                    _status = _opusGlb.ActiveBusinessHandler.Data.ExportInvoiceStatus;
                }
            }
            else if( _hasLicenseExportInvoiceBusiness)
            {
                 _status = _opusGlb.ActiveBusinessHandler.Data.ExportInvoiceStatus;
            }

             if( status != InvoiceStatusEnum.Undefined)
             {
                  _status = status;
             }
        }

      
        #endregion

        #region Private Methods

        /// <summary>
        /// Loads captions from resources. The business-name label switches to the organisation
        /// caption under the same condition that makes setTextBoxValues show the enterprise name.
        /// Any exception leaves the designer captions in place.
        /// </summary>
        public void Translate()
        {
            try
            {
                lblExportFileFormat.Text = Resources.frmExportedInvoiceHistory_lblExportFileFormat_Text;
                lblExportedBy.Text = Resources.frmExportedInvoiceHistory_lblExportedBy_Text;
                lblExportedDate.Text = Resources.frmExportedInvoiceHistory_lblExportedDate_Text;
                lblExportedFiles.Text = Resources.frmExportedInvoiceHistory_lblExportedfiles_Text;
                btnClose.Text = Resources.frmExportedInvoiceHistory_btnClose_Text;
                btnExportInvoice.Text = Resources.frmExportedInvoiceHistory_btnExportInvoice_Text;
                lblExportFilePath.Text = Resources.frmExportedInvoiceHistory_lblExportFilePath_Text;
                this.btnReExportInvoices.Text = Resources.frmExportedInvoiceHistory_btnReExportInvoices_Text;
                this.btnUndoExport.Text = Resources.frmExportedInvoiceHistory_btnUndoExportInvoices_Text;
                this.Text = Resources.frmExportedInvoiceHistory_Text;
                this.btnSearchInvoice.Text = Resources.frmExportInvoiceHistory_btnSeachInvoice_Text;
                this.mnuRegisterRegress.Text = Resources.frmExportedInvoiceHistory_mnuRegisterRegress_Text;

                folderBrowserDialog2.Description = Resources.frmExportedInvoiceHistory_fileDialogDescription_Text;

                string uiText = Resources.frmExportedInvoiceHistory_lblBusinessName_Text;
                if( _hasLicenseExportInvoiceOrganisation && _organisationID > 0)
                {
                    uiText = Resources.frmExportedInvoiceHistory_lblBusinessName_Organisation_Text;
                }
                lblBusinessName.Text = uiText;

            }
            catch (Exception ex)
            {
                // couldn't translate, keep org. text.
            }
        }

        
        /// <summary>
        /// Export mode hides the batch list, the re-export and undo buttons, the business panel and
        /// the read-only format box, so the format combo shows in its place. History mode hides the
        /// combo and export button and disables the folder browse button.
        /// </summary>
        private void Toggle()
        {
            if (exporting == true)
            {
                this.pnlBatches.Visible = false;
                this.btnReExportInvoices.Visible = false;
                this.btnUndoExport.Visible = false;
                this.pnlBusiness.Visible = false;
                this.txtFileFormat.Visible = false;
            }
            else
            {
                this.cboExportFileFormat.Visible = false;
                this.btnExportInvoice.Visible = false;
                this.btnOpenDialog.Enabled = false;
            }
        }


        /// <summary>
        /// Sets re-export and undo for the selected batch, and inactive batches get both disabled.
        /// For an active batch, access needs either second-line access together with the active
        /// business being linked to the user, or second-line admin access, since &amp;&amp; binds
        /// tighter than ||. Format names are compared case-insensitively with enum names.
        /// </summary>
        private void SetPermission(ExportedInvoiceBatchEntity Batch)
        {
            if (Batch._Active == false)
            {
                this.btnReExportInvoices.Enabled = false;
                this.btnUndoExport.Enabled = false;
            }
            else
            {
                if (_opusGlb.Permission.HasAccess(Entity.InvoiceExport, Permission.SecondLine)
                    && OPUSPermission.IsActiveBusinessConnectedToActiveUser()
                    || _opusGlb.Permission.HasAccess(Entity.InvoiceExport, Permission.SecondLineAdmin))
                {
                    this.btnReExportInvoices.Enabled = true;
               
                    // Undo stays off for the five provider formats CREDICARE, SveaFinans,
                    // Payzmart, PayEx and Rivr; any other format name allows undo.
                    if (Batch._FileFormat.ToLower() == ExportFormatEnum.CREDICARE.ToString().ToLower()
                           || Batch._FileFormat.ToLower() == ExportFormatEnum.SveaFinans.ToString().ToLower() 
                           || Batch._FileFormat.ToLower() == ExportFormatEnum.Payzmart.ToString().ToLower()
                           || Batch._FileFormat.ToLower() == ExportFormatEnum.PayEx.ToString().ToLower()
                           || Batch._FileFormat.ToLower() == ExportFormatEnum.Rivr.ToString().ToLower()
                        )
                    {
                        this.btnUndoExport.Enabled = false;
                    }
                    else
                    {
                        this.btnUndoExport.Enabled = true;
                    }

                    // For the four single-invoice formats, the same ones btnExportInvoice_Click
                    // limits to one row, export is switched off while re-export stays on.
                    if (Batch._FileFormat.ToLower() == ExportFormatEnum.SveaFinans.ToString().ToLower()
                        || Batch._FileFormat.ToLower() == ExportFormatEnum.Payzmart.ToString().ToLower()
                        || Batch._FileFormat.ToLower() == ExportFormatEnum.PayEx.ToString().ToLower()
                        || Batch._FileFormat.ToLower() == ExportFormatEnum.Rivr.ToString().ToLower()
                        )
                    {
                        this.btnExportInvoice.Enabled = false;
                        this.btnReExportInvoices.Enabled = true;
                    }
                }
                else
                {
                    this.btnReExportInvoices.Enabled = false;
                    this.btnUndoExport.Enabled = false;
                }
            }
        }

        /// <summary>
        /// Returns the chosen folder, or an empty string when the dialog is not confirmed; callers
        /// treat empty as a cancel and stop.
        /// </summary>
        private string SelectFolderMenu()
        {
            if (folderBrowserDialog2.ShowDialog() == DialogResult.OK)
            {
                return folderBrowserDialog2.SelectedPath;
            }
            return string.Empty;
        }

        /// <summary>
        /// Builds the invoice grid's columns by hand with AutoGenerateColumns off, so only the
        /// properties listed here are shown. Column 0 is the hidden raw InvoiceNumber that
        /// SelectInvoiceNumber compares against, and column 1 is the displayed formatted number.
        /// Any exception during setup is swallowed, leaving whatever columns were already added.
        /// </summary>
        private void InitExportedInvoiceGrid()
        {
            try
            {
                this.gridExportedInvoices.AutoGenerateColumns = false;

                if (this.exporting)
                {
                    // Export mode allows only one selected row at a time.
                    this.gridExportedInvoices.MultiSelect = false;
                }

                DataGridViewTextBoxColumn InvoiceNumberColumn = new DataGridViewTextBoxColumn();
                InvoiceNumberColumn.DataPropertyName = "InvoiceNumber";
                InvoiceNumberColumn.Visible = false;

                DataGridViewTextBoxColumn FormattedInvoiceNumberColumn = new DataGridViewTextBoxColumn();
                // FormattedInvoiceNumber is not loaded from the data source;
                // AddFormattedInvoiceNumberColumn adds and fills it after each load.
                FormattedInvoiceNumberColumn.DataPropertyName = "FormattedInvoiceNumber";
                FormattedInvoiceNumberColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_InvoiceNumber;
                FormattedInvoiceNumberColumn.Width = 50;

                DataGridViewTextBoxColumn InvoiceORCColumn = new DataGridViewTextBoxColumn();
                InvoiceORCColumn.DataPropertyName = "InvoiceOCR";
                InvoiceORCColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_InvoiceORC;

                DataGridViewTextBoxColumn CustomerFirstNameColumn = new DataGridViewTextBoxColumn();
                CustomerFirstNameColumn.DataPropertyName = "CustomerFirstName";
                CustomerFirstNameColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_FirstName;

                DataGridViewTextBoxColumn CustomerLastNameColumn = new DataGridViewTextBoxColumn();
                CustomerLastNameColumn.DataPropertyName = "CustomerLastName";
                CustomerLastNameColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_LastName;

                DataGridViewTextBoxColumn InvoiceDateColumn = new DataGridViewTextBoxColumn();
                InvoiceDateColumn.DataPropertyName = "InvoiceDate";
                InvoiceDateColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_InvoiceDate;

                DataGridViewTextBoxColumn InvoiceOrgAmountColumn = new DataGridViewTextBoxColumn();
                InvoiceOrgAmountColumn.DataPropertyName = "InvoiceRemainingAmount";
                InvoiceOrgAmountColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_InvoiceOrgAmount;
                InvoiceOrgAmountColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
                // Custom format with digit grouping and two decimals, so 1234567.5 shows as
                // 1,234,567.50 under a culture that groups with commas and uses a decimal point.
                InvoiceOrgAmountColumn.DefaultCellStyle.Format = "####,###,###0.00";

                DataGridViewTextBoxColumn InvoiceDueDateColumn = new DataGridViewTextBoxColumn();
                InvoiceDueDateColumn.DataPropertyName = "InvoiceDueDate";
                InvoiceDueDateColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_InvoiceDueDate;

                DataGridViewTextBoxColumn StatusBeforeExportColumn = new DataGridViewTextBoxColumn();
                StatusBeforeExportColumn.DataPropertyName = "StatusBeforeExport";
                StatusBeforeExportColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_StatusBeforeExport;
                StatusBeforeExportColumn.Width = 58;

                DataGridViewTextBoxColumn SentDateColumn = new DataGridViewTextBoxColumn();
                SentDateColumn.DataPropertyName = "SentDate";
                // Day-first date with dots, followed by the time down to hundredths of a second.
                SentDateColumn.DefaultCellStyle.Format = "dd.MM.yyyy HH:mm:ss.ff";
                SentDateColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_SentDate;
                SentDateColumn.Width = 130;

                //Tilknyt columns til grid
                this.gridExportedInvoices.Columns.Add(InvoiceNumberColumn);
                this.gridExportedInvoices.Columns.Add(FormattedInvoiceNumberColumn);
                this.gridExportedInvoices.Columns.Add(InvoiceORCColumn);
                this.gridExportedInvoices.Columns.Add(CustomerFirstNameColumn);
                this.gridExportedInvoices.Columns.Add(CustomerLastNameColumn);
                this.gridExportedInvoices.Columns.Add(InvoiceDateColumn);
                this.gridExportedInvoices.Columns.Add(InvoiceOrgAmountColumn);
                this.gridExportedInvoices.Columns.Add(InvoiceDueDateColumn);
                this.gridExportedInvoices.Columns.Add(StatusBeforeExportColumn);
                this.gridExportedInvoices.Columns.Add(SentDateColumn);
            }
            catch (Exception ex)
            {
            }

        }

        /// <summary>
        /// Builds the batch grid columns. Names are set on the columns that other code looks up by
        /// name: ExportedDate for sorting, Active for CellFormatting, and the GUID column.
        /// </summary>
        private void InitBatchesGrid()
        {
            this.gridBatches.AutoGenerateColumns = false;
            this.gridBatches.CurrentCell = null;
            
            DataGridViewTextBoxColumn ExportedDateColumn = new DataGridViewTextBoxColumn();
            ExportedDateColumn.DataPropertyName = "ExportedDate";
            ExportedDateColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_ExportedDate;
            ExportedDateColumn.Name = "ExportedDate";

            DataGridViewTextBoxColumn NoOfInvoicesColumn = new DataGridViewTextBoxColumn();
            NoOfInvoicesColumn.DataPropertyName = "NumOfInvoices";
            NoOfInvoicesColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_NumOfInvoices;
            NoOfInvoicesColumn.Width = 40;

            DataGridViewTextBoxColumn SumInBatchColumn = new DataGridViewTextBoxColumn();
            SumInBatchColumn.DataPropertyName = "SumInBatch";
            SumInBatchColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_SumInBatch;
            SumInBatchColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            SumInBatchColumn.DefaultCellStyle.Format = "####,###,###0.00";

            DataGridViewTextBoxColumn ActiveColumn = new DataGridViewTextBoxColumn();
            ActiveColumn.DataPropertyName = "Active";
            ActiveColumn.HeaderText = Resources.frmExportedInvoiceHistory_GridHeader_Active;
            ActiveColumn.Width = 80;
            ActiveColumn.Name = "Active";

            DataGridViewTextBoxColumn BatchGuidColumn = new DataGridViewTextBoxColumn();
            BatchGuidColumn.DataPropertyName = "ExportedInvoiceBatchGuid";
            BatchGuidColumn.Name = "ExportedInvoiceBatchGuid";
            // The GUID stays hidden; SelectInvoiceInBatch reads it by index to find a batch row.
            BatchGuidColumn.Visible = false;


            DataGridViewTextBoxColumn SentDateColumn = new DataGridViewTextBoxColumn();
            SentDateColumn.DataPropertyName = "SentDate";
            SentDateColumn.HeaderText = "Sendt";
            SentDateColumn.Name = "SentDate";


            //Tilknyt columns til grid
            this.gridBatches.Columns.Add(ExportedDateColumn);
            this.gridBatches.Columns.Add(NoOfInvoicesColumn);
            this.gridBatches.Columns.Add(SumInBatchColumn);
            this.gridBatches.Columns.Add(ActiveColumn);
            this.gridBatches.Columns.Add(SentDateColumn);
            // The GUID column is added sixth, at index 5, after ExportedDate, NumOfInvoices,
            // SumInBatch, Active and SentDate; changing the add order means changing this index.
            _batchesGuidColumn = 5;
            this.gridBatches.Columns.Add(BatchGuidColumn);
        }

        /// <summary>
        /// Asks OptinController whether the active business has complete web service settings;
        /// FillBatchGrid uses this to load batches even without a business export license.
        /// </summary>
        private bool HasCompleteOptinSettings()
        {
            OptinController controller = new OptinController();
            int actorId = _opusGlb.ActiveBusiness.ActorID;

            return controller.HasCompleteWebserviceSettings(actorId);
        }
        
        /// <summary>
        /// Loads batches for the enterprise, when the organisation license is present and the
        /// organisation ID is positive, or else for the active business. With no license and
        /// incomplete opt-in settings nothing is loaded. Returned batches share one table, which is
        /// keyed on the batch GUID, bound through its default view and sorted newest export first.
        /// When no batches come back, the grid is not rebound.
        /// </summary>
        private void FillBatchGrid()
        {
            if (_hasLicenseExportInvoiceOrganisation)
            {
                if (_organisationID > 0)
                {
                    invoiceBatches =  InvoiceExport.GetInvoiceBatchByOrganisation(this._organisationID);
                }
                else
                {
                    invoiceBatches = InvoiceExport.GetInvoiceBatchByBusiness(_opusGlb.ActiveBusiness.ActorID);
                }
            }
            else if (_hasLicenseExportInvoiceBusiness || HasCompleteOptinSettings())
            {
                invoiceBatches = InvoiceExport.GetInvoiceBatchByBusiness(_opusGlb.ActiveBusiness.ActorID);
            }

            if (invoiceBatches != null && invoiceBatches.Count > 0)
            {

                DataColumn[] cols = new DataColumn[1];
                this.batchTable = invoiceBatches[0].Table;
                cols[0] = invoiceBatches[0].Table.Columns["ExportedInvoiceBatchGUID"];
               
                // The primary key lets SelectBatchGridRow call Rows.Find with a GUID.
                this.batchTable.PrimaryKey = cols;
                
                this.gridBatches.DataSource = this.batchTable.DefaultView;
                // Taken after binding so that Current follows the row the user clicks.
                this.bmBatch = this.gridBatches.BindingContext[this.gridBatches.DataSource, this.gridBatches.DataMember];

                // Sorting the grid sorts the DataView, not the table, so table row order still
                // matches the invoiceBatches indices.
                this.gridBatches.Sort(this.gridBatches.Columns["ExportedDate"], ListSortDirection.Descending);
            }
        }

        /// <summary>
        /// Loads invoices by payment IDs when a non-empty list is given, otherwise by batch ID. In
        /// export mode the table itself becomes the DataSource, which btnExportInvoice_Click relies
        /// on when it casts DataSource back to DataTable. In history mode the table is keyed on
        /// ExportedInvoicesGUID for double-click lookups and is bound through its default view.
        /// Both paths mask protected addresses and add the formatted number; an empty result leaves
        /// the grid as it was.
        /// </summary>
        private void FillExportInvoiceGrid(Guid batchId, List<int> invoiceIds)
        {
            if (invoiceIds != null && invoiceIds.Count != 0)
            {
                exportedInvoices = InvoiceExport.GetInvoicesByBetalingID(invoiceIds);
            }
            else
            {
                exportedInvoices = InvoiceExport.GetInvoicesByBatchID(batchId);
            }

            if (exportedInvoices.Count > 0)
            {
                if (this.exporting)
                {
                    invoiceTable = exportedInvoices[0].Table;
                    AddAddressProtection();
                    AddFormattedInvoiceNumberColumn();

                    gridExportedInvoices.DataSource = invoiceTable;
                }
                else
                {
                    DataColumn[] cols = new DataColumn[1];
                    this.invoiceTable = exportedInvoices[0].Table;
                    cols[0] = invoiceTable.Columns["ExportedInvoicesGUID"];
                    invoiceTable.PrimaryKey = cols;

                    this.gridExportedInvoices.DataSource = invoiceTable.DefaultView;
                    // Edits to the table show through the bound view, so masking after binding
                    // still updates the grid.
                    AddAddressProtection();
                    AddFormattedInvoiceNumberColumn();
                    this.bmInvoice = this.gridExportedInvoices.BindingContext[this.gridExportedInvoices.DataSource, this.gridExportedInvoices.DataMember];
                }

            }
        }

        /// <summary>
        /// For each row whose AddressProtection byte marks protection, puts the protection text in
        /// the first name and clears the last name, so the grid shows that text instead of the
        /// name. A null byte is converted through NullToByte before the check.
        /// </summary>
        private void AddAddressProtection()
        {
            foreach (DataRow row in invoiceTable.Rows)
            {
                if (AddressProtection.HasAddressProtection(OpusConvertDBNull.NullToByte(row["AddressProtection"])))
                {
                    row["CustomerFirstName"] = AddressProtection.GetAddressProtectionText();
                    row["CustomerLastName"] = "";
                }
            }
        }

        /// <summary>
        /// Fills the new column row by row. When NoX is not empty, the prefix is BP- if PL is true
        /// and B- otherwise, followed by the invoice number, a dash and NoX; InvoiceNumber 1234,
        /// NoX 2 and PL true give BP-1234-2. Rows with an empty NoX get the plain invoice number.
        /// btnSearchInvoice_Click parses these prefixes back, and PL is cast straight to bool, so
        /// it must hold a non-null boolean.
        /// </summary>
        private void AddFormattedInvoiceNumberColumn()
        {
            // The column must not already exist in this table, since DataColumnCollection.Add
            // throws on a duplicate name.
            invoiceTable.Columns.Add("FormattedInvoiceNumber");
            foreach (DataRow row in invoiceTable.Rows)
            {
                bool isPaymentPlan = (bool)row["PL"];

                if (!string.IsNullOrEmpty(row["NoX"].ToString()) && isPaymentPlan)
                {
                    row["FormattedInvoiceNumber"] = "BP-" + row["InvoiceNumber"].ToString() + "-" + row["NoX"].ToString();
                }
                else if (!string.IsNullOrEmpty(row["NoX"].ToString()) && !isPaymentPlan)
                {
                    row["FormattedInvoiceNumber"] = "B-" + row["InvoiceNumber"].ToString() + "-" + row["NoX"].ToString();
                }
                else
                {
                    row["FormattedInvoiceNumber"] = row["InvoiceNumber"];
                }
            }
        }

        /// <summary>
        /// Binds all export formats, showing DisplayName and storing ID as the value. It then
        /// preselects the enterprise's or the business's configured file type according to the
        /// licenses; with neither license the combo keeps the item chosen by binding.
        /// </summary>
        private void FillcboExportFileFormat()
        {
            this.cboExportFileFormat.DataSource = InvoiceExport.GetAllExportFormats();
            this.cboExportFileFormat.DisplayMember = "DisplayName";
            this.cboExportFileFormat.ValueMember = "ID";

            if (_hasLicenseExportInvoiceOrganisation)
            {
                if (_organisationID > 0)
                {
                    this.cboExportFileFormat.SelectedValue = (int)_opusGlb.ActiveEnterpriseHandler.Data.ExportFileType;
                }
                else
                {
                    this.cboExportFileFormat.SelectedValue = GetBusinessExportFileType();
                }
            }
            else if (_hasLicenseExportInvoiceBusiness)
            {
                this.cboExportFileFormat.SelectedValue = GetBusinessExportFileType();
            }

        }

        /// <summary>
        /// Returns the business's ExportFileType as an int, or 0 when the settings table has no row
        /// or the value is null. The value is unboxed as byte, so the column must hold exactly that
        /// type.
        /// </summary>
        private int GetBusinessExportFileType()
        {
            DataTable businessPaymentSettingTable = _businessEconomySettingActor.Tables[0];

            if (businessPaymentSettingTable.Rows.Count == 0 || businessPaymentSettingTable.Rows[0].IsNull("ExportFileType"))
            {
                return 0;
            }
            else
            {
                return (byte)businessPaymentSettingTable.Rows[0]["ExportFileType"];
            }
        }

        /// <summary>
        /// Fills the header boxes. The export path follows the same license and organisation rules
        /// as the other settings. In export mode the user and date are the current ones. In history
        /// mode they, the file format, the pre-export status and the business or enterprise name
        /// come from the batch, so invoiceBatch must not be null.
        /// </summary>
        private void setTextBoxValues(InvoiceBatch invoiceBatch)
        {
            
            if (_hasLicenseExportInvoiceOrganisation)
            {
                if (_organisationID > 0)
                {
                    txtExportFilePath.Text = _opusGlb.ActiveEnterpriseHandler.Data.ExportFilePath;
                }
                else
                {
                    txtExportFilePath.Text = GetBusinessExportFilePath();
                }
            }
            else if (_hasLicenseExportInvoiceBusiness)
            {
                txtExportFilePath.Text = GetBusinessExportFilePath();
            }
            
            if (this.exporting)
            {
                txtExportedBy.Text = _opusGlb.ActiveUser.FullName;
                txtExportedDate.Text = DateTime.Now.ToShortDateString();
            }
            else
            {
                // Keeps the first ten characters of the exported date's string form, which drops
                // the time where the date part is ten characters long; a shorter string makes
                // Substring throw.
                txtExportedDate.Text = invoiceBatch._ExportedDate.ToString().Substring(0, 10);
                txtExportedBy.Text = invoiceBatch._ShortName;
                txtFileFormat.Text = invoiceBatch._FileFormat.ToString();
                txtBatchStatus.Text = invoiceBatch._StatusBeforeExport;

                if (_hasLicenseExportInvoiceOrganisation)
                {
                    if (_organisationID > 0)
                    {
                        txtBusinessName.Text = _opusGlb.ActiveEnterpriseHandler.Data.DisplayedName;
                    }
                    else
                    {
                        txtBusinessName.Text = _opusGlb.ActiveBusinessHandler.Data.DisplayedName;
                    }

                }
                else if (_hasLicenseExportInvoiceBusiness)
                {
                    txtBusinessName.Text = _opusGlb.ActiveBusinessHandler.Data.DisplayedName;
                }
            }
        }

        /// <summary>
        /// Same lookup as GetBusinessExportFileType but for ExportFilePath; no row or a null value
        /// gives an empty string.
        /// </summary>
        private string GetBusinessExportFilePath()
        {

            DataTable businessPaymentSettingTable = _businessEconomySettingActor.Tables[0];

            if (businessPaymentSettingTable.Rows.Count == 0 || businessPaymentSettingTable.Rows[0].IsNull("ExportFilePath"))
            {
                return "";
            }
            else
            {
                return ((string)businessPaymentSettingTable.Rows[0]["ExportFilePath"]);
            }
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Validates and runs a new export of every row in the invoice grid. SveaFinans, Payzmart,
        /// PayEx and Rivr take exactly one invoice. Payzmart and Rivr also refuse a row whose
        /// CustomerSSN is negative, and Rivr refuses a negative remaining amount. After
        /// confirmation, file-based formats need an existing folder or one picked in the dialog,
        /// while the five provider formats skip the folder step.
        /// </summary>
        private void btnExportInvoice_Click(object sender, EventArgs e)
        {
            ExportFormatEnum exportFormat = (ExportFormatEnum)this.cboExportFileFormat.SelectedValue;
            // Works only when the grid is bound directly to a DataTable, as FillExportInvoiceGrid
            // does in export mode; otherwise Table is null.
            DataTable Table = gridExportedInvoices.DataSource as DataTable;

            #region Single invoice formats
            if (exportFormat == ExportFormatEnum.SveaFinans || exportFormat == ExportFormatEnum.Payzmart
                || exportFormat == ExportFormatEnum.PayEx || exportFormat == ExportFormatEnum.Rivr)
            {
                if (Table.Rows.Count != 1)
                {
                    UserMessage.ShowWarning(Resources.frmExportedInvoiceHistory_ExportedInvoiceLimitCount);
                    return;
                }
            }
            #endregion

            #region Payzmart
            if (exportFormat == ExportFormatEnum.Payzmart || exportFormat == ExportFormatEnum.Rivr)
            {
                // Field<int> requires CustomerSSN to be a non-null int column; a negative value
                // stops the export with a warning.
                if (Table.Rows.Count == 1 && Table.Rows[0].Field<int>("CustomerSSN") < 0)
                {
                    UserMessage.ShowWarning(Resources.frmExportedInvoiceHistory_OnlyPatientInvoiceCanBeExported);
                    return;
                }
            }
            #endregion

            #region Rivr

            if (exportFormat == ExportFormatEnum.Rivr)
            {

                // Unboxes the remaining amount as double, so the column must be of that type; zero
                // passes, and only a negative amount is refused.
                if ((double)Table.Rows[0]["InvoiceRemainingAmount"] < 0)
                {
                    UserMessage.ShowWarning(string.Format(Resources.frmExportedInvoiceHistory_OnlyPositiveAmountInvoiceExport, "Rivr"));
                    return;
                }
            }

            #endregion

            // The count in the confirmation is the number of grid rows, which equals the table row
            // count used below.
            DialogResult Result = MessageBox.Show(string.Format(Resources.frmExportInvoiceHistory_AcceptExport, this.gridExportedInvoices.Rows.Count), "", MessageBoxButtons.YesNo);

            if (Result == DialogResult.Yes)
            {
                // Provider formats upload without a local folder, so folderName is left as it is.
                if (exportFormat == ExportFormatEnum.CREDICARE || exportFormat == ExportFormatEnum.SveaFinans ||
                    exportFormat == ExportFormatEnum.Payzmart || exportFormat == ExportFormatEnum.PayEx || 
                    exportFormat == ExportFormatEnum.Rivr)
                {
                    // do nothing 
                }
                else
                {
                    if (Directory.Exists(txtExportFilePath.Text))
                    {
                        folderName = txtExportFilePath.Text;
                    }
                    else
                    {
                        UserMessage.ShowInformation(Resources.frmExportedInvoiceHistory_FilePathError);
                        folderName = SelectFolderMenu();
                    }
                        // An empty folder here means the picker was cancelled, and the export
                        // stops before anything is sent.
                        if (folderName == string.Empty)
                        {
                            return;
                        }
                }
                
                
                // Collects each row's Betaling_ID; these IDs go to the export call and are counted
                // in the success message.
                List<int> exportedInvoicesIDs = new List<int>();
                    for (int row = 0; row < Table.Rows.Count; row++)
                    {
                        exportedInvoicesIDs.Add(Table.Rows[row].Field<int>("Betaling_ID"));
                    }

                try
                {
                    ExportFormatEnum exFormat = ExportFormatEnum.OPUS_DEFAULT;

                    // In export mode the format chosen in the combo is used; otherwise the active
                    // business's configured format and path replace the folder chosen above.
                    if (exporting)
                    {
                        exFormat = exportFormat;
                    }
                    else
                    {
                        BusinessHandler _businessHandler = _opusGlb.ActiveBusinessHandler;
                        exFormat = _businessHandler.Data.ExportFileType;
                        folderName = _businessHandler.Data.ExportFilePath;
                    }


                    string error = "";

                    // Returns the new batch GUID, or Guid.Empty when no batch was created. Any
                    // error text is shown as an error even when a batch GUID comes back.
                    Guid batchGuid = InvoiceExport.ExportInvoices(exFormat, folderName, _opusGlb.ActiveUser.UserID, this._status, exportedInvoicesIDs, out error);

                    if(error != "")
                    {
                        UserMessage.ShowError(error);
                    }

                    // A created batch triggers the SMS notification for the format, reloads the
                    // grid with that batch's invoices and reports how many IDs were exported.
                    if (batchGuid != Guid.Empty)
                    {                     
                        PaymentLinkNotitication notification = new PaymentLinkNotitication();
                        notification.SMSNotification(exFormat,
                                  batchGuid,
                                  _opusGlb.ActiveEmployee.ActorID,
                                  _opusGlb.ActiveBusiness.ActorID);
                        FillExportInvoiceGrid(batchGuid, null);
                        UserMessage.ShowInformation(string.Format(Resources.frmExportInvoiceHistory_HasExport, exportedInvoicesIDs.Count.ToString()));

                    }
                    else
                    {
                        UserMessage.ShowWarning(Resources.frmExportInvoiceHistory_ExportFailed);
                    }
                    // The form closes whether or not a batch was created; only an exception keeps
                    // it open, after its message is shown.
                    this.Close();
                }
                catch (Exception ex)
                {
                    UserMessage.ShowError(ex.Message);
                }
            }
        }

        /// <summary>
        /// Re-sends the selected batch after confirmation. The format comes from the read-only
        /// format box and must match an enum name exactly for Enum.IsDefined, otherwise the handler
        /// returns silently. Provider formats call their controller's upload with the batch GUID
        /// and the active business. Every other format writes files again through
        /// InvoiceExport.ExportBatchAgain, into the path box's folder or one picked in the dialog.
        /// </summary>
        private void btnReExportInvoices_Click(object sender, EventArgs e)
        {
            if (UserMessage.ShowQuestion(Resources.frmExportInvoiceHistory_AcceptReExport) == DialogResult.Yes)
            {

                ExportFormatEnum exportFormat = ExportFormatEnum.OPUS_DEFAULT;  
                
                if (Enum.IsDefined(typeof(ExportFormatEnum), txtFileFormat.Text))
                {
                    // Parse ignores case, but IsDefined above has already required an exact match.
                    exportFormat = (ExportFormatEnum)Enum.Parse(typeof(ExportFormatEnum), txtFileFormat.Text, true);
                }
                else
                {
                    return;
                }

                if (exportFormat.Equals(ExportFormatEnum.CREDICARE))
                {
                    try
                    {
                        
                        bool uploadResult = new CredicareController().UploadToCredicare(currentBatch._ExportedInvoiceBatchGUID.ToString(), _opusGlb.ActiveBusiness.ActorID, false);
                        DisplayUploadMessage(uploadResult);
                    }
                    catch (Exception ex)
                    {
                        UserMessage.ShowError(ex.Message);
                    }
                }
                else if (exportFormat.Equals(ExportFormatEnum.SveaFinans))
                {
                    try
                    {
                        string warning = "";
                        // Only this upload reports a warning, and only a successful upload sends
                        // the SMS notification; the warning is shown before the result message.
                        bool uploadResult = new SveaFinansController().UploadToSveaFinans(currentBatch._ExportedInvoiceBatchGUID, _opusGlb.ActiveBusiness.ActorID, out warning);

                        if (uploadResult == true)
                        {
                            PaymentLinkNotitication notification = new PaymentLinkNotitication();
                            notification.SMSNotification(ExportFormatEnum.SveaFinans,
                                      currentBatch._ExportedInvoiceBatchGUID,
                                      _opusGlb.ActiveEmployee.ActorID,
                                      _opusGlb.ActiveBusiness.ActorID);
                        }

                        if (!String.IsNullOrWhiteSpace(warning))
                        {
                            UserMessage.ShowWarning(warning);
                        }

                        DisplayUploadMessage(uploadResult);
                    }
                    catch (Exception ex)
                    {
                        UserMessage.ShowError(ex.Message);
                    }
                }

                else if (exportFormat.Equals(ExportFormatEnum.Payzmart))
                {
                    try
                    {
                        bool uploadResult = new PayzmartController().UploadToPayzmart(currentBatch._ExportedInvoiceBatchGUID, _opusGlb.ActiveBusiness.ActorID);
                        DisplayUploadMessage(uploadResult);
                    }
                    catch (Exception ex)
                    {
                        UserMessage.ShowError(ex.Message);
                    }
                }

                else if (exportFormat.Equals(ExportFormatEnum.PayEx))
                {
                    try
                    {
                        bool uploadResult = new PayExController().UploadToPayEx(currentBatch._ExportedInvoiceBatchGUID, _opusGlb.ActiveBusiness.ActorID);
                        DisplayUploadMessage(uploadResult);
                    }
                    catch (Exception ex)
                    {
                        UserMessage.ShowError(ex.Message);
                    }
                }


                else if (exportFormat.Equals(ExportFormatEnum.Rivr))
                {
                    try
                    {
                        bool uploadResult = new RivrController().UploadToRivr(currentBatch._ExportedInvoiceBatchGUID, _opusGlb.ActiveBusiness.ActorID);
                        DisplayUploadMessage(uploadResult);
                    }
                    catch (Exception ex)
                    {
                        UserMessage.ShowError(ex.Message);
                    }
                }


                else
                {

                    // File formats use the path box's folder if it exists, otherwise the picker,
                    // and an empty choice cancels.
                    if (Directory.Exists(txtExportFilePath.Text))
                    {
                        folderName = txtExportFilePath.Text;
                    }
                    else
                    {
                        folderName = SelectFolderMenu();
                    }

                    if (folderName == string.Empty)
                    {
                        return;
                    }


                    try
                    {
                        string error = "";
                           
                        InvoiceExport.ExportBatchAgain(currentBatch, exportFormat, folderName, out error);

                        // A non-empty warning from the re-export ends the handler without the
                        // success message.
                        if(!String.IsNullOrWhiteSpace(error))
                        {
                            UserMessage.ShowWarning(error);
                            return;
                        }
                    }
                    catch (Exception ex)
                    {
                        UserMessage.ShowError(ex.Message);
                    }
                    UserMessage.ShowInformation(Resources.frmExportInvoiceHistory_HasReExport);
                
                }
            }
        }


        /// <summary>
        /// Shows the re-export success text when true and the export-failed text when false, both
        /// as information messages.
        /// </summary>
        private void DisplayUploadMessage(bool result)
        {
            if (result)
            {
                UserMessage.ShowInformation(Resources.frmExportInvoiceHistory_HasReExport);
            }
            else
            {
                UserMessage.ShowInformation(Resources.frmExportInvoiceHistory_ExportFailed);
            }
        }

        /// <summary>
        /// Opens the folder dialog at the current path and writes its SelectedPath back to the box,
        /// whichever button closed the dialog.
        /// </summary>
        private void btnOpenDialog_Click(object sender, EventArgs e)
        {
            folderBrowserDialog1.SelectedPath = txtExportFilePath.Text;
            folderBrowserDialog1.ShowDialog();
            txtExportFilePath.Text = folderBrowserDialog1.SelectedPath;
        }

        /// <summary>
        /// Clicks on the header row, where RowIndex is below zero, are ignored. Otherwise the batch
        /// GUID is read from the binding manager's current row view, which the click has just made
        /// current, and that batch is loaded.
        /// </summary>
        private void gridBatches_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            //Tjekker om man klikker på header nederst i højre hjørne
            if (e.RowIndex < 0)
            {
                return;
            }

            if (this.gridBatches.SelectedRows.Count > 0)
            {
                Guid exportedInvoiceBatchGUID = Guid.Parse(((DataRowView)this.bmBatch.Current).Row["ExportedInvoiceBatchGUID"].ToString());
                SelectBatchGridRow(exportedInvoiceBatchGUID);
            }
        }

        /// <summary>
        /// Maps a batch GUID to its entry in invoiceBatches through the keyed table. Rows.Find
        /// returns the DataRow, and its position in batchTable is used as the list index, which
        /// relies on invoiceBatches being in the same order as the table rows. It then loads the
        /// batch's invoices, header values and button states.
        /// </summary>
        private void SelectBatchGridRow(Guid exportedInvoiceBatchGUID)
        {
            DataRow row = batchTable.Rows.Find(exportedInvoiceBatchGUID);
            int rowIndex = batchTable.Rows.IndexOf(row);
            InvoiceBatch invoiceBatch = invoiceBatches[rowIndex];
            currentBatch = invoiceBatch;
            FillExportInvoiceGrid(currentBatch._ExportedInvoiceBatchGUID, null);
            setTextBoxValues(invoiceBatch);
            SetPermission(currentBatch);
        }

        /// <summary>
        /// After confirmation, undoes currentBatch, reloads the batch list and clears the invoice
        /// grid and batch selection. Re-export and undo stay disabled until another batch is
        /// chosen.
        /// </summary>
        private void btnUndoExport_Click(object sender, EventArgs e)
        {
            DialogResult Result = System.Windows.Forms.MessageBox.Show(Resources.frmExportInvoiceHistory_AcceptUndoExport, "", MessageBoxButtons.YesNo);

            if (Result == DialogResult.Yes)
            {
                InvoiceExport.UndoExportBatch(currentBatch);
                this.FillBatchGrid();
                this.gridExportedInvoices.DataSource = null;
                this.ActiveControl = btnClose;
                this.gridBatches.CurrentCell = null;
                this.btnReExportInvoices.Enabled = false;
                this.btnUndoExport.Enabled = false;
            }
        }

        /// <summary>
        /// In history mode, double-clicking an invoice finds its row by ExportedInvoicesGUID and
        /// makes its CustomerActor_ID the active customer. In export mode, or before any batch has
        /// loaded, nothing happens.
        /// </summary>
        private void gridExportedInvoices_DoubleClick(object sender, EventArgs e)
        {
            if (!this.exporting && this.bmInvoice != null)
            {
                DataRow row = invoiceTable.Rows.Find(((DataRowView)this.bmInvoice.Current).Row["ExportedInvoicesGUID"]);
                int rowIndex = invoiceTable.Rows.IndexOf(row);
                int paymentActorId = int.Parse(row["CustomerActor_ID"].ToString());
                _opusGlb.ChangeActiveCustomer(null, paymentActorId, false, false, false);
            }
        }


        /// <summary>
        /// Number of invoices loaded by the last FillExportInvoiceGrid call, or 0 if none has run.
        /// </summary>
        public int InvoicesToExport
        {
            get
            {
                if (this.exportedInvoices != null)
                {
                    return exportedInvoices.Count;
                }
                else
                {
                    return 0;
                }
            }
        }

        /// <summary>
        /// Index of the hidden batch GUID column in gridBatches, set in InitBatchesGrid.
        /// </summary>
        private int _batchesGuidColumn;
        

        /// <summary>
        /// F1 opens help for this form through HelpActivator.
        /// </summary>
        private void frmExportedInvoiceHistory_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                HelpActivator.ShowHelp(this, "110");
            }
        }

    
        /// <summary>
        /// Clears the current cell on load so no batch looks selected before the user clicks one.
        /// </summary>
        private void frmExportedInvoiceHistory_Load(object sender, EventArgs e)
        {
            this.ActiveControl = btnClose;
            this.gridBatches.CurrentCell = null;
        }

        /// <summary>
        /// Replaces the Active column's true or false value with the localised Yes or No text; the
        /// value must parse as a boolean.
        /// </summary>
        private void gridBatches_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (this.gridBatches.Columns[e.ColumnIndex].Name == "Active")
            {
                e.Value = bool.Parse(e.Value.ToString()) == false ? Resources.frmExportedInvoiceHistory_BatchGrid_No : Resources.frmExportedInvoiceHistory_BatchGrid_Yes;
            }
        }

     
        /// <summary>
        /// CREDICARE and SveaFinans disable the path box and browse button, and all other formats
        /// enable them. The count check and the catch cover events fired while the list is empty or
        /// while SelectedValue cannot yet be cast to the enum, such as during data binding.
        /// </summary>
        private void cboExportFileFormat_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (cboExportFileFormat.Items.Count > 0)
            {
                try
                {
                    ExportFormatEnum exportFormat = (ExportFormatEnum)cboExportFileFormat.SelectedValue;
                    if (exportFormat == ExportFormatEnum.CREDICARE || exportFormat == ExportFormatEnum.SveaFinans)
                    {
                        this.txtExportFilePath.Enabled = false;
                        this.btnOpenDialog.Enabled = false;
                    }
                    else
                    {
                        this.txtExportFilePath.Enabled = true;
                        this.btnOpenDialog.Enabled = true;
                    }
                }
                catch
                {
                    // do not handle
                }
            }
        }





        /// <summary>
        /// Asks for an invoice number and shows the batch that holds it. Input with a B- or BP-
        /// prefix is split into the invoice number and the part after the next dash: for B-1234-2
        /// the prefix is removed, the dash sits at index 4, giving invoice 1234 and payment ID 2,
        /// and the batch is looked up by both. Plain digits are looked up by invoice number alone.
        /// Any other input, a missing dash, a zero or unparseable part, or no batch found shows the
        /// not-found message.
        /// </summary>
        private void btnSearchInvoice_Click(object sender, EventArgs e)
        {
            string invoiceNumber = Microsoft.VisualBasic.Interaction.InputBox(Properties.Resources.frmExportInvoiceHistory_EnterInvoiceNumber, Properties.Resources.frmExportInvoiceHistory_btnSeachInvoice_Text).Trim();

            if(String.IsNullOrEmpty(invoiceNumber))
            {
                return;
            }

            int invoiceNumberInt = 0;

            if (invoiceNumber.StartsWith("B-") || invoiceNumber.StartsWith("BP-"))
            {
                string strippedInvoiceNumber = "";
                // BP- does not start with B-, so this test tells the two prefixes apart; three
                // characters are removed for BP-.
                if (invoiceNumber.StartsWith("B-"))
                {
                    strippedInvoiceNumber = invoiceNumber.Remove(0, 2);
                }
                else
                {
                    strippedInvoiceNumber = invoiceNumber.Remove(0, 3);
                }
                

                int dashIndex = strippedInvoiceNumber.IndexOf('-');

                if (dashIndex == -1)
                {
                    UserMessage.ShowInformation(string.Format(Properties.Resources.frmExportInvoiceHistory_InvoiceNumberNotFound, invoiceNumber));
                    return;
                }

                int paymentId = 0;

                int.TryParse(strippedInvoiceNumber.Substring(0, dashIndex), out invoiceNumberInt);

                int.TryParse(strippedInvoiceNumber.Substring(dashIndex + 1, strippedInvoiceNumber.Length - dashIndex - 1), out paymentId);


                // TryParse leaves 0 on failure, so 0 covers both unparseable text and a literal
                // zero.
                if (invoiceNumberInt == 0 || paymentId == 0)
                {
                    UserMessage.ShowInformation(string.Format(Properties.Resources.frmExportInvoiceHistory_InvoiceNumberNotFound, invoiceNumber));
                    return;
                }

                Guid batchGuid = InvoiceExport.GetInvoiceBatchGuidByPaymentPlanNumbers(invoiceNumberInt, paymentId, _opusGlb.ActiveBusinessHandler.Data.ActorID);

                if (batchGuid != Guid.Empty)
                {
                    // Selects the batch row and then the invoice; the invoice is matched on the
                    // raw invoice number, not the formatted one.
                    SelectInvoiceInBatch(batchGuid, invoiceNumberInt);
                }
                else
                {
                    UserMessage.ShowInformation(string.Format(Properties.Resources.frmExportInvoiceHistory_InvoiceNumberNotFound, invoiceNumber));
                }



            }
            else if( int.TryParse(invoiceNumber, out invoiceNumberInt))
            {
                Guid batchGuid = InvoiceExport.GetInvoiceBatchGuidByInvoiceNumber(invoiceNumberInt, _opusGlb.ActiveBusinessHandler.Data.ActorID);

                if (batchGuid != Guid.Empty)
                {
                    SelectInvoiceInBatch(batchGuid, invoiceNumberInt);
                }
                else
                {
                    UserMessage.ShowInformation(string.Format(Properties.Resources.frmExportInvoiceHistory_InvoiceNumberNotFound, invoiceNumberInt));
                }


            }
            else
            {
                UserMessage.ShowInformation(string.Format(Properties.Resources.frmExportInvoiceHistory_InvoiceNumberNotFound, invoiceNumber));
            }

        }

        /// <summary>
        /// Scans the batch grid rows for the GUID in the hidden column. On the first match it
        /// selects that row, makes its first cell current, loads the batch and highlights the
        /// invoice. If the batch is not in the grid, nothing changes.
        /// </summary>
        private void SelectInvoiceInBatch(Guid batchGuid, int invoiceNumber)
        {
            foreach (DataGridViewRow row in this.gridBatches.Rows)
            {
                Guid value;

                if (Guid.TryParse(row.Cells[_batchesGuidColumn].Value.ToString(), out value) && value == batchGuid)
                {
                    this.gridBatches.ClearSelection();
                    row.Selected = true;
                    this.gridBatches.CurrentCell = row.Cells[0];

                    SelectBatchGridRow(batchGuid);
                    SelectInvoiceNumber(invoiceNumber);
                    break;
                }
            }
        }

        /// <summary>
        /// Selects the first invoice row whose hidden column 0 equals the number. Column 1 becomes
        /// the current cell because a hidden cell cannot be made current.
        /// </summary>
        private void SelectInvoiceNumber(int invoiceNumber)
        {
            int value;

            foreach (DataGridViewRow row in this.gridExportedInvoices.Rows)
            {
                if (int.TryParse(row.Cells[0].Value.ToString(), out value) && value == invoiceNumber)
                {
                    this.gridExportedInvoices.ClearSelection();
                    row.Selected = true;
                    this.gridExportedInvoices.CurrentCell = row.Cells[1];
                    break;
                }
            }
        }

        /// <summary>
        /// Needs exactly one selected invoice row, which gridExportedInvoices_MouseDown ensures on
        /// right-click. Payment ID, invoice number and customer ID are read from the bound row and
        /// converted from text with null handling, then passed to the regress payment window.
        /// </summary>
        private void mnuRegisterRegress_Click(object sender, EventArgs e)
        {
            if (this.gridExportedInvoices.SelectedRows.Count != 1)
            {
                return;
            }

            DataRow row = ((DataRowView)this.gridExportedInvoices.SelectedRows[0].DataBoundItem).Row;

            int paymentId = OpusConvertDBNull.NullToInt(row["Betaling_ID"].ToString());
            int invoiceNumber = OpusConvertDBNull.NullToInt(row["InvoiceNumber"].ToString());
            int customerId = OpusConvertDBNull.NullToInt(row["CustomerActor_ID"].ToString());

            _opusGlb.OpenRegisterRegressPayment(this, customerId, paymentId, invoiceNumber);
        }

        /// <summary>
        /// On a right-click over a data row, clears the selection and selects only that row, so the
        /// context menu acts on it; clicks outside rows keep the current selection.
        /// </summary>
        private void gridExportedInvoices_MouseDown(object sender, MouseEventArgs e)
        {
            
            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                DataGridView grid = (DataGridView)sender;

                // HitTest is run twice on the same point; a RowIndex of -1 means the click was not
                // over a row.
                DataGridViewCell c = grid.HitTest(e.X, e.Y).RowIndex == -1 ? null : grid.Rows[grid.HitTest(e.X, e.Y).RowIndex].Cells[0];

                if (c == null)
                {
                    return;
                }

                grid.ClearSelection();
                grid.Rows[c.RowIndex].Selected = true;
            }

        }
        #endregion

        #region Windows Form Designer generated code

        /// <summary>
        /// Container for the components that need disposal, such as the context menu created with
        /// it in InitializeComponent.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private OPUS.UI.General.OpusPanel pnlBatches;
        private OPUS.UI.General.OpusPanel pnlInvoices;
        private OPUS.UI.General.OpusButton btnClose;
        private OPUS.UI.General.OpusDataGridView gridExportedInvoices;
        private OPUS.UI.General.OpusButton btnExportInvoice;
        private OPUS.UI.General.OpusLabel lblExportFileFormat;
        private OPUS.UI.General.OpusLabel lblExportedDate;
        private OPUS.UI.General.OpusLabel lblExportedBy;
        private OPUS.UI.General.OpusTextBox txtExportedDate;
        private OPUS.UI.General.OpusTextBox txtExportedBy;
        private OPUS.UI.General.OpusLabel lblExportedFiles;
        private OPUS.UI.General.OpusPanel pnlExportFormat;
        private OPUS.UI.General.OpusTextBox txtFileFormat;
        private OPUS.UI.General.OpusButton btnReExportInvoices;
        private OPUS.UI.General.OpusTextBox txtExportFilePath;
        private OPUS.UI.General.OpusLabel lblExportFilePath;
        private OPUS.UI.General.OpusTextBox txtBusinessName;
        private OPUS.UI.General.OpusLabel lblBusinessName;
        private OPUS.UI.General.OpusTextBox txtBatchStatus;
        private OPUS.UI.General.OpusLabel lblBatchStatus;
        private OPUS.UI.General.OpusPanel pnlBusiness;
        private System.Windows.Forms.FolderBrowserDialog folderBrowserDialog1;
        private System.Windows.Forms.FolderBrowserDialog folderBrowserDialog2;
        private OPUS.UI.General.OpusButton btnOpenDialog;
        private OPUS.UI.General.OpusComboBox cboExportFileFormat;
        private OPUS.UI.General.OpusDataGridView gridBatches;
        private OPUS.UI.General.OpusButton btnUndoExport;
        private OPUS.UI.General.OpusButton btnSearchInvoice;
        private System.Windows.Forms.ContextMenuStrip mnuGridExportedInvoices;
        private System.Windows.Forms.ToolStripMenuItem mnuRegisterRegress;

        /// <summary>
        /// Disposes the designer component container before the base class cleanup.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout. The batch panel and the invoice panel both dock left, and the form is
        /// held between its minimum and maximum sizes with maximise disabled. Event handlers for
        /// the buttons, both grids, the combo and the form are attached here. txtExportFilePath is
        /// read-only, so the path changes only through code and the browse button.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmExportedInvoiceHistory));
            this.folderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
            this.pnlInvoices = new OPUS.UI.General.OpusPanel();
            this.btnSearchInvoice = new OPUS.UI.General.OpusButton();
            this.btnUndoExport = new OPUS.UI.General.OpusButton();
            this.btnExportInvoice = new OPUS.UI.General.OpusButton();
            this.btnReExportInvoices = new OPUS.UI.General.OpusButton();
            this.pnlExportFormat = new OPUS.UI.General.OpusPanel();
            this.cboExportFileFormat = new OPUS.UI.General.OpusComboBox();
            this.btnOpenDialog = new OPUS.UI.General.OpusButton();
            this.pnlBusiness = new OPUS.UI.General.OpusPanel();
            this.txtBusinessName = new OPUS.UI.General.OpusTextBox();
            this.lblBatchStatus = new OPUS.UI.General.OpusLabel();
            this.txtBatchStatus = new OPUS.UI.General.OpusTextBox();
            this.lblBusinessName = new OPUS.UI.General.OpusLabel();
            this.txtExportFilePath = new OPUS.UI.General.OpusTextBox();
            this.lblExportFilePath = new OPUS.UI.General.OpusLabel();
            this.txtFileFormat = new OPUS.UI.General.OpusTextBox();
            this.lblExportFileFormat = new OPUS.UI.General.OpusLabel();
            this.lblExportedBy = new OPUS.UI.General.OpusLabel();
            this.txtExportedBy = new OPUS.UI.General.OpusTextBox();
            this.txtExportedDate = new OPUS.UI.General.OpusTextBox();
            this.lblExportedDate = new OPUS.UI.General.OpusLabel();
            this.btnClose = new OPUS.UI.General.OpusButton();
            this.gridExportedInvoices = new OPUS.UI.General.OpusDataGridView();
            this.mnuGridExportedInvoices = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuRegisterRegress = new System.Windows.Forms.ToolStripMenuItem();
            this.pnlBatches = new OPUS.UI.General.OpusPanel();
            this.gridBatches = new OPUS.UI.General.OpusDataGridView();
            this.lblExportedFiles = new OPUS.UI.General.OpusLabel();
            this.folderBrowserDialog2 = new System.Windows.Forms.FolderBrowserDialog();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.pnlInvoices.SuspendLayout();
            this.pnlExportFormat.SuspendLayout();
            this.pnlBusiness.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridExportedInvoices)).BeginInit();
            this.mnuGridExportedInvoices.SuspendLayout();
            this.pnlBatches.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridBatches)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlInvoices
            // 
            this.pnlInvoices.Controls.Add(this.btnSearchInvoice);
            this.pnlInvoices.Controls.Add(this.btnUndoExport);
            this.pnlInvoices.Controls.Add(this.btnExportInvoice);
            this.pnlInvoices.Controls.Add(this.btnReExportInvoices);
            this.pnlInvoices.Controls.Add(this.pnlExportFormat);
            this.pnlInvoices.Controls.Add(this.btnClose);
            this.pnlInvoices.Controls.Add(this.gridExportedInvoices);
            this.pnlInvoices.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlInvoices.Location = new System.Drawing.Point(301, 0);
            this.pnlInvoices.Name = "pnlInvoices";
            this.pnlInvoices.Size = new System.Drawing.Size(860, 708);
            this.pnlInvoices.TabIndex = 1;
            // 
            // btnSearchInvoice
            // 
            this.btnSearchInvoice.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.btnSearchInvoice.DockingControl = null;
            this.btnSearchInvoice.Location = new System.Drawing.Point(335, 679);
            this.btnSearchInvoice.Name = "btnSearchInvoice";
            this.btnSearchInvoice.Size = new System.Drawing.Size(96, 23);
            this.btnSearchInvoice.TabIndex = 15;
            this.btnSearchInvoice.Text = "Search invoice";
            this.btnSearchInvoice.UseVisualStyleBackColor = true;
            this.btnSearchInvoice.Click += new System.EventHandler(this.btnSearchInvoice_Click);
            // 
            // btnUndoExport
            // 
            this.btnUndoExport.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.btnUndoExport.DockingControl = null;
            this.btnUndoExport.Location = new System.Drawing.Point(564, 679);
            this.btnUndoExport.Name = "btnUndoExport";
            this.btnUndoExport.Size = new System.Drawing.Size(96, 23);
            this.btnUndoExport.TabIndex = 14;
            this.btnUndoExport.Text = "Undo Export";
            this.btnUndoExport.UseVisualStyleBackColor = true;
            this.btnUndoExport.Click += new System.EventHandler(this.btnUndoExport_Click);
            // 
            // btnExportInvoice
            // 
            this.btnExportInvoice.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.btnExportInvoice.DockingControl = null;
            this.btnExportInvoice.Location = new System.Drawing.Point(682, 679);
            this.btnExportInvoice.Name = "btnExportInvoice";
            this.btnExportInvoice.Size = new System.Drawing.Size(75, 23);
            this.btnExportInvoice.TabIndex = 3;
            this.btnExportInvoice.Text = "Export";
            this.btnExportInvoice.UseVisualStyleBackColor = true;
            this.btnExportInvoice.Click += new System.EventHandler(this.btnExportInvoice_Click);
            // 
            // btnReExportInvoices
            // 
            this.btnReExportInvoices.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.btnReExportInvoices.DockingControl = null;
            this.btnReExportInvoices.Enabled = false;
            this.btnReExportInvoices.Location = new System.Drawing.Point(666, 679);
            this.btnReExportInvoices.Name = "btnReExportInvoices";
            this.btnReExportInvoices.Size = new System.Drawing.Size(90, 23);
            this.btnReExportInvoices.TabIndex = 0;
            this.btnReExportInvoices.Text = "ReExportInvoices";
            this.btnReExportInvoices.UseVisualStyleBackColor = true;
            this.btnReExportInvoices.Click += new System.EventHandler(this.btnReExportInvoices_Click);
            // 
            // pnlExportFormat
            // 
            this.pnlExportFormat.Controls.Add(this.cboExportFileFormat);
            this.pnlExportFormat.Controls.Add(this.btnOpenDialog);
            this.pnlExportFormat.Controls.Add(this.pnlBusiness);
            this.pnlExportFormat.Controls.Add(this.txtExportFilePath);
            this.pnlExportFormat.Controls.Add(this.lblExportFilePath);
            this.pnlExportFormat.Controls.Add(this.txtFileFormat);
            this.pnlExportFormat.Controls.Add(this.lblExportFileFormat);
            this.pnlExportFormat.Controls.Add(this.lblExportedBy);
            this.pnlExportFormat.Controls.Add(this.txtExportedBy);
            this.pnlExportFormat.Controls.Add(this.txtExportedDate);
            this.pnlExportFormat.Controls.Add(this.lblExportedDate);
            this.pnlExportFormat.Location = new System.Drawing.Point(0, 0);
            this.pnlExportFormat.Name = "pnlExportFormat";
            this.pnlExportFormat.Size = new System.Drawing.Size(716, 58);
            this.pnlExportFormat.TabIndex = 13;
            // 
            // cboExportFileFormat
            // 
            this.errorProvider.SetAllowEmpty(this.cboExportFileFormat, true);
            this.cboExportFileFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboExportFileFormat, OPUS.UI.General.FieldType.Text);
            this.cboExportFileFormat.IntegralHeight = false;
            this.cboExportFileFormat.Location = new System.Drawing.Point(325, 32);
            this.errorProvider.SetMaxSize(this.cboExportFileFormat, 0);
            this.errorProvider.SetMinSize(this.cboExportFileFormat, 0);
            this.cboExportFileFormat.Name = "cboExportFileFormat";
            this.cboExportFileFormat.Size = new System.Drawing.Size(156, 21);
            this.cboExportFileFormat.TabIndex = 21;
            this.cboExportFileFormat.SelectedIndexChanged += new System.EventHandler(this.cboExportFileFormat_SelectedIndexChanged);
            // 
            // btnOpenDialog
            // 
            this.btnOpenDialog.DockingControl = null;
            this.btnOpenDialog.Location = new System.Drawing.Point(460, 6);
            this.btnOpenDialog.Name = "btnOpenDialog";
            this.btnOpenDialog.Size = new System.Drawing.Size(21, 20);
            this.btnOpenDialog.TabIndex = 20;
            this.btnOpenDialog.Text = "...";
            this.btnOpenDialog.UseVisualStyleBackColor = true;
            this.btnOpenDialog.Click += new System.EventHandler(this.btnOpenDialog_Click);
            // 
            // pnlBusiness
            // 
            this.pnlBusiness.Controls.Add(this.txtBusinessName);
            this.pnlBusiness.Controls.Add(this.lblBatchStatus);
            this.pnlBusiness.Controls.Add(this.txtBatchStatus);
            this.pnlBusiness.Controls.Add(this.lblBusinessName);
            this.pnlBusiness.Location = new System.Drawing.Point(0, 0);
            this.pnlBusiness.Name = "pnlBusiness";
            this.pnlBusiness.Size = new System.Drawing.Size(222, 55);
            this.pnlBusiness.TabIndex = 19;
            // 
            // txtBusinessName
            // 
            this.errorProvider.SetAllowEmpty(this.txtBusinessName, true);
            this.errorProvider.SetFieldType(this.txtBusinessName, OPUS.UI.General.FieldType.Text);
            this.txtBusinessName.Location = new System.Drawing.Point(89, 6);
            this.errorProvider.SetMaxSize(this.txtBusinessName, 0);
            this.errorProvider.SetMinSize(this.txtBusinessName, 0);
            this.txtBusinessName.Name = "txtBusinessName";
            this.txtBusinessName.ReadOnly = true;
            this.txtBusinessName.Size = new System.Drawing.Size(130, 20);
            this.txtBusinessName.TabIndex = 16;
            // 
            // lblBatchStatus
            // 
            this.lblBatchStatus.AutoSize = true;
            this.lblBatchStatus.BorderColor = System.Drawing.Color.Black;
            this.lblBatchStatus.BorderWidth = 1;
            this.lblBatchStatus.Location = new System.Drawing.Point(1, 35);
            this.lblBatchStatus.Name = "lblBatchStatus";
            this.lblBatchStatus.Size = new System.Drawing.Size(37, 13);
            this.lblBatchStatus.TabIndex = 17;
            this.lblBatchStatus.Text = "Status";
            // 
            // txtBatchStatus
            // 
            this.errorProvider.SetAllowEmpty(this.txtBatchStatus, true);
            this.errorProvider.SetFieldType(this.txtBatchStatus, OPUS.UI.General.FieldType.Text);
            this.txtBatchStatus.Location = new System.Drawing.Point(89, 32);
            this.errorProvider.SetMaxSize(this.txtBatchStatus, 0);
            this.errorProvider.SetMinSize(this.txtBatchStatus, 0);
            this.txtBatchStatus.Name = "txtBatchStatus";
            this.txtBatchStatus.ReadOnly = true;
            this.txtBatchStatus.Size = new System.Drawing.Size(130, 20);
            this.txtBatchStatus.TabIndex = 18;
            // 
            // lblBusinessName
            // 
            this.lblBusinessName.AutoSize = true;
            this.lblBusinessName.BorderColor = System.Drawing.Color.Black;
            this.lblBusinessName.BorderWidth = 1;
            this.lblBusinessName.Location = new System.Drawing.Point(1, 9);
            this.lblBusinessName.Name = "lblBusinessName";
            this.lblBusinessName.Size = new System.Drawing.Size(80, 13);
            this.lblBusinessName.TabIndex = 14;
            this.lblBusinessName.Text = "Business Name";
            // 
            // txtExportFilePath
            // 
            this.errorProvider.SetAllowEmpty(this.txtExportFilePath, true);
            this.errorProvider.SetFieldType(this.txtExportFilePath, OPUS.UI.General.FieldType.Text);
            this.txtExportFilePath.Location = new System.Drawing.Point(325, 6);
            this.errorProvider.SetMaxSize(this.txtExportFilePath, 0);
            this.errorProvider.SetMinSize(this.txtExportFilePath, 0);
            this.txtExportFilePath.Name = "txtExportFilePath";
            this.txtExportFilePath.ReadOnly = true;
            this.txtExportFilePath.Size = new System.Drawing.Size(130, 20);
            this.txtExportFilePath.TabIndex = 13;
            // 
            // lblExportFilePath
            // 
            this.lblExportFilePath.AutoSize = true;
            this.lblExportFilePath.BorderColor = System.Drawing.Color.Black;
            this.lblExportFilePath.BorderWidth = 1;
            this.lblExportFilePath.Location = new System.Drawing.Point(228, 9);
            this.lblExportFilePath.Name = "lblExportFilePath";
            this.lblExportFilePath.Size = new System.Drawing.Size(81, 13);
            this.lblExportFilePath.TabIndex = 12;
            this.lblExportFilePath.Text = "Export File Path";
            // 
            // txtFileFormat
            // 
            this.errorProvider.SetAllowEmpty(this.txtFileFormat, true);
            this.errorProvider.SetFieldType(this.txtFileFormat, OPUS.UI.General.FieldType.Text);
            this.txtFileFormat.Location = new System.Drawing.Point(325, 32);
            this.errorProvider.SetMaxSize(this.txtFileFormat, 0);
            this.errorProvider.SetMinSize(this.txtFileFormat, 0);
            this.txtFileFormat.Name = "txtFileFormat";
            this.txtFileFormat.ReadOnly = true;
            this.txtFileFormat.Size = new System.Drawing.Size(130, 20);
            this.txtFileFormat.TabIndex = 11;
            // 
            // lblExportFileFormat
            // 
            this.lblExportFileFormat.AutoSize = true;
            this.lblExportFileFormat.BorderColor = System.Drawing.Color.Black;
            this.lblExportFileFormat.BorderWidth = 1;
            this.lblExportFileFormat.Location = new System.Drawing.Point(228, 35);
            this.lblExportFileFormat.Name = "lblExportFileFormat";
            this.lblExportFileFormat.Size = new System.Drawing.Size(91, 13);
            this.lblExportFileFormat.TabIndex = 2;
            this.lblExportFileFormat.Text = "Export File Format";
            // 
            // lblExportedBy
            // 
            this.lblExportedBy.AutoSize = true;
            this.lblExportedBy.BorderColor = System.Drawing.Color.Black;
            this.lblExportedBy.BorderWidth = 1;
            this.lblExportedBy.Location = new System.Drawing.Point(487, 9);
            this.lblExportedBy.Name = "lblExportedBy";
            this.lblExportedBy.Size = new System.Drawing.Size(63, 13);
            this.lblExportedBy.TabIndex = 9;
            this.lblExportedBy.Text = "Exported by";
            // 
            // txtExportedBy
            // 
            this.errorProvider.SetAllowEmpty(this.txtExportedBy, true);
            this.errorProvider.SetFieldType(this.txtExportedBy, OPUS.UI.General.FieldType.Text);
            this.txtExportedBy.Location = new System.Drawing.Point(586, 7);
            this.errorProvider.SetMaxSize(this.txtExportedBy, 0);
            this.errorProvider.SetMinSize(this.txtExportedBy, 0);
            this.txtExportedBy.Name = "txtExportedBy";
            this.txtExportedBy.ReadOnly = true;
            this.txtExportedBy.Size = new System.Drawing.Size(130, 20);
            this.txtExportedBy.TabIndex = 7;
            // 
            // txtExportedDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtExportedDate, true);
            this.errorProvider.SetFieldType(this.txtExportedDate, OPUS.UI.General.FieldType.Text);
            this.txtExportedDate.Location = new System.Drawing.Point(586, 32);
            this.errorProvider.SetMaxSize(this.txtExportedDate, 0);
            this.errorProvider.SetMinSize(this.txtExportedDate, 0);
            this.txtExportedDate.Name = "txtExportedDate";
            this.txtExportedDate.ReadOnly = true;
            this.txtExportedDate.Size = new System.Drawing.Size(130, 20);
            this.txtExportedDate.TabIndex = 8;
            // 
            // lblExportedDate
            // 
            this.lblExportedDate.AutoSize = true;
            this.lblExportedDate.BorderColor = System.Drawing.Color.Black;
            this.lblExportedDate.BorderWidth = 1;
            this.lblExportedDate.Location = new System.Drawing.Point(487, 35);
            this.lblExportedDate.Name = "lblExportedDate";
            this.lblExportedDate.Size = new System.Drawing.Size(73, 13);
            this.lblExportedDate.TabIndex = 10;
            this.lblExportedDate.Text = "Exported date";
            // 
            // btnClose
            // 
            this.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(762, 679);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 23);
            this.btnClose.TabIndex = 5;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // gridExportedInvoices
            // 
            this.gridExportedInvoices.AllowUserToAddRows = false;
            this.gridExportedInvoices.AllowUserToDeleteRows = false;
            this.gridExportedInvoices.AllowUserToResizeRows = false;
            this.gridExportedInvoices.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.gridExportedInvoices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridExportedInvoices.ContextMenuStrip = this.mnuGridExportedInvoices;
            this.gridExportedInvoices.Location = new System.Drawing.Point(4, 65);
            this.gridExportedInvoices.Name = "gridExportedInvoices";
            this.gridExportedInvoices.ReadOnly = true;
            this.gridExportedInvoices.RowHeadersVisible = false;
            this.gridExportedInvoices.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.gridExportedInvoices.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridExportedInvoices.Size = new System.Drawing.Size(847, 608);
            this.gridExportedInvoices.TabIndex = 4;
            this.gridExportedInvoices.DoubleClick += new System.EventHandler(this.gridExportedInvoices_DoubleClick);
            this.gridExportedInvoices.MouseDown += new System.Windows.Forms.MouseEventHandler(this.gridExportedInvoices_MouseDown);
            // 
            // mnuGridExportedInvoices
            // 
            this.mnuGridExportedInvoices.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuRegisterRegress});
            this.mnuGridExportedInvoices.Name = "mnuGridExportedInvoices";
            this.mnuGridExportedInvoices.Size = new System.Drawing.Size(157, 26);
            // 
            // mnuRegisterRegress
            // 
            this.mnuRegisterRegress.Name = "mnuRegisterRegress";
            this.mnuRegisterRegress.Size = new System.Drawing.Size(156, 22);
            this.mnuRegisterRegress.Text = "Register regress";
            this.mnuRegisterRegress.Click += new System.EventHandler(this.mnuRegisterRegress_Click);
            // 
            // pnlBatches
            // 
            this.pnlBatches.Controls.Add(this.gridBatches);
            this.pnlBatches.Controls.Add(this.lblExportedFiles);
            this.pnlBatches.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlBatches.Location = new System.Drawing.Point(0, 0);
            this.pnlBatches.Name = "pnlBatches";
            this.pnlBatches.Size = new System.Drawing.Size(301, 708);
            this.pnlBatches.TabIndex = 0;
            // 
            // gridBatches
            // 
            this.gridBatches.AllowUserToAddRows = false;
            this.gridBatches.AllowUserToDeleteRows = false;
            this.gridBatches.AllowUserToResizeRows = false;
            this.gridBatches.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.gridBatches.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridBatches.Location = new System.Drawing.Point(15, 65);
            this.gridBatches.MultiSelect = false;
            this.gridBatches.Name = "gridBatches";
            this.gridBatches.ReadOnly = true;
            this.gridBatches.RowHeadersVisible = false;
            this.gridBatches.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.gridBatches.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridBatches.Size = new System.Drawing.Size(283, 608);
            this.gridBatches.TabIndex = 4;
            this.gridBatches.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridBatches_CellFormatting);
            this.gridBatches.CellMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.gridBatches_CellMouseClick);
            // 
            // lblExportedFiles
            // 
            this.lblExportedFiles.AutoSize = true;
            this.lblExportedFiles.BorderColor = System.Drawing.Color.Black;
            this.lblExportedFiles.BorderWidth = 1;
            this.lblExportedFiles.Location = new System.Drawing.Point(12, 49);
            this.lblExportedFiles.Name = "lblExportedFiles";
            this.lblExportedFiles.Size = new System.Drawing.Size(70, 13);
            this.lblExportedFiles.TabIndex = 3;
            this.lblExportedFiles.Text = "Exported files";
            // 
            // folderBrowserDialog2
            // 
            this.folderBrowserDialog2.RootFolder = System.Environment.SpecialFolder.Personal;
            this.folderBrowserDialog2.ShowNewFolderButton = false;
            // 
            // frmExportedInvoiceHistory
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ClientSize = new System.Drawing.Size(1164, 708);
            this.Controls.Add(this.pnlInvoices);
            this.Controls.Add(this.pnlBatches);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(1180, 747);
            this.MinimumSize = new System.Drawing.Size(1180, 660);
            this.Name = "frmExportedInvoiceHistory";
            this.Text = "Export Invoice History";
            this.Load += new System.EventHandler(this.frmExportedInvoiceHistory_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmExportedInvoiceHistory_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.pnlInvoices.ResumeLayout(false);
            this.pnlExportFormat.ResumeLayout(false);
            this.pnlExportFormat.PerformLayout();
            this.pnlBusiness.ResumeLayout(false);
            this.pnlBusiness.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridExportedInvoices)).EndInit();
            this.mnuGridExportedInvoices.ResumeLayout(false);
            this.pnlBatches.ResumeLayout(false);
            this.pnlBatches.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridBatches)).EndInit();
            this.ResumeLayout(false);
        }

        #endregion
    }
}
