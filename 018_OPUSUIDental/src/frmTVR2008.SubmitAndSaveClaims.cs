/*
 * Validates the claim form, saves dental claim requests and submits them, with one save method or
 * one submit method for each message version. Each save method first copies the form's ATB values
 * onto the shared _claim, and from V3 on the STB values as well. It then stores _claim.dsTVR
 * through _uiTVR2008Dental and refreshes the form from the claim. Each submit method checks that
 * the claim may be sent, saves it first if it has no SeClaimMessageID, and then sends the stored
 * dataset. On success it writes an audit record. All methods read and replace the same _claim, the
 * version-specific claimResponse fields and _dialogResult, so a save must run before a submit can
 * proceed.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.General;
using OPUS.UI.General;
using OPUS.BusinessLogic;
using OPUS.Data;
using OPUS.DataAccess;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.DataAccess.Dental.TandenV4;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.DataAccess.Dental.TandenV8;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.Migrated.OPUS.Data;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;

namespace OPUS.UI.Dental
{
	public partial class frmTVR2008 : OPUS.UI.General.frmBase
	{

		/// <summary>
		/// Returns false after showing a message when a required field is empty; askUserAboutATB is
		/// not read here.
		/// </summary>
		private bool verifyToothCount(bool askUserAboutATB = false)
		{
				// The tooth counts are required only while one of the two count boxes is enabled,
				// and then both must be non-blank after trimming.
				if (this.txtTeethCount.Enabled || this.txtUntreatedTeethCount.Enabled) 
				{
					if (this.txtTeethCount.Text.Trim() == "" || this.txtUntreatedTeethCount.Text.Trim() == "") 
					{
						UserMessage.ShowError("Antal tänder måste fyllas i!");
						return false;
					}
				}
				// This text is compared without Trim, so a reason made only of spaces counts as
				// filled in.
				if (this.txtPreAssessmentReason.Text == "") 
				{ 
					// A missing reason blocks the claim only in Reminder or PreAssessment mode; in
					// other modes an empty reason passes.
					if (_claimMode == FKClaimMode.Reminder || _claimMode == FKClaimMode.PreAssessment)
					{ 
						UserMessage.ShowWarning("Du måste fylla i Orsak till förhandsprövningen");
						this.txtPreAssessmentReason.Focus();
						return false;
					}
				} 
				return true;
		}

		private int GetMaxUsableAtb()
		{
			GetATBUsageCountVersion();
			return 0;
		}

		/// <summary>
		/// Gives the personal number for an actor: the active customer's comes from memory, and any
		/// other actor's comes from the main web service.
		/// </summary>
		private string GetPatientPersonalNo(int actorID)
		{
			string result = "";
			// Dashes are removed only on this branch, so a value like "YYYYMMDD-NNNN" becomes
			// "YYYYMMDDNNNN"; the web service value is returned exactly as it arrives.
			if (_opusGlb.ActiveCustomer.ActorID == actorID)
				result = _opusGlb.ActiveCustomer.DisplayedPersonalNo.Replace("-","");
			else
				result = _opusGlb.MainWebService.GetMainActorDisplayedPersonalNo(actorID);
			return result;
		}
		/// <summary>
		/// Saves the version 2 request; with createClaimRecord it also creates the claim record
		/// with description texts and amounts, otherwise it only stores the dataset with the
		/// current response.
		/// </summary>
		private void SaveValidatedClaimRequest_V2(bool createClaimRecord, bool showSaveMsg) 
		{
			if (_claim.HasClaim) 
			{
				// The request id is assigned once and kept on later saves, so repeated saves of
				// one claim share it.
				if (_claim.RequestID == System.Guid.Empty)
					_claim.RequestID = System.Guid.NewGuid();
				// Unlike the later versions, V2 copies only the ATB count and amount, with no
				// usage-count version and no STB fields.
				_claim.ATBUsageCount = this.GetATBUsageCount();
				_claim.ATBAmount = this.GetATBAmount();

				if (createClaimRecord) 
				{
					int userID = 0;
					decimal atbAmount = GetATBAmount();

					// First throws InvalidOperationException if the claim has no treatments, so
					// this path needs at least one treatment row.
					string treatmentDate = _claim.Treatments.First<SEClaimMessageTreatment>().TreatmentDate.ToShortDateString();

					string description = "Ersättningsbegäran för behandling utförd " + treatmentDate;
					// An ATB amount of 150 gives "..., ATB: 150 kr"; a zero amount adds nothing.
					if (atbAmount != 0) description += ", ATB: " + atbAmount.ToString() + " kr";
					string details = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " + _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;

					DataSet dsCustomer = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);//Patientens sekretessmarkerade nr.

					// userID stays 0 when the Customer table of the lookup has no rows; a missing
					// table would throw here.
					if (dsCustomer.Tables["Customer"].Rows.Count != 0) 
						userID = dsCustomer.FirstRowOrDefault<int>("Customer", "ActorID");
					// Any pre-assessment status other than NoValue becomes Cancelled before the
					// record is created.
					if (_claim.PreAssessmentClaimStatus != PreAssessmentClaimStatusType.NoValue)
						_claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.Cancelled;

					// The returned dataset replaces _claim.dsTVR, so later reads such as
					// SeClaimMessageID see the saved state.
					_claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V2(_claim.dsTVR, claimResponse2Type, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID, userID, description, details, _opusGlb.ActiveUser.UserID, claimResponse2Type.claimamount,atbAmount,false);
					// OK is set whether or not the save produced a message id; the message below
					// is the only signal of failure.
					this._dialogResult = DialogResult.OK;
				} 
				else 
				{
					_claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V2(_claim.dsTVR, claimResponse2Type);
					this._dialogResult = DialogResult.OK;
				}

				// Notify user
				if (showSaveMsg) 
				{
					// A positive SeClaimMessageID after the save is how success is judged.
					if (_claim.SeClaimMessageID > 0)
						UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
					else
						UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
				}

				// Buttons are refreshed before fillFormData reloads the fields from the saved
				// claim.
				this.SetButtonsAndText();
				if (_claim.HasClaim)
					fillFormData(_claim);
			}
		}
		/// <summary>
		/// Same flow as the V2 save, but it also stores the ATB usage-count version and the STB
		/// amount and cause on the claim, and passes stbAmount when the record is created.
		/// </summary>
		private void SaveValidatedClaimRequest_V5(bool createClaimRecord, bool showSaveMsg) 
		{
			if (_claim.HasClaim) 
			{
				if (_claim.RequestID == System.Guid.Empty)
					_claim.RequestID = System.Guid.NewGuid();
				_claim.ATBUsageCount = this.GetATBUsageCount();
				_claim.ATBUsageCountVersion = this.GetATBUsageCountVersion();
				_claim.ATBAmount = this.GetATBAmount();
				_claim.STBAmount = this.GetSTBAmount();
				_claim.STBCause = this.GetSTBCause();

				if (createClaimRecord) 
				{
					int userID = 0;
					decimal atbAmount = GetATBAmount();
					decimal stbAmount = GetSTBAmount();

					string treatmentDate = _claim.Treatments.First<SEClaimMessageTreatment>().TreatmentDate.ToShortDateString();

					string description = "Ersättningsbegäran för behandling utförd " + treatmentDate;
					if (atbAmount != 0) description += ", ATB: " + atbAmount.ToString() + " kr";
					// With ATB 150 and STB 200 the description ends ", ATB: 150 kr, STB: 200 kr";
					// zero amounts are left out.
					if (stbAmount != 0) description += ", STB: " + stbAmount.ToString() + " kr";
					string details = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " + _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;

					DataSet dsCustomer = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);//Patientens sekretessmarkerade nr.

					if (dsCustomer.Tables["Customer"].Rows.Count != 0) 
						userID = dsCustomer.FirstRowOrDefault<int>("Customer", "ActorID");

					if (_claim.PreAssessmentClaimStatus != PreAssessmentClaimStatusType.NoValue)
						_claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.Cancelled;

					// claimResponse4Type_V5 must be non-null here, since its claimamount is read
					// for the record.
					_claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V5(_claim.dsTVR, claimResponse4Type_V5, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID, userID, description, details, _opusGlb.ActiveUser.UserID, claimResponse4Type_V5.claimamount,atbAmount,false,stbAmount);
					this._dialogResult = DialogResult.OK;
				} 
				else 
				{
					_claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V5(_claim.dsTVR, claimResponse4Type_V5);
					this._dialogResult = DialogResult.OK;
				}
				// Notify user
				if (showSaveMsg) 
				{
					if (_claim.SeClaimMessageID > 0)
						UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
					else
						UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
				}

				this.SetButtonsAndText();
				if (_claim.HasClaim)
					fillFormData(_claim);
			}
		}
		/// <summary>
		/// Version 6 save, matching the V5 flow but using claimResponse4Type_V6 and the V6 service
		/// calls; SubmitClaim_V6 calls it with createClaimRecord true and no message.
		/// </summary>
		private void SaveValidatedClaimRequest_V6(bool createClaimRecord, bool showSaveMsg) 
		{
			if (_claim.HasClaim) 
			{
				if (_claim.RequestID == System.Guid.Empty)
					_claim.RequestID = System.Guid.NewGuid();
				_claim.ATBUsageCount = this.GetATBUsageCount();
				_claim.ATBUsageCountVersion = this.GetATBUsageCountVersion();
				_claim.ATBAmount = this.GetATBAmount();
				_claim.STBAmount = this.GetSTBAmount();
				_claim.STBCause = this.GetSTBCause();

				if (createClaimRecord) 
				{
					int userID = 0;
					decimal atbAmount = GetATBAmount();
					decimal stbAmount = GetSTBAmount();

					string treatmentDate = _claim.Treatments.First<SEClaimMessageTreatment>().TreatmentDate.ToShortDateString();

					string description = "Ersättningsbegäran för behandling utförd " + treatmentDate;
					if (atbAmount != 0) description += ", ATB: " + atbAmount.ToString() + " kr";
					if (stbAmount != 0) description += ", STB: " + stbAmount.ToString() + " kr";
					string details = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " + _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;

					DataSet dsCustomer = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);//Patientens sekretessmarkerade nr.

					if (dsCustomer.Tables["Customer"].Rows.Count != 0) 
						userID = dsCustomer.FirstRowOrDefault<int>("Customer", "ActorID");

					if (_claim.PreAssessmentClaimStatus != PreAssessmentClaimStatusType.NoValue)
						_claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.Cancelled;

					// The amount sent is claimResponse4Type_V6.claimamount, which SubmitClaim_V6
					// fills with an estimate when no response exists yet.
					_claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V6(_claim.dsTVR, claimResponse4Type_V6, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID, userID, description, details, _opusGlb.ActiveUser.UserID, claimResponse4Type_V6.claimamount,atbAmount,false,stbAmount);
					this._dialogResult = DialogResult.OK;
				} 
				else 
				{
					_claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V6(_claim.dsTVR, claimResponse4Type_V6);
					this._dialogResult = DialogResult.OK;
				}
				// Notify user
				if (showSaveMsg) 
				{
					if (_claim.SeClaimMessageID > 0)
						UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
					else
						UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
				}

				this.SetButtonsAndText();
				if (_claim.HasClaim)
					fillFormData(_claim);
			}
		}

		/// <summary>
		/// Submits the claim as version 6; frm is only shown while the service call runs and is
		/// closed afterwards.
		/// </summary>
		private void SubmitClaim_V6(ref frmSynchronousStatusInfo frm)
		{
			string msg;
			DialogResult answer = DialogResult.Cancel;

			if (!_claim.HasClaim) return;
			// Neither early return resets _dialogResult or the buttons.
			if (!Check14DayRule()) return;

			string ClaimPersNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
			// int.Parse throws FormatException if the clinic number is not numeric, even when the
			// claim's own clinic id replaces it below.
			int clinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
            DateTime claimDate = DateTime.Now;
			// A claim created earlier is checked by its own date, patient id and clinic; a new
			// claim uses now and the active customer and clinic.
			if (_claim.CreatedDate > DateTime.MinValue)
			{
				claimDate = _claim.CreatedDate;
				if (Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
					ClaimPersNo = _claim.FirstClaimRow["PatientID"].ToString();
				if (_claim.ClinicID > 0) clinicID = _claim.ClinicID;
			}
			// Any unsent earlier claim for this patient and clinic blocks the submit until that
			// claim is sent.
			if (_opusGlb.DentalWebService.CountPreviousClaims_V6(clinicID, ClaimPersNo, claimDate,true) > 0)
			{// Nu måste man tom skriva ut sin egen tidigare
				UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan." + "\n" + "Du måste skicka in dessa räkningar innan du kan fortsätta!");
				return;
			}
            // The last treatment date is set before any save, so a first save below includes it.
            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate(); 
            // Make sure that we have at least synced the claim before submitting
			if (_claim.SeClaimMessageID <= 0)
			{
				// Marks the claim as added so the following save creates its record.
				_claim.SetAdded(true,false,true,true);
				// The save below reads claimamount from this response, so a missing one is
				// replaced by an empty response carrying the estimated amount.
				if (claimResponse4Type_V6 == null)
				{
                    decimal atb;
                    atb = 0.0M;
                    claimResponse4Type_V6 = GetEmptyResponseType_V6(CalculateEstimatedAmount(ref atb));
				}
				// No message is shown here; if the save fails, SeClaimMessageID stays at or below
				// zero and the submit is skipped.
				SaveValidatedClaimRequest_V6(true, false);
			}
			// Apply Claim if record saved
			if (_claim.SeClaimMessageID > 0)
			{
				frm.Show();
				string orgNo = _opusGlb.ActiveBusiness.OrgNo;
				DataSet dsTVR = _claim.dsTVR;
				// A property cannot be passed by ref, so the dataset goes through a local and is
				// written back afterwards.
				answer = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V6(orgNo, ref dsTVR);
				_claim.dsTVR = dsTVR;
				frm.Close();
			}

			// Notify user about results
			if (answer == DialogResult.Yes) 
			{
				// Only a Yes answer counts as sent; any other answer, including the Cancel default
				// when nothing was submitted, shows nothing.
				msg = "Ersättningsbegäran är skickad till FK";
				OPUS.UI.General.UserMessage.ShowInformation(this, msg);

				// Register the type of receipt being printed to the Audit Journal
				OPUS.Global.OpusAuditEventArgs opusAudit = new OPUS.Global.OpusAuditEventArgs(
					_opusGlb.ActiveEmployee.ActorID, 
					_opusGlb.ActiveBusiness.ActorID, 
					_opusGlb.ActiveCustomer.ActorID, 
					AuditTable.Dental, 
					0, 
					0, 
					AuditType.Print, 
					AuditEvent.PrintClaim, 
					AuditSeverity.Notice, 
					"Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), 
					false);
				
				// The audit record uses the Print type and the PrintClaim event, with the active
				// customer's actor id in its text.
				_opusGlb.AuditAddRecord(null, opusAudit);
			}

			// Reached whether or not the claim was sent, so the dialog result is OK even after a
			// failed or skipped submit.
			SetButtonsAndText();
			_dialogResult = DialogResult.OK;
		}

		/// <summary>
		/// Version 7 submit, with the same checks and order as the V6 submit, using
		/// claimResponse5Type_V7, CountPreviousClaims_V7 and SaveValidatedClaimRequest_V7.
		/// </summary>
		private void SubmitClaim_V7(ref frmSynchronousStatusInfo frm)
		{
			string msg;
			DialogResult answer = DialogResult.Cancel;

			if (!_claim.HasClaim) return;
			if (!Check14DayRule()) return;

			string ClaimPersNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
			int clinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
            DateTime claimDate = DateTime.Now;
			if (_claim.CreatedDate > DateTime.MinValue)
			{
				claimDate = _claim.CreatedDate;
				if (Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
					ClaimPersNo = _claim.FirstClaimRow["PatientID"].ToString();
				if (_claim.ClinicID > 0) clinicID = _claim.ClinicID;
			}
			// As in V6, a positive count of earlier unsent claims stops the submit before anything
			// is saved or sent.
			if (_opusGlb.DentalWebService.CountPreviousClaims_V7(clinicID,ClaimPersNo, claimDate,true) > 0)
			{
				// Nu måste man tom skriva ut sin egen tidigare
				UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan." + "\n" + "Du måste skicka in dessa räkningar innan du kan fortsätta!");
				return;
			}
            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate(); 
            // Make sure that we have at least synced the claim before submitting
			if (_claim.SeClaimMessageID <= 0)
			{
				_claim.SetAdded(true,false,true,true);
				// The empty V7 response carries the estimated amount so that the first save has a
				// claim amount.
				if (claimResponse5Type_V7 == null)
				{
                    decimal atb;
                    atb = 0.0M;
                    claimResponse5Type_V7 = GetEmptyResponseType_V7(CalculateEstimatedAmount(ref atb));
				}
				SaveValidatedClaimRequest_V7(true, false);
			}
			// Apply Claim if record saved
			if (_claim.SeClaimMessageID > 0)
			{
				frm.Show();
				string orgNo = _opusGlb.ActiveBusiness.OrgNo;
				DataSet dsTVR = _claim.dsTVR;
				// The returned answer decides whether the success message and the audit record
				// follow.
				answer = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V7(orgNo, ref dsTVR);
				_claim.dsTVR = dsTVR;
				frm.Close();
			}

			// Notify user about results
			if (answer == DialogResult.Yes) 
			{
				msg = "Ersättningsbegäran är skickad till FK";
				OPUS.UI.General.UserMessage.ShowInformation(this ,msg);

				// Register the type of receipt being printed to the Audit Journal
				OPUS.Global.OpusAuditEventArgs opusAudit = new OPUS.Global.OpusAuditEventArgs(
					_opusGlb.ActiveEmployee.ActorID, 
					_opusGlb.ActiveBusiness.ActorID, 
					_opusGlb.ActiveCustomer.ActorID, 
					AuditTable.Dental, 
					0, 
					0, 
					AuditType.Print, 
					AuditEvent.PrintClaim, 
					AuditSeverity.Notice, 
					"Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), 
					false);
				
				_opusGlb.AuditAddRecord(null, opusAudit);
			}

			SetButtonsAndText();
			_dialogResult = DialogResult.OK;
		}

		/// <summary>
		/// Version 3 save with the same steps as V5, built on claimResponse3Type and the V3 service
		/// calls.
		/// </summary>
		private void SaveValidatedClaimRequest_V3(bool createClaimRecord, bool showSaveMsg) 
		{
			if (_claim.HasClaim) 
			{
				if (_claim.RequestID == System.Guid.Empty)
					_claim.RequestID = System.Guid.NewGuid();
				_claim.ATBUsageCount = this.GetATBUsageCount();
				_claim.ATBUsageCountVersion = this.GetATBUsageCountVersion();
				_claim.ATBAmount = this.GetATBAmount();
				_claim.STBAmount = this.GetSTBAmount();
				_claim.STBCause = this.GetSTBCause();

				if (createClaimRecord) 
				{
					int userID = 0;
					decimal atbAmount = GetATBAmount();
					decimal stbAmount = GetSTBAmount();

					string treatmentDate = _claim.Treatments.First<SEClaimMessageTreatment>().TreatmentDate.ToShortDateString();

					string description = "Ersättningsbegäran för behandling utförd " + treatmentDate;
					if (atbAmount != 0) description += ", ATB: " + atbAmount.ToString() + " kr";
					if (stbAmount != 0) description += ", STB: " + stbAmount.ToString() + " kr";
					string details = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " + _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;

					DataSet dsCustomer = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);//Patientens sekretessmarkerade nr.

					if (dsCustomer.Tables["Customer"].Rows.Count != 0) 
						userID = dsCustomer.FirstRowOrDefault<int>("Customer", "ActorID");

					if (_claim.PreAssessmentClaimStatus != PreAssessmentClaimStatusType.NoValue)
						_claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.Cancelled;

					// claimResponse3Type must already be set, as its claimamount is read for the
					// new record.
					_claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V3(_claim.dsTVR, claimResponse3Type, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID, userID, description, details, _opusGlb.ActiveUser.UserID, claimResponse3Type.claimamount,atbAmount,false,stbAmount);
					this._dialogResult = DialogResult.OK;
				} 
				else 
				{
					_claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V3(_claim.dsTVR, claimResponse3Type);
					this._dialogResult = DialogResult.OK;
				}

				// Notify user
				if (showSaveMsg) 
				{
					if (_claim.SeClaimMessageID > 0)
						UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
					else
						UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
				}

				this.SetButtonsAndText();
				if (_claim.HasClaim)
					fillFormData(_claim);
			}
		}

		/// <summary>
		/// Version 4 save with the same steps as V5, built on claimResponse4Type and the V4 service
		/// calls.
		/// </summary>
		private void SaveValidatedClaimRequest_V4(bool createClaimRecord, bool showSaveMsg) 
		{
			if (_claim.HasClaim) 
			{
				if (_claim.RequestID == System.Guid.Empty)
					_claim.RequestID = System.Guid.NewGuid();
				_claim.ATBUsageCount = this.GetATBUsageCount();
				_claim.ATBUsageCountVersion = this.GetATBUsageCountVersion();
				_claim.ATBAmount = this.GetATBAmount();
				_claim.STBAmount = this.GetSTBAmount();
				_claim.STBCause = this.GetSTBCause();

				if (createClaimRecord) 
				{
					int userID = 0;
					decimal atbAmount = GetATBAmount();
					decimal stbAmount = GetSTBAmount();

					string treatmentDate = _claim.Treatments.First<SEClaimMessageTreatment>().TreatmentDate.ToShortDateString();

					string description = "Ersättningsbegäran för behandling utförd " + treatmentDate;
					if (atbAmount != 0) description += ", ATB: " + atbAmount.ToString() + " kr";
					if (stbAmount != 0) description += ", STB: " + stbAmount.ToString() + " kr";
					string details = "Ersättningsbegäran från patient " + _opusGlb.ActiveCustomer.DisplayedName + ", pat.nr. " + _opusGlb.ActiveCustomer.CustomerNumber.ToString() + " för behandling utförd " + treatmentDate;

					DataSet dsCustomer = _opusGlb.MainWebService.GetCustomerByCustomerNo(-32000);//Patientens sekretessmarkerade nr.

					if (dsCustomer.Tables["Customer"].Rows.Count != 0) 
						userID = dsCustomer.FirstRowOrDefault<int>("Customer", "ActorID");

					if (_claim.PreAssessmentClaimStatus != PreAssessmentClaimStatusType.NoValue)
						_claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.Cancelled;

					// claimResponse4Type must already be set, as its claimamount is read for the
					// new record.
					_claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V4(_claim.dsTVR, claimResponse4Type, _opusGlb.ActiveEmployee.ELID, _opusGlb.ActiveBusiness.BLID, _opusGlb.ActiveCustomer.ActorID, userID, description, details, _opusGlb.ActiveUser.UserID, claimResponse4Type.claimamount,atbAmount,false,stbAmount);
					this._dialogResult = DialogResult.OK;
				} 
				else 
				{
					_claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V4(_claim.dsTVR, claimResponse4Type);
					this._dialogResult = DialogResult.OK;
				}
				// Notify user
				if (showSaveMsg) 
				{
					if (_claim.SeClaimMessageID > 0)
						UserMessage.ShowInformation(this, "Ersättningsbegäran är sparad");
					else
						UserMessage.ShowWarning("Ersättningsbegäran sparades ej");
				}

				this.SetButtonsAndText();
				if (_claim.HasClaim)
					fillFormData(_claim);
			}
		}

		/// <summary>
		/// Version 8 submit, following the V6 order: eligibility checks, save if unsaved, send,
		/// then audit on a Yes answer.
		/// </summary>
		private void SubmitClaim_V8(ref frmSynchronousStatusInfo frm)
		{
			string msg;
			DialogResult answer = DialogResult.Cancel;

			if (!_claim.HasClaim) return;
			if (!Check14DayRule()) return;

			string ClaimPersNo = _opusGlb.ActiveCustomer.DisplayedPersonalNo;
			int clinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
            DateTime claimDate = DateTime.Now;
			if (_claim.CreatedDate > DateTime.MinValue)
			{
				claimDate = _claim.CreatedDate;
				if (Functions.NotDBNullString(_claim.FirstClaimRow["PatientID"]) != "")
					ClaimPersNo = _claim.FirstClaimRow["PatientID"].ToString();
				if (_claim.ClinicID > 0) clinicID = _claim.ClinicID;
			}
			// Uses the V8 count of earlier claims, keyed by the claim's own clinic and patient
			// when the claim already exists.
			if (_opusGlb.DentalWebService.CountPreviousClaims_V8(clinicID,ClaimPersNo, claimDate,true) > 0)
			{// Nu måste man tom skriva ut sin egen tidigare
				UserMessage.ShowWarning("Det finns räkningar på tidigare datum som inte är inskickade till Försäkringskassan." + "\n" + "Du måste skicka in dessa räkningar innan du kan fortsätta!");
				return;
			}
            _claim.LastTreatmentDate = _claim.GetLastTreatmentdate(); 
            // Make sure that we have at least synced the claim before submitting
			if (_claim.SeClaimMessageID <= 0)
			{
				_claim.SetAdded(true,false,true,true);
				// When claimResponse6Type_V8 is null, it is built from the estimated amount before
				// SaveValidatedClaimRequest_V8 needs it.
				if (claimResponse6Type_V8 == null)
				{
                    decimal atb;
                    atb = 0.0M;
                    claimResponse6Type_V8 = GetEmptyResponseType_V8(CalculateEstimatedAmount(ref atb));
				}
				SaveValidatedClaimRequest_V8(true, false);
			}
			// Apply Claim if record saved
			if (_claim.SeClaimMessageID > 0)
			{
				frm.Show();
				string orgNo = _opusGlb.ActiveBusiness.OrgNo;
				DataSet dsTVR = _claim.dsTVR;
				// The V8 service receives the organisation number and may replace the dataset,
				// which is written back to the claim.
				answer = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequest_V8(orgNo, ref dsTVR);
				_claim.dsTVR = dsTVR;
				frm.Close();
			}

			// Notify user about results
			if (answer == DialogResult.Yes) 
			{
				msg = "Ersättningsbegäran är skickad till FK";
				OPUS.UI.General.UserMessage.ShowInformation(this, msg);

				// Register the type of receipt being printed to the Audit Journal
				OPUS.Global.OpusAuditEventArgs opusAudit = new OPUS.Global.OpusAuditEventArgs(
					_opusGlb.ActiveEmployee.ActorID, 
					_opusGlb.ActiveBusiness.ActorID, 
					_opusGlb.ActiveCustomer.ActorID, 
					AuditTable.Dental, 
					0, 
					0, 
					AuditType.Print, 
					AuditEvent.PrintClaim, 
					AuditSeverity.Notice, 
					"Print TVR PatientID " + _opusGlb.ActiveCustomer.ActorID.ToString(), 
					false);
				
				_opusGlb.AuditAddRecord(null, opusAudit);
			}

			// As in the other versions, this runs after any submit attempt, but not after the
			// early returns.
			SetButtonsAndText();
			_dialogResult = DialogResult.OK;
		}
	}
}
