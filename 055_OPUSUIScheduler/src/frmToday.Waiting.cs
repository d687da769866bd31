// Members moved unchanged out of frmToday.cs: each waits for what its first error names (see the project file).
using System;
using System.Text;
using System.Windows.Forms;
using System.Drawing;
using System.Data;
using Infragistics.Win.UltraWinGrid;
using OPUS.Main;
using OPUS.Data;
using OPUS.Global;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using OPUS.General;
using OPUS.UI.General;
using OPUS.UI.General.Properties;

namespace OPUS.UI.Scheduler
{
    internal partial class frmToday : frmBase
    {
        // waits for: CS1061: 'DentalWebService' does not contain a definition for 'TandenCheckPatients_V5' (it waits in 009's OPUS.WebService.Waits.cs)
        /// <summary>
        /// This runs on a worker thread and passes the filtered DataSet to the service for the
        /// configured FK version. From v6 onwards the clinic number is also sent. A version not
        /// listed here makes no call at all.
        /// </summary>
        private void bgWorker_DoWork(object sender, System.ComponentModel.DoWorkEventArgs e)
        {
            DataSet ds = (DataSet)e.Argument;
            int actor_id = this._opusGlobal.ActiveBusiness.ActorID;
            string orgno = this._opusGlobal.ActiveBusiness.OrgNo;
            string clinicno = this._opusGlobal.ActiveBusiness.ClinicNo;
            // Run Webservice call asynchron (modeless)
            if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v2_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V2(actor_id, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v3_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V3(actor_id, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v4_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V4(actor_id, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v5_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V5(actor_id, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v6_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V6(actor_id, clinicno, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v7_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V7(actor_id, clinicno, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v8_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V8(actor_id, clinicno, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
        }

        // waits for: bgWorker_DoWork (above: the FK Tanden version names and web methods of another version)
		/// <summary>
		/// The same work runs on the selected rows, or on all visible rows when none are selected.
		/// Each actor contributes only its first SEFKPatientActor match. Nothing starts when the
		/// grid has no visible rows.
		/// </summary>
		private void cmdCheckPatient_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Start a modeless async thread
				System.ComponentModel.BackgroundWorker bgWorker = new System.ComponentModel.BackgroundWorker();
				bgWorker.DoWork += new System.ComponentModel.DoWorkEventHandler(this.bgWorker_DoWork);
				bgWorker.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(this.bgWorker_RunWorkerCompleted);

				if (this.gridList.Rows.VisibleRowCount > 0)
				{	
					// add SEFKPatientActor dataset to new dataset (ds) containing only the chosen rows in grid
					DataSet ds = new DataSet();
					ds.Tables.Add(this._dsSearchResult.Tables["SEFKPatientActor"].Clone());
					if (this.gridList.Selected.Rows.Count > 0)
					{
						// Add all rows
						for (int i = 0; i < this.gridList.Rows.VisibleRowCount; i++)
						{
							// If the row is selected we create a new row and add it to dataset
							if (this.gridList.Rows[i].Selected)						
							{
								string Actor_ID = ((DataRowView)this.gridList.Rows[i].ListObject).Row["Actor_ID"].ToString();
								// Actor_ID is inserted into the filter text as it stands, so it
								// must be numeric.
								DataRow[] rows = this._dsSearchResult.Tables["SEFKPatientActor"].Select("ActorID = " + Actor_ID);
								if (rows.Length > 0) 
								{
									ds.Tables["SEFKPatientActor"].ImportRow(rows[0]);
								}
							}
						}
						// Start async thread that checks the swedish national patient register for patient changes
						this.cmdCheckPatient.Enabled = false;
						this.cmdCheckPatient.Text = "...uppdaterar...";
						bgWorker.RunWorkerAsync(ds);
					}
					else //if no row is selected we do it on all VISIBLE rows in grid
					{
						for (int i = 0; i < this.gridList.Rows.VisibleRowCount; i++)
						{
							string Actor_ID = ((DataRowView)this.gridList.Rows[i].ListObject).Row["Actor_ID"].ToString();
							DataRow[] rows = this._dsSearchResult.Tables["SEFKPatientActor"].Select("ActorID = " + Actor_ID);
							if (rows.Length > 0) 
							{
								ds.Tables["SEFKPatientActor"].ImportRow(rows[0]);
							}
						}
						// Start async thread that checks the swedish national patient register for patient changes
						this.cmdCheckPatient.Enabled = false;
						this.cmdCheckPatient.Text = "...uppdaterar...";
						bgWorker.RunWorkerAsync(ds);
					}
				}
			}
			catch (Exception ex)
			{
				base.HandleError(ex);
			}
		}

    }
}
