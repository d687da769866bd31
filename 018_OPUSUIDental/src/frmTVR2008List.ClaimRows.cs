/*
 * Drives the main claim grid gridTVRRows. It turns each row's status codes into short text,
 * colours and tooltips, builds the right-click menu for the clicked row, opens a claim in the
 * matching editor, and resets a claim's FK status. Which editor and menu apply depends on the
 * row's ClaimType, PreAssessmentClaimStatus and Treated columns, plus the view radio button that
 * is checked. A status reset fetches the FK answer and saves the change through version-specific
 * web-service methods chosen by opusGlobal.App.FKServiceVersion, working on the form's
 * _dsClaimMessage. The Choose and submit buttons delegate to fillFormData and submitClaim.
 */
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
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Coordinators;


namespace OPUS.UI.Dental 
{
	public partial class frmTVR2008List : frmBase 
	{

		/// <summary>
		/// Maps a stored correction number to its column label. None gives an empty string; a value
		/// outside the enum's named cases is shown as its number, for example 7 shows "7".
		/// </summary>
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

		/// <summary>
		/// Double-clicking a row opens it through OpenTVR; any failure goes to HandleError.
		/// </summary>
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

		/// <summary>
		/// Reloads the list with the current filters. The cursor is reset in the catch block too,
		/// so a failed load does not leave the wait cursor showing.
		/// </summary>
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

		/// <summary>
		/// Makes the current row's patient the active customer. PatientActor_ID must hold an int
		/// for the unboxing cast.
		/// </summary>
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

		/// <summary>
		/// A row can be corrected only when it has been submitted and answered by FK, FK's result
		/// amount is zero, it is not already a correction, and the Opus amount differs from FK's
		/// result. Amounts are read through NotDBNullDecimal. Example: FK result 0 and Opus amount
		/// 500 pass; with an Opus amount of 0 the row fails.
		/// </summary>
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

		/// <summary>
		/// Selects the right-clicked row and makes its FirstName cell current, so OpenTVR and the
		/// other menu handlers act on it. It then sets which items are enabled or visible, based on
		/// the row's state and the Ctrl key, and chooses which menu to show.
		/// </summary>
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

					// The Treated cell must hold a short for this unboxing; the same value is then
					// read as an FKClaimTreatedType.
					short correctionType = (short)gridTVRRows["Treated", e.RowIndex].Value;

					OPUS.Main.FKClaimTreatedType treatedState = (OPUS.Main.FKClaimTreatedType)correctionType;

					DataRowView source = (DataRowView)gridTVRRows["Treated", e.RowIndex].OwningRow.DataBoundItem;

					this.mnuCorrection.Enabled = false;
                    this.mnuGetClaimID.Enabled = true;

					// Outside the after-check and pre-assessment views, a row whose Treated value
					// is Created gets cmsMenu with every row action locked, and nothing further is
					// set up.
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

					
					// Ctrl is tested with a bitmask here, so Ctrl combined with other modifiers
					// also reveals delete and set-claim-id. The after-check menu instead requires
					// Ctrl alone.
					this.mnuDeleteTVR.Visible = ((Control.ModifierKeys & Keys.Control) == Keys.Control);

					this.mnuSetClaimID.Visible = ((Control.ModifierKeys & Keys.Control) == Keys.Control);

					// Payment-spec status, rollback and status change apply only to ClaimType "1",
					// which is compared as a string.
					this.mnuStatusExistingPaymentSpec.Enabled = (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "1");
					this.mnuStatusMissingPaymentSpec.Enabled = (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "1");
					this.mnuRollbackItem.Enabled = (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "1");
					
                    this.mnuChangeTVRStatus.Enabled = (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "1");

					// Later assignments win: cmsMenu is the default, ClaimType "5" switches to
					// mnuAfterCheck, and any pre-assessment status then switches to
					// mnuPreAssessment, even for a type-5 row.
					e.ContextMenuStrip = cmsMenu;

