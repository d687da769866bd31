/*
 * Shows import errors in a read-only grid when the form loads. The constructor builds the controls
 * and sets the localized caption. The Load handler then configures the grid, fetches a DataSet
 * from AnnouncementFetcher and binds its first table. It adds three columns bound by name to that
 * table's ErrorDate, Description and ErrorText fields.
 */
using System;
using DataAccess = OPUS.DataAccess.Main;
using System.Data;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    public partial class frmPRIVILIXImportErrors : OPUS.UI.General.frmBase
    {   
        public frmPRIVILIXImportErrors()
        {
            InitializeComponent();
            Translate();
        }

        private void Translate()
        {
            this.Text = OPUS.UI.Main.Properties.Resources.frmPRIVILIXImportErrors_Text;
        }

        /// <summary>
        /// Sets up the read-only error grid and binds it to the first table returned by
        /// GetPRIVILIXErrors.
        /// </summary>
        private void InitializeDataGridView()
        {
            dgv1.ReadOnly = true;
            dgv1.AllowUserToAddRows = false;
            // Without this, binding would add a column for every field of the table next to the
            // three added below; with it, only those three appear.
            dgv1.AutoGenerateColumns = false;
            dgv1.AllowUserToOrderColumns = false;
            dgv1.AllowUserToDeleteRows = false;
            dgv1.RowHeadersVisible = false;
            // Wrapping together with all-cells row sizing lets long error text make rows taller
            // instead of being clipped.
            dgv1.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            dgv1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells;

            // The errors are fetched again on every load of the form.
            DataSet ds = new DataAccess.Main.AnnouncementFetcher().GetPRIVILIXErrors();

            // Only the first table is bound; any further tables in the DataSet are ignored.
            dgv1.DataSource = ds.Tables[0];

            dgv1.Columns.Add("colDate", "Error date");
            dgv1.Columns["colDate"].DataPropertyName = "ErrorDate";
            dgv1.Columns["colDate"].ValueType = Type.GetType("System.DateTime");
            dgv1.Columns["colDate"].HeaderText = OPUS.UI.Main.Properties.Resources.frmPRIVILIXImportErrors_Date;
            dgv1.Columns["colDate"].Width = 100;

            dgv1.Columns.Add("colDesc", "Description");
            dgv1.Columns["colDesc"].DataPropertyName = "Description";
            dgv1.Columns["colDesc"].ValueType = Type.GetType("System.String");
            dgv1.Columns["colDesc"].HeaderText = OPUS.UI.Main.Properties.Resources.frmPRIVILIXImportErrors_Description;
            dgv1.Columns["colDesc"].Width = 200;

            dgv1.Columns.Add("colErrorText", "Error Text");
            dgv1.Columns["colErrorText"].DataPropertyName = "ErrorText";
            dgv1.Columns["colErrorText"].ValueType = Type.GetType("System.String");
            dgv1.Columns["colErrorText"].HeaderText = OPUS.UI.Main.Properties.Resources.frmPRIVILIXImportErrors_ErrorText;
            dgv1.Columns["colErrorText"].AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells;
        }

        private void frmPRIVILIXImportErrors_Load(object sender, EventArgs e)
        {
            InitializeDataGridView();
        }
    }
}
