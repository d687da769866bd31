/*
 * Works out which claim treatment rows the STB and ATB amounts cover, walking rows from the most
 * expensive down, and marks each grid row with "X" for that use. It also sends the claim's
 * treatments to the SIO validation client and stores the answer in _sioValdationResponse.
 * ApplySio10T later reads that stored answer to write each treatment's SubsidyType and its ATE/STE
 * text. UpdateSio10T should therefore run first; with no stored answer, every treatment gets type
 * 0.
 */
using System;
using System.Data;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Linq;
using OPUS.General;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.Global;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.DBConnection.Database;
using OPUS.UI.General;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Dental.AbstractDataObject;
using OPUS.Data.Dental.Migrated.OPUS.Data.Dental;
using OPUS.Data.Dental.Migrated.Subsidy.TVR16;
using OPUS.Data.Dental.OPUS.Data.Dental;
using OPUS.UI.Dental.Helpers;
using OPUS.UI.Dental.Services;
using OPUS.UI.Dental.Services.SioValidationHttpClient;

namespace OPUS.UI.Dental 
{
	public partial class frmTVR2008 : frmBase
	{
		/// <summary>
		/// Marks and/or unmarks entered toothtreatment rows as using STB/ATB in UI
		/// </summary>
		private void MarkRowATBSTBUsage(bool setAteSte = false) {

			//Add toothtreatmentids which uses STB/ATB here (for later update)
			Dictionary<int, decimal> stbRows = new Dictionary<int, decimal>(); 
			// Both maps are keyed by SeClaimMessageTreatmentsID and hold the amount still charged
			// after the subsidy; Add throws if an ID repeats.
			Dictionary<int, decimal> atbRows = new Dictionary<int, decimal>();

			//Use STB
			decimal atbAmount = this.GetATBAmount();
			decimal stbAmount = this.GetSTBAmount();
			
			// For a loaded STB the text box value replaces the computed amount, so the text must
			// parse as a decimal.
			if (loadedSTB) {
				stbAmount = decimal.Parse(txtSTBAmount.Text);
			}
			
			if ((cbUseSTB.Checked && stbAmount > 0) || (loadedSTB && stbAmount > 0)) {

				//Select toothtreatment rows most expensive first (valid treatment codes for use with STB)
				DataRow[] treatmentRows = _claim.ClaimMessageTreatmentsTable.Select("TreatmentCode IN (" + GetValidSTBTreatmentCodes() + ")").OrderByDescending(a => a.Field<object>("Price")).ThenBy(a => a.Field<object>("Price")).ToList().ToArray();
				// Example: STB 500 with prices 400 and 300 gives the 400 row a charge of 0 and
				// leaves 100. The 300 row is then charged 200 and the balance drops to -200, which
				// ends the loop.
				foreach (DataRow row in treatmentRows) {
					if (stbAmount <= 0) {
						break;
					}

					//Decrement STB amount used and mark in dictionary
					decimal stbChargeAmount = decimal.Parse(row["Price"].ToString()) < stbAmount ? 0 : decimal.Parse(row["Price"].ToString()) - stbAmount;
					stbRows.Add((int)row["SeClaimMessageTreatmentsID"], stbChargeAmount);
					stbAmount = stbAmount - decimal.Parse(row["Price"].ToString());
				}
			}

			//Use ATB
			if (chkATB1.Checked || chkATB2.Checked) {
				if (atbAmount > 0) {
					//Select toothtreatment rows most expensive first
					DataRow[] treatmentRows = _claim.ClaimMessageTreatmentsTable.Select().OrderByDescending(a => a.Field<object>("Price")).ThenBy(a => a.Field<object>("Price")).ToList().ToArray();
					foreach (DataRow row in treatmentRows) {
						if (atbAmount <= 0) {
							break;
						}

						//If row uses STB Decrement ATB amount from charged STB value and mark in dictionary
						if (stbRows.ContainsKey((int)row["SeClaimMessageTreatmentsID"])) {
							
							decimal stbChargeAmount;
							stbChargeAmount = 0;
							// Rows already fully covered by STB (charge 0) are skipped, neither
							// marked for ATB nor reducing it.
							if (stbRows.TryGetValue((int)row["SeClaimMessageTreatmentsID"], out stbChargeAmount) && stbChargeAmount > 0) {

								decimal newSTBAmount = stbChargeAmount < atbAmount ? 0 : stbChargeAmount - atbAmount;
								stbRows[(int)row["SeClaimMessageTreatmentsID"]] = newSTBAmount;
							atbRows.Add((int)row["SeClaimMessageTreatmentsID"], newSTBAmount);
							// ATB is reduced by the STB remainder, not the price; e.g. remainder
							// 200 with ATB 150 leaves 50 charged and ATB -50.
							atbAmount = atbAmount - stbChargeAmount;
							}
						}
						else {
							//Decrement ATB amount and mark in dictionary
							decimal atbChargeAmount = decimal.Parse(row["Price"].ToString()) < atbAmount ? 0 : decimal.Parse(row["Price"].ToString()) - atbAmount;
							// Same rule as STB: a price below the remaining ATB is fully covered,
							// otherwise the excess is charged.
							atbRows.Add((int)row["SeClaimMessageTreatmentsID"], atbChargeAmount);
							atbAmount = atbAmount - decimal.Parse(row["Price"].ToString());
						}
					}
				}
			}

			//Update UI DataTable (mark ATB/STB usage)
			DataTable uiDataTable = (DataTable)gridTVRRows.DataSource;
			if (uiDataTable != null) {
				// Membership alone sets the mark, so a row whose charge fell to 0 is still
				// flagged.
				foreach (DataRow row in uiDataTable.Rows) {

					//if row is present in atbRows it uses ATB
					if (atbRows.ContainsKey((int)row["SeClaimMessageTreatmentsID"])) {
						row["ATBUsage"] = "X";
					} else {
						row["ATBUsage"] = "";
					}

					//if row is present in stbRows it uses STB
					if (stbRows.ContainsKey((int)row["SeClaimMessageTreatmentsID"])) {
						row["STBUsage"] = "X";
					} else {
						row["STBUsage"] = "";
					}

					// Only when asked is the subsidy type text refreshed, e.g. after ApplySio10T
					// has set SubsidyType.
					if (setAteSte) {
						row["SubsidyTypeText"] = GetSubsityTypeText(row["SubsidyType"].NotDBNullInt());
					}
				}
			}
		}