					if (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "5")
					{
						e.ContextMenuStrip = mnuAfterCheck;
					}

					if (IsPreAssessment(gridTVRRows.Rows[e.RowIndex]))
					{
						e.ContextMenuStrip = mnuPreAssessment;
					}

					// Only the claim and pre-assessment views relabel the open item; other views
					// keep whatever text it last had.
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

		/// <summary>
		/// PreAssessmentClaimStatus must be stored as a byte for this unboxing cast; any value
		/// other than None counts as a pre-assessment.
		/// </summary>
		private bool IsPreAssessment(DataGridViewRow selectedRow)
		{
			PreAssessmentClaimStatusType preAssessmentClaimStatus = (PreAssessmentClaimStatusType)(byte)selectedRow.Cells["PreAssessmentClaimStatus"].Value;

			return preAssessmentClaimStatus != PreAssessmentClaimStatusType.None;
		}

		/// <summary>
		/// Disables or hides every row-specific action in cmsMenu. Items not named here, such as
		/// mnuOpenTVR, keep their current state.
		/// </summary>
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
      
		/// <summary>
		/// Routes the current row to an editor, checked in this order: correction treatments open
		/// in TreatmentCorrection mode; rows without pre-assessment status open as
		/// DeliveredReceived; STB pre-assessments are posted as a message; every other
		/// pre-assessment opens in PreAssessment mode. Only that last branch reloads the list
		/// afterwards.
		/// </summary>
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
				// A null or DBNull STBCause leaves the code at 0. If no STBPatientGroups row
				// matches the code, the group id stays 0.
				dgc = this.gridTVRRows["STBCause", this.gridTVRRows.CurrentCell.OwningRow.Index];

				int stbPatientGroup_ID = 0;
				int stbPatientGroup_Code = 0;

				if ((dgc.Value != null) && (dgc.Value != DBNull.Value))
				{
					stbPatientGroup_Code = (int) dgc.Value;
				}

				List<SqlParameter> stbParameters = new List<SqlParameter>();
				stbParameters.Add(new SqlParameter("@Code", SqlDbType.Int) { Value = stbPatientGroup_Code });

				// The code is passed as a parameter, and only the first matching row's id is used.
				DataSet dsTempSTB = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT STBPatientGroupsID FROM STBPatientGroups WHERE Code = @Code", null, stbParameters, null, 30, CommandType.Text);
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

		/// <summary>
		/// Packs the patient, STB group id and message id into OpenPreAssessmentSTBEventArgs and
		/// posts it to MessageBroker queue Tab1; this method opens nothing itself.
		/// </summary>
		private void OpenPreAssessmentSTB(int seClaimMessageID, PatientHandler patientHandler, int stbPatientGroup_ID)
		{
			OpenPreAssessmentSTBEventArgs ea = new OpenPreAssessmentSTBEventArgs();
			ea.Patient = patientHandler.Data;
			ea.STBPatientGroupID = stbPatientGroup_ID;
			ea.SeClaimMessageID = seClaimMessageID;

			MessageBroker.Instance().PostMessage(this, ea, MessageQueues.Tab1);
		}

        /// <summary>
        /// Picks the updateSeClaimMessage variant for the configured FK service version, passing
        /// the caller's connection and transaction by ref. Any version not listed makes no call,
        /// and nothing is saved.
        /// </summary>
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


        /// <summary>
        /// Picks the TandenGetMessage variant for the configured version. The service methods take
        /// orgNo before clinicID, the reverse of this method's parameters. An unlisted version
        /// leaves response unchanged, which is 0 from the caller.
        /// </summary>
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

