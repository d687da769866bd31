/*
 * Lets the user pick a terminal type and a date range, fetch reconciliation records from the main
 * web service, list them in a grid and print the receipt text of one row. On load the
 * terminal-type combo is filled. The Select button reads the filters, stores the returned DataSet
 * in _dsReconciliation and rebuilds the grid from it. Clicking a cell enables Print only while
 * exactly one row is selected, and Print sends that row's receipt text to the injected
 * IPrintReceipt. _updatingData is saved, set and restored around the combo fill.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public partial class frmReprintReconciliation : frmBase
    {
        private readonly OpusGlobal _opusGlobal = OpusGlobal.Instance();

        /// <summary>
        /// Read once when the form is built; it decides whether terminal type 7 is offered and
        /// whether the combo is forced to its first item.
        /// </summary>
        private readonly bool _isSweden = OpusGlobal.Instance().App.Country == OPUS.Main.OpusCountry.Sweden;
        private DataSet _dsReconciliation;
        private bool _updatingData;
        private readonly IPrintReceipt _printReceipt;

        public frmReprintReconciliation(IPrintReceipt printReceipt)
        {
            // Translate must run after InitializeComponent, because it writes to controls that are
            // created there.
            InitializeComponent();
            Translate();
            _printReceipt = printReceipt;
        }

        private void frmReprintReconciliation_Load(object sender, EventArgs e)
        {
            // The previous cursor is restored in finally, so it comes back even when Initialize
            // throws.
            Cursor previuous = Cursor.Current;
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            try
            {
                Initialize();
                // Gives focus to Select so that Enter runs the search straight away.
                cmdSelect.Select();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = previuous;
            }
        }

        private void Initialize()
        {
            try
            {
                // Fill comboxes
                FillTerminalTypeCombo();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void SelectAllInCombo(OpusComboBox cbo)
        {
            if (cbo.Items.Count > 0)
            {
                // Clearing to -1 first means the assignment of 0 below is a real change, even if
                // index 0 was already selected.
                cbo.SelectedIndex = -1;
                _updatingData = false;
                cbo.SelectedIndex = 0;
                _updatingData = true;
            }
            else
            {
                if (cbo.SelectedIndex != -1)
                    cbo.SelectedIndex = -1;
            }
        }

        private void FillTerminalTypeCombo()
        {
            // The caller's flag value is kept and restored in finally, so nested fills leave it
            // unchanged.
            var previus = _updatingData;
            _updatingData = true;
            try
            {
                LoadCboTerminalType(ref cboTerminalType);

                // For Sweden, index 0, the "All" entry with ID 0, is selected.
                if (_isSweden)
                    SelectAllInCombo(cboTerminalType);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = previus;
            }
        }

        private void LoadCboTerminalType(ref OpusComboBox cbo)
        {
            // Builds the list in the order 0 (All), 3, 6, 7 (Sweden only), 8. Each ID's text comes
            // from GetTerminalName.
            var cbos = new List<CboItemOpus>();
            var cbo1 = new CboItemOpus(0, GetTerminalName(0));
            cbos.Add(cbo1);

            cbo1 = new CboItemOpus(3, GetTerminalName(3));
            cbos.Add(cbo1);

            cbo1 = new CboItemOpus(6, GetTerminalName(6));
            cbos.Add(cbo1);

            if(_isSweden)
            {
                cbo1 = new CboItemOpus(7, GetTerminalName(7));
                cbos.Add(cbo1);
            }

            cbo1 = new CboItemOpus(8, GetTerminalName(8));
            cbos.Add(cbo1);

            // Items are cleared before DataSource is set; the combo then shows DisplayedName and
            // returns ID as SelectedValue.
            cbo.Items.Clear();
            cbo.Text = "";
            cbo.DataSource = cbos;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }

        /// <summary>
        /// ID 7, and any ID without its own case, falls to the default text.
        /// </summary>
        private string GetTerminalName(int terminalId)
        {
            switch (terminalId)
            {
                case 0:
                    return General.Properties.Resources.ResText_All_;
                case 3:
                    return "Nets";
                case 6:
                    return "Verifone";
                case 8:
                    return "Worldline";
                default:
                    return "Belrirex";
            }
        }

        private void Translate()
        {
            Text = Resources.frmReprintReconciliation_Text;
            grpSelection.Text = Resources.frmTreatmentList_grpSelection_Text;

            lblTerminalType.Text = Resources.frmReprintReconciliation_TerminalType + ":";
            lblFrom.Text = Main.Properties.Resources.frmSMSListSent_lblFrom_Text + ":";
            lblTo.Text = Main.Properties.Resources.frmSMSListSent_lblTo_Text + ":";

            toolTip.SetToolTip(cmdPrint, General.Properties.Resources.cmdPrint_Text);
            cmdSelect.Text = General.Properties.Resources.cmdSelect_Text;
            cmdClose.Text = General.Properties.Resources.cmdClose_Text;

            // Translate column headers
            colDate.HeaderText = General.Properties.Resources.ResText_Date;
            colTerminalType.HeaderText = Main.Properties.Resources.frmReprintReconciliation_TerminalType;
            colReceipt.HeaderText = Main.Properties.Resources.frmReprintReconciliation_Receipt;
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.OK;
            Close();
        }

        private void cmdSelect_Click(object sender, EventArgs e)
        {
            Cursor previous = Cursor.Current;
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            cmdPrint.Enabled = false;
            SelectReconciliation();
            Cursor.Current = previous;
        }

        private void SelectReconciliation()
        {
            try
            {
                var from = dtmFrom_Created.Value.Date;
                // Passes midnight of the day after "To", so records created on the last day are
                // covered. For example, From 3 March and To 5 March are sent as 3 March 00:00 and
                // 6 March 00:00.
                var to = dtmTo_Created.Value.Date.AddDays(1);
                // Needs a selected item; if none is selected the cast throws, and the catch below
                // passes the error to HandleError.
                int terminalType = (int)cboTerminalType.SelectedValue;

                _dsReconciliation = _opusGlobal.MainWebService.GetReconciliation(terminalType, from, to);

                FillReconciliationList();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void FillReconciliationList()
        {
            try
            {
                if (_dsReconciliation != null)
                {
                    var dt = _dsReconciliation.Tables["Reconciliation"];

                    if (dt != null)
                    {
                        // The old binding and rows are dropped before the grid is rebound to a
                        // freshly built table.
                        dgvReconciliationList.DataSource = null;
                        dgvReconciliationList.Rows.Clear();
                        dgvReconciliationList.AutoGenerateColumns = false;

                        // Makes one object column per grid column, named after it, and sets
                        // DataPropertyName to the same name. Binding then matches by name, so the
                        // values added below must follow the grid column order: ID, Date, Type,
                        // Receipt.
                        var dtrow = new DataTable("DataGridViewRow");
                        foreach (DataGridViewColumn c in dgvReconciliationList.Columns)
                        {
                            dtrow.Columns.Add(c.Name, typeof(object));
                            c.DataPropertyName = c.Name;
                            c.ValueType = typeof(object);
                        }

                        foreach (DataRow dr in dt.Rows)
                        {
                            int dbId = (int)dr["ID"];
                            var date = dr["Date"].ToString();
                            // Stored terminal types that are not listed in GetTerminalName show as
                            // "Belrirex".
                            var terminalType = GetTerminalName((int)dr["TerminalType"]);
                            var receipt = dr["Receipt"].ToString();

                            dtrow.Rows.Add(new object[] { dbId, date, terminalType, receipt });
                        }

                        dgvReconciliationList.DataSource = dtrow;

                        // An empty result disables the grid, so no row can be clicked and Print
                        // stays disabled.
                        dgvReconciliationList.Enabled = dt.Rows.Count > 0;

                        // Clears any row selected by the binding, so Print stays off until the
                        // user clicks a row.
                        if (dgvReconciliationList.SelectedRows.Count > 0)
                            dgvReconciliationList.SelectedRows[0].Selected = false;
                    }
                    else
                    {
                        dgvReconciliationList.DataSource = null;
                        dgvReconciliationList.Rows.Clear();
                    }
                }
                else
                {
                    dgvReconciliationList.DataSource = null;
                    dgvReconciliationList.Rows.Clear();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void Print(string receipt)
        {
            _printReceipt.Print(receipt);
        }

        private void cmdPrint_Click(object sender, EventArgs e)
        {
            // Cells[3] is the Receipt column, the fourth in the grid. The button is only enabled
            // when exactly one row is selected, so SelectedRows[0] exists.
            string receipt = dgvReconciliationList.SelectedRows[0].Cells[3].Value.ToString();
            Print(receipt);
        }

        private void dgvReconciliationList_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // FullRowSelect makes any cell click select its row; Print is enabled only for a
            // single selected row.
            cmdPrint.Enabled = dgvReconciliationList.SelectedRows.Count == 1;
        }
    }
}
