using System;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;

using System.Collections.Generic;
using System.Data;

using OPUS.UI.General;
using OPUS.General;

using OPUS.Main;
using OPUS.Data.Main;
using OPUS.Global;
// stands nowhere: using OPUS.Service.Dental;
// stands nowhere: using OPUS.Service.Info;
// stands nowhere: using OPUS.BusinessLogic.IO;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.DA;
// stands nowhere: using OPUS.BusinessLogic.Shared;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Coordinators;


namespace OPUS.UI.Dental 
{
	public partial class frmTVR2008List : frmBase 
	{

		private string GetCorrectionText(short correctionValue)
		{
			SeClaimCorrectionType showValue = (SeClaimCorrectionType) correctionValue;
			string sendValue = "";
			switch (showValue)
			{
				case SeClaimCorrectionType.None:
					sendValue = "";
					break;
				case SeClaimCorrectionType.First:
					sendValue = "Korr.1";
					break;
				case SeClaimCorrectionType.Second:
					sendValue = "Korr.2";
					break;
				case SeClaimCorrectionType.Third:
					sendValue = "korr.3";
					break;
				default: 
					sendValue = correctionValue.ToString();
					break;
			}

			return sendValue;
		}

		private void gridTVRRows_DoubleClick(object sender, System.EventArgs e)
		{
			try 
			{
				this.OpenTVR();
			}
			catch (Exception xx)
			{
				this.HandleError(xx);
			}
		}