		/// <summary>
		/// Rewrites display values per column, matched by lower-cased name. Several branches also
		/// set tooltips, colours or row background, and one writes into the cell's stored value.
		/// Errors go to HandleError.
		/// </summary>
		private void gridTVRRows_CellFormatting(object sender, System.Windows.Forms.DataGridViewCellFormattingEventArgs e)
		{             
			try
			{
				if (e.ColumnIndex < 0)
				{
					return;
				}

				switch (gridTVRRows.Columns[e.ColumnIndex].Name.ToLower())
				{
					case "claimamountresult":
						// The result amount is shown only for Success or PartialApproval answers;
						// every other answer shows "-".
						if (Convert.ToInt32(gridTVRRows["fkResponse", e.RowIndex].Value) != (int) FKResponseResultType.Success 
							&& Convert.ToInt32(gridTVRRows["fkResponse", e.RowIndex].Value) != (int)FKResponseResultType.PartialApproval)
						{
							e.Value = "-";
						}
						break;

					case "fkresponse": //Conditional column formatting
                        string correctionText = "";
                        string correctionToolTip = "begäran";

                        // ClaimType "3" adds the " (Å)" suffix and switches the tooltip wording.
                        if (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "3")
                        {
                            correctionText = " (Å)";
                            correctionToolTip = "återföring";
                        }

                        // Refused and InternalError show FEL in red; DifferencesFound shows L,
                        // Success shows OK and ManualHandling shows MAN, all in dark green.
                        // PartialApproval shows DELVIS in red without the suffix. Anything else
                        // shows the suffix followed by "-".
                        if (Convert.ToInt32(e.Value) == (int)FKResponseResultType.Refused || Convert.ToInt32(e.Value) == (int)FKResponseResultType.InternalError) 
						{
							e.Value = "FEL" + correctionText;
							gridTVRRows[e.ColumnIndex, e.RowIndex].ToolTipText = "Denna " + correctionToolTip + " är skickad men FK har svarat med ett felmeddelande";
							e.CellStyle.ForeColor = Color.Red;
						}
						else if (Convert.ToInt32(e.Value) == (int)FKResponseResultType.DifferencesFound) 
						{
							e.Value = "L" + correctionText;
							gridTVRRows[e.ColumnIndex, e.RowIndex].ToolTipText = Properties.Resources.frmTVR2008_StatusLText;
							e.CellStyle.ForeColor = Color.DarkGreen;
						}
						else if (Convert.ToInt32(e.Value) == (int)FKResponseResultType.Success) 
						{
							e.Value = "OK" + correctionText;
							gridTVRRows[e.ColumnIndex, e.RowIndex].ToolTipText = "Inget felmeddelande har mottagits av FK för denna " + correctionToolTip;
							e.CellStyle.ForeColor = Color.DarkGreen;
                        }
                        else if (Convert.ToInt32(e.Value) == (int)FKResponseResultType.ManualHandling)
                        {
                            e.Value = "MAN" + correctionText;
                            gridTVRRows[e.ColumnIndex, e.RowIndex].ToolTipText = "Ärendet har gått till manuell handläggning";
                            e.CellStyle.ForeColor = Color.DarkGreen;
                        }
                        else if (Convert.ToInt32(e.Value) == (int)FKResponseResultType.PartialApproval)
                        {
                            e.Value = "DELVIS";
                            gridTVRRows[e.ColumnIndex, e.RowIndex].ToolTipText = "Endast vissa åtgärder är godkända i denna begäran";
                            e.CellStyle.ForeColor = Color.Red;
                        }
                        else
						{
							e.Value = correctionText + "-";
							e.CellStyle.ForeColor = Color.Black;
						}

						break;
					case "validated":
						// Validated must be a bool and Submitted a byte for these casts; only true
						// or 1 show "Ja".
						if ((bool)e.Value == true)
						{
							e.Value = "Ja";
						}
						else
						{
							e.Value = "";
						}

						break;
					case "submitted":
						if ((byte)e.Value == 1)
						{
							e.Value = "Ja";
						}
						else
						{
							e.Value = "";
						}

						break;
					case "treated":
						// Parsing through the string accepts any integer type stored in the
						// column. Only ArchiveKeep, ArchiveRemove and the default case set the row
						// background, so KJ, MJ and J rows keep their current colour. ArchiveKeep
						// also shows btnHandleInvoice, and nothing here hides it again.
						switch ( (FKClaimTreatedType) short.Parse( e.Value.ToString()))
						{
							case FKClaimTreatedType.ArchiveKeep:
								e.Value = "KN";
								gridTVRRows.Rows[e.RowIndex].DefaultCellStyle.BackColor = Color.Gray;
								btnHandleInvoice.Visible = true;
								break;
							case FKClaimTreatedType.ArchiveRemove:
								e.Value = "MN";
								gridTVRRows.Rows[e.RowIndex].DefaultCellStyle.BackColor = Color.LightGray;
								break;
							case FKClaimTreatedType.ArcivedJ:
								e.Value = "KJ";
								break;
							case FKClaimTreatedType.ArcivedDelete:
								e.Value = "MJ";
								break;
							case FKClaimTreatedType.Created:
								e.Value = "J";
								break;
							default:
								e.Value = "-";
								gridTVRRows.Rows[e.RowIndex].DefaultCellStyle.BackColor = Color.White;
								break;
						}

						break;
                    case "lasttreatmentdate":
                        // An unsubmitted row whose last treatment date is before today turns red.
                        // The tooltip is added only when the date is also before _lastDayRule.
                        if (e.Value != DBNull.Value && (DateTime)e.Value < DateTime.Today && gridTVRRows["SubmittedDate", e.RowIndex].Value == DBNull.Value)
                        {
                            e.CellStyle.ForeColor = Color.Red;
                            if ((DateTime)e.Value < _lastDayRule)
                            {
                                gridTVRRows[e.ColumnIndex, e.RowIndex].ToolTipText = "Sista behandlingsdatum har passerat 14 dagar!";
                            }
                        }
                        break;
					case "correctiontype":
						e.Value = GetCorrectionText(OPUS.General.Functions.NotDBNullShort(e.Value));
						break;
					case "fileitemstatus":
						// A DBNull status is left as it is. Otherwise the cell shows a multi-line
						// text: file count, send time if any, then a status line.
						// FileItemLockedState defaults to Added when DBNull. Example: two files
						// and NotLocked with a Locked state give "Antal filer: 2", "Skickad: …",
						// then the locked-files text plus the FK rejection note.
						if (e.Value == DBNull.Value) return;

						string statusFil = "";

						int antalFiler = (int) gridTVRRows["FileItemCount", e.RowIndex].Value;
                        FileItemStatus statusFilObjekt = (FileItemStatus) e.Value;
						DateTime? skickad = null;
                        DataRowView r = (DataRowView)gridTVRRows.Rows[e.RowIndex].DataBoundItem;
                        FileStatus filStatus = FileStatus.Added;

                        if (r["FileItemLockedState"] != DBNull.Value)
                        {
                            filStatus = (FileStatus)((int)r["FileItemLockedState"]);
                        }

						if (gridTVRRows["FileSubmittedDate", e.RowIndex].Value != DBNull.Value) 
						{
							skickad = (DateTime)gridTVRRows["FileSubmittedDate", e.RowIndex].Value;
						}

						if (antalFiler == 0) 
						{
							statusFil = "Det finns inga bilagor bifogade till det här ärendet.";
						} 
						else 
						{
							statusFil = "Antal filer: " + antalFiler.ToString() + "\n";
							if (skickad != null) 
							{
								statusFil += "Skickad: " + skickad.Value.ToString("yyyy-MM-dd HH:mm") + "\n";
							}

							statusFil += "Status: ";
							switch (statusFilObjekt) 
							{
							case FileItemStatus.NotLocked:
								if (filStatus == FileStatus.Locked)
								{
									statusFil += "Klarmarkerade filer.\nDet går inte längre att skicka in filer för detta ärende.\n";
								}
								else
								{
									statusFil += "Ej klarmarkerade filer.\nDet går fortfarande att skicka in filer för detta ärende.\n";
								}
								statusFil += "En eller flera filer har inte godkänts av FK. Var god kontrollera status för de bifogade filerna för det här ärendet.";
								break;
							case FileItemStatus.None:
								statusFil += "Det finns inga bilagor bifogade till det här ärendet.";
								break;
							case FileItemStatus.Sent:
								statusFil += "Ej klarmarkerade filer.\nDet går fortfarande att skicka in filer för detta ärende.";
                                break;
                            case FileItemStatus.Locked:
                                statusFil += "Klarmarkerade filer.\nDet går inte längre att skicka in filer för detta ärende.";
                                break;
							default:
								break;
							}
						}
                        e.Value = statusFil;
                        break;
                    // Writes into the cell's stored value rather than e.Value: ClaimType 1 becomes
                    // "Åtgärd", 6 becomes "STB", and other types are left as they are.
                    case "preassessementclaimtype":
                        if (Convert.ToInt32(gridTVRRows["ClaimType", e.RowIndex].Value) == 1)
                        {
                            gridTVRRows["PreAssessementClaimType", e.RowIndex].Value = "Åtgärd";
                        }
                        else if (Convert.ToInt32(gridTVRRows["ClaimType", e.RowIndex].Value) == 6)
                        {
                            gridTVRRows["PreAssessementClaimType", e.RowIndex].Value = "STB";
                        }
                        break;
                    case "fkresponsecommentaryicon":
                        // FKResponse 4 with non-empty commentary shows the information icon with
                        // the commentary as its tooltip. 9 shows the icon with the L status text.
                        // 2 with the literal ClaimID in the condition shows the
                        // refused-compensation text. Every other case gets a 1×1 bitmap, which
                        // acts as an empty image.
                        if (Convert.ToInt32(gridTVRRows["FKResponse", e.RowIndex].Value) == 4)
                        {
                            if (gridTVRRows["FKResponseCommentary", e.RowIndex].Value != null && gridTVRRows["FKResponseCommentary", e.RowIndex].Value.ToString() != "")
                            {
                                e.Value = Properties.Resources.information;
                                gridTVRRows[e.ColumnIndex, e.RowIndex].ToolTipText = gridTVRRows["FKResponseCommentary", e.RowIndex].Value.ToString();
                            }
                            else
                            {
                                e.Value = new Bitmap(1, 1);
                            }
                        }
                        else if (Convert.ToInt32(gridTVRRows["FKResponse", e.RowIndex].Value) == 9)
                        {
                            e.Value = Properties.Resources.information;
                            gridTVRRows[e.ColumnIndex, e.RowIndex].ToolTipText = Properties.Resources.frmTVR2008_StatusLText;
                        }
                        else if ( Convert.ToInt32(gridTVRRows["FKResponse", e.RowIndex].Value) == 2 && gridTVRRows["ClaimID", e.RowIndex].Value.ToString() == "8999999999")
                        {
                            e.Value = Properties.Resources.information;
                            gridTVRRows[e.ColumnIndex, e.RowIndex].ToolTipText = Properties.Resources.frmTVR2008_RefusedClaimCompensation;
                        }
                        else
                        {
                            e.Value = new Bitmap(1, 1);
                        }
                        break;
				}
			}
			catch (Exception xx)
			{
				this.HandleError(xx);
			}
		}

