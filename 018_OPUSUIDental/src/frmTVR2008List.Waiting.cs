using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using OPUS.UI.Dental.Properties;
using System.Collections;
using Infragistics.Win.UltraWinGrid;
using OPUS.Data;
using OPUS.Main;
using System.Drawing;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Coordinators;
using System.ComponentModel;
using OPUS.WebService;
using OPUS.BusinessLogic.Controllers;
using System.Diagnostics;
using OPUS.Data.Dental;
using DataTable = System.Data.DataTable;
using Actor = OPUS.Data.Main.Actor;

namespace OPUS.UI.Dental
{
    // Members of frmTVR2008List moved unchanged out of its pieces, each with its first error.
    public partial class frmTVR2008List
    {
        // from FrmTVR2008List.6.cs: CS1061 'UISeTVR2008' does not contain a definition for 'RollBackTVR2008AndSetP100'
        private void mnuRollbackItem_Click(object sender, EventArgs e)
        {
            if (gridTVRRows.CurrentCell == null) return;
            try
            {
                var drv = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;
                DataRowView[] drv2 = null;
                string sDagenKod = "Kontakta Opus support för dagens kod\nKOD:" + (OpusGlobal.Instance().ActiveBusiness.BLID * 6).ToString();
                double d = (OpusGlobal.Instance().ActiveBusiness.BLID * 6) * DateTime.Today.ToOADate();
                short state = Functions.NotDBNullShort(drv["FKResponse"]);
                if (state == 2 || state == 3) // extra säkerhet
                {
                    if (UserMessage.ShowQuestion("Vill du verkligen återföra den valda raden?") != DialogResult.Yes) return;
                }
                else
                {
                    string sNyttUpp = UserMessage.InputBox(this, "Dagen kod", sDagenKod, "", HorizontalAlignment.Left, 130);
                    if (sNyttUpp == "" || d != double.Parse(sNyttUpp))
                    {
                        UserMessage.ShowWarning("Fel kod angiven!");
                        return;
                    }
                }
                DataView dv = new DataView(_dsClaimMessage.Tables["SeClaimMessageTreatments"]);
                List<int> sctIDs = new List<int>();
                int seclaimmessageID = int.Parse(drv["SeClaimMessageID"].ToString());
                dv.RowFilter = "SeClaimMessage_ID = " + seclaimmessageID;
                for (int i = 0; i < dv.Count; i++) sctIDs.Add(int.Parse(dv[i]["Record_ID"].ToString()));

                if (_uiTVR2008Dental.RollBackTVR2008AndSetP100(seclaimmessageID, sctIDs))
                {
                    drv2 = new DataRowView[dv.Count];
                    for (int i = 0; i < dv.Count; i++) drv2[i] = dv[i];
                    for (int i = 0; i < dv.Count; i++)
                    {
                        drv2[i].Row.Delete();
                        drv2[i].Row.AcceptChanges();
                    }
                    drv.Row.Delete();
                    drv.Row.AcceptChanges();
                }
            }
            catch (Exception ex) { UserMessage.ShowError(ex.Message); }
        }

        // from FrmTVR2008List.6.cs: CS0246 The type or namespace name 'frmChangeValue' could not be found
        private void mnuSetClaimID_Click(object sender, EventArgs e)
        {
            if (gridTVRRows.CurrentCell == null) return;
            try
            {
                DataRowView drv = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;
                string sDagenKod = "Kontakta Opus support för dagens kod\nKOD:" + (OpusGlobal.Instance().ActiveBusiness.BLID * 6).ToString();
                double d = (OpusGlobal.Instance().ActiveBusiness.BLID * 6) * DateTime.Today.ToOADate();
                string sNyttUpp = UserMessage.InputBox(this, "Dagen kod", sDagenKod, "", HorizontalAlignment.Left, 130);
                if (sNyttUpp == "" || d != double.Parse(sNyttUpp))
                {
                    UserMessage.ShowWarning("Fel kod angiven!");
                    return;
                }
                int _SeClaimmessageID = int.Parse(drv["SeClaimMessageID"].ToString());
                string newvalue = "";
                frmChangeValue fs = new frmChangeValue("Ändra claim ID", "Ange nytt värde för claim ID:");
                if (fs.ShowDialog(this, ref newvalue) == DialogResult.OK)
                {
                    if (_uiTVR2008Dental.UpdateClaimIDBySeClaimMessageID(_SeClaimmessageID, newvalue))
                    {
                        drv["ClaimID"] = newvalue;
                        drv.EndEdit();
                    }
                }
            }
            catch (Exception ex) { UserMessage.ShowError(ex.Message); }
        }

