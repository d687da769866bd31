/*
 * Lists the current database connections in a read-only grid, fetched in one call through the main
 * web service. Reload runs each refresh, on load and from the Refresh button. PreInitialize stores
 * the returned DataSet in _dsConnections, Clear empties the grid, and PostInitialize hides the ID
 * and database columns. FillConnectionList then copies the "DbConnections" table into a new
 * DataTable that is bound to the grid. The row count is shown beside the grid, and failures are
 * traced and then reported through HandleError.
 */
#region

using System;
using System.Data;
using System.Diagnostics;
using System.Net;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;

#endregion

namespace OPUS.UI.General
{
    /// <summary>
    /// Database connections.
    /// </summary>
    public partial class frmDatabaseConnections : frmBase
    {
        /// <summary>
        /// Holds the latest result of GetDbConnections; while it is null, FillConnectionList binds
        /// nothing and the count reads 0.
        /// </summary>
        private DataSet _dsConnections;
        /// <summary>
        /// Raised by Clear for the duration of its work and put back afterwards.
        /// </summary>
        private bool _updatingData = false;

        /// <summary>
        /// Database connections.
        /// </summary>
        public frmDatabaseConnections()
        {
            InitializeComponent();
            Translate();

            SetPermissions();
        }

        private void frmDatabaseConnections_Load(object sender, EventArgs e)
        {
            Reload();
        }

        private void Reload()
        {
            var currentCursor = Cursor.Current;
            // The wait cursor covers the whole fetch and fill, and the finally block restores the
            // previous cursor even when a step throws.
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                // PreInitialize rethrows its failures, so a failed fetch skips Clear and
                // PostInitialize and the grid keeps the rows from the previous load.
                PreInitialize();
                Clear();

                PostInitialize();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);

