// Members of frmPaymentSpecification moved unchanged out of frmPaymentSpecification.cs: OpenTVR (and its menu handler)
// opens the claim through UISeTVR2008.OpenTVR2008 (waits with frmTVR2008) in FKClaimMode.V1 (stands nowhere);
// mnuCreateNote_Click opens frmEditTVRNotes (stands nowhere). Left out of the build.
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

        private void OpenTVR()
        {
            if (this.gridReimbursedClaim.CurrentCell == null)
            {
                return;
            }

            int seClaimMessageID = 0;
            int patientActorID = 0;

            DataRowView drw = (DataRowView)this.gridReimbursedClaim.CurrentCell.OwningRow.DataBoundItem;

            // A row without a local claim message ID is resolved through its ClaimID. A result
            // below 1 stops the operation with a warning.
            if (drw["SEClaimMessageID"] == System.DBNull.Value)
            {
                seClaimMessageID = OpusGlobal.Instance().DentalWebService.GetSeClaimMessageIdByClaimID(drw["ClaimID"].ToString());
                if (seClaimMessageID < 1)
                {
                    OPUS.UI.General.UserMessage.ShowWarning("Ersättningsbegäran kan inte hittas!");
                    return;
                }
            }
            else
            {
                seClaimMessageID = int.Parse(drw["SEClaimMessageID"].ToString());
            }

            if (drw["ActorID"] == System.DBNull.Value)
            {
                patientActorID = OpusGlobal.Instance().MainWebService.GetActorIDBySSN(Functions.NotDBNullString(drw["PatientIdentity"]));
                if (patientActorID < 1)
                {
                    OPUS.UI.General.UserMessage.ShowWarning("Patient kunde inte hittas");
                    return;
                }
            }
            else
            {
                patientActorID = int.Parse(drw["ActorID"].ToString());
            }

            PatientHandler patientHandler = new PatientHandler(patientActorID);

            UISeTVR2008 tvr2006 = new UISeTVR2008();
            tvr2006.OpenTVR2008(seClaimMessageID, patientHandler, FKClaimMode.V1);

        }

        private void mnuOpenTVR_Click(object sender, EventArgs e)
        {
            try
            {
                this.OpenTVR();
            }
            catch (Exception error)
            {
                HandleError(error);
            }
        }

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
            this.mnuOpenTVR.Click += new System.EventHandler(this.mnuOpenTVR_Click);
            this.mnuCreateNote.Click += new System.EventHandler(this.mnuCreateNote_Click);
        }
    }
}