        // from frmTVR2008List.3.cs: CS1061 'DentalWebService' does not contain a definition for 'GetSeFKPatientByActors'
        private void SubmitAndSaveClaim(ref DataSet dsTemp, ref DataSet dsWithErrors)
        {
            OpusGlobal global = OpusGlobal.Instance();
            // Patient identity data is added to the claim set before submit. The column names
            // passed below tell the service where to find each identifier in the SEFKPatientActor
            // table.
            dsTemp = global.DentalWebService.GetSeFKPatientByActors(dsTemp, "SeClaimMessage", "PatientActor_ID");

            // The version branches are exclusive. If the configured FKServiceVersion matches none
            // of them, nothing is sent and dsWithErrors is left unchanged.
            if (global.App.FKServiceVersion == FKServiceVersion.Jan2016)
                dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V2(((MainActor)global.ActiveBusiness).OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
            else if (global.App.FKServiceVersion == FKServiceVersion.Mar2016)
                dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V3(((MainActor)global.ActiveBusiness).OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
            else if (global.App.FKServiceVersion == FKServiceVersion.Jan2018)
                dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V4(((MainActor)global.ActiveBusiness).OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
            else if (global.App.FKServiceVersion == FKServiceVersion.Jan2021)
                dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V5(((MainActor)global.ActiveBusiness).OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
			else if (global.App.FKServiceVersion == FKServiceVersion.Apr2024)
				dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V6(((MainActor)global.ActiveBusiness).OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
			else if (global.App.FKServiceVersion == FKServiceVersion.ProgramDentalTrainingV2)
				dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V7(((MainActor)global.ActiveBusiness).OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
			else if (global.App.FKServiceVersion == FKServiceVersion.ProgramDentalTrainingV3)
				dsWithErrors = _uiTVR2008Dental.TandenSubmitAndSaveClaimRequests_V8(((MainActor)global.ActiveBusiness).OrgNo, ref dsTemp, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo","PassportNo");
		}

        // from frmTVR2008List.3.cs: CS0117 'OpusWindowType' does not contain a definition for 'PaymentSpecification'
        private void btnHandlePayment_Click(object sender, EventArgs e)
        {
            try
            {
                // Processing is blocked while any payment specification window is open.
                if (OpusGlobal.Instance().CheckOpenMDIWindow(null, new OpusWindowEventArgs(Guid.Empty, 0, OpusWindowType.PaymentSpecification)))
                {
                    UserMessage.ShowWarning("Ett betalspecifikation-fönster är öppet!\nDetta fönster måste stängas innan betalspecifikationen kan processas!");
                    return;
                }

                // Returns quietly when there are no rows or no selection.
                if (gridPayments.RowCount < 1 || gridPayments.SelectedRows.Count < 1)
                    return;

                // Only rows with a response request ID can be processed. Other rows are ignored
                // without a message.
                if (gridPayments.SelectedRows[0].Cells["SeFKResponseMessageRequestID"].Value != DBNull.Value)
                {
                    Guid seRequestMessageID = new Guid(gridPayments.SelectedRows[0].Cells["SeFKResponseMessageRequestID"].Value.ToString());
                 

                    // Holding Ctrl skips the discrepancy check and processes the payment directly.
                    if ((Control.ModifierKeys & Keys.Control) == Keys.Control)
                    {
                        Cursor = Cursors.WaitCursor;
                        HandlePayment();
                        Cursor = Cursors.Default;
                    }
                    else
                    {
                        frmPaymentSpecification frm = new frmPaymentSpecification(seRequestMessageID, -1, -1);
                        Cursor = Cursors.WaitCursor;
                        // frm is created only to count discrepancies. It is shown only if the user
                        // agrees to auto-correct. In that case HandlePayment is not called, and
                        // the user must press the button again afterwards.
                        int errors = frm.GetErrors();
                        Cursor = Cursors.Default;
                        if (errors > 0)
                        {
                            if (UserMessage.ShowQuestion("Betalspecifikationen innehåller avvikelser som måste autokorrigeras innan hantering.\nOBS! Belopp som autokorrigerats kommer att påverka patientens journal.\n\nVill du öppna betalspecifikation och autokorrigera avvikelser nu?\n\nOm Ja - Gör följande i betalspecifikationen:\nNotera patientnr/personnr på rader med korrigeringar.\nKlicka Korrigera alla - Stäng - Hantera betalning.") == DialogResult.Yes)
                                frm.ShowDialog();
                        }
                        else
                        {
                            Cursor = Cursors.WaitCursor;
                            HandlePayment();
                            Cursor = Cursors.Default;
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                Cursor = Cursors.Default;
                HandleError(ex);
            }
        }

        // from frmTVR2008List.3.cs: CS0103 The name 'SubmitAndSaveClaim' does not exist in the current context (waits here)
        private void submitClaim(bool submitAll)
        {
            // Clone copies only the schema, including the SeClaimMessage/SeClaimMessageTreatments
            // tables, so ImportRow can add selected rows without touching the source set.
            DataSet dsTemp = _dsClaimMessage.Clone();
            DataSet dsToComplete = _dsClaimMessage.Clone();
            List<int> oldTVR = new List<int>();
            DataSet dsWithErrors = null;

            //Clear error messages
            ClearErrorMessagesInGrid();

            if (submitAll) //Submit all untreated claims
            {
                foreach (DataGridViewRow dgwr in gridTVRRows.Rows)
                {
                    if (Convert.ToInt32(dgwr.Cells["Submitted"].Value) == 0)
                    {
                        DataRow[] filteredClaim = _dsClaimMessage.Tables["SeClaimMessage"].Select("SeClaimMessageID = " + dgwr.Cells["SeClaimMessageID"].Value);
                        // Claims that fail the 14-day rule are not submitted. Their IDs are
                        // collected so the grid can show the late-reason message on those rows
                        // after the refresh.
                        if (!Check14dayRule(dgwr))
                        {
                            oldTVR.Add(int.Parse(dgwr.Cells["SeClaimMessageID"].Value.ToString()));
                        }
                        else
                        {
                            // filteredClaim[0] assumes every grid row has a matching
                            // SeClaimMessage row. An empty Select result would throw here.
                            DataRow[] treatments = filteredClaim[0].GetChildRows("SeClaimMessageTreatments");
                            AddClaim(filteredClaim[0], treatments, ref dsTemp, ref dsToComplete);
                        }
                    }
                }
            }//Submit all untreated claims
            else
            {//Submit all claims except today
                foreach (DataGridViewRow dgwr in gridTVRRows.Rows)
                {
                    // Only unsent claims created on or before 23:59 yesterday qualify. Claims from
                    // today stay in the list. Example: on the 10th, the cutoff is the 9th at
                    // 23:59:00, so a claim created on the 9th at 23:59:30 is compared as later
                    // than the cutoff and is left out.
                    if (Convert.ToInt32(dgwr.Cells["Submitted"].Value) == 0 && (DateTime.Compare((DateTime)dgwr.Cells["CreatedDate"].Value, new DateTime(DateTime.Today.AddDays(-1).Year, DateTime.Today.AddDays(-1).Month, DateTime.Today.AddDays(-1).Day, 23, 59, 0)) <= 0))
                    {
                        DataRow[] filteredClaim = _dsClaimMessage.Tables["SeClaimMessage"].Select("SeClaimMessageID = " + dgwr.Cells["SeClaimMessageID"].Value);
                        if (!Check14dayRule(dgwr))
                        {
                            oldTVR.Add(int.Parse(dgwr.Cells["SeClaimMessageID"].Value.ToString()));
                        }
                        else
                        {
                            DataRow[] treatments = filteredClaim[0].GetChildRows("SeClaimMessageTreatments");
                            AddClaim(filteredClaim[0], treatments, ref dsTemp, ref dsToComplete);
                        }
                    }
                }//Submit all claims except today
            }

            // The service is called only when at least one claim was collected. If nothing was
            // collected, dsWithErrors stays null, and the later steps check for that.
            if (dsTemp.Tables["SeClaimMessage"].Rows.Count > 0)
            {
                SubmitAndSaveClaim(ref dsTemp, ref dsWithErrors);
            }

            //Uppdatera gridTVRRow med klara och mottagna tvåer efter skick.
            fillFormData();

            //Set error messages in grid
            SetGridTVRRowsErrors(dsWithErrors, ref oldTVR);
            gridTVRRows.Refresh();

            //Skriv ut en varning om det finns tvåer som inte kunde skickas.
            if (dsWithErrors != null)
                if (dsWithErrors.Tables["SeClaimMessage"].Rows.Count > 0)
                    ShowSubmitErrors(dsWithErrors);

            if (dsToComplete.Tables["SeClaimMessage"].Rows.Count > 0)
                ShowMessageToCompleteClaim(dsToComplete);
        }

        // from frmTVR2008List.5.cs: CS0103 The name 'FileStatus' does not exist in the current context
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
						if (Convert.ToInt32(gridTVRRows["fkResponse", e.RowIndex].Value) != (int) FKResponseResultType.Success 
							&& Convert.ToInt32(gridTVRRows["fkResponse", e.RowIndex].Value) != (int)FKResponseResultType.PartialApproval)
						{
							e.Value = "-";
						}
						break;

					case "fkresponse": //Conditional column formatting
                        string correctionText = "";
                        string correctionToolTip = "begäran";

                        if (gridTVRRows["ClaimType", e.RowIndex].Value.ToString() == "3")
                        {
                            correctionText = " (Å)";
                            correctionToolTip = "återföring";
                        }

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
						if ((bool)e.Value == (bool)true)
						{
							e.Value = "Ja";
						}
						else
						{
							e.Value = "";
						}

						break;
					case "submitted":
						if ((byte)e.Value == (byte)1)
						{
							e.Value = "Ja";
						}
						else
						{
							e.Value = "";
						}

						break;
					case "treated":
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

        // from frmTVR2008List.5.cs: CS0117 'FKResponseResultType' does not contain a definition for 'IsProcessed'
		private void mnuChangeTVRStatus_Click(object sender, System.EventArgs e)
		{
			FKResponseResultType response = (FKResponseResultType)0;

			if (gridTVRRows.CurrentCell == null)
			{
				return;
			}

			OpusGlobal opusGlobal = OpusGlobal.Instance();
			bool isBruceWillisPressed = (Control.ModifierKeys & Keys.Control) == Keys.Control;

			try
			{
				DataRowView row = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;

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

					if (state.Length == 0 || today != (double.Parse(state)))
					{
						UserMessage.ShowWarning("Fel kod angiven!");
						return;
					}
				}

                Guid gid = new Guid(row["RequestID"].ToString());

                ChangeTvrStatusGetMessage(ref response, opusGlobal, businessID, clinicID, orgNo, gid);

				if ((response != FKResponseResultType.Success && fkResponse != (byte) FKResponseResultType.Success) || isBruceWillisPressed)
				{		
					row["Treated"] = 0;
                    row["Submitted"] = 0;
					row["SubmittedDate"] = DBNull.Value;
					row["ClaimID"] = DBNull.Value;
					row["FKResponse"] = 0;
					row["FKResponseMessage"] = "-";
					row["FKResponseDate"] = DBNull.Value;
                    row.EndEdit();

                    DataSet dsToUpdate = _dsClaimMessage.GetChanges();

                    ChangeTvrStatusUpdateClaim(opusGlobal, ref sqlConn, ref sqlTrans, dsToUpdate);

					_dsClaimMessage.Merge(dsToUpdate);
				}
				else if (response == FKResponseResultType.Success || response == FKResponseResultType.IsProcessed)
				{
					UserMessage.ShowError("Det finns ett godkänt svar på denna begäran. Högerklicka på rad och välj 'Sök efter svar från FK'!");
				} 
				else if (response == 0 && fkResponse != 0)
				{
					UserMessage.ShowError("Det finns redan ett svar på denna begäran. Status kan inte ändras!");
				}
			}
			catch (Exception xx) 
			{
				this.HandleError(xx);
			}
		}

        // from frmTVR2008List.5.cs: CS1061 'frmTVR2008List' does not contain a definition for 'submitClaim' (waits here)
		private void cmdSubmitYesterday_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.submitClaim(false);
			}
			catch (Exception xx)
			{
				this.HandleError(xx);
			}
		}

        // from frmTVR2008List.5.cs: CS1061 'frmTVR2008List' does not contain a definition for 'submitClaim' (waits here)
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

        // from frmTVR2008List.7.cs: CS0117 'OpusDefines.ClaimMessage' does not contain a definition for 'AfterCheckResponse' (no value in the first commit)
        private void mnuAfterCheck_Opening(object sender, CancelEventArgs e)
        {
           mnuDeleteAfterCheck.Visible = false;
            bool isTreated = (Int16)gridTVRRows.SelectedRows[0].Cells["Treated"].Value == (int)OpusDefines.ClaimMessage.AfterCheckResponse.OK;
            mnuMarkAsReady.Enabled = !isTreated;
            mnuMarkAsNotReady.Enabled = isTreated;
         
            if((Control.ModifierKeys != Keys.None) && 
               (Control.ModifierKeys == Keys.Control))
            {
               mnuDeleteAfterCheck.Visible = true;

               DentalController ctrl = new DentalController();
               int SeClaimMessageID = int.Parse(gridTVRRows.SelectedRows[0].Cells["SeClaimMessageID"].Value.ToString());
               if(ctrl.SeClaimMessageHasJournalRow(SeClaimMessageID))
               {
                  mnuDeleteAfterCheck.Enabled = false;
               }
               else
               {
                  mnuDeleteAfterCheck.Enabled = true;
               }
            }
        }

        // from frmTVR2008List.7.cs: CS0117 'OpusDefines.ClaimMessage' does not contain a definition for 'AfterCheckResponse' (no value in the first commit)
        private void mnuMarkAsReady_Click(object sender, EventArgs e)
        {
          if (rbnAfterCheck.Checked || rbnPAClaim.Checked)
          {
              gridTVRRows.SelectedRows[0].Cells["Treated"].Value = (short)OpusDefines.ClaimMessage.AfterCheckResponse.OK;

              DataRowView drvSelected = (DataRowView) gridTVRRows.CurrentCell.OwningRow.DataBoundItem;
              drvSelected.BeginEdit();
              drvSelected["Treated"] = (short)OpusDefines.ClaimMessage.AfterCheckResponse.OK;
              drvSelected.EndEdit();

              DentalWebService dentalService = new DentalWebService();
              dentalService.updateSeClaimMessage(_dsClaimMessage, false);
              drvSelected.Row.AcceptChanges(); 
          }
          else
          {
              gridTVRRows.SelectedRows[0].Cells["FKResponse"].Value = (short)OpusDefines.ClaimMessage.FKResponse.OK;
          }
        }

        // from frmTVR2008List.7.cs: CS0117 'OpusDefines.ClaimMessage' does not contain a definition for 'AfterCheckResponse' (no value in the first commit)
        private void mnuMarkAsNotReady_Click(object sender, EventArgs e)
        {
          if (rbnAfterCheck.Checked || rbnPAClaim.Checked)
          {
              DataRowView drvSelected = (DataRowView) gridTVRRows.CurrentCell.OwningRow.DataBoundItem;
              drvSelected["Treated"] = (short)OpusDefines.ClaimMessage.AfterCheckResponse.SendError;
              drvSelected.EndEdit();

              DentalWebService dentalService = new DentalWebService();
              dentalService.updateSeClaimMessage(_dsClaimMessage, false);
              drvSelected.Row.AcceptChanges(); 
          }
          else
          {
              gridTVRRows.SelectedRows[0].Cells["FKResponse"].Value = (short)OpusDefines.ClaimMessage.FKResponse.Waiting;
          }

        }

        // from frmTVR2008List.7.cs: CS0117 'OpusDefines.ClaimMessage' does not contain a definition for 'AfterCheckResponse' (no value in the first commit)
        private void mnuPreAssessment_Opening(object sender, CancelEventArgs e)
        {
            try
            {
               bool isTretaed = (Int16)gridTVRRows.SelectedRows[0].Cells["Treated"].Value == (int)OpusDefines.ClaimMessage.AfterCheckResponse.OK;
               mnuPreAssesmentMarkAsFinished.Enabled = !isTretaed;
               mnuPreAssesmentMarkAsNotFinished.Enabled = isTretaed;
               mnuDeletePreAssessment.Visible = false;
               if (Control.ModifierKeys == Keys.None) return;
               if (Control.ModifierKeys != Keys.Control) return;
                 
               mnuDeletePreAssessment.Visible = true;
               DentalController ctrl = new DentalController();
               int SeClaimMessageID = int.Parse(gridTVRRows.SelectedRows[0].Cells["SeClaimMessageID"].Value.ToString());
               mnuDeletePreAssessment.Enabled = !ctrl.SeClaimMessageHasJournalRow(SeClaimMessageID);
               

            }
            catch (Exception eee)
            {
                UserMessage.ShowError(this, "An error occured when opening the configuring the Pre-assessment context menu." +
                    "The reported erorr is:  \r\n" + eee.Message);
 
            }
        }

        // from frmTVR2008List.4.cs: CS1061 'EconomyController' does not contain a definition for 'FkInvoiceExists'
        private void HandlePayment()
        {
            Cursor = Cursors.WaitCursor;
            List<Guid> messageRequestIDs = new List<Guid>();

            Global.OpusGlobal g = Global.OpusGlobal.Instance();
            int _actorID = 0;
            // The actor id stays 0 when no customer is returned for this number.
            DataSet dsSioCustomerTemp = g.MainWebService.GetCustomerByCustomerNo(-32000);
            if (dsSioCustomerTemp.Tables["Customer"].Rows.Count != 0)
                _actorID = (int)dsSioCustomerTemp.Tables["Customer"].Rows[0]["ActorID"];

            // All values come from the grid row that holds the current cell. A missing current
            // cell or a null value fails here, before anything is written.
            DataGridViewCell cell = gridPayments["PaymentID", gridPayments.CurrentCell.OwningRow.Index];
            string paymentID = cell.Value.ToString();

            cell = gridPayments["TotalAmount", gridPayments.CurrentCell.OwningRow.Index];
            decimal totalAmount = (decimal)cell.Value;

            decimal totalApprovedAmount = 0;
            cell = gridPayments["SeFKResponseMessageRequestID", gridPayments.CurrentCell.OwningRow.Index];
            messageRequestIDs.Add(new Guid(cell.Value.ToString()));

            cell = gridPayments["SeFKResponseMessageID", gridPayments.CurrentCell.OwningRow.Index];
            int seMessageID = Convert.ToInt32(cell.Value);

            cell = gridPayments["IssueDate", gridPayments.CurrentCell.OwningRow.Index];
            DateTime issueDate = (DateTime)cell.Value;

            cell = gridPayments["ReceivedTime", gridPayments.CurrentCell.OwningRow.Index];
            DateTime receivedTime = (DateTime)cell.Value;

            string paymentClinicID = getClinicIDFromPayment(paymentID);

            string spec30CollNo = paymentID;
            // The specification must belong to the active clinic before any lookup or write
            // happens. When no matching specification row has a clinic, the lookup returns "0".
            if (paymentClinicID != g.ActiveBusiness.ClinicNo)
            {
                General.UserMessage.ShowWarning("KlinikID i Betalspecifikation är inte samma som aktiv klinik i Opus.\nBetalspecifikation kan inte processas!");
                return;
            }

            // The duplicate-invoice check runs only when an actor id was found and a specification
            // number exists. With actor id 0 it is skipped.
            if (_actorID > 0 && !string.IsNullOrWhiteSpace(spec30CollNo))
            {
                int clinicNo = g.ActiveBusiness.BLID;
                bool invoiceExists = new BusinessLogic.Controllers.EconomyController().FkInvoiceExists(clinicNo, _actorID, spec30CollNo.Trim());

                if (invoiceExists)
                {
                    General.UserMessage.ShowWarning($"Det finns redan en FK faktura för betalspecifikationen {spec30CollNo.Trim()}. Därför kan den inte processas!\n\nOBS! Om betalspecifikationen är ett duplikat kan den raderas med dagens kod.");
                    return;
                }
            }

            ArrayList sioItems = new ArrayList();
            List<int> contractMessageIDs = new List<int>();

            // Apostrophes in the payment id are doubled so the id stays a valid quoted literal in
            // the DataTable filter expression. Only reimbursed claims of this payment and this
            // response message are selected.
            DataRow[] rows = _dsPayments.Tables["ReimbursedClaim"].Select("Payment_ID = '" + paymentID.Replace("'", "''") + "' AND SeFkResponseMessageID = " + seMessageID.ToString());
            DataSet dsClaimMessages = new DataSet();
            DataSet dsFkReply = null;
            DataSet dsReply = null;
            DataSet ds = null;
            string strInfo = "";

            foreach (DataRow row in rows)
            {
                dsFkReply = g.DentalWebService.GetFK32001ByClaimID(row["ClaimID"].ToString(), _actorID);
                if (dsFkReply.Tables["SeClaimMessage"].Rows.Count == 0)
                {
                    dsReply = g.DentalWebService.GetFK32005ByClaimID(row["ClaimID"].ToString(), _actorID);
                    if (dsReply.Tables["SeDentalCareContract"].Rows.Count == 0)
                        ds = g.DentalWebService.GetFK32005ByClaimID_V3(row["ClaimID"].ToString(), _actorID);
                    else
                        ds = null;
                }
                else
                {
                    dsReply = null;
                    ds = null;
                }

                // Every selected claim adds to the approved total, whichever branch below handles
                // it, including claims that only produce a warning line.
                totalApprovedAmount += Functions.NotDBNullDecimal(row["ClaimAmount"]);
                // Each reply is merged and then accepted, so its rows start out unchanged. Setting
                // Treated on them later turns them into modified rows, and those are what the
                // update inside the transaction writes.
                dsClaimMessages.Merge(dsFkReply);
                dsClaimMessages.AcceptChanges();

                if (dsFkReply.Tables["SeClaimMessage"].Rows.Count != 0)
                {
                    // A FaktID means the claim has already been invoiced, so here it is only
                    // listed in the note text.
                    if (dsFkReply.Tables["SeClaimMessage"].Rows[0]["FaktID"] != DBNull.Value)
                    {
                        // Der är blevet faktureret via faktura listen
                        decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]);
                        string strTmp = "";
                        if (info >= 0)
                        {
                            strTmp = "+ " + info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                        }
                        else
                        {
                            strTmp = info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                        }
                        // The first entry starts with ", " so the whole list can be appended
                        // directly after the specification number in the invoice comment.
                        if (strInfo.Length == 0)
                            strInfo = ", " + strTmp;
                        else
                            strInfo = strInfo + "," + strTmp;
                    }
                    else if (Functions.NotDBNullDecimal(dsFkReply.Tables["SeClaimMessage"].Rows[0]["OpusClaimAmountResult"]) != Functions.NotDBNullDecimal(row["ClaimAmount"]) &&
                        Functions.NotDBNullShort(dsFkReply.Tables["SeClaimMessage"].Rows[0]["CorrectionType"]) < 1)
                    {
                        decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]) - Functions.NotDBNullDecimal(dsFkReply.Tables["SeClaimMessage"].Rows[0]["ClaimAmountResult"]);
                        string strTmp = "";
                        if (info >= 0)
                        {
                            strTmp = "+ " + info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                        }
                        else
                        {
                            strTmp = info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                        }
                        if (strInfo.Length == 0)
                            strInfo = ", " + strTmp;
                        else
                            strInfo = strInfo + "," + strTmp;
                    }

                    dsFkReply.Tables["SeClaimMessage"].Rows[0]["Treated"] = FKClaimTreatedType.TotalTreated;

                    // Every treatment row of the claim, together with any correction row it points
                    // to, goes onto the gathered invoice.
                    foreach (DataRow tmpRow in dsFkReply.Tables["SeClaimMessageTreatments"].Rows)
                    {
                        sioItems.Add(tmpRow["ID"]);
                        if (tmpRow["CorrectionFKDR_ID"] != DBNull.Value)
                            sioItems.Add(tmpRow["CorrectionFKDR_ID"]);
                    }
                }
                // Abonnemang
                else if (dsReply != null && dsReply.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    // Subscription claims are matched to contract messages by amount. The chosen
                    // message is added to the items so it cannot be picked again for a later
                    // claim.
                    DataRow contractRow = GetContractMessageRow(ref dsReply, Functions.NotDBNullDecimal(row["ClaimAmount"]), ref sioItems);
                    if (contractRow != null)
                    {
                        if (dsReply.Tables["SeDentalCareContractMessage"].Rows.Count == 0)
                        {
                            decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]);
                            string strTmp = "";
                            if (info >= 0)
                            {
                                strTmp = "+ " + info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            else
                            {
                                strTmp = info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            if (strInfo.Length == 0)
                                strInfo = ", " + strTmp;
                            else
                                strInfo = strInfo + "," + strTmp;
                        }


                        else if (Functions.NotDBNullDecimal(contractRow["ATBResponse"]) != Functions.NotDBNullDecimal(row["ClaimAmount"]))
                        {
                            decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]) - Functions.NotDBNullDecimal(contractRow["ATBResponse"]);
                            string strTmp = "";
                            if (info >= 0)
                            {
                                strTmp = "+ " + info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            else
                            {
                                strTmp = info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            if (strInfo.Length == 0)
                                strInfo = ", " + strTmp;
                            else
                                strInfo = strInfo + "," + strTmp;
                        }

                        sioItems.Add(contractRow["ID"]);
                        // These message ids are marked treated inside the transaction once the
                        // invoice exists.
                        contractMessageIDs.Add(Functions.NotDBNullInt(contractRow["SeDentalCareContractMessageID"]));
                    }
                }
                else if (ds != null && ds.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    DataRow contractRow = GetContractMessageRow(ref ds, Functions.NotDBNullDecimal(row["ClaimAmount"]), ref sioItems);
                    if (contractRow != null)
                    {
                        if (ds.Tables["SeDentalCareContractMessage"].Rows.Count == 0)
                        {
                            decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]);
                            string strTmp = "";
                            if (info >= 0)
                            {
                                strTmp = "+ " + info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            else
                            {
                                strTmp = info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            if (strInfo.Length == 0)
                                strInfo = ", " + strTmp;
                            else
                                strInfo = strInfo + "," + strTmp;
                        }

                        else if (Functions.NotDBNullDecimal(contractRow["ATBResponse"]) != Functions.NotDBNullDecimal(row["ClaimAmount"]))
                        {
                            decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]) - Functions.NotDBNullDecimal(contractRow["ATBResponse"]);
                            string strTmp = "";
                            if (info >= 0)
                            {
                                strTmp = "+ " + info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            else
                            {
                                strTmp = info.ToString() + " kr ATB för abonnemang: " + row["ClaimID"].ToString();
                            }
                            if (strInfo.Length == 0)
                                strInfo = ", " + strTmp;
                            else
                                strInfo = strInfo + "," + strTmp;
                        }

                        sioItems.Add(contractRow["ID"]);
                        contractMessageIDs.Add(Functions.NotDBNullInt(contractRow["SeDentalCareContractMessageID"]));
                    }
                }
                else
                {
                    // Something wrong has happened and is not processable
                    // Just give a warning message
                    decimal info = Functions.NotDBNullDecimal(row["ClaimAmount"]);
                    string strTmp = "";
                    if (info >= 0)
                    {
                        strTmp = "+ " + info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                    }
                    else
                    {
                        strTmp = info.ToString() + " kr claim: " + row["ClaimID"].ToString();
                    }
                    if (strInfo.Length == 0)
                        strInfo = ", " + strTmp;
                    else
                        strInfo = strInfo + "," + strTmp;
                }
            }

            DataSet dsClaimWithZeroAmount = g.DentalWebService.GetRecordsWithZeroAmountClaim(paymentClinicID, issueDate, _actorID);
            dsClaimMessages.Merge(dsClaimWithZeroAmount);
            dsClaimMessages.AcceptChanges();
            foreach (DataRow row in dsClaimWithZeroAmount.Tables["SeClaimMessage"].Rows)
            {
                row["Treated"] = FKClaimTreatedType.TotalTreated;
                // Zero-amount messages of every code are marked treated, but only code 32001 rows
                // become invoice items.
                if (Functions.NotDBNullInt(row["Kode"]) == 32001) // Alleen bij klaim 32001 ophalen
                    sioItems.Add(row["ID"]);
            }

            DataSet dsPartiallyApprovedAlreadyCorrected = g.DentalWebService.GetPartiallyApprovedRecordsAlreadyCorrected(paymentClinicID, receivedTime, _actorID);
            dsClaimMessages.Merge(dsPartiallyApprovedAlreadyCorrected);
            dsClaimMessages.AcceptChanges();

            DataSet dsPartiallyApproved = g.DentalWebService.GetPartiallyApprovedRecordsWithoutCorrection(paymentClinicID, receivedTime);
            DataSet dsPartiallyApprovedWithoutClaims = dsPartiallyApproved.Clone();
            foreach (DataRow row in dsPartiallyApproved.Tables["SeClaimMessage"].Rows)
            {
                // Rows whose PID differs from the actor id are copied here and later marked
                // treated. Rows whose PID equals the actor id are instead added straight to the
                // invoice items inside the transaction. Clone copies only the schema, so the copy
                // starts empty.
                if ((int)row["PID"] != _actorID)
                    dsPartiallyApprovedWithoutClaims.Tables["SeClaimMessage"].Rows.Add(row.ItemArray);
            }

            dsClaimMessages.Merge(dsPartiallyApprovedWithoutClaims);
            dsClaimMessages.AcceptChanges();

            // This call runs before the transaction starts, so a later rollback does not undo it.
            g.DentalWebService.SetDentalCareContractTreated(issueDate, paymentClinicID);

            // Due dates count from midnight today. With DaysToDue = 30 and DaysDueToReminder1 =
            // 10, the invoice falls due in 30 days and the reminder date is 40 days from today.
            DateTime tmpDate = new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day);
            DateTime dtToday = tmpDate.AddDays(g.ActiveBusiness.DaysToDue);
            DateTime dtDebetreminderDate = dtToday.AddDays(g.ActiveBusiness.DaysDueToReminder1);

            // Start database transaction
            SqlConnection sqlConn = new System.Data.SqlClient.SqlConnection();
            SqlTransaction sqlTransaction = null;
            try
            {
                // Create the comment text for the SIO invoice comment
                string extraDebTxt = "[a] Extra debitering från betalningsspecifikation " + spec30CollNo + strInfo;
                string minTxt = "[a] Minskad debitering från betalningsspecifikation " + spec30CollNo + strInfo;
                // Comments are capped at 5000 characters: 4997 characters plus "..." add up to
                // exactly 5000.
                if (extraDebTxt.Length > 5000)
                    extraDebTxt = extraDebTxt.Substring(0, 4997) + "...";
                if (minTxt.Length > 5000)
                    minTxt = minTxt.Substring(0, 4997) + "...";

                g.MainWebService.StartTransaction(ref sqlConn, ref sqlTransaction);
                // Must also process partially approved records
                if (dsPartiallyApproved.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    // Each correction writes a negated row for the actor, and that row's id
                    // becomes part of the gathered invoice. This happens inside the same
                    // transaction, so a failed invoice also undoes the corrections.
                    foreach (int row in CorrectPartiallyApprovedClaims(dsPartiallyApproved, _actorID, ref sqlConn, ref sqlTransaction))
                    {
                        sioItems.Add(row);
                    }
                    foreach (DataRow row in dsPartiallyApproved.Tables["SeClaimMessage"].Select("PID = " + _actorID.ToString()))
                    {
                        sioItems.Add((int)row["ID"]);
                    }
                }
#pragma warning disable 0618
                g.DentalWebService.CreateGatheredInvoice(ref sqlConn, ref sqlTransaction, g.ActiveEmployee.ELID, g.ActiveBusiness.BLID,
                    _actorID, "[a] Faktura Nr. {0}, kr {1}, betalningsspecifikation " + spec30CollNo, extraDebTxt, minTxt,
                    g.ActiveUser.UserID, sioItems, dtToday, dtDebetreminderDate, totalApprovedAmount, seMessageID, spec30CollNo);
#pragma warning restore 0618

                // Every merged claim message is forced to TotalTreated, including the partially
                // approved and zero-amount rows, before the single update call.
                if (dsClaimMessages.Tables.Count != 0)
                {
                    foreach (DataRow row in dsClaimMessages.Tables["SeClaimMessage"].Rows)
                    {
                        row["Treated"] = FKClaimTreatedType.TotalTreated;
                    }
                    g.DentalWebService.UpdateSeClaimMessageTreated(ref sqlConn, ref sqlTransaction, dsClaimMessages);
                }


                if (contractMessageIDs.Count > 0)
                    g.DentalWebService.UpdateSeContractMessageTreated(ref sqlConn, ref sqlTransaction, contractMessageIDs);

                // Handled response messages are saved last, inside the same transaction, so the
                // specification counts as handled only if the invoice and all status updates
                // succeed.
                g.DentalWebService.SaveHandledFKResponseMessages(ref sqlConn, ref sqlTransaction, messageRequestIDs);

                // The commit happens only after every write has succeeded. Any exception goes to
                // the catch block, which rolls back and restores the cursor.
                sqlTransaction.Commit();
                Cursor = Cursors.Default;
                General.UserMessage.ShowInformation("Betalningsspecifikation är nu hanterad");
            }
            catch (Exception exc)
            {
                // Roll back the transaction. 
                if (sqlTransaction != null)
                    sqlTransaction.Rollback();
                Cursor = Cursors.Default;
                // The exception is rethrown after the rollback, so the list is not refreshed on
                // failure.
                throw exc;
            }

            // The list is reloaded so the handled specification shows its new state.
            FillPaymentList();
            fillFormData();
        }
    }
}
