/*
 * Sets up two read-only, multi-select grids, one for claim messages and one for payments, and
 * loads the claim grid from a web service with a row filter built from the form's checkboxes and
 * radio buttons. initClaimGrid and initPaymentGrid add every column by hand and turn off automatic
 * column generation, so a bound field appears only if a column here names it in DataPropertyName.
 * fillFormData looks up a customer actor and fetches claim messages for the active clinic into
 * _dsClaimMessage. It then builds a DataView RowFilter from the status, treated, date, claim-kind
 * and patient choices and binds that view to gridTVRRows. Afterwards it stores the clinic number
 * in _clinicNo and calls ToggleGidColumns. The useAttachFiles flag is read by both the claim grid
 * setup and the load, and decides whether the file-status columns exist at all.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

using OPUS.Data.Dental;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008List : frmBase
    {
        /// <summary>
        /// Each column is added by name and then looked up by that same name, so the name string is
        /// the key for every later Columns[...] access in this class; DataPropertyName binds the
        /// column to the same-named field of the SeClaimMessage table that fillFormData binds
        /// later.
        /// </summary>
        private void initClaimGrid()
        {
            this.gridTVRRows.ReadOnly = true;
            this.gridTVRRows.AllowUserToAddRows = false;
            // With automatic generation off, binding the DataView adds no columns, so any table
            // field not named in a DataPropertyName below stays out of the grid.
            this.gridTVRRows.AutoGenerateColumns = false;
            this.gridTVRRows.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            // Full-row selection together with MultiSelect lets the user select several whole
            // claim rows at once.
            this.gridTVRRows.MultiSelect = true;
            this.gridTVRRows.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.LightSteelBlue;
            this.gridTVRRows.AllowUserToResizeRows = false;
            // Hidden columns still hold their bound values in each row's cells while taking no
            // space on screen.
            this.gridTVRRows.Columns.Add("SeClaimMessageID", "SeClaimMessageID");
            this.gridTVRRows.Columns["SeClaimMessageID"].Visible = false;
            this.gridTVRRows.Columns["SeClaimMessageID"].DataPropertyName = "SeClaimMessageID";

            this.gridTVRRows.Columns.Add("PatientActor_ID", "PatientActor_ID");
            this.gridTVRRows.Columns["PatientActor_ID"].Visible = false;
            this.gridTVRRows.Columns["PatientActor_ID"].DataPropertyName = "PatientActor_ID";

            this.gridTVRRows.Columns.Add("FirstName", "FirstName");
            // DisplayIndex sets the on-screen order independently of the order in the Columns
            // collection; assigning one shifts the display positions of the other columns to make
            // room.
            this.gridTVRRows.Columns["FirstName"].DisplayIndex = 0;
            this.gridTVRRows.Columns["FirstName"].DataPropertyName = "FirstName";
            this.gridTVRRows.Columns["FirstName"].Width = 80;
            // The second argument to Columns.Add only sets an initial header, which HeaderText
            // replaces here.
            this.gridTVRRows.Columns["FirstName"].HeaderText = "Namn";
            

            this.gridTVRRows.Columns.Add("LastName", "LastName");
            this.gridTVRRows.Columns["LastName"].DisplayIndex = 1;
            this.gridTVRRows.Columns["LastName"].DataPropertyName = "LastName";
            this.gridTVRRows.Columns["LastName"].Width = 100;
            this.gridTVRRows.Columns["LastName"].HeaderText = "Efternamn";
           
            this.gridTVRRows.Columns.Add("DisplayedPersonalNo", "DisplayedPersonalNo");
            this.gridTVRRows.Columns["DisplayedPersonalNo"].DisplayIndex = 2;
            this.gridTVRRows.Columns["DisplayedPersonalNo"].DataPropertyName = "DisplayedPersonalNo";
            this.gridTVRRows.Columns["DisplayedPersonalNo"].Width = 90;
            this.gridTVRRows.Columns["DisplayedPersonalNo"].HeaderText = "Personnummer";
            
            this.gridTVRRows.Columns.Add("ClaimID", "ClaimID");
            this.gridTVRRows.Columns["ClaimID"].DisplayIndex = 3;
            this.gridTVRRows.Columns["ClaimID"].DataPropertyName = "ClaimID";
            this.gridTVRRows.Columns["ClaimID"].Width = 75;
            this.gridTVRRows.Columns["ClaimID"].HeaderText = "ClaimID";
          
            this.gridTVRRows.Columns.Add("FKResponse", "FKResponse");
            this.gridTVRRows.Columns["FKResponse"].DisplayIndex = 4;
            this.gridTVRRows.Columns["FKResponse"].DataPropertyName = "FKResponse";
            this.gridTVRRows.Columns["FKResponse"].Width = 70;
            this.gridTVRRows.Columns["FKResponse"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this.gridTVRRows.Columns["FKResponse"].HeaderText = "Status";

            this.gridTVRRows.Columns.Add("Treated", "Treated");
            this.gridTVRRows.Columns["Treated"].DisplayIndex = 5;
            this.gridTVRRows.Columns["Treated"].DataPropertyName = "Treated";
            this.gridTVRRows.Columns["Treated"].Width = 70;
            this.gridTVRRows.Columns["Treated"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this.gridTVRRows.Columns["Treated"].HeaderText = "Fakturerad";

            this.gridTVRRows.Columns.Add("FaktID", "FaktID");
            this.gridTVRRows.Columns["FaktID"].DisplayIndex = 6;
            this.gridTVRRows.Columns["FaktID"].DataPropertyName = "FaktID";
            this.gridTVRRows.Columns["FaktID"].Width = 60;
            this.gridTVRRows.Columns["FaktID"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this.gridTVRRows.Columns["FaktID"].HeaderText = "Fakt.nr";
           
            this.gridTVRRows.Columns.Add("Submitted", "Submitted");
            this.gridTVRRows.Columns["Submitted"].DisplayIndex = 7;
            this.gridTVRRows.Columns["Submitted"].DataPropertyName = "Submitted";
            this.gridTVRRows.Columns["Submitted"].Width = 60;
            this.gridTVRRows.Columns["Submitted"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            // The Submitted flag is bound but hidden; the visible "Skickad" column is
            // SubmittedDate further down.
            this.gridTVRRows.Columns["Submitted"].Visible = false;
            this.gridTVRRows.Columns["Submitted"].HeaderText = "Skickad";
            
            this.gridTVRRows.Columns.Add("CreatedDate", "CreatedDate");
            this.gridTVRRows.Columns["CreatedDate"].DisplayIndex = 8;
            this.gridTVRRows.Columns["CreatedDate"].DataPropertyName = "CreatedDate";
            this.gridTVRRows.Columns["CreatedDate"].Width = 100;
            this.gridTVRRows.Columns["CreatedDate"].HeaderText = "Skapad";

            // LastTreatmentdate exists only when the SeFKInterface2b setting is on; otherwise
            // Columns["LastTreatmentdate"] returns null. The later explicit display indexes still
            // fit without it: a DisplayIndex must be below Columns.Count when it is assigned, and
            // without the conditional column SubmittedDate becomes the 12th column and takes index
            // 10.
            if (OpusGlobal.Instance().App.SeFKInterface2b)
            {
                this.gridTVRRows.Columns.Add("LastTreatmentdate", "LastTreatmentdate");
                this.gridTVRRows.Columns["LastTreatmentdate"].DisplayIndex = 9;
                this.gridTVRRows.Columns["LastTreatmentdate"].DataPropertyName = "LastTreatmentdate";
                this.gridTVRRows.Columns["LastTreatmentdate"].Width = 100;
                this.gridTVRRows.Columns["LastTreatmentdate"].HeaderText = "Sista beh.";
            }

            this.gridTVRRows.Columns.Add("SubmittedDate", "SubmittedDate");
            this.gridTVRRows.Columns["SubmittedDate"].DisplayIndex = 10;
            this.gridTVRRows.Columns["SubmittedDate"].DataPropertyName = "SubmittedDate";
            this.gridTVRRows.Columns["SubmittedDate"].Width = 100;
            this.gridTVRRows.Columns["SubmittedDate"].HeaderText = "Skickad";

            this.gridTVRRows.Columns.Add("FKResponseDate", "FKResponseDate");
            this.gridTVRRows.Columns["FKResponseDate"].DisplayIndex = 11;
            this.gridTVRRows.Columns["FKResponseDate"].DataPropertyName = "FKResponseDate";
            this.gridTVRRows.Columns["FKResponseDate"].Width = 100;
            this.gridTVRRows.Columns["FKResponseDate"].HeaderText = "Svar FK";
           
            this.gridTVRRows.Columns.Add("ClaimAmount", "ClaimAmount");
            this.gridTVRRows.Columns["ClaimAmount"].DisplayIndex = 12;
            this.gridTVRRows.Columns["ClaimAmount"].DataPropertyName = "ClaimAmount";
            this.gridTVRRows.Columns["ClaimAmount"].Width = 60;
            // Amount columns are right-aligned so their digits line up; status and flag columns
            // are centred.
            this.gridTVRRows.Columns["ClaimAmount"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            this.gridTVRRows.Columns["ClaimAmount"].HeaderText = "Belopp";
          
            this.gridTVRRows.Columns.Add("OpusClaimAmountResult", "OpusClaimAmountResult");
            this.gridTVRRows.Columns["OpusClaimAmountResult"].DisplayIndex = 13;
            this.gridTVRRows.Columns["OpusClaimAmountResult"].DataPropertyName = "OpusClaimAmountResult";
            this.gridTVRRows.Columns["OpusClaimAmountResult"].Width = 60;
            this.gridTVRRows.Columns["OpusClaimAmountResult"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            this.gridTVRRows.Columns["OpusClaimAmountResult"].HeaderText = "Begärt belopp";
           
            this.gridTVRRows.Columns.Add("ClaimAmountResult", "ClaimAmountResult");
            this.gridTVRRows.Columns["ClaimAmountResult"].DisplayIndex = 14;
            this.gridTVRRows.Columns["ClaimAmountResult"].DataPropertyName = "ClaimAmountResult";
            this.gridTVRRows.Columns["ClaimAmountResult"].Width = 60;
            this.gridTVRRows.Columns["ClaimAmountResult"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            this.gridTVRRows.Columns["ClaimAmountResult"].HeaderText = "Godkänt belopp";

            this.gridTVRRows.Columns.Add("CorrectionType", "CorrectionType");
            this.gridTVRRows.Columns["CorrectionType"].DisplayIndex = 15;
            this.gridTVRRows.Columns["CorrectionType"].DataPropertyName = "CorrectionType";
            this.gridTVRRows.Columns["CorrectionType"].Width = 60;
            this.gridTVRRows.Columns["CorrectionType"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this.gridTVRRows.Columns["CorrectionType"].HeaderText = "Korrigerad";

            this.gridTVRRows.Columns.Add("Notes", "Notes");
            this.gridTVRRows.Columns["Notes"].DisplayIndex = 16;
            this.gridTVRRows.Columns["Notes"].DataPropertyName = "Notes";
            this.gridTVRRows.Columns["Notes"].Width = 150;
            this.gridTVRRows.Columns["Notes"].HeaderText = "Notering";

            this.gridTVRRows.Columns.Add("LateReason", "LateReason");
            this.gridTVRRows.Columns["LateReason"].DisplayIndex = 17;
            this.gridTVRRows.Columns["LateReason"].DataPropertyName = "LateReason";
            this.gridTVRRows.Columns["LateReason"].Width = 150;
            this.gridTVRRows.Columns["LateReason"].HeaderText = "Orsak Förs.";

            this.gridTVRRows.Columns.Add("PreAssessmentReason", "PreAssessmentReason");
            this.gridTVRRows.Columns["PreAssessmentReason"].DisplayIndex = 17;
            this.gridTVRRows.Columns["PreAssessmentReason"].DataPropertyName = "PreAssessmentReason";
            this.gridTVRRows.Columns["PreAssessmentReason"].Width = 150;
            this.gridTVRRows.Columns["PreAssessmentReason"].HeaderText = "Orsak";

            // ClaimType and PreAssessmentClaimStatus are hidden here, but the RowFilter in
            // fillFormData tests them on the DataTable columns of the same names, so the filter
            // does not depend on these grid columns being visible.
            this.gridTVRRows.Columns.Add("ClaimType", "ClaimType");
            this.gridTVRRows.Columns["ClaimType"].DataPropertyName = "ClaimType";
            this.gridTVRRows.Columns["ClaimType"].Width = 10;
            this.gridTVRRows.Columns["ClaimType"].Visible = false;

            this.gridTVRRows.Columns.Add("PreAssessmentClaimStatus", "PreAssessmentClaimStatus");
            this.gridTVRRows.Columns["PreAssessmentClaimStatus"].Visible = false;
            this.gridTVRRows.Columns["PreAssessmentClaimStatus"].DataPropertyName = "PreAssessmentClaimStatus";

            this.gridTVRRows.Columns.Add("STBCause", "STBCause");
            this.gridTVRRows.Columns["STBCause"].DataPropertyName = "STBCause";
            this.gridTVRRows.Columns["STBCause"].Width = 10;
            this.gridTVRRows.Columns["STBCause"].Visible = false;

            // The file columns are created only when useAttachFiles is set. fillFormData checks
            // both that flag and that FileItemStatus exists before making it visible.
            if (useAttachFiles)
            {
                // The file status column is bound to FileItemStatus and starts hidden;
                // fillFormData shows it in each claim mode and, in the plain claim mode, moves it
                // to the last display position.
                OpusDataGridViewImagesColumn OImgColumn = new OpusDataGridViewImagesColumn();
                OImgColumn.Name = "FileItemStatus";
                OImgColumn.HeaderText = "FileItemStatus";
                OImgColumn.Visible = false;
                OImgColumn.DisplayIndex = 5;
                OImgColumn.Width = 60;
                OImgColumn.DataPropertyName = "FileItemStatus";
                gridTVRRows.Columns.Add(OImgColumn);
                // The header is set again after the column is added, replacing the
                // "FileItemStatus" text assigned above.
                gridTVRRows.Columns["FileItemStatus"].HeaderText = "Filstatus";
                this.gridTVRRows.Columns.Add("FileItemCount", "FileItemCount");
                this.gridTVRRows.Columns["FileItemCount"].Visible = false;
                this.gridTVRRows.Columns["FileItemCount"].DataPropertyName = "FileItemCount";

                this.gridTVRRows.Columns.Add("FileSubmittedDate", "FileSubmittedDate");
                this.gridTVRRows.Columns["FileSubmittedDate"].Visible = false;
                this.gridTVRRows.Columns["FileSubmittedDate"].DataPropertyName = "FileSubmittedDate";
            }

            // This image column has no DataPropertyName, so binding puts no value into it; it sits
            // at display position 5, next to the hidden FKResponseCommentary text column added
            // below.
            DataGridViewImageColumn ImgColumn = new DataGridViewImageColumn();
            ImgColumn.Name = "FKResponseCommentaryIcon";
            ImgColumn.HeaderText = "";     
            ImgColumn.Visible = true;
            ImgColumn.DisplayIndex = 5;
            ImgColumn.Width = 20;
            gridTVRRows.Columns.Add(ImgColumn);

            // The commentary text is bound but hidden, so each row carries its
            // FKResponseCommentary value without showing it.
            this.gridTVRRows.Columns.Add("FKResponseCommentary", "FKResponseCommentary");
            this.gridTVRRows.Columns["FKResponseCommentary"].Width = 5;
            this.gridTVRRows.Columns["FKResponseCommentary"].Visible = false;
            this.gridTVRRows.Columns["FKResponseCommentary"].DataPropertyName = "FKResponseCommentary";

            // The "Typ" column is created hidden, with no DataPropertyName, so binding leaves its
            // cells empty until other code sets them or shows the column.
            this.gridTVRRows.Columns.Add("PreAssessementClaimType", "Typ");
            this.gridTVRRows.Columns["PreAssessementClaimType"].Width = 45;
            this.gridTVRRows.Columns["PreAssessementClaimType"].Visible = false;
            this.gridTVRRows.Columns["PreAssessementClaimType"].DisplayIndex = 6;
        }

      


        /// <summary>
        /// Applies the same read-only, multi-select, manual-column setup to gridPayments. Headers
        /// are passed straight to Columns.Add, and two hidden ID columns come before the four
        /// visible payment columns.
        /// </summary>
        private void initPaymentGrid()
        {
            this.gridPayments.ReadOnly = true;
            this.gridPayments.AllowUserToAddRows = false;
            this.gridPayments.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            this.gridPayments.MultiSelect = true;
            this.gridPayments.AutoGenerateColumns = false;

            this.gridPayments.Columns.Add("SeFKResponseMessageRequestID", "SeFKResponseMessageRequestID");
            this.gridPayments.Columns["SeFKResponseMessageRequestID"].DataPropertyName = "SeFKResponseMessageRequestID";
            this.gridPayments.Columns["SeFKResponseMessageRequestID"].Width = 0;
            this.gridPayments.Columns["SeFKResponseMessageRequestID"].Visible = false;

            this.gridPayments.Columns.Add("SeFKResponseMessageID", "SeFKResponseMessageID");
            this.gridPayments.Columns["SeFKResponseMessageID"].DataPropertyName = "SeFKResponseMessageID";
            this.gridPayments.Columns["SeFKResponseMessageID"].Width = 0;
            this.gridPayments.Columns["SeFKResponseMessageID"].Visible = false;

            // The header text passed here is the one shown, since no HeaderText assignment
            // follows.
            this.gridPayments.Columns.Add("PaymentID", "Betalspec. ID");
            this.gridPayments.Columns["PaymentID"].DisplayIndex = 0;
            this.gridPayments.Columns["PaymentID"].DataPropertyName = "PaymentID";
            this.gridPayments.Columns["PaymentID"].Width = 96;
            
            this.gridPayments.Columns.Add("Totalamount", "Belopp");
            this.gridPayments.Columns["Totalamount"].DisplayIndex = 1;
            this.gridPayments.Columns["Totalamount"].DataPropertyName = "Totalamount";
            this.gridPayments.Columns["Totalamount"].Width = 65;
            
            this.gridPayments.Columns.Add("IssueDate", "Skapad");
            this.gridPayments.Columns["IssueDate"].DisplayIndex = 2;
            this.gridPayments.Columns["IssueDate"].DataPropertyName = "IssueDate";
            this.gridPayments.Columns["IssueDate"].Width = 70;

            this.gridPayments.Columns.Add("ReceivedTime", "Mottagen");
            this.gridPayments.Columns["ReceivedTime"].DisplayIndex = 3;
            this.gridPayments.Columns["ReceivedTime"].DataPropertyName = "ReceivedTime";
            this.gridPayments.Columns["ReceivedTime"].Width = 100;
            // In Fill mode this column takes up whatever width the other columns leave, so its
            // actual width follows the grid's size rather than the 100 set just above.
            this.gridPayments.Columns["ReceivedTime"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
        }

      

       

        /// <summary>
        /// Reloads the claim data from the web service on each call and rebuilds the whole filter
        /// from the current control state, so no filter text carries over between calls.
        /// </summary>
        private void fillFormData()
        {
            int customerActorID = 0;
            // Looks up a fixed customer number. If the Customer table has a row, the first row's
            // ActorID text is parsed as an int, and int.Parse throws if it is not integer text.
            // With no rows, customerActorID stays 0 and 0 is passed on.
            DataSet ds = OpusGlobal.Instance().MainWebService.GetCustomerByCustomerNo(-32000);
            if (ds.Tables["Customer"].Rows.Count > 0)
            {
                customerActorID = int.Parse(ds.Tables["Customer"].Rows[0]["ActorID"].ToString());
            }
            // Each call replaces _dsClaimMessage. The filter is set on the table's DefaultView, so
            // it belongs to that table's shared default view rather than to a new DataView.
            _dsClaimMessage = OpusGlobal.Instance().DentalWebService.GetClaimMessageInfoByClinicID_V3(OpusGlobal.Instance().ActiveBusiness.ClinicNo, customerActorID, chkHandled.Checked);
            DataView viewClaimMessage = _dsClaimMessage.Tables["SeClaimMessage"].DefaultView;
            string sStatuses="";
            // sTreated starts with 99 so the Treated IN list is never empty; with neither
            // chkActive nor chkHandled checked the filter ends in "Treated in(99)".
            string sTreated="99";
            string sDate="";
            string sCondition = "";
            string filter = "";

            // The submit-all button is shown by default and hidden again only in the after-check
            // mode below.
            cmdSubmitAll.Visible = true;

            // Only when chkActive is checked are status groups collected. sCondition adds a comma
            // only once an earlier group has written values; for example, Approved plus
            // ManualHandle gives the VB, VF and ORIGINALBILLFINAL enum integers followed by
            // ",MANUALHANDLE". With chkActive unchecked, sStatuses stays empty and no FKResponse
            // condition is added.
            if (chkActive.Checked)
            {
                sCondition = "";
                sTreated += ",0,-1,-2,-3";

                if (chkStatusNone.Checked)
                {
                    sStatuses = ((int)OPUS.Main.FKResponseResultType.NONE).ToString();
                    sCondition = ",";
                }
                if (chkStatusApproved.Checked)
                {
                    sStatuses += sCondition + ((int)OPUS.Main.FKResponseResultType.VB).ToString() + "," + ((int)OPUS.Main.FKResponseResultType.VF).ToString() + "," + ((int)OPUS.Main.FKResponseResultType.ORIGINALBILLFINAL).ToString();
                    sCondition = ",";
                }
                if (chkStatusError.Checked)
                {
                    sStatuses += sCondition + ((int)OPUS.Main.FKResponseResultType.NB).ToString() + "," + ((int)OPUS.Main.FKResponseResultType.NF).ToString() + "," + ((int)OPUS.Main.FKResponseResultType.ERROR_).ToString();
                    sCondition = ",";
                }
                if (chkStatusManualHandle.Checked)
                {
                    sStatuses += sCondition + ((int)OPUS.Main.FKResponseResultType.MANUALHANDLE).ToString();
                }
            }
            // With both chkActive and chkHandled checked, the treated list becomes
            // "99,0,-1,-2,-3,1,2,3".
            if (chkHandled.Checked)
            {
                sTreated += ",1,2,3";
            }


                //Date
                if (chkDate.Checked)
                {
                    // The dates are written as zero-padded year-month-day literals. The upper
                    // bound uses the To date plus one day, so rows created during the selected end
                    // day pass the <= test; with From day D and To day T the condition reads
                    // CreatedDate >= 'D' AND CreatedDate <= 'T+1'.
                    sDate = "(CreatedDate >= '" + dtmFrom.Value.Year.ToString() + "-" + dtmFrom.Value.Month.ToString("00") + "-" + dtmFrom.Value.Day.ToString("00") +
                        "' AND CreatedDate <= '" + dtmTo.Value.AddDays(1).Year.ToString() + "-" + dtmTo.Value.AddDays(1).Month.ToString("00") + "-" + dtmTo.Value.AddDays(1).Day.ToString("00") + "')";
                }
           // claims or payments
            if (rbnClaim.Checked)
            {
                // The three radio branches each start the filter. Claim mode keeps rows with
                // PreAssessmentClaimStatus 0 and ClaimType other than 5, after-check mode keeps
                // only ClaimType 5, and the remaining mode keeps PreAssessmentClaimStatus above 0
                // with ClaimType other than 5.
                filter = "PreAssessmentClaimStatus = 0 AND ClaimType <> 5";
                if (useAttachFiles && gridTVRRows.Columns["FileItemStatus"] != null)
                {
                    gridTVRRows.Columns["FileItemStatus"].Visible = true;
                    // Count - 1 is the highest valid display index, so assigning it moves
                    // FileItemStatus to the right-hand end of the grid.
                    int lastColumnIndex = this.gridTVRRows.Columns.Count - 1;
                    gridTVRRows.Columns["FileItemStatus"].DisplayIndex = lastColumnIndex;
                }
            }
        
            else if (rbnAfterCheck.Checked)
            {
                filter = "ClaimType = 5";
                if (useAttachFiles && gridTVRRows.Columns["FileItemStatus"] != null)
                {
                    gridTVRRows.Columns["FileItemStatus"].Visible = true;
                }
                cmdSubmitAll.Visible = false;
            }
            else
            {
                filter = "PreAssessmentClaimStatus > 0  AND ClaimType <> 5";
                if (useAttachFiles && gridTVRRows.Columns["FileItemStatus"] != null)
                {
                    gridTVRRows.Columns["FileItemStatus"].Visible = true;
                }
            }


          
            //Patient 
            if (rbnActivePatient.Checked)
            {
                // Every later condition is joined with a leading AND, which works because each
                // radio branch above has already written a non-empty first condition.
                filter = filter + " AND PatientActor_ID = " + OPUS.Global.OpusGlobal.Instance().ActiveCustomer.ActorID.ToString();
            }
            
            // The status numbers go straight into an IN list; an empty sStatuses skips the
            // condition so that every FKResponse value passes.
            if (sStatuses != "")
            {
                filter = filter + " AND FKResponse in(" + sStatuses + ")";
            }
            if (sDate != "")
            {
                filter = filter + " AND " + sDate;
            }
            // The Treated condition is always appended last. A full example:
            // "PreAssessmentClaimStatus = 0 AND ClaimType <> 5 AND FKResponse in(…) AND Treated
            // in(99,0,-1,-2,-3)".
            filter = filter + " AND Treated in(" + sTreated + ")";
                
           



            // The filter is set before the view is bound, so the grid receives only the matching
            // rows from the start.
            viewClaimMessage.RowFilter = filter;
            this.gridTVRRows.DataSource = viewClaimMessage;
            // The label shows the clinic number and display name used for the web-service query,
            // so the user can see which clinic the list belongs to.
            lblFilterInfo.Text = "Listan filtreras på klinikid: " + OpusGlobal.Instance().ActiveBusiness.ClinicNo.ToString() + "  (" + OpusGlobal.Instance().ActiveBusiness.DisplayedName + ")";

            // _clinicNo records the clinic whose claim messages are now loaded in _dsClaimMessage.
            _clinicNo = OpusGlobal.Instance().ActiveBusiness.ClinicNo;

            // ToggleGidColumns is called after the binding and the FileItemStatus changes, so
            // anything it does to the columns applies on top of the settings made above.
            ToggleGidColumns();
        }

       

       

  


    }

}