                HandleError(ex);
            }
            finally
            {
                Cursor.Current = currentCursor;
            }
        }

        private void Clear()
        {
            // The previous value is saved and restored in finally, so Clear can run inside another
            // update, as it does from FillConnectionList, without ending that update early.
            bool blnStore = _updatingData;
            _updatingData = true;

            try
            {
                // Assume this method is only invoked when new data is to be display - so make sure the objects are cleared ...

                dgvConnectionList.DataSource = null;
                // DataSource is detached first because Rows.Clear cannot be used on a data-bound
                // grid.
                dgvConnectionList.Rows.Clear();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);

                HandleError(ex);
            }
            finally
            {
                _updatingData = blnStore;
            }
        }

        private void PreInitialize()
        {
            try
            {
                // Retrieve everything in a bulk ...

                OpusGlobal oGlobal = OpusGlobal.Instance();
                // The whole connection table is fetched at once; any narrowing happens client-side
                // through GetFilter.
                _dsConnections = oGlobal.MainWebService.GetDbConnections();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);

                // Rethrowing hands the failure to the catch in Reload, which reports it and skips
                // the rest of the refresh.
                throw ex;
            }
        }

        private void PostInitialize()
        {
            var currentCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                // Set up dgvConnectionList to load values from dsConnections ...

                colDBID.Visible = false;
                // These two columns are hidden on every reload, but their values are still copied
                // into each row.
                colDatabaseName.Visible = false;

                // User name takes whatever width is left over by the auto-sized columns.
                colUserName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

                // Now configure the dgvConnectionList with data from dsConnections ...

                FillConnectionList();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);

                HandleError(ex);
            }
            finally
            {
                Cursor.Current = currentCursor;
            }
        }

        private void FillConnectionList()
        {
            try
            {
                // Clear rows in dgvConnectionList ...

                Clear();

                DataTable dtConnections = null;

                // Assume bulk data only, so when dsConnections is null, there is no data held ...

                if (_dsConnections != null)
                {
                    dtConnections = _dsConnections.Tables["DbConnections"];

                    // Let's not allow a null value either ...

                    if (dtConnections != null)
                    {
                        // Automatic generation is off, so binding adds no columns beyond the eight
                        // defined in the designer.
                        dgvConnectionList.AutoGenerateColumns = false;

                        DataTable dt = new DataTable("DataGridViewRow");

                        foreach (DataGridViewColumn col in dgvConnectionList.Columns)
                        {
                            // Each table column is named after its grid column, and
                            // DataPropertyName points back at that name. Value i of rowValues
                            // therefore lands in grid column i only while the array order matches
                            // the Columns order.
                            dt.Columns.Add(col.Name, typeof(object));
                            col.DataPropertyName = col.Name;

                            // Assume we'll provide tye value as is - that is, we're not using lookup table values ...
                            col.ValueType = typeof(object);
                        }

                        string strFilter = GetFilter();

                        // With the empty filter from GetFilter, Select returns every row of the
                        // table.
                        DataRow[] rowsConnections = dtConnections.Select(strFilter);

                        // The loop walks the result backwards, so the rows appear reversed: if
                        // Select returns A, B, C, the grid shows C, B, A.
                        for (int i = rowsConnections.Length - 1; i >= 0; i--)
                        {
                            DataRow rowConnection = rowsConnections[i];

                            // DBID is cast without a DBNull check, so each row must carry a short
                            // value; anything else throws into the catch, which empties the count.
                            short? sh_DBID = (short)rowConnection["DBID"];

                            string strDatabaseName = rowConnection["DatabaseName"] != DBNull.Value ? (string)rowConnection["DatabaseName"] : null;
                            string strProgramName = rowConnection["ProgramName"] != DBNull.Value ? ((string)rowConnection["ProgramName"]).Trim() : null;
                            string strHostName_Full = rowConnection["HostName"] != DBNull.Value ? (string)rowConnection["HostName"] : null;

                            string strHostName = null;
                            IPAddress oIP_Address = null;

                            if (strHostName_Full != null)
                            {
                                strHostName = Functions.GetLeftText(strHostName_Full);

                                // The Functions helpers split the host text: the left part is
                                // shown as the host name and the right part is tried as an IP
                                // address. If it does not parse, the address is looked up from the
                                // host name. If that also fails, oIP_Address stays null and the
                                // cell is blank.
                                if (!IPAddress.TryParse(OPUS.General.Functions.GetRightText(strHostName_Full), out oIP_Address))
                                {
                                    IPAddress.TryParse(OPUS.General.Functions.GetIpAddress(strHostName), out oIP_Address);
                                }
                            }

                            string strLoginName = rowConnection["LoginName"] != DBNull.Value ? (string)rowConnection["LoginName"] : null;
                            string strDomain = rowConnection["Domain"] != DBNull.Value ? (string)rowConnection["Domain"] : null;

                            string strUserName = rowConnection["UserName"] != DBNull.Value ? (string)rowConnection["UserName"] : null;

                            object[] rowValues = { sh_DBID, strDatabaseName, strProgramName, strHostName, oIP_Address, strLoginName, strDomain, strUserName };

                            dt.Rows.Add(rowValues);
                        }

                        dgvConnectionList.DataSource = dt;

                        // An empty list leaves the grid disabled.
                        dgvConnectionList.Enabled = dgvConnectionList.Rows.Count == 0 ? false : true;

                        if (dgvConnectionList.SelectedRows.Count != 0)
                        {
                            // The first selected row is unselected so the list opens with nothing
                            // highlighted.
                            dgvConnectionList.SelectedRows[0].Selected = false;
                        }
                    }
                }

                // When the DataSet or its table is missing, Clear has already emptied the grid, so
                // this shows 0.
                txtNumberOf.Text = dgvConnectionList.Rows.Count.ToString();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);

                HandleError(ex);

                // After a failure the count is blanked rather than left showing the previous load.
                txtNumberOf.Text = string.Empty;
            }
        }

        /// <summary>
        /// Gets the filter for the connection list.
        /// </summary>
        /// <returns>The filter for the connection list (currently none).</returns>
        private string GetFilter()
        {
            // FillConnectionList passes this to DataTable.Select; returning an expression here
            // would narrow the list without another fetch.
            return "";
        }

        private void dgvConnectionList_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {

        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            // Whether reached by the button or by Escape through CancelButton, the form ends with
            // OK.
            DialogResult = DialogResult.OK;
            Close();
        }

        private void cmdRefresh_Click(object sender, EventArgs e)
        {
            Reload();
        }

        private void SetPermissions()
        {
        }

        public override void Translate()
        {
            try
            {
                Text = Properties.Resources.frmDatabaseConnections_Text;

                cmdClose.Text = Properties.Resources.cmdClose_Text;

                // The colon is appended to the translated text.
                lblNumberOf.Text = Properties.Resources.ResText_Numbers + ':';

                toolTip.SetToolTip(cmdRefresh, Properties.Resources.cmdRefresh_Text);

                // The ID column keeps its designer header, since PostInitialize hides it.
                colDatabaseName.HeaderText = Properties.Resources.ResText_Database;
                colProgramName.HeaderText = Properties.Resources.ResText_ProgramName;
                colHostName.HeaderText = Properties.Resources.ResText_HostName;
                colIPAddress.HeaderText = Properties.Resources.ResText_IPAddress;
                colLoginName.HeaderText = Properties.Resources.ResText_LoginName;
                colDomain.HeaderText = Properties.Resources.ResText_Domain;
                colUserName.HeaderText = Properties.Resources.ResText_Username;
            }
            catch (Exception ex)
            {
                // Translation failures are only traced, so the affected controls keep their
                // designer text.
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }
    }
}
