/*
 * Serves the context-menu commands, buttons and closing check of a form that lists claim-message
 * rows (gridTVRRows, bound to the SeClaimMessage table of _dsClaimMessage) and payment
 * specifications (gridPayments). Some handlers only mark the current row locally with a negative
 * Treated value, -2 or -3, and reveal btnHandleInvoice. btnHandleInvoice_Click later collects the
 * marked rows and turns them into gathered invoices, each batch inside its own database
 * transaction, then reloads the form. Other handlers write straight away through the dental web
 * service and then merge the result back into _dsClaimMessage. Several destructive commands first
 * require a code typed into an input box, and closing the form asks for confirmation while marked
 * rows are still unprocessed.
 */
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

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008List : frmBase
    {
        #region Init

        /// <summary>
        /// Opens the payment specification for the first selected payment row, using its
        /// response-message request ID. It does nothing when the grid is empty, no row is selected,
        /// or the ID is DBNull.
        /// </summary>
        private void mnuShowInfo_Click(object sender, EventArgs e)
        {
            try
            {
                if (gridPayments.RowCount < 1 || gridPayments.SelectedRows.Count < 1) return;
                if (gridPayments.SelectedRows[0].Cells["SeFKResponseMessageRequestID"].Value != System.DBNull.Value)
                {
                    // The cell value goes through ToString before the Guid constructor, so a value
                    // that is not in Guid form throws a FormatException, which HandleError
                    // reports.
                    Guid requestID = new Guid(gridPayments.SelectedRows[0].Cells["SeFKResponseMessageRequestID"].Value.ToString());
                    OpusGlobal.Instance().OpenSEPaymentSpecification(sender, requestID);
                }
            }
            catch (Exception ex) { HandleError(ex); }
        }

        /// <summary>Hur ska vi hantera form closing?</summary>
        private void frmTVR2008List_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Closing is cancelled before the handlers are detached, so a form that stays open
            // keeps receiving the global events.
            if (!OKToClose()) { e.Cancel = true; return; }
            // The form is unsubscribed from the global singleton's events, so the singleton no
            // longer calls back into a closed form.
            OpusGlobal.Instance().ActiveBusinessChanged -= new EventHandler(TVR2008List_ActiveBusinessChanged);
            OpusGlobal.Instance().DelCloseFKFileAttachment -= new OpusGlobal.CloseFKFileAttachment(frmTVR2008List_CloseFKFileAttachment);
        }
        /// <summary>
        /// Returns true unless a non-deleted SeClaimMessage row has Treated below -1, which covers
        /// the -2 and -3 marks that btnHandleInvoice_Click has not processed yet. The user is asked
        /// only once, at the first such row, and the answer decides the result.
        /// </summary>
        private bool OKToClose()
        {
            if (_dsClaimMessage == null || !_dsClaimMessage.Tables.Contains("SeClaimMessage")) return true;
            for (int i = 0; i < _dsClaimMessage.Tables["SeClaimMessage"].Rows.Count; i++)
            {
                // Deleted rows are skipped because reading a field of a deleted DataRow throws
                // DeletedRowInaccessibleException.
                if (_dsClaimMessage.Tables["SeClaimMessage"].Rows[i].RowState != DataRowState.Deleted && (Functions.NotDBNullShort(_dsClaimMessage.Tables["SeClaimMessage"].Rows[i]["Treated"]) < -1))
                {
                    if (UserMessage.ShowQuestion("Det finns markerade rader som inte är processade!\nVill du fortsätta?") == DialogResult.Yes) return true; else return false;
                }
            }
            return true;
        }

        #endregion

        #region Public functions

        /// <summary>
        /// Deletes the current claim-message row after the code check. It then sends the pending
        /// changes of _dsClaimMessage to the web service and merges the returned data back.
        /// </summary>
        private void mnuDeleteTVR_Click(object sender, EventArgs e)
        {
            if (gridTVRRows.CurrentCell == null) return;
            OpusGlobal g = OpusGlobal.Instance();
            try
            {
                SqlConnection sqlConn = null;
                SqlTransaction sqlTrans = null;
                // Kolla med kod om det verkligen är avsikt
                string sDagenKod = "Kontakta Opus support för dagens kod\nKOD:" + (g.ActiveBusiness.BLID * 6).ToString();
                // The expected code is a double. The typed text goes through double.Parse and must
                // be exactly equal to it. Empty input is rejected before parsing, and any other
                // non-numeric input throws a FormatException that the catch below handles.
                double d = (g.ActiveBusiness.BLID * 6) * DateTime.Today.ToOADate();
                string sNyttUpp = UserMessage.InputBox(this, "Dagen kod", sDagenKod, "", HorizontalAlignment.Left, 130);
                if (sNyttUpp == "" || d != double.Parse(sNyttUpp))
                {
                    UserMessage.ShowWarning("Fel kod angiven!");
                    return;
                }
                DataRowView drv = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;

                // Delete marks the underlying row as Deleted, so the GetChanges call below picks
                // it up.
                drv.Delete();
                drv.EndEdit();
                // GetChanges returns every pending change in _dsClaimMessage, not just this
                // deletion. Rows marked -2 or -3 are not included, because those handlers accept
                // the change on the row right after marking it.
                DataSet dsTmp = _dsClaimMessage.GetChanges();
                // When SeFKInterface2b is set, the _V2 update is used with connection and
                // transaction references that are still null. Otherwise the older overload is
                // called.
                if (OpusGlobal.Instance().App.SeFKInterface2b) g.DentalWebService.updateSeClaimMessage_V2(ref sqlConn, ref sqlTrans, dsTmp, false);
                else g.DentalWebService.updateSeClaimMessage(dsTmp, false);
                // The returned changes are merged in and then accepted, so the deletion is no
                // longer pending and is not sent again by a later GetChanges.
                _dsClaimMessage.Merge(dsTmp);
                _dsClaimMessage.AcceptChanges();
            }
            catch (Exception ex) { HandleError(ex); }
        }

        /// <summary>
        /// Marks the current row with Treated -2, which ProcessAlreadyInvoiced picks up when
        /// btnHandleInvoice is pressed.
        /// </summary>
        private void mnuStatusExistingPaymentSpec_Click(object sender, EventArgs e)
        {
            if (gridTVRRows.CurrentCell == null) return;
            try
            {
                // The warning is shown only while _invoiceWarningMessage is true. Both this
                // handler and mnuReset_Click clear the flag, so the user is warned once until the
                // form sets it again.
                if (_invoiceWarningMessage)
                {
                    if (UserMessage.ShowQuestion("Detta påverkar omsättningsschemat!"
                        + "\nGör endast detta om ersättningsbegäran är betald i tidigare betalspecifikation"
                        + " eller om ersättningen är på 0 kronor") != DialogResult.Yes) return;
                }
                DataRowView drv = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;
                // If the row can be corrected and FKResponse is 9, ManualCorrection runs first and
                // the mark is applied only when it returns true. It also returns true for a row
                // that is already corrected, so such rows are still marked.
                if (CanRowBeCorrected(drv))
                    if (Convert.ToInt32(drv["FKResponse"]) == 9)
                        if (!ManualCorrection()) return;

                _invoiceWarningMessage = false;
                // The value must be a short, because Functions.NotDBNullShort reads Treated again
                // in OKToClose and ProcessAlreadyInvoiced.
                drv["Treated"] = (short)-2;
                drv.EndEdit();
                // Accepting the change on this row keeps the mark local: it does not show up in
                // later GetChanges calls and is never sent to the server on its own.
                drv.Row.AcceptChanges();
                // The button is revealed so the user can run the processing of the marked rows.
                btnHandleInvoice.Visible = true;
                gridTVRRows.CurrentCell.Selected = false;
            }
            catch (Exception ex) { HandleError(ex); }
        }


        /// <summary>
        /// Puts the current row back to Treated -1 and saves it immediately. The change is not
        /// accepted on the row before GetChanges, so unlike the -2 and -3 marks it is sent to the
        /// server.
        /// </summary>
        private void mnuReset_Click(object sender, EventArgs e)
        {
            if (gridTVRRows.CurrentCell == null) return;
            OpusGlobal g = OpusGlobal.Instance();
            SqlConnection sqlConn = null;
            SqlTransaction sqlTrans = null;
            try
            {
                _invoiceWarningMessage = false;
                DataRowView drv = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;
                drv["Treated"] = (short)-1;
                drv.EndEdit();
                gridTVRRows.CurrentCell.Selected = false;
                DataSet dsTmp = _dsClaimMessage.GetChanges();
                // The _V2 update is called here without checking SeFKInterface2b, and the
                // connection and transaction references start as null.
                g.DentalWebService.updateSeClaimMessage_V2(ref sqlConn, ref sqlTrans, dsTmp, true);
                _dsClaimMessage.Merge(dsTmp);
                _dsClaimMessage.AcceptChanges();
            }
            catch (Exception ex) { HandleError(ex); }
        }
        /// <summary>
        /// After the code check, marks the current row with Treated -3 for
        /// processMissingPaymentSpec. As with the -2 mark, the change is accepted on the row so it
        /// stays local until btnHandleInvoice runs.
        /// </summary>
        private void mnuStatusMissingPaymentSpec_Click(object sender, EventArgs e)
        {
            if (gridTVRRows.CurrentCell == null) return;
            OpusGlobal g = OpusGlobal.Instance();
            try
            {
                string sDagenKod = "Kontakta Opus support för dagens kod\nKOD:" + (g.ActiveBusiness.BLID * 6).ToString();
                double d = (g.ActiveBusiness.BLID * 6) * DateTime.Today.ToOADate();
                string sNyttUpp = UserMessage.InputBox(this, "Dagen kod", sDagenKod, "", HorizontalAlignment.Left, 130);
                if (sNyttUpp == "" || d != double.Parse(sNyttUpp))
                {
                    UserMessage.ShowWarning("Fel kod angiven!");
                    return;
                }
                DataRowView drv = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;
                drv["Treated"] = (short)-3;
                drv.EndEdit();
                drv.Row.AcceptChanges();
                btnHandleInvoice.Visible = true;
                gridTVRRows.CurrentCell.Selected = false;
            }
            catch (Exception ex) { HandleError(ex); }
        }
        /// <summary>
        /// Deletes the payment specification behind the current payment row. Two checks come first:
        /// the clinic ID read from the payment must equal the active clinic number, and then the
        /// code must be entered correctly.
        /// </summary>
        private void mnuDelete_Click(object sender, EventArgs e)
        {
            if (gridPayments.CurrentCell == null) return;
            OpusGlobal g = OpusGlobal.Instance();
            try
            {
                DataRowView drv = (DataRowView)gridPayments.CurrentCell.OwningRow.DataBoundItem;
                // A DBNull ID turns into an empty string, int.Parse then throws, and HandleError
                // reports it before anything is deleted.
                int seClaimResponsemessageID = int.Parse(drv["SeFkResponseMessageID"].ToString());
                string paymentID = drv["PaymentID"].ToString();

                if (getClinicIDFromPayment(paymentID) != g.ActiveBusiness.ClinicNo)
                {
                    UserMessage.ShowWarning("KlinikID i betalspecifikation är inte samma som aktiv klinik i Opus.\nBetalspecifikation kan inte raderas!");
                    return;
                }

                string sDagenKod = "Kontakta Opus support för dagens kod\nKOD:" + (g.ActiveBusiness.BLID * 6).ToString();
                double d = (g.ActiveBusiness.BLID * 6) * DateTime.Today.ToOADate();
                string sNyttUpp = UserMessage.InputBox(this, "Dagen kod", sDagenKod, "", HorizontalAlignment.Left, 130);
                if (sNyttUpp == "" || d != double.Parse(sNyttUpp))
                {
                    UserMessage.ShowWarning("Fel kod angiven!");
                    return;
                }
                // The deletion happens in the UI logic object, and FillPaymentList then reloads
                // the grid so the removed specification disappears.
                _uiTVR2008Dental.DeletePaymentSpecificationByID(seClaimResponsemessageID);
                FillPaymentList();
            }
            catch (Exception ex) { HandleError(ex); }
        }
        /// <summary>
        /// Toggles the check box by hand and enables the from and to date pickers only while it is
        /// checked.
        /// </summary>
        private void chkDate_Click(object sender, EventArgs e)
        {
            OpusCheckBox check = (OpusCheckBox)sender;
            check.Checked = !check.Checked;
            dtmFrom.Enabled = check.Checked;
            dtmTo.Enabled = check.Checked;
        }
        #endregion

        #region Form + events

        /// <summary>
        /// Processes all marked rows in a fixed order: rows marked -3 first, then -2 rows whose
        /// FKResponse is not 9, then -2 rows whose FKResponse is 9. Each batch commits its own
        /// transaction. If a later batch throws, the earlier batches stay committed and the
        /// remaining steps are skipped.
        /// </summary>
        private void btnHandleInvoice_Click(object sender, EventArgs e)
        {
            try
            {
                Cursor = Cursors.WaitCursor;
                int customerActorID = 0;
                // Inneliggande faktura. Hämta objektet om detta.
                DataSet ds = OpusGlobal.Instance().MainWebService.GetCustomerByCustomerNo(-32000);
                // When no customer with number -32000 is found, customerActorID stays 0 and that
                // value is passed on to every processing step.
                if (ds.Tables["Customer"].Rows.Count != 0)
                    customerActorID = (int)ds.Tables["Customer"].Rows[0]["ActorID"];

                processMissingPaymentSpec(customerActorID);
                ProcessAlreadyInvoiced(customerActorID,false);        // Behandla omsatta
                ProcessAlreadyInvoiced(customerActorID,true);        // Behandla omsatta

                Cursor = Cursors.Default;
                // fillFormData runs after the processing so the grid shows the server state
                // instead of the local marks.
                fillFormData();

                UserMessage.ShowInformation("Alla korrigeringar och faktureringar som var markerade är nu utförda!");
            }
            catch (Exception ex)
            {
                Cursor = Cursors.Default;
                HandleError(ex);
            }
        }

        /// <summary>
        /// Collects the rows marked -3 and fetches claim data for each from the service. For all
        /// rows found it creates one gathered invoice together with Treated updates, inside a
        /// single transaction. Nothing is written when no row produced data.
        /// </summary>
        private void processMissingPaymentSpec(int fkActorID)
        {
            StringBuilder sbTextDebit = new StringBuilder();
            ArrayList ClaimMessageIDs = new ArrayList();
            OpusGlobal g = OpusGlobal.Instance();
            DataSet dsTmp = new DataSet();

            DataRow dr = null;
            decimal totalSum = 0;
            DateTime dDueDate, dReminderDate;

            // Förfallodatum är som idag, med tillägg om antal förfallodagar för debiteringen.
            DateTime dDefaultDeu = new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day);
            // Example: with DaysToDue 30 and DaysDueToReminder1 10, the due date is today plus 30
            // days and the reminder date is today plus 40 days.
            dDueDate = dDefaultDeu.AddDays(g.ActiveBusiness.DaysToDue);
            dReminderDate = dDueDate.AddDays(g.ActiveBusiness.DaysDueToReminder1);
            for (int i = 0; i < _dsClaimMessage.Tables["SeClaimMessage"].Rows.Count; i++)
            {
                dr = _dsClaimMessage.Tables["SeClaimMessage"].Rows[i];
                if (Functions.NotDBNullShort(dr["Treated"]) == -3)
                {
                    // Hämta journalrad och rad i seClaimMessageTreatments, sätt statusflagga = 3 och spara dem i _dsTmp
                    DataSet myTmpData;
                    myTmpData = g.DentalWebService.GetClaimInfoByID((int)dr["SeClaimMessageID"], fkActorID);
                    // A row for which the service returns no SeClaimMessage row adds no journal
                    // ID, no note text and no amount.
                    if (myTmpData.Tables["SeClaimMessage"].Rows.Count > 0)
                    {
                        // Accepting after each merge leaves the fetched rows Unchanged. Setting
                        // Treated further down then makes exactly those rows Modified for the
                        // update call.
                        dsTmp.Merge(myTmpData);
                        dsTmp.AcceptChanges();

                        // Only the Journal_ID of the first returned row is collected, and the list
                        // is passed to CreateGatheredInvoice.
                        ClaimMessageIDs.Add(myTmpData.Tables["SeClaimMessage"].Rows[0]["Journal_ID"]);
                        if (sbTextDebit.Length > 0) sbTextDebit.Append(", ");
                        // The note text grows as a comma-separated list, for example "Patient 1001
                        // 500kr, Patient 1002 300kr". The same Hon values are added into totalSum,
                        // so that example gives 800.
                        sbTextDebit.Append("Patient " + Functions.NotDBNullString(myTmpData.Tables["SeClaimMessage"].Rows[0]["CustomerNo"]) + " " + Functions.NotDBNullString(myTmpData.Tables["SeClaimMessage"].Rows[0]["Hon"]) + "kr");
                        totalSum += Functions.NotDBNullDecimal(myTmpData.Tables["SeClaimMessage"].Rows[0]["Hon"]);
                    }
                }
            }

            // The connection starts empty and unopened. StartTransaction fills in both it and the
            // transaction through their ref parameters.
            SqlConnection sc = new SqlConnection();
            SqlTransaction st = null;
            try
            {
                if (ClaimMessageIDs.Count > 0)
                {
                    string sNoteDebit = "[a] Extra debitering för " + sbTextDebit.ToString();
                    string sNoteCredit = "[a] Extra kreditering för " + sbTextDebit.ToString();
                    g.MainWebService.StartTransaction(ref sc, ref st);
                    g.DentalWebService.CreateGatheredInvoice(ref sc, ref st, g.ActiveEmployee.ELID, g.ActiveBusiness.BLID, fkActorID, "[a] Faktura Nr. {0}, kr {1}", sNoteDebit, sNoteCredit,
                                                g.ActiveUser.UserID, ClaimMessageIDs, dDueDate, dReminderDate, totalSum, -1 /*maskinell*/, "");

                    // The Treated update shares the same connection and transaction as the
                    // invoice, so the single Commit either keeps both or keeps neither.
                    if (dsTmp.Tables.Count > 0)
                    {
                        foreach (DataRow x in dsTmp.Tables["SeClaimMessage"].Rows)
                            x["Treated"] = OPUS.Main.FKClaimTreatedType.AlreadyHandledNoTwice;   // Redan tidigare behandlat filnamn
                        g.DentalWebService.UpdateSeClaimMessageTreated(ref sc, ref st, dsTmp);
                    }
                    st.Commit();
                }
            }
            catch (Exception ex)
            {
                // The transaction is rolled back, and the exception is thrown on to
                // btnHandleInvoice_Click, which reports it.
                st.Rollback();
                Cursor = Cursors.Default;
                throw ex;
            }
        }
        /// <summary>
        /// Handles the rows marked -2. When statusL is true only rows with FKResponse 9 are
        /// handled, and when it is false only the others. For each row the claim data is fetched,
        /// and for the FKResponse 9 case the correction row IDs are collected too. One gathered
        /// invoice and the Treated updates are then written in one transaction.
        /// </summary>
        private void ProcessAlreadyInvoiced(int fkActorID, bool statusL)
        {
            StringBuilder sbTextDebit = new StringBuilder();
            ArrayList ClaimMessageIDs = new ArrayList();
            OpusGlobal g = OpusGlobal.Instance();
            DataSet dsTmp = new DataSet();

            DataRow dr = null;
            decimal totalSum = 0;
            DateTime dDueDate, dReminderDate;

            // Förfallodatum är som idag, med tillägg om antal förfallodagar för debiteringen.
            DateTime dDefaultDeu = new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day);
            dDueDate = dDefaultDeu.AddDays(g.ActiveBusiness.DaysToDue);
            dReminderDate = dDueDate.AddDays(g.ActiveBusiness.DaysDueToReminder1);
            ArrayList CorrectionRows = new ArrayList();

            for (int i = 0; i < _dsClaimMessage.Tables["SeClaimMessage"].Rows.Count; i++)
            {
                dr = _dsClaimMessage.Tables["SeClaimMessage"].Rows[i];
                if (Functions.NotDBNullShort(dr["Treated"]) == -2)
                {
                    //Fix för OPU2021-605. Aktiveras då svaret är ett avslag.
                    int fkResponse = Convert.ToInt32(dr["FKResponse"]);
                    if (statusL)
                    {
                        if (fkResponse != 9) continue;
                    }
                    else if (fkResponse == 9) continue;

                    // Hämta journalrad och rad i seClaimMessageTreatments, sätt statusflagga = 2 och spara dem i _dsTmp
                    DataSet myTmpData = null;
                    // A row with no FaktID uses the non-invoiced lookup and a row with a FaktID
                    // uses the invoiced lookup. In both cases SeFKInterface2b chooses between the
                    // _V2 and the older service call.
                    if (dr.IsNull("FaktID"))
                    {
                        if (OpusGlobal.Instance().App.SeFKInterface2b) myTmpData = g.DentalWebService.GetClaimInfoByID_V2((int)dr["SeClaimMessageID"], fkActorID);
                        else myTmpData = g.DentalWebService.GetClaimInfoByID((int)dr["SeClaimMessageID"], fkActorID);
                    }
                    else
                    {
                        if (OpusGlobal.Instance().App.SeFKInterface2b) myTmpData = g.DentalWebService.GetInvoicedClaimInfoByID_V2((int)dr["SeClaimMessageID"], fkActorID);
                        else myTmpData = g.DentalWebService.GetInvoicedClaimInfoByID((int)dr["SeClaimMessageID"], fkActorID);
                    }

                    if (statusL)
                    {
                        if (fkResponse == 9)
                        {
                            // A null correction result, or one with an empty first table, adds
                            // nothing to CorrectionRows.
                            DataSet dsCorrection = g.DentalWebService.GetCorrectionRowForStatusL((int)dr["SeClaimMessageID"], fkActorID);
                            if (dsCorrection != null)
                            {
                                if (dsCorrection.Tables[0].Rows.Count > 0)
                                {
                                    foreach (DataRow drow in dsCorrection.Tables[0].Rows)
                                    {
                                        CorrectionRows.Add(drow["ID"]);
                                    }
                                }
                            }
                        }
                    }

                    if (myTmpData.Tables["SeClaimMessage"].Rows.Count > 0)
                    {
                        dsTmp.Merge(myTmpData);
                        dsTmp.AcceptChanges();
                        ClaimMessageIDs.Add(myTmpData.Tables["SeClaimMessage"].Rows[0]["Journal_ID"]);
                        if (sbTextDebit.Length > 0) sbTextDebit.Append(", ");
                        sbTextDebit.Append("Patient " + Functions.NotDBNullString(myTmpData.Tables["SeClaimMessage"].Rows[0]["CustomerNo"]) + " " + Functions.NotDBNullString(myTmpData.Tables["SeClaimMessage"].Rows[0]["Hon"]) + "kr");

                        if (statusL)
                        {
                            //Fix för OPU2021-605. Aktiveras då svaret är ett avslag.
                            if (fkResponse == 9)
                            {
                                // The correction IDs collected so far are added to the same ID
                                // list that goes to CreateGatheredInvoice, and only when the
                                // fetched claim data has at least one row.
                                ClaimMessageIDs.AddRange(CorrectionRows);
                            }
                        }
                    }
                }
            }

            SqlConnection sc = new SqlConnection();
            SqlTransaction st = null;
            try
            {
                if (ClaimMessageIDs.Count > 0)
                {
                    // The debit note here says the extra debit comes from a payment specification,
                    // unlike the note in processMissingPaymentSpec. The credit note has the same
                    // wording in both methods.
                    string sNoteDebit = "[a] Extra debitering från betalspecifikation " + sbTextDebit.ToString();
                    string sNoteCredit = "[a] Extra kreditering för " + sbTextDebit.ToString();
                    g.MainWebService.StartTransaction(ref sc, ref st);
                    g.DentalWebService.CreateGatheredInvoice(ref sc, ref st, g.ActiveEmployee.ELID, g.ActiveBusiness.BLID, fkActorID, "[a] Faktura Nr. {0}, kr {1}", sNoteDebit, sNoteCredit,
                                                g.ActiveUser.UserID, ClaimMessageIDs, dDueDate, dReminderDate, totalSum, -1, "");

                    if (dsTmp.Tables.Count > 0)
                    {
                        // These rows get AlreadyHandledNo, whereas processMissingPaymentSpec sets
                        // AlreadyHandledNoTwice.
                        foreach (DataRow x in dsTmp.Tables["SeClaimMessage"].Rows)
                            x["Treated"] = OPUS.Main.FKClaimTreatedType.AlreadyHandledNo;   // Redan tidigare behandlat filnamn
                        if (OPUS.Global.OpusGlobal.Instance().App.SeFKInterface2b)
                            g.DentalWebService.UpdateSeClaimMessageTreated_V2(ref sc, ref st, dsTmp);
                        else
                            g.DentalWebService.UpdateSeClaimMessageTreated(ref sc, ref st, dsTmp);
                    }
                    st.Commit();
                }
            }
            catch (Exception ex)
            {
                // The transaction is rolled back and the exception is thrown on, so
                // btnHandleInvoice_Click skips the rest of its steps.
                st.Rollback();
                Cursor = Cursors.Default;
                throw ex;
            }
        }

        /// <summary>
        /// Runs ManualCorrection on the current row. Its result is not used here, unlike in
        /// mnuStatusExistingPaymentSpec_Click.
        /// </summary>
        private void mnuCorrection_Click(object sender, EventArgs e)
        {
            if (gridTVRRows.CurrentCell == null) return;
            ManualCorrection();
        }

        /// <summary>Manuell korrigering</summary>
        /// <returns></returns>
        private bool ManualCorrection()
        {
            // Returns true when the row was already corrected or the correction was committed.
            // Returns false when the user declines or an error occurs.
            SqlConnection sqlcon = new SqlConnection();
            SqlTransaction sqltran = null;
            try
            {
                DataRowView drv = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;
                // A CorrectionType above 0 counts as already corrected. The handler returns true
                // at once, so callers go on as if the correction had just been made.
                if (Functions.NotDBNullDecimal(drv["CorrectionType"]) > 0)
                {
                    UserMessage.ShowError("Raden är redan korrigerad, och kan därför inte korrigeras igen!");
                    return true;
                }
                if (UserMessage.ShowQuestion("Beloppet kommer även att korrigeras i patientens journal." + "\nVill du fortsätta?") != DialogResult.Yes) return false;

                int foreignClinicPatientActorID = (int)drv["PatientActor_ID"];
                int seClaimMessageParentID = (int)drv["SeClaimMessageID"];
                // Example: OpusClaimAmountResult 1200 and ClaimAmountResult 1000 give a diffAmount
                // of 200. A DBNull on either side counts as whatever NotDBNullDecimal returns for
                // it.
                decimal diffAmount = Functions.NotDBNullDecimal(drv["OpusClaimAmountResult"]) - Functions.NotDBNullDecimal(drv["ClaimAmountResult"]);
                string claimID = drv["ClaimID"].ToString();
                int seClaimMessageBID = GetSeClaimMessageBID(claimID);      // Här finns bussinessID för klinik'n som kommunikationen kommer från (klinik som sköter denna patient)

                // The first row of the first table of the customer lookup is read directly. Unlike
                // btnHandleInvoice_Click there is no empty check, so a missing customer throws
                // before the transaction starts.
                int activeCustomerActiveID = (int)OpusGlobal.Instance().MainWebService.GetCustomerByCustomerNo(-32000).Tables[0].Rows[0]["ActorID"];
                int seClaimMessageCorrectionID = 0;

                // The transaction is started only after all reads are done, so CorrectClaim is the
                // only work inside it.
                OpusGlobal.Instance().MainWebService.StartTransaction(ref sqlcon, ref sqltran);

                //Skapa korrigeringen
                CorrectClaim(
                    foreignClinicPatientActorID,
                    activeCustomerActiveID,
                    seClaimMessageBID,
                    seClaimMessageParentID,
                    diffAmount,
                    claimID,
                    out seClaimMessageCorrectionID,
                    ref sqlcon,
                    ref sqltran);

                sqltran.Commit();

                // The connection is closed after the commit, and also after a rollback in the
                // catch, so it is not left open either way.
                if (sqlcon.State == ConnectionState.Open)
                    sqlcon.Close();

                // Setting CorrectionType locally makes a second attempt on this row stop at the
                // check at the top of the method. The change is not accepted on the row, so it
                // stays pending in _dsClaimMessage.
                drv["CorrectionType"] = 1;
                drv.EndEdit();

                return true;
            }
            catch (Exception ex)
            {
                sqltran.Rollback();

                if (sqlcon.State == ConnectionState.Open)
                    sqlcon.Close();

                HandleError(ex);
                return false;
            }
        }

        #endregion




        /// <summary>
        /// Fetches the message for the row's request ID and processes the claim responses, using
        /// the pair of methods that matches the configured FKServiceVersion. For a version not
        /// listed here no fetch runs, but the form data, payment list and business check are still
        /// refreshed.
        /// </summary>
        private void mnuGetClaimID_Click(object sender, EventArgs e)
        {
            if (gridTVRRows.CurrentCell == null) return;
            try
            {
                OpusGlobal g = OpusGlobal.Instance();
                DataRowView drv = (DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem;
                Guid requestID = new Guid(drv["RequestID"].ToString());
                int activeActorID = g.ActiveBusiness.ActorID;
                string orgNo = g.ActiveBusiness.OrgNo;
                string clinicNo = (g.ActiveBusiness).ClinicNo;
                if (g.App.FKServiceVersion == FKServiceVersion.Gruppl5)
                {
                    _uiTVR2008Dental.TandenGetMessage_V2(orgNo, clinicNo, g.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V2(activeActorID, clinicNo, requestID);
                }
                else if (g.App.FKServiceVersion == FKServiceVersion.Gruppl7)
                {
                    _uiTVR2008Dental.TandenGetMessage_V3(orgNo, clinicNo, g.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V3(activeActorID, clinicNo, requestID);
                }
                else if (g.App.FKServiceVersion == FKServiceVersion.Gruppl10)
                {
                    _uiTVR2008Dental.TandenGetMessage_V4(orgNo, clinicNo, g.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V4(activeActorID, clinicNo, requestID);
                }
                else if (g.App.FKServiceVersion == FKServiceVersion.Gruppl13)
                {
                    _uiTVR2008Dental.TandenGetMessage_V5(orgNo, clinicNo, g.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V5(activeActorID, clinicNo, requestID);
                }
                else if (g.App.FKServiceVersion == FKServiceVersion.Gruppl16)
                {
                    _uiTVR2008Dental.TandenGetMessage_V6(orgNo, clinicNo, g.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V6(activeActorID, clinicNo, requestID);
                }
                else if (g.App.FKServiceVersion == FKServiceVersion.Gruppl19)
                {
                    _uiTVR2008Dental.TandenGetMessage_V7(orgNo, clinicNo, g.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V7(activeActorID, clinicNo, requestID);
                }
                else if (g.App.FKServiceVersion == FKServiceVersion.Gruppl22)
                {
                    _uiTVR2008Dental.TandenGetMessage_V8(orgNo, clinicNo, g.ActiveBusiness.ActorID, requestID, true);
                    _uiTVR2008Dental.ProcessClaimResponses_V8(activeActorID, clinicNo, requestID);
                }
                fillFormData();

                FillPaymentList();
                checkActiveBusiness();

            }
            catch (Exception ex)
            {
                // Errors are only shown as the exception message and do not go through
                // HandleError.
                UserMessage.ShowError(ex.Message);
            }
        }

        /// <summary>
        /// Lets the user edit Notes and LateReason of the current row in a dialog and writes the
        /// result back only when the dialog returns OK.
        /// </summary>
        private void mnuEditNotes_Click(object sender, EventArgs e)
        {
            try
            {
                string sNotes = null;
                string sLateReason = null;

                //Klona ett dataset med bara journalen för denna patient.
                DataSet dsPatientClaimMessage = _dsClaimMessage.Clone();

                DataRow dr = ((DataRowView)gridTVRRows.CurrentCell.OwningRow.DataBoundItem).Row;

                //Importera raden med fx, SeClaimMessage.Notes.
                dsPatientClaimMessage.Tables["SeClaimMessage"].ImportRow(dr);

                frmEditTVRNotes fs = new frmEditTVRNotes(dsPatientClaimMessage);
                if (fs.ShowDialog(ref sNotes, ref sLateReason) == DialogResult.OK)
                {
                    dr["Notes"] = sNotes;
                    dr["LateReason"] = sLateReason;
                    // Accepting the edit keeps Notes and LateReason out of later GetChanges calls,
                    // so they are not sent along with a delete or a reset.
                    dr.AcceptChanges();
                }
            }
            catch (Exception ex) { HandleError(ex); }
        }

        /// <summary>
        /// After the code check, asks for a new claim ID and stores it on the server. The grid row
        /// is changed only when the server update returns true.
        /// </summary>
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

        /// <summary>
        /// Rolls back the current row and its treatment rows on the server and then removes them
        /// from the local data. Rows with FKResponse 2 or 3 need only a yes or no confirmation, and
        /// every other row needs the code.
        /// </summary>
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
                // The filter is built from a parsed int, so it needs no quoting, and it keeps only
                // the treatment rows of this message.
                dv.RowFilter = "SeClaimMessage_ID = " + seclaimmessageID;
                // The Record_ID of every matching treatment row is collected and sent with the
                // rollback request.
                for (int i = 0; i < dv.Count; i++) sctIDs.Add(int.Parse(dv[i]["Record_ID"].ToString()));

                if (_uiTVR2008Dental.RollBackTVR2008AndSetP100(seclaimmessageID, sctIDs))
                {
                    // The views are copied into an array first, because a deleted row drops out of
                    // the DataView and would shift the later indices.
                    drv2 = new DataRowView[dv.Count];
                    for (int i = 0; i < dv.Count; i++) drv2[i] = dv[i];
                    for (int i = 0; i < dv.Count; i++)
                    {
                        drv2[i].Row.Delete();
                        // Accepting each deletion removes the row from the data set completely, so
                        // no pending delete is left for a later GetChanges call to send.
                        drv2[i].Row.AcceptChanges();
                    }
                    drv.Row.Delete();
                    drv.Row.AcceptChanges();
                }
            }
            catch (Exception ex) { UserMessage.ShowError(ex.Message); }
        }
    }
}
