/*
 * Runs the SQL typed into txtQuery against the connection string of the login info and shows the
 * returned rows in a read-only grid. The constructor keeps its own LoginInfo and requires an
 * OpusApplication. The Execute click fills a new DataTable and binds it, and any exception goes to
 * frmBase.HandleError.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS.General;
using OPUS.UI.General;

namespace OPUS.UI.DBTools
{
    /// <summary>
    /// The query window of the database tool (opened from 053's frmMain, menu Query): runs the
    /// SQL typed in on the logged-in database and shows the rows it returns.
    /// </summary>
    public class frmDBTools : frmBase
    {
        private LoginInfo _loginInfo;
        private OpusApplication _opusApplication;

        private TextBox txtQuery;
        private Button cmdExecute;
        private DataGridView grdResult;

        public frmDBTools(LoginInfo loginInfo, OpusApplication opusApplication)
        {
            _loginInfo = new LoginInfo(loginInfo);
            if (opusApplication == null)
                throw new ArgumentException("Argument 'opusApplication' cannot be null.");
            _opusApplication = opusApplication;

            InitializeComponent();
        }

        private void cmdExecute_Click(object sender, EventArgs e)
        {
            try
            {
                DataTable dataTable = new DataTable();
                using (SqlConnection connection = new SqlConnection(_loginInfo.ConnectionString))
                using (SqlDataAdapter adapter = new SqlDataAdapter(txtQuery.Text, connection))
                {
                    // Fill opens and closes the connection itself, and the using blocks dispose
                    // both objects. A query without rows binds an empty table.
                    adapter.Fill(dataTable);
                }
                // The grid is rebound only on success, so after an error the previous result stays
                // shown.
                grdResult.DataSource = dataTable;
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void InitializeComponent()
        {
            this.txtQuery = new System.Windows.Forms.TextBox();
            this.cmdExecute = new System.Windows.Forms.Button();
            this.grdResult = new System.Windows.Forms.DataGridView();
            this.SuspendLayout();
            // 
            // txtQuery
            // 
            this.txtQuery.Dock = System.Windows.Forms.DockStyle.Top;
            this.txtQuery.Multiline = true;
            this.txtQuery.Name = "txtQuery";
            this.txtQuery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtQuery.Size = new System.Drawing.Size(600, 120);
            this.txtQuery.TabIndex = 0;
            // 
            // cmdExecute
            // 
            this.cmdExecute.Dock = System.Windows.Forms.DockStyle.Top;
            this.cmdExecute.Name = "cmdExecute";
            this.cmdExecute.Size = new System.Drawing.Size(600, 24);
            this.cmdExecute.TabIndex = 1;
            this.cmdExecute.Text = "Execute";
            this.cmdExecute.Click += new System.EventHandler(this.cmdExecute_Click);
            // 
            // grdResult
            // 
            this.grdResult.AllowUserToAddRows = false;
            this.grdResult.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grdResult.Name = "grdResult";
            this.grdResult.ReadOnly = true;
            this.grdResult.TabIndex = 2;
            // 
            // frmDBTools
            // 
            this.ClientSize = new System.Drawing.Size(600, 400);
            this.Controls.Add(this.grdResult);
            this.Controls.Add(this.cmdExecute);
            this.Controls.Add(this.txtQuery);
            this.Name = "frmDBTools";
            this.Text = "Query";
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
