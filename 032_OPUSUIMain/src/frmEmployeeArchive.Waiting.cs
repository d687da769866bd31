// frmEmployeeArchive's Business button: it opens frmBusinessArchive, which waits for BusinessUI (022's
// EconomyController.InvoiceExport stands nowhere). Left out with its designer statement; both go back when BusinessUI builds.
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
    public partial class frmEmployeeArchive : frmBase
    {
        /// <summary>
        /// Opens the business archive and reloads businesses and employees
        /// </summary>
        /// <param name="sender">The object that creates the event, in this case the Business button</param>
        /// <param name="e">Event arguments</param>
        private void cmdBusiness_Click(object sender, EventArgs e)
        {
            frmBusinessArchive f = new frmBusinessArchive();
            f.ShowDialog();

            // Refresh businesses from database
            OpusGlobal.Instance().RefreshBusinesses(this);

            // The business list is rebound below; without the flag its SelectedIndexChanged would
            // rebuild the grid an extra time.
            this._loadingData = true;

            // Fill businesses
            FillBusinessSelector();

            // Fill Grid
            FillEmployeeGrid();

            // Set no of active employees
            SetNoOfActiveLabel();

            // Set controls
            SetControls();

            this.txtLastName.Select();
            this._loadingData = false;
        }

        // frmEmployeeArchive.cs, InitializeComponent (line 1964)
        private void WaitingHandlers_InitializeComponent()
        {
            this.cmdBusiness.Click += new System.EventHandler(this.cmdBusiness_Click);
        }
    }
}