		/// <summary>
		/// Resets the current claim to unsent after checking FK's answer. The daily code is
		/// required when the stored FKResponse is 0 or Success, or when Ctrl is held. The reset
		/// clears submission, claim id and FK fields and saves the change through the
		/// version-specific update.
		/// </summary>
		private void mnuChangeTVRStatus_Click(object sender, System.EventArgs e)
		{
			FKResponseResultType response = 0;

			if (gridTVRRows.CurrentCell == null)
			{
				return;
			}

			OpusGlobal opusGlobal = OpusGlobal.Instance();
			// Ctrl held, alone or with other keys, both forces the code prompt and forces the
			// reset regardless of FK's answer.
			bool isBruceWillisPressed = (Control.ModifierKeys & Keys.Control) == Keys.Control;

			try
			{
				DataRowView row = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;

                // Same scheme as mnuDeleteAfterCheck_Click: BLID 7 shows KOD:42, and on a day with
                // OADate 40000 the expected entry is 1680000.
                string digits = "Kontakta Opus support för dagens kod\nKOD:" + ((int)(opusGlobal.ActiveBusiness.BLID * 6)).ToString();
				double today = (double)((int)(opusGlobal.ActiveBusiness.BLID) * 6) * DateTime.Today.ToOADate();

				short fkResponse = Functions.NotDBNullShort(row["FKResponse"]);

				int businessID = opusGlobal.ActiveBusiness.ActorID;
				string clinicID = opusGlobal.ActiveBusiness.ClinicNo;
				string orgNo = opusGlobal.ActiveBusiness.OrgNo;

				//This must not be static. Each change transaction status needs a new connection and transaction.
				SqlConnection sqlConn = null;
				SqlTransaction sqlTrans = null;

				if (fkResponse == 0 || fkResponse == (byte) FKResponseResultType.Success || isBruceWillisPressed)
				{
                    string state = UserMessage.InputBox(this, "Dagen kod", digits, "", HorizontalAlignment.Left, 130);

					// double.Parse throws on non-numeric text; that exception is caught below and
					// passed to HandleError.
					if (state.Length == 0 || today != (double.Parse(state)))
					{
						UserMessage.ShowWarning("Fel kod angiven!");
						return;
					}
				}

                // RequestID must be a GUID string, otherwise the Guid constructor throws.
                Guid gid = new Guid(row["RequestID"].ToString());

                ChangeTvrStatusGetMessage(ref response, opusGlobal, businessID, clinicID, orgNo, gid);

				// The reset happens when neither the fresh answer nor the stored status is
				// Success, or when Ctrl is held. Example: stored 0 with a Refused answer resets; a
				// stored Success without Ctrl falls through to the messages below.
				if ((response != FKResponseResultType.Success && fkResponse != (byte) FKResponseResultType.Success) || isBruceWillisPressed)
				{		
					row["Treated"] = 0;
                    row["Submitted"] = 0;
					row["SubmittedDate"] = DBNull.Value;
					row["ClaimID"] = DBNull.Value;
					row["FKResponse"] = 0;
					row["FKResponseMessage"] = "-";
					row["FKResponseDate"] = DBNull.Value;
                    // Ending the edit commits the row so GetChanges picks it up.
                    row.EndEdit();

                    // GetChanges collects every modified row in _dsClaimMessage, so other
                    // uncommitted edits are sent along with this one.
                    DataSet dsToUpdate = _dsClaimMessage.GetChanges();

                    ChangeTvrStatusUpdateClaim(opusGlobal, ref sqlConn, ref sqlTrans, dsToUpdate);

					// The sent change set is merged back into _dsClaimMessage.
					_dsClaimMessage.Merge(dsToUpdate);
				}
				else if (response == FKResponseResultType.Success || response == FKResponseResultType.IsProcessed)
				{
					// FK already holds an approved or processed answer, so the user is sent to
					// fetch it instead of resetting.
					UserMessage.ShowError("Det finns ett godkänt svar på denna begäran. Högerklicka på rad och välj 'Sök efter svar från FK'!");
				} 
				else if (response == 0 && fkResponse != 0)
				{
					// No answer came back, or no version matched, while a status is already
					// stored, so the reset is refused.
					UserMessage.ShowError("Det finns redan ett svar på denna begäran. Status kan inte ändras!");
				}
			}
			catch (Exception xx) 
			{
				this.HandleError(xx);
			}
		}

		private void cmdSubmitYesterday_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Passes false to submitClaim, whereas cmdSubmitAll passes true.
				this.submitClaim(false);
			}
			catch (Exception xx)
			{
				this.HandleError(xx);
			}
		}

		private void cmdSubmitAll_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.submitClaim(true);
			}
			catch (Exception xx)
			{
				this.HandleError(xx);
			}
		}
	}
}
