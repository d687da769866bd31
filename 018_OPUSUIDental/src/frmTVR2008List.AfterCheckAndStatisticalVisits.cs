/*
 * Handles the after-check and county-statistics side of the claim list form. It deletes
 * after-check messages behind a daily code, sets up the after-check and pre-assessment context
 * menus, and marks rows ready or not ready. It also drives the statistical-visit view, which
 * creates, submits and deletes visit rows. Unsent and file-error counts come from the form's
 * cached _dsClaimMessage and _dsStatisticalVisits and are shown in one warning. Most actions end
 * by calling fillFormData or fillFormDataStatisticalVisit, so the grids reload after each change.
 * Handlers read the first selected grid row, so they depend on the row context-menu handlers
 * having selected the clicked row first.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.WebService;
using OPUS.General;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.DA;
using OPUS.UI.General;
using System.Diagnostics;
using System.Linq;
using Infragistics.Win.UltraWinGrid;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008List : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Deletes the selected after-check message, but only after the user types today's code.
        /// The menu item only becomes visible in mnuAfterCheck_Opening while Ctrl is held, and it
        /// is enabled only when the message has no journal row.
        /// </summary>
        private void mnuDeleteAfterCheck_Click(object sender, EventArgs e)
        {
            OpusGlobal opus = OpusGlobal.Instance();

            // The prompt shows BLID times 6, but the accepted answer is that number multiplied by
            // today's OLE Automation date. Because DateTime.Today has no time part, that date is a
            // whole day count. Example: BLID 7 shows KOD:42; on a day whose OADate is 40000, the
            // user must enter 1680000.
            string str = "Kontakta Opus support för dagens kod\n" +
               "KOD:" + ((opus.ActiveBusiness.BLID * 6)).ToString();

            Double code = ((opus.ActiveBusiness.BLID * 6) * DateTime.Today.ToOADate());

            string result = UserMessage.InputBox(
                this,
                "Dagen kod",
                str,
                "",
                HorizontalAlignment.Left, 130);

            double enteredCode;
            // Empty input, text that is not a number, or any number other than the expected
            // product shows a warning and stops. The check is exact double equality, so the full
            // integer product must be typed.
            if ((result.Length == 0) || !double.TryParse(result, out enteredCode) || ((code != enteredCode)))
            {
                UserMessage.ShowWarning("Fel kod angiven!");
                return;
            }

            DentalController ctrl = new DentalController();

            // The message id is taken from the first selected row and parsed from its string form,
            // so the selected row must carry a numeric SeClaimMessageID.
            int SeClaimMessageID = int.Parse(gridTVRRows.SelectedRows[0].Cells["SeClaimMessageID"].Value.ToString());
            ctrl.DeleteSeClaimMessage(SeClaimMessageID);

            // The list is reloaded under a wait cursor so the deleted message disappears from the
            // grid.
            this.Cursor = Cursors.WaitCursor;
            fillFormData();
            this.Cursor = Cursors.Default;
        }

        /// <summary>
        /// Returns the BID of the journal row that owns the claim, looked up through the dental web
        /// service. The active employee's ELID is the fallback when claimID is blank or whitespace,
        /// and also when the lookup returns no Journal rows.
        /// </summary>
        private int GetSeClaimMessageBID(string claimID)
        {
           if(claimID.Trim() == "")
           {
              return OpusGlobal.Instance().ActiveEmployee.ELID;
           }

           // Only the first row of the returned Journal table is used, even if the lookup returns
           // several.
           DataSet dsTmp = OpusGlobal.Instance().DentalWebService.GetSeClaimMessageOwnerInfo(claimID);

           if (dsTmp.Tables["Journal"].Rows.Count > 0)
           {
              return Functions.NotDBNullInt(dsTmp.Tables["Journal"].Rows[0]["BID"]);
           }
           else
           {
              return OpusGlobal.Instance().ActiveEmployee.ELID;
           }
        }

        /// <summary>
        /// The four status filter boxes are usable only while chkActive is checked; unchecking it
        /// greys them out without changing their checked state.
        /// </summary>
        private void chkActive_CheckedChanged(object sender, EventArgs e)
        {
            bool isActive = chkActive.Checked;
            chkStatusNone.Enabled = isActive;
            chkStatusApproved.Enabled = isActive;            
            chkStatusError.Enabled = isActive;
            chkStatusManualHandle.Enabled = isActive;
        }

        private void frmTVR2008List_Activated(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Builds a single warning from seven counts, adding one line for each category that is
        /// above zero. Lines appear in this order: claims, pre-assessments, after-checks, file
        /// errors, statistics. The send request and the warning are only added and shown when at
        /// least one line was produced. Example: two unsent claims and nothing else gives one
        /// formatted claim line followed by the request to send.
        /// </summary>
        private void CheckUnsubmittedClaims()
        {
            string message = "";

            int unsentPA;
            int unsentClaims;
            int unsentStatistical;
            int unsentAfterCheck;
            int stillWaitingFK;
            int stillWaitingFKPA;
            int stillWaitingAfterCheckFK;

            GetAmountOfUnsubmittedClaims(out unsentPA, out unsentClaims, out unsentStatistical, out unsentAfterCheck, 
                out stillWaitingFK, out stillWaitingFKPA, out stillWaitingAfterCheckFK);

            if (unsentClaims > 0)
                message += string.Format(Properties.Resources.frmTVR2008_Warning_NotSent + "\n", unsentClaims.ToString());
            
            if (unsentPA > 0)
                message += string.Format(Properties.Resources.frmTVR2008_Warning_PreAssessment_NotSent + "\n", unsentPA.ToString());

            if (unsentAfterCheck > 0)
                message += string.Format("Det finns efterhandskontroll som inte är skickade ({0}). \n", unsentAfterCheck.ToString());

            // The three file-error counts are summed for the test but listed separately. They
            // appear in the order EB, FHP, EHK, which matches the claim, pre-assessment and
            // after-check out parameters.
            if (stillWaitingFK + stillWaitingFKPA + stillWaitingAfterCheckFK > 0)
                message += string.Format("Det finns ärenden som är skickade till FK där bilaga/or fått felsvar ({0} EB, {1} FHP, {2} EHK). \n", stillWaitingFK.ToString(), stillWaitingFKPA.ToString(), stillWaitingAfterCheckFK.ToString());                

            if (unsentStatistical > 0)
                message += string.Format("Det finns statistik som inte är skickad ({0}). \n", unsentStatistical.ToString());

            if (message != "")
            {
                message += Properties.Resources.frmTVR2008_Please_Send;

                UserMessage.ShowWarning(this, message);
            }
        }

        /// <summary>
        /// Counts rows in the form's cached data sets; nothing is fetched here. Claim columns are
        /// compared through ToString against the enum's integer value, so they must stringify as a
        /// plain integer. A row is unsent when SubmittedDate is DBNull. The file-error counts
        /// ignore SubmittedDate altogether.
        /// </summary>
        private void GetAmountOfUnsubmittedClaims(out int preAss, out int claim, out int stastisticalVisits, out int afterCheck,
            out int fileErrorClaim, out int fileErrorPreAss, out int fileErrorAfterCheck)
        {
            if (_dsStatisticalVisits == null)
            {
                stastisticalVisits = 0;
            }
            else
            {
                // The bool cast needs every row's Submitted value to be a real boolean; a DBNull
                // there throws InvalidCastException.
                IEnumerable<DataRow> unsentStatisticalVisists = _dsStatisticalVisits.Tables[0].Rows.Cast<DataRow>().Where(
                    dr => (bool)dr["Submitted"] == false);
                stastisticalVisits = unsentStatisticalVisists.Count();
            }

            // The statistical count is already set at this point, so with no claim data only the
            // six claim counts are zeroed. The early return is allowed because every out parameter
            // has been assigned.
            if (_dsClaimMessage == null)
            {
                preAss = 0;
                claim = 0;
                afterCheck = 0;
                fileErrorClaim = 0;
                fileErrorPreAss = 0;
                fileErrorAfterCheck = 0;
                return;
            }

            // Pre-assessments are unsent rows whose status is PreAssessment, whatever their
            // ClaimType.
            IEnumerable<DataRow> preAssess = _dsClaimMessage.Tables["SeClaimMessage"].Rows.Cast<DataRow>().Where(
                dr => ((dr["SubmittedDate"] == System.DBNull.Value) &&
                       (dr["PreAssessmentClaimStatus"].ToString() == ((int)OpusDefines.ClaimMessage.PreAssessmentClaimStatus.PreAssessment).ToString())));

            // Ordinary claims are unsent rows with Claim status, excluding the AfterCheck claim
            // type so those rows are not counted twice.
            IEnumerable<DataRow> claimStatistics = _dsClaimMessage.Tables["SeClaimMessage"].Rows.Cast<DataRow>().Where(
            dr => ((dr["SubmittedDate"] == System.DBNull.Value) &&
                   ((dr["PreAssessmentClaimStatus"].ToString() == ((int)OpusDefines.ClaimMessage.PreAssessmentClaimStatus.Claim).ToString())) &&
                   (dr["ClaimType"].ToString() != ((int)OpusDefines.ClaimMessage.ClaimType.AfterCheck).ToString())));

            // After-checks are unsent rows of the AfterCheck claim type, regardless of their
            // pre-assessment status.
            IEnumerable<DataRow> statisticalClaimStatistics = _dsClaimMessage.Tables["SeClaimMessage"].Rows.Cast<DataRow>().Where(
                dr => ((dr["SubmittedDate"] == System.DBNull.Value) &&
                       (dr["ClaimType"].ToString() == ((int)OpusDefines.ClaimMessage.ClaimType.AfterCheck).ToString())));

            // File-error claims have FileRowError on their attachments, Claim status and a type
            // other than AfterCheck, submitted or not.
            var claimStatisticsFileErrorClaim = from DataRow row in _dsClaimMessage.Tables["SeClaimMessage"].Rows
                                                where row["FileItemStatus"].ToString() == ((int)OpusDefines.ClaimMessage.FileItemStatus.FileRowError).ToString()
                                                && row["PreAssessmentClaimStatus"].ToString() == ((int)OpusDefines.ClaimMessage.PreAssessmentClaimStatus.Claim).ToString()
                                                && row["ClaimType"].ToString() != ((int)OpusDefines.ClaimMessage.ClaimType.AfterCheck).ToString()
                                                select row;

            // File-error pre-assessments need only FileRowError and PreAssessment status.
            var claimStatisticsFileErrorPreAss = from DataRow row in _dsClaimMessage.Tables["SeClaimMessage"].Rows
                                                 where ((row["FileItemStatus"].ToString() == ((int)OpusDefines.ClaimMessage.FileItemStatus.FileRowError).ToString()) &&
                                                        (row["PreAssessmentClaimStatus"].ToString() == ((int)OpusDefines.ClaimMessage.PreAssessmentClaimStatus.PreAssessment).ToString()))
                                                 select row;


            // File-error after-checks need only FileRowError and the AfterCheck claim type.
            var claimStatisticsFileErrorAfterCheck = from DataRow row in _dsClaimMessage.Tables["SeClaimMessage"].Rows
                                                     where ((row["FileItemStatus"].ToString() == ((int)OpusDefines.ClaimMessage.FileItemStatus.FileRowError).ToString()) &&
                                                        (row["ClaimType"].ToString() == ((int)OpusDefines.ClaimMessage.ClaimType.AfterCheck).ToString()))
                                                     select row;

            // The queries are deferred, so each Count below walks the SeClaimMessage table again
            // at this point rather than when the query was declared.
            preAss = preAssess.Count();
            claim = claimStatistics.Count();
            afterCheck = statisticalClaimStatistics.Count();
            fileErrorClaim = claimStatisticsFileErrorClaim.Count();
            fileErrorPreAss = claimStatisticsFileErrorPreAss.Count();
            fileErrorAfterCheck = claimStatisticsFileErrorAfterCheck.Count();
        }

        /// <summary>
        /// F1 opens help topic "126" for this form.
        /// </summary>
        private void frmTVR2008List_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                HelpActivator.ShowHelp(this, "126");
            }
        }

        /// <summary>
        /// Prompts for a new claim id, pre-filled with the selected row's current ClaimID. On OK
        /// the value is written into the grid cell and then saved through
        /// UpdateClaimIDBySeClaimMessageID. If saving returns false, an error box appears but the
        /// cell keeps the new value. Any exception, such as no selected row, goes to HandleError.
        /// </summary>
        private void mnuItemSetClaimId_Click(object sender, EventArgs e)
        {
            try
            {
                string ClaimId = gridTVRRows.SelectedRows[0].Cells["ClaimID"].Value.ToString();
                frmInputBox inpSetClaimId = new frmInputBox("Efterhandskontroll - Ange ärendeid", "Ange ärendeid:", ClaimId, HorizontalAlignment.Left);
                if (inpSetClaimId.ShowDialog() == DialogResult.OK)
                {
                    // The dialog returns its entered text through Tag, which is what is stored
                    // into the cell.
                    gridTVRRows.SelectedRows[0].Cells["ClaimID"].Value = inpSetClaimId.Tag;

                    if (!_uiTVR2008Dental.UpdateClaimIDBySeClaimMessageID(Int32.Parse(gridTVRRows.SelectedRows[0].Cells["SeClaimMessageID"].Value.ToString()),
                        gridTVRRows.SelectedRows[0].Cells["ClaimID"].Value.ToString()))
                    {
                        MessageBox.Show("Kunde ej uppdatera åtgärds id för raden. Vänligen försök igen.", "Fel vid uppdaterande av åtgärds id", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Opens the selected after-check in the same editor routing used by double-click.
        /// </summary>
        private void mnuOpenAfterCheck_Click(object sender, EventArgs e)
        {
            try
            {
                OpenTVR();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// CloseFKFileAttachment, uppdatering av listan
       /// </summary>
        public void frmTVR2008List_CloseFKFileAttachment()
        {
           // Reloads the whole claim list under a wait cursor.
           this.Cursor = Cursors.WaitCursor;
           fillFormData();
           this.Cursor = Cursors.Default;
        }


        /// <summary>
        /// Switches between the claim grid and the statistical-visit grid, including their buttons.
        /// Statistical data is only reloaded when that view is chosen; switching back to claims
        /// just hides the statistics controls. progressBar1 is only touched when the statistical
        /// view is chosen.
        /// </summary>
        private void rbStatisticalVisits_CheckedChanged(object sender, EventArgs e)
        {
            if (rbStatisticalVisits.Checked)
            {
                gridTVRRows.Visible = false;
                gridStatisticalVisits.Visible = true;
                btnDeleteSubmittedStatisticalVisits.Visible = true;
                btnSubmitStatisticalVisits.Visible = true;
                btnCreateStatisticalVisits.Visible = true;
                cmdSubmitAll.Visible = false;
                progressBar1.Visible = true;
                fillFormDataStatisticalVisit(_clinicNo); 
            }
            else
            {
                gridTVRRows.Visible = true;
                gridStatisticalVisits.Visible = false;
                btnDeleteSubmittedStatisticalVisits.Visible = false;
                btnSubmitStatisticalVisits.Visible = false;
                btnCreateStatisticalVisits.Visible = false;
                cmdSubmitAll.Visible = true;
            }
        }

        /// <summary>
        /// Row-header cells have a negative column index and are skipped. Only the fkResponse
        /// column is rewritten: the OK value shows "OK" and any other value shows "-".
        /// </summary>
        private void gridStatisticalVisits_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.ColumnIndex < 0)
            {
                return;
            }

            // The column name is lower-cased before comparing, so the match does not depend on the
            // designer's casing.
            if (gridStatisticalVisits.Columns[e.ColumnIndex].Name.ToLower() == "fkresponse")
            {
                if (Convert.ToInt32(gridStatisticalVisits["fkResponse", e.RowIndex].Value) != (int)OpusDefines.ClaimMessage.FKResponse.OK)
                {
                    e.Value = "-";
                }

                if (Convert.ToInt32(gridStatisticalVisits["fkResponse", e.RowIndex].Value) == (int)OpusDefines.ClaimMessage.FKResponse.OK)
                {
                    e.Value = "OK";
                }
            }
        }

        /// <summary>
        /// Marks all submitted statistical visits as deleted, then reloads the view for _clinicNo.
        /// </summary>
        private void btnDeleteSubmittedStatisticalVisits_Click(object sender, EventArgs e)
        {
            _uiTVR2008Dental.SetSubmittedStatisticalVisitAsDeleted();

            fillFormDataStatisticalVisit(_clinicNo);
        }

        /// <summary>
        /// After a Yes/No confirmation, selects patients of the active business who have
        /// statistical-visit treatments not yet tied to a visit and one of the listed special
        /// conditions. For each patient it fetches treatment counts from the tvr2008 service and
        /// creates one statistical visit through the web service. It then reloads the grid, with
        /// performance logging around the whole run.
        /// </summary>
        private void btnCreateStatisticalVisits_Click(object sender, EventArgs e)
        {
            progressBar1.Value = Math.Min(0, 0);
            //Should and can we do this?
            DialogResult res = MessageBox.Show("Hämtning av LT-statistik kan ta tid. Vill du göra detta nu?", "", System.Windows.Forms.MessageBoxButtons.YesNo);
            if (res == DialogResult.No)
            {
                return;
            }

            //get time
            PerformanceLogger.Instance.FeatureStarted("County statistics", "btnCreateStatisticalVisits_Click");
                        
            //change cursor
            this.Cursor = Cursors.WaitCursor;            

            //get data
            string clinicNo = OpusGlobal.Instance().ActiveBusiness.ClinicNo;
            // RID is the active business's BLID and becomes the @RID query parameter.
            int RID = OpusGlobal.Instance().ActiveBusiness.BLID;

            // The bar is given Maximum 1 and moved to 1 before the loop, so the clamped increments
            // inside the loop keep it at 1. Example: the value goes from 0 to 1, then each patient
            // computes Min(2, 1), which is 1.
            progressBar1.Value = 0;
            progressBar1.Maximum = 1;
            progressBar1.Value = Math.Min(progressBar1.Value + 1, progressBar1.Maximum);            

            // DISTINCT covers ActorID, SpecialCondition and BirthDate together, so a patient with
            // two matching conditions yields two rows and two created visits.
            StringBuilder eldLimit = new StringBuilder();
            eldLimit.Append("SELECT DISTINCT SePatientActor.ActorID, \n");
            eldLimit.Append("                SpecialCondition, \n");
            eldLimit.Append("                MainActor.BirthDate \n");         
            eldLimit.Append("FROM   SePatientActor \n");
            eldLimit.Append("       INNER JOIN MainActor \n");
            eldLimit.Append("         ON MainActor.ActorID = SePatientActor.ActorID \n");
            eldLimit.Append("       INNER JOIN Journal \n");
            eldLimit.Append("         ON MainActor.ActorID = Journal.PID \n");
            eldLimit.Append("       INNER JOIN SeStatisticalVisitTreatments \n");
            eldLimit.Append("         ON Journal.ID = SeStatisticalVisitTreatments.Record_ID \n");
            eldLimit.Append("WHERE  Journal.RID = @RID \n");
            // Only treatments whose SeStatisticalVisit_ID is still null, that is not yet linked to
            // a visit, qualify.
            eldLimit.Append("       AND SeStatisticalVisitTreatments.SeStatisticalVisit_ID IS NULL \n");
            // The LIKE patterns contain no wildcards, so each acts as an exact match on that code.
            eldLimit.Append("AND     (SpecialCondition     LIKE '8100' \n");            
            eldLimit.Append("        OR SpecialCondition LIKE '8300' \n");
            eldLimit.Append("        OR SpecialCondition LIKE '8500' \n");
            eldLimit.Append("        OR SpecialCondition LIKE '8700' \n");
            eldLimit.Append("        OR SpecialCondition LIKE '5100' \n");            
            eldLimit.Append("        OR SpecialCondition LIKE '5300' \n");
            eldLimit.Append("        OR SpecialCondition LIKE '5500' \n");
            eldLimit.Append("        OR SpecialCondition LIKE '5700' \n");
            eldLimit.Append("        OR SpecialCondition LIKE '5900' \n");            
            eldLimit.Append("        OR SpecialCondition LIKE '6100' \n");
            eldLimit.Append("        OR SpecialCondition LIKE '6300' \n");
            eldLimit.Append("        OR SpecialCondition LIKE '6500' \n");
            eldLimit.Append("        OR SpecialCondition LIKE '6700' \n");            
            eldLimit.Append("        OR SpecialCondition LIKE '6900' \n");
            // The closing parenthesis of the OR group is appended after the last newline.
            eldLimit.Append("        OR SpecialCondition LIKE '7100' \n)");

            List<SqlParameter> eldParameters = new List<SqlParameter>();
            // RID is passed as a typed parameter rather than concatenated into the SQL text.
            eldParameters.Add(new SqlParameter("@RID", SqlDbType.Int) { Value = RID });

            // These debug lines bracket the query so its duration shows in debug output.
            Debug.WriteLine(DateTime.Now + ":" + DateTime.Now.Millisecond);
            PerformanceLogger.Instance.LogPerformance("DB select", "Start", "btnCreateStatisticalVisits_Click");
            DataSet dsElderly = DatabaseFactory.ExecuteDataSet(eldLimit.ToString(), null, eldParameters, null, 30, CommandType.Text);
            Debug.WriteLine(DateTime.Now + ":" + DateTime.Now.Millisecond);
            // The counters are declared outside the loop and passed by ref. Whatever the service
            // leaves in them carries over to the next patient unless the service overwrites them.
            int unTreatTeeth = 0;
            int actTreatTeeth = 0;
            string typ = "";
            int AID = -1;
            OPUS.Original.Service tvr2008 = new OPUS.Original.Service();
            object BP;
            int antTandbevarandeBehandlingar = 0;
            int antSjukdomsforebyggandeBehandlingar = 0;
            int antProtetiskaBehandlingar = 0;
            int antTermBehandlingar = 0;
            short resStatus = 0;          

            if (dsElderly.Tables[0].Rows.Count > 0)
            {

                foreach (DataRow dr in dsElderly.Tables[0].Rows)
                {
                    
                    // The first four characters of SpecialCondition become the type passed to
                    // CreateStatisticalVisit; a shorter value throws ArgumentOutOfRangeException.
                    typ = dr["SpecialCondition"].ToString().Substring(0,4);
                    AID = int.Parse(dr["ActorID"].ToString());
                    BP = dr["BirthDate"];

                    // Both date arguments are DateTime.Now. Many ref slots share
                    // antTermBehandlingar, so only the tooth-preserving, preventive and prosthetic
                    // counts come back in separate variables.
                    tvr2008.CheckToothHelathInfoByPatientID(AID, DateTime.Now, DateTime.Now, BP, 
                        ref antTandbevarandeBehandlingar, ref antSjukdomsforebyggandeBehandlingar, 
                        ref antTermBehandlingar, ref antProtetiskaBehandlingar, ref antTermBehandlingar,
                        ref antTermBehandlingar,ref antTermBehandlingar,ref antTermBehandlingar,ref antTermBehandlingar,ref antTermBehandlingar,
                        ref antTermBehandlingar,ref antTermBehandlingar,ref antTermBehandlingar,ref antTermBehandlingar,
                        ref antTermBehandlingar,ref antTermBehandlingar,ref antTermBehandlingar,ref antTermBehandlingar,
                        ref antTermBehandlingar,ref antTermBehandlingar,ref antTermBehandlingar,ref antTermBehandlingar,
                        ref resStatus, ref antTermBehandlingar, ref antTermBehandlingar);

                    // Example: 2 tooth-preserving, 1 preventive and 3 prosthetic treatments give
                    // actTreatTeeth 6 and unTreatTeeth 2.
                    actTreatTeeth = antTandbevarandeBehandlingar + antProtetiskaBehandlingar + antSjukdomsforebyggandeBehandlingar;
                    unTreatTeeth = antTandbevarandeBehandlingar;
                    OpusGlobal.Instance().DentalWebService.CreateStatisticalVisit(AID, RID, clinicNo, actTreatTeeth, unTreatTeeth, typ);
                        
                    progressBar1.Value = Math.Min(progressBar1.Value + 1, progressBar1.Maximum);
                }
            }
            PerformanceLogger.Instance.LogPerformance("Display results", "Start", "btnCreateStatisticalVisits_Click");
            // The reload uses the clinic number read from ActiveBusiness at the start of this
            // method, not _clinicNo.
            fillFormDataStatisticalVisit(clinicNo);

            this.Cursor = Cursors.Default;
            PerformanceLogger.Instance.FeatureEnded("btnCreateStatisticalVisits_Click");
        }

        /// <summary>
        /// Selects the right-clicked row and makes its FirstName cell current, so handlers that
        /// read CurrentCell, such as mnuSelectPatientStatisticalVisit_Click, act on that row. The
        /// header row (index -1) gets no menu.
        /// </summary>
        private void gridStatisticalVisits_RowContextMenuStripNeeded(object sender, DataGridViewRowContextMenuStripNeededEventArgs e)
        {
            if (e.RowIndex != -1)
            {
                this.gridStatisticalVisits.ClearSelection();
                if (gridStatisticalVisits.SelectedRows.Count > 0)
                {
                    gridStatisticalVisits.SelectedRows[0].Selected = false;
                }
                gridStatisticalVisits.CurrentCell = gridStatisticalVisits.Rows[e.RowIndex].Cells["FirstName"];
                gridStatisticalVisits.Rows[e.RowIndex].Selected = true;
                //Set the context menu that appears for this row
                e.ContextMenuStrip = mnuStatisticalVisit;
            }
        }

        private void mnuShowPreAssesment_Click(object sender, EventArgs e)
        {
            try
            {
                OpenTVR();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Hands IsStartedFromElderix to the global instance as the form closes.
        /// </summary>
        private void frmTVR2008List_FormClosed(object sender, FormClosedEventArgs e)
        {
            OpusGlobal.Instance().ElderixMinimizeOpusToTaskBar(IsStartedFromElderix);
        }

        /// <summary>
        /// Disposes the designer's component container when disposing managed resources, then lets
        /// the base form release its own.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The grid must be bound to a DataView, otherwise the cast throws. Filtering that view to
        /// unsubmitted rows means the submit call only sees rows not yet sent. The same view backs
        /// the grid, so the grid shows the filtered rows too.
        /// </summary>
        private void submitStatisticalVisits()
        {
            //startup
            DataView dvStatisticalVisits = (DataView)gridStatisticalVisits.DataSource;
            dvStatisticalVisits.RowFilter = "Submitted = False";
            PerformanceLogger.Instance.LogPerformance("Send to SIO", "Start", "submitStatisticalVisits");
            _uiTVR2008Dental.SubmitStatisticalVisits(dvStatisticalVisits);

            //display results
            PerformanceLogger.Instance.LogPerformance("Display results", "Start", "submitStatisticalVisits");
            fillFormDataStatisticalVisit(_clinicNo);

        }

        /// <summary>
        /// The feature timer is only ended on success; an exception goes straight to HandleError.
        /// </summary>
        private void btnSubmitStatisticalVisits_Click(object sender, EventArgs e)
        {
            try
            {
                PerformanceLogger.Instance.FeatureStarted("Submit county statistics", "btnSubmitStatisticalVisits_Click");
                submitStatisticalVisits();
                PerformanceLogger.Instance.FeatureEnded("btnSubmitStatisticalVisits_Click");
            }
            catch (Exception ex)
            {
                HandleError(ex);                
            }
        }

        /// <summary>
        /// The ready item is enabled while Treated is not OK, and the not-ready item while it is,
        /// so exactly one of them can be used. The Treated cell must hold an Int16 for the unboxing
        /// cast. Delete appears only when Ctrl is the sole modifier held, and it is enabled only
        /// for messages without a journal row.
        /// </summary>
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

        /// <summary>
        /// In the after-check and pre-assessment views, this sets Treated to OK both in the grid
        /// cell and in the bound row, then sends the whole _dsClaimMessage to updateSeClaimMessage.
        /// In other views only the grid's FKResponse cell is changed, and this method sends nothing
        /// to the service.
        /// </summary>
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
              // Accepting changes on the edited row means a later GetChanges, such as the one in
              // mnuChangeTVRStatus_Click, no longer picks this row up as modified.
              drvSelected.Row.AcceptChanges(); 
          }
          else
          {
              gridTVRRows.SelectedRows[0].Cells["FKResponse"].Value = (short)OpusDefines.ClaimMessage.FKResponse.OK;
          }
        }

        /// <summary>
        /// Mirrors mnuMarkAsReady_Click, writing SendError to Treated, or Waiting to FKResponse in
        /// the other views.
        /// </summary>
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

        /// <summary>
        /// Works like mnuAfterCheck_Opening but for the pre-assessment menu. Any failure, such as a
        /// Treated value that is not Int16, is reported in an error box instead of being rethrown.
        /// </summary>
        private void mnuPreAssessment_Opening(object sender, CancelEventArgs e)
        {
            try
            {
               bool isTretaed = (Int16)gridTVRRows.SelectedRows[0].Cells["Treated"].Value == (int)OpusDefines.ClaimMessage.AfterCheckResponse.OK;
               mnuPreAssesmentMarkAsFinished.Enabled = !isTretaed;
               mnuPreAssesmentMarkAsNotFinished.Enabled = isTretaed;
               mnuDeletePreAssessment.Visible = false;
               // The delete item stays hidden unless Ctrl is the only modifier held.
               if (Control.ModifierKeys == Keys.None) return;
               if (Control.ModifierKeys != Keys.Control) return;
                 
               mnuDeletePreAssessment.Visible = true;
               DentalController ctrl = new DentalController();
               int SeClaimMessageID = int.Parse(gridTVRRows.SelectedRows[0].Cells["SeClaimMessageID"].Value.ToString());
               // Delete is allowed only when the message has no journal row.
               mnuDeletePreAssessment.Enabled = !ctrl.SeClaimMessageHasJournalRow(SeClaimMessageID);
               

            }
            catch (Exception eee)
            {
                UserMessage.ShowError(this, "An error occured when opening the configuring the Pre-assessment context menu." +
                    "The reported erorr is:  \r\n" + eee.Message);
 
            }
        }
    }
}