		private void cmdChoose_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.Cursor = Cursors.WaitCursor;
				this.fillFormData();
				this.Cursor = Cursors.Default;
			}
			catch (Exception xx)
			{
				this.Cursor = Cursors.Default;
				this.HandleError(xx);
			}
		}

		private void frmTVR2008List_Load(object sender, System.EventArgs e)
		{
		}

		private void mnuSelectPatient_Click(object sender, System.EventArgs e)
		{
			DataGridViewCell dgc;
			dgc = gridTVRRows["PatientActor_ID", gridTVRRows.CurrentCell.OwningRow.Index];

			OpusGlobal.Instance().ChangeActiveCustomer(this, (int)dgc.Value, false, false, false);

		}

		private void mnuSelectPatientStatisticalVisit_Click(object sender, EventArgs e)
		{
			DataGridViewCell dgc;
			dgc = gridStatisticalVisits["PatientActor_ID", gridStatisticalVisits.CurrentCell.OwningRow.Index];
			OpusGlobal.Instance().ChangeActiveCustomer(this, (int)dgc.Value, false, false, false);
		}

		private bool CanRowBeCorrected(DataRowView dgv)
		{
			bool result = false;
			if (dgv["SubmittedDate"] != DBNull.Value &&
				dgv["FKResponseDate"] != DBNull.Value &&
				OPUS.General.Functions.NotDBNullDecimal(dgv["ClaimAmountResult"]) == 0 &&
				OPUS.General.Functions.NotDBNullShort(dgv["CorrectionType"]) == (int)SeClaimCorrectionType.None &&
				OPUS.General.Functions.NotDBNullDecimal(dgv["ClaimAmountResult"]) !=
				OPUS.General.Functions.NotDBNullDecimal(dgv["OpusClaimAmountResult"])
				)
			{
				result = true;
			}

			return result;
		}

		private void gridTVRRows_RowContextMenuStripNeeded(object sender, System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventArgs e)
		{
			try
			{
				if (e.RowIndex != -1)
				{
                    gridTVRRows.ClearSelection();
                    if (gridTVRRows.SelectedRows.Count > 0)
                    {
                        gridTVRRows.SelectedRows[0].Selected = false;
                    }
                    gridTVRRows.CurrentCell = gridTVRRows["FirstName", e.RowIndex];
                    gridTVRRows.Rows[e.RowIndex].Selected = true;

					short correctionType = (short)gridTVRRows["Treated", e.RowIndex].Value;

					OPUS.Main.FKClaimTreatedType treatedState = (OPUS.Main.FKClaimTreatedType)correctionType;

					DataRowView source = (DataRowView)gridTVRRows["Treated", e.RowIndex].OwningRow.DataBoundItem;

					this.mnuCorrection.Enabled = false;
                    this.mnuGetClaimID.Enabled = true;

					if ( !rbnAfterCheck.Checked && !rbnPAClaim.Checked && correctionType == (byte) FKClaimTreatedType.Created) //View Found have registred claims
					{
						LockCMenu();
						e.ContextMenuStrip = this.cmsMenu;
						return;
					}

					if (this.CanRowBeCorrected(source))
					{
						this.mnuCorrection.Enabled = true;
					}
					if (gridTVRRows["SubmittedDate", e.RowIndex].Value != DBNull.Value)
					{
						this.mnuStatusExistingPaymentSpec.Visible = true;
						this.mnuStatusMissingPaymentSpec.Visible = true;
					}
					else
					{
						this.mnuStatusExistingPaymentSpec.Visible = false;
						this.mnuStatusMissingPaymentSpec.Visible = false;
					}
						

					if (treatedState == FKClaimTreatedType.ArchiveKeep || treatedState == FKClaimTreatedType.ArchiveRemove)
					{
						this.mnuReset.Visible = true;
					}
					else
					{
						this.mnuReset.Visible = false;
					}

					
					this.mnuDeleteTVR.Visible = ((Control.ModifierKeys & Keys.Control) == Keys.Control);

					this.mnuSetClaimID.Visible = ((Control.ModifierKeys & Keys.Control) == Keys.Control);

					this.mnuStatusExistingPaymentSpec.Enabled = (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "1");
					this.mnuStatusMissingPaymentSpec.Enabled = (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "1");
					this.mnuRollbackItem.Enabled = (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "1");
					
                    this.mnuChangeTVRStatus.Enabled = (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "1");

					e.ContextMenuStrip = cmsMenu;

					if (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "5")
					{
						e.ContextMenuStrip = mnuAfterCheck;
					}

					if (IsPreAssessment(gridTVRRows.Rows[e.RowIndex]))
					{
						e.ContextMenuStrip = mnuPreAssessment;
					}

					if (this.rbnClaim.Checked == true)
					{
						this.cmsMenu.Items["mnuOpenTVR"].Text = "Visa ersättningsbegäran";
					}
					else if (this.rbnPAClaim.Checked)
					{
						this.cmsMenu.Items["mnuOpenTVR"].Text = "Visa förhandsprövningar";
					}

				}
			}
			catch (Exception xx)
			{
				this.HandleError(xx);
			}
		}

		private bool IsPreAssessment(DataGridViewRow selectedRow)
		{
			PreAssessmentClaimStatusType preAssessmentClaimStatus = (PreAssessmentClaimStatusType)(byte)selectedRow.Cells["PreAssessmentClaimStatus"].Value;

			return preAssessmentClaimStatus != PreAssessmentClaimStatusType.None;
		}

		private void LockCMenu()
		{
			this.mnuCorrection.Enabled = false;
			this.mnuStatusExistingPaymentSpec.Visible = false;
			this.mnuStatusMissingPaymentSpec.Visible = false;
			this.mnuReset.Visible = false;
			this.mnuDeleteTVR.Visible = false;
			this.mnuSetClaimID.Visible = false;
			this.mnuRollbackItem.Enabled = false;
			this.mnuChangeTVRStatus.Enabled = false;
			this.mnuGetClaimID.Enabled = false;
		}

		private void mnuOpenTVR_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.OpenTVR();
			}
			catch (Exception xx)
			{
				this.HandleError(xx);
			}
		}
      
		private void OpenTVR()
		{
			DataGridViewCell dgc;
			dgc = gridTVRRows["SeClaimMessageID", gridTVRRows.CurrentCell.OwningRow.Index];
			int SeClaimMessageID = (int)dgc.Value;
			PreAssessmentClaimStatusType preAssessmentTypeID = (PreAssessmentClaimStatusType)OPUS.General.Functions.NotDBNullInt(gridTVRRows["PreAssessmentClaimStatus", this.gridTVRRows.CurrentCell.OwningRow.Index].Value);
			SeClaimMessageType claimType = (SeClaimMessageType)OPUS.General.Functions.NotDBNullInt(gridTVRRows["ClaimType", this.gridTVRRows.CurrentCell.OwningRow.Index].Value);

			UISeTVR2008 tvr;
			dgc = gridTVRRows["PatientActor_ID", gridTVRRows.CurrentCell.OwningRow.Index];
			PatientHandler ph = new PatientHandler((int)dgc.Value);

			tvr = new UISeTVR2008();
			if (claimType == SeClaimMessageType.CorrectionTreatment)
			{
				tvr.OpenTVR2008(SeClaimMessageID, ph, FKClaimMode.TreatmentCorrection);
			}
			else if (preAssessmentTypeID == PreAssessmentClaimStatusType.None)
			{
				tvr.OpenTVR2008(SeClaimMessageID, ph, FKClaimMode.DeliveredReceived);
			}
			else if (claimType == SeClaimMessageType.PreAssessmentClaimSTB)
			{
				dgc = this.gridTVRRows["STBCause", this.gridTVRRows.CurrentCell.OwningRow.Index];

				int stbPatientGroup_ID = 0;
				int stbPatientGroup_Code = 0;

				if ((dgc.Value != null) && (dgc.Value != DBNull.Value))
				{
					stbPatientGroup_Code = (int) dgc.Value;
				}

				List<SqlParameter> stbParameters = new List<SqlParameter>();
				stbParameters.Add(new SqlParameter("@Code", SqlDbType.Int) { Value = stbPatientGroup_Code });

				DataSet dsTempSTB = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT STBPatientGroupsID FROM STBPatientGroups WHERE Code = @Code", (SqlTransaction)null, stbParameters, (string)null, 30, CommandType.Text);
				if (dsTempSTB.Tables[0].Rows.Count > 0)
				{
					stbPatientGroup_ID = int.Parse(dsTempSTB.Tables[0].Rows[0]["STBPatientGroupsID"].ToString());
				}

				this.OpenPreAssessmentSTB(SeClaimMessageID, ph, stbPatientGroup_ID);
			}
			else
			{
				tvr.OpenTVR2008(SeClaimMessageID, ph, FKClaimMode.PreAssessment);
				this.fillFormData();
			}
		}

		private void OpenPreAssessmentSTB(int seClaimMessageID, PatientHandler patientHandler, int stbPatientGroup_ID)
		{
			OpenPreAssessmentSTBEventArgs ea = new OpenPreAssessmentSTBEventArgs();
			ea.Patient = patientHandler.Data;
			ea.STBPatientGroupID = stbPatientGroup_ID;
			ea.SeClaimMessageID = seClaimMessageID;

			MessageBroker.Instance().PostMessage(this, ea, MessageQueues.Tab1);
		}

        private void ChangeTvrStatusUpdateClaim(OpusGlobal opusGlobal, ref SqlConnection sqlConn, ref SqlTransaction sqlTrans, DataSet dsToUpdate)
        {
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version4_5_116)
            {
                opusGlobal.DentalWebService.updateSeClaimMessage_V2(ref sqlConn, ref sqlTrans, dsToUpdate, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version4_6)
            {
                opusGlobal.DentalWebService.updateSeClaimMessage_V3(ref sqlConn, ref sqlTrans, dsToUpdate, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version4_7)
            {
                opusGlobal.DentalWebService.updateSeClaimMessage_V4(ref sqlConn, ref sqlTrans, dsToUpdate, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version4_8)
            {
                opusGlobal.DentalWebService.updateSeClaimMessage_V5(ref sqlConn, ref sqlTrans, dsToUpdate, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version4_9)
            {
                opusGlobal.DentalWebService.updateSeClaimMessage_V6(ref sqlConn, ref sqlTrans, dsToUpdate, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version5_0)
            {
                opusGlobal.DentalWebService.updateSeClaimMessage_V7(ref sqlConn, ref sqlTrans, dsToUpdate, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version6_0)
            {
                opusGlobal.DentalWebService.updateSeClaimMessage_V8(ref sqlConn, ref sqlTrans, dsToUpdate, true);
            }
        }


        private void ChangeTvrStatusGetMessage(ref FKResponseResultType response, OpusGlobal opusGlobal, int businessID, string clinicID, string orgNo, Guid gid)
        {
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version4_5_116)
            {
                response = opusGlobal.DentalWebService.TandenGetMessage_V2(businessID, orgNo, clinicID, gid, false);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version4_6)
            {
                response = opusGlobal.DentalWebService.TandenGetMessage_V3(businessID, orgNo, clinicID, gid, false);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version4_7)
            {
                response = opusGlobal.DentalWebService.TandenGetMessage_V4(businessID, orgNo, clinicID, gid, false);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version4_8)
            {
                response = opusGlobal.DentalWebService.TandenGetMessage_V5(businessID, orgNo, clinicID, gid, false);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version4_9)
            {
                response = opusGlobal.DentalWebService.TandenGetMessage_V6(businessID, orgNo, clinicID, gid, false);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version5_0)
            {
                response = opusGlobal.DentalWebService.TandenGetMessage_V7(businessID, orgNo, clinicID, gid, false);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.Version6_0)
            {
                response = opusGlobal.DentalWebService.TandenGetMessage_V8(businessID, orgNo, clinicID, gid, false);
            }
        }
	}
}
