// Members of frmPaymentSpecification moved unchanged out of frmPaymentSpecification.cs: mnuCreateNote_Click opens
// frmEditTVRNotes (stands nowhere). Left out of the build. (OpenTVR and its menu handler are back in
// frmPaymentSpecification.cs: frmTVR2008 builds.)
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI;
using OPUS.Main;
using OPUS.Global;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Enums;
using DataDynamics.ActiveReports.Document;
using System.Data.SqlClient;

namespace OPUS.UI.Dental
{
    public partial class frmPaymentSpecification : frmBase
    {

        private void mnuCreateNote_Click(object sender, EventArgs e)
        {
            if (this.gridReimbursedClaim.CurrentCell == null)
            {
                return;
            }

            try
            {
                DataRowView drw = (DataRowView)this.gridReimbursedClaim.CurrentCell.OwningRow.DataBoundItem;

                if (this.gridReimbursedClaim.Columns.Contains("SeClaimMessageID"))
                {
                    int seMessageID = Functions.NotDBNullInt(drw["SeClaimMessageID"]);

                    string useNote = null;
                    string claimID = null;

                    frmEditTVRNotes noteForm = new frmEditTVRNotes(seMessageID, false);
                    if (noteForm.ShowDialog(ref useNote, ref claimID) == System.Windows.Forms.DialogResult.OK )
                    {
                        // The note is written to the grid cell only, which updates the bound row
                        // in the form's DataSet.
                        this.gridReimbursedClaim["Notes", this.gridReimbursedClaim.CurrentCell.RowIndex].Value = useNote;
                    }
                }
            }
            catch (Exception error)
            {
                HandleError(error);

            }
        }

        // Designer statements that wire the handlers above, moved unchanged out of InitializeComponent in
        // frmPaymentSpecification.cs (lines 1873 and 1887 of the first commit); each goes back as its handler joins.
        private void WaitingHandlers_frmPaymentSpecification_cs()
        {
            this.mnuCreateNote.Click += new System.EventHandler(this.mnuCreateNote_Click);
        }
    }
}
