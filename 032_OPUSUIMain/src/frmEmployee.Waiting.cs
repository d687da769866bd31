// Moved unchanged from frmEmployee.4.cs; waits for: frmNoDisconnectBookingTreatment (the check before an independent practitioner is set) stands nowhere
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Presenters;
using OPUS.Data.Main;
using OPUS.Main;
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using static OPUS.DataAccess.DBManager;
using OPUS.Global;
using OPUS.UI.DBManager;
using OPUS.UI.General;
using OPUS.General;
using XL = Infragistics.Excel;

namespace OPUS.UI.Main
{
	public partial class frmEmployee : frmMainActor
    {
        // The designer statement (frmEmployee.2.2.cs) that wires the handler below.
        private void WaitingHandlers_InitializeComponent()
        {
            this.chkFiIndependentPractitioner.Click += new System.EventHandler(this.chkFiIndependentPractitioner_Click);
        }

        private void chkFiIndependentPractitioner_Click(object sender, EventArgs e)
        {
            if (chkFiIndependentPractitioner.Checked)
            {
                frmNoDisconnectBookingTreatment frm = new frmNoDisconnectBookingTreatment();
                frm.ShowDialog();
                // Unchecks the box unless the dialog reports that validation passed.
                if (!frm.didValidate)
                {
                    chkFiIndependentPractitioner.Checked = false;
                }
            }
        }
    }
}