		/// <summary>
		/// Maps 0 to "ATE" and 1 to "STE"; any other value gives an empty string.
		/// </summary>
		private string GetSubsityTypeText(int subsidyType) {
			if (subsidyType == 0) {
				return "ATE";
			}

			if (subsidyType == 1) {
				return "STE";
			}

			return "";
		}

		private bool UpdateSio10T() {
			var customerhandler = _opusGlb.ActiveCustomerHandler;

			// When the birth-date check fails no validation is needed, and the method reports
			// success.
			if (!SioValidatorHelper.IsCompentation67(customerhandler.Data.BirthDate)) {
				return true;
			}

			var treatments = new List<SioValidationHttpClient.TreatmentDto>();

			foreach (var treatment in _claim.Treatments) {
				var position = 0;

				// Non-numeric positions leave position at 0.
				int.TryParse(treatment.Position, out position);

				var referral = treatment.Row["Referral"];

				treatments.Add(new SioValidationHttpClient.TreatmentDto {
					Id = treatment.Record_ID,
					ProcedureCode = treatment.TreatmentCode,
					ConditionCode = Convert.ToString(treatment.Row["DiagnosisCode"]),
					PriceType = !Convert.IsDBNull(referral) ? Convert.ToInt16(referral) : 0,
					Fee = Convert.ToDouble(treatment.Price),
					ToothPosition = position,
					TreatmentDate = treatment.TreatmentDate.ToString("yyyy-MM-dd")
				});
			}

			// Age is the year difference only, ignoring whether the birthday has passed this year.
			var personAge = DateTime.Now.Year - customerhandler.Data.BirthDate.Year;
			var successful = false;

			this.Cursor = Cursors.WaitCursor;
			// Any exception is swallowed, so the method returns false and keeps the earlier
			// response; the cursor is reset either way.
			try {
				var sioClient = new SioValidationHttpClient();
				this._sioValdationResponse = sioClient.ValidateTreatmentsForSte(personAge, customerhandler.Data.BirthDate, treatments);
				successful = true;
			}
			catch {
				// ignored
			}
			this.Cursor = Cursors.Default;
			return successful;
		}

		private void ApplySio10T() {
			foreach (var treatment in _claim.Treatments) {
				var response = 0;
				if (_sioValdationResponse != null) {
					// Finds the result whose treatment Id matches this Record_ID and turns its
					// eligibility flag into the subsidy type.
					response = Convert.ToInt16(this._sioValdationResponse.ValidationResults.FirstOrDefault(row => row.Treatment.Id == treatment.Record_ID).EligibleForSpecialSubsidy);
				}

				treatment.Row["SubsidyType"] = response;
				treatment.Row["SubsidyTypeText"] = GetSubsityTypeText(response);
			}
		}

		private void btnShowProviderSSN_Click(object sender, System.EventArgs e) {
			btnShowProviderSSN.Visible = false;
		}

		protected override void Dispose(bool disposing) {
			// Releases designer components only on explicit disposal, then lets the base form
			// clean up.
			if (disposing && components != null) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}
	}
}
