/*
 * Shows a clinic's dental care contract subscriptions, submits the unsent ones and pulls replies
 * back. Every service call branches on the configured FK service version and goes to the matching
 * _V2 to _V8 method; if no branch matches, nothing is called. fillFormData is the one place that
 * loads the list: it stores the DataSet in _dsSubscriptionList, filters its default view by the
 * status checkboxes, binds that view to the grid and records the clinic it loaded in _clinicNo.
 * Submitting, refreshing from FK and the per-row context menu actions all change data through the
 * service layer and then reload through fillFormData. checkActiveBusiness compares _clinicNo with
 * the active business to decide whether the submit buttons are enabled.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.Main;


namespace OPUS.UI.Dental
{
    public partial class frmSubscription2008List : frmBase
    {
        
        /// <summary>
        /// Service wrapper used for fetching FK messages, processing responses and submitting
        /// contracts; created once per form in the constructor.
        /// </summary>
        private UISeTVR2008 _uiTVR2008Dental;
        /// <summary>
        /// Last loaded list. It holds at least the "SeDentalCareContract" and
        /// "SeDentalcareContractDiagnosis" tables, and the grid is bound to the contract table's
        /// default view. Edits made through the grid rows land here, which is what GetChanges later
        /// picks up.
        /// </summary>
        private DataSet _dsSubscriptionList;
        /// <summary>
        /// Clinic number of the business whose list is shown. It stays null until fillFormData
        /// runs, so checkActiveBusiness is only meaningful after the first load.
        /// </summary>
        string _clinicNo;

        /// <summary>
        /// Builds the form without loading any data; loading happens in the Load handler. The steps
        /// run in a fixed order: controls first, then the service wrapper, then grid columns so
        /// they exist before a DataSource is bound.
        /// </summary>
        public frmSubscription2008List()
        {
            InitializeComponent();

            // Must be created before any path that calls updateFromFK or SubmitDentalCareContract.
            _uiTVR2008Dental = new UISeTVR2008();

            // Columns are added by code here rather than in the designer.
            initSubscriptionGrid();

            InitWindow();

            // Subscribes to the global singleton. The handler is removed again in FormClosing,
            // which keeps the singleton from holding on to a closed form.
            OpusGlobal.Instance().ActiveBusinessChanged += new EventHandler(TVR2008List_ActiveBusinessChanged);
            
            // A failing certificate lookup is reported through HandleError, but construction
            // continues, so the form still opens with empty certificate fields.
            try
            {
                CertificateInfo();
            }
            catch (Exception error)
            {
                this.HandleError(error);
            }

            // Runs last so its captions replace the designer's texts, for example "Close" becomes
            // "Stäng".
            Translate();
        }

        private void InitWindow()
        {
            // Sets the outer width, which is wider than the designer's 788-pixel client width.
            // Anchored controls such as the grid and bottom buttons stretch or move with it.
            this.Width = 1024;
            
        }

       

        /// <summary>
        /// Asks whether to refresh from FK first. Both branches end in fillFormData, because
        /// updateFromFK calls it itself, so _clinicNo is set before SetPermissions runs
        /// checkActiveBusiness.
        /// </summary>
        private void frmSubscription2008List_Load(object sender, EventArgs e)
        {
            try
            {
                if (DialogResult.Yes == UserMessage.ShowQuestion("Vill du uppdatera status på ersättningsbegäran och kontrollera om du mottagit någon betalningsspecifikation från Försäkringskassan?"))
                {
                    updateFromFK();
                }
                else
                {
                    fillFormData();
                }

                // Must follow the data load, since checkActiveBusiness compares the active clinic
                // with _clinicNo.
                SetPermissions();
            }
            catch (Exception error)
            {
                this.HandleError(error);
            }
        }

        /// <summary>
        /// Registers the two submit buttons with the permission provider under PatientCareContract,
        /// applies the permissions, then lets checkActiveBusiness narrow state and rights for the
        /// current clinic.
        /// </summary>
        private void SetPermissions()
        {
            permissionProvider.SetEntity(cmdSubmitAll, Entity.PatientCareContract);
            permissionProvider.SetEntity(cmdSubmitAll, Entity.PatientCareContract);

            permissionProvider.SetEntity(cmdSubmitYesterday, Entity.PatientCareContract);
            permissionProvider.SetEntity(cmdSubmitYesterday, Entity.PatientCareContract);

            // Apply once after registration; SetEnabled applies again after it changes state or
            // permission.
            permissionProvider.ApplyPermissions();

            checkActiveBusiness();
        }
       
        /// <summary>
        /// Defines every visible and hidden grid column and its binding. AutoGenerateColumns is
        /// off, so only these columns appear, each bound by DataPropertyName to a column of the
        /// same name in the contract table's view.
        /// </summary>
        private void initSubscriptionGrid()
        {
            this.gridContracts.ReadOnly = true;

            this.gridContracts.AllowUserToAddRows = false;
            this.gridContracts.AutoGenerateColumns = false;
            this.gridContracts.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            // Setting MultiSelect here replaces the designer's value. Every row action reads only
            // CurrentCell, so a multi-row selection still acts on one row.
            this.gridContracts.MultiSelect = true;
            this.gridContracts.DefaultCellStyle.SelectionBackColor = Color.LightSteelBlue;
            this.gridContracts.AllowUserToResizeRows = false;

            //Our own columns
            this.gridContracts.Columns.Add("SeDentalCareContractID", "SeDentalCareContractID");
            // Hidden columns keep row identifiers and text the user should not see as columns but
            // the code reads: PatientActor_ID feeds mnuSelectPatient, and FKResponseCommentary
            // supplies RfrStatus tooltips.
            this.gridContracts.Columns["SeDentalCareContractID"].Visible = false;
            this.gridContracts.Columns["SeDentalCareContractID"].DataPropertyName = "SeDentalCareContractID";

            this.gridContracts.Columns.Add("PatientActor_ID", "PatientActor_ID");
            this.gridContracts.Columns["PatientActor_ID"].Visible = false;
            this.gridContracts.Columns["PatientActor_ID"].DataPropertyName = "PatientActor_ID";

            this.gridContracts.Columns.Add("FirstName", "Namn");
            // DisplayIndex values fix the on-screen order independent of the order the columns are
            // added.
            this.gridContracts.Columns["FirstName"].DisplayIndex = 0;
            this.gridContracts.Columns["FirstName"].DataPropertyName = "FirstName";
            this.gridContracts.Columns["FirstName"].Width = 80;

            this.gridContracts.Columns.Add("LastName", "Efternamn");
            this.gridContracts.Columns["LastName"].DisplayIndex = 1;
            this.gridContracts.Columns["LastName"].DataPropertyName = "LastName";
            this.gridContracts.Columns["LastName"].Width = 100;

            this.gridContracts.Columns.Add("DisplayedPersonalNo", "Personnummer");
            this.gridContracts.Columns["DisplayedPersonalNo"].DisplayIndex = 2;
            this.gridContracts.Columns["DisplayedPersonalNo"].DataPropertyName = "DisplayedPersonalNo";
            this.gridContracts.Columns["DisplayedPersonalNo"].Width = 90;
            
            this.gridContracts.Columns.Add("DentalCareContractID", "Avtal ID");
            this.gridContracts.Columns["DentalCareContractID"].DisplayIndex = 3;
            this.gridContracts.Columns["DentalCareContractID"].DataPropertyName = "DentalCareContractID";
            this.gridContracts.Columns["DentalCareContractID"].Width = 52;

            this.gridContracts.Columns.Add("StartDate", "Startdatum");
            this.gridContracts.Columns["StartDate"].DisplayIndex = 5;
            this.gridContracts.Columns["StartDate"].DataPropertyName = "StartDate";
            this.gridContracts.Columns["StartDate"].Width = 62;
            // The format string applies only when the bound value is a date type; a string value
            // is shown as it is.
            this.gridContracts.Columns["StartDate"].DefaultCellStyle.Format = "yyyy-MM-dd";

            this.gridContracts.Columns.Add("EndDate", "Slutdatum");
            this.gridContracts.Columns["EndDate"].DisplayIndex = 6;
            this.gridContracts.Columns["EndDate"].DataPropertyName = "Enddate";
            this.gridContracts.Columns["EndDate"].Width = 62;
            this.gridContracts.Columns["EndDate"].DefaultCellStyle.Format = "yyyy-MM-dd";
            
            this.gridContracts.Columns.Add("TotalAmount", "Begärd summa");
            this.gridContracts.Columns["TotalAmount"].DisplayIndex = 8;
            this.gridContracts.Columns["TotalAmount"].DataPropertyName = "TotalAmount";
            this.gridContracts.Columns["TotalAmount"].Width = 50;
            this.gridContracts.Columns["TotalAmount"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;

            // The header reads approved amount, but the value comes straight from the ATBResponse
            // field; it is cleared to DBNull when a row is reset in mnuChangeStatus_Click.
            this.gridContracts.Columns.Add("ATBResponse", "Godkänd summa");
            this.gridContracts.Columns["ATBResponse"].DisplayIndex = 9;
            this.gridContracts.Columns["ATBResponse"].DataPropertyName = "ATBResponse";
            this.gridContracts.Columns["ATBResponse"].Width = 52;
            this.gridContracts.Columns["ATBResponse"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;

            // The raw numeric value is turned into a label and colour in
            // gridContracts_CellFormatting, under the "rfrstatus" case.
            this.gridContracts.Columns.Add("RfrStatus", "Status-ClaimID");
            this.gridContracts.Columns["RfrStatus"].DisplayIndex = 10;
            this.gridContracts.Columns["RfrStatus"].DataPropertyName = "RfrStatus";
            this.gridContracts.Columns["RfrStatus"].Width = 78;
            this.gridContracts.Columns["RfrStatus"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;

            this.gridContracts.Columns.Add("RfrID", "ClaimID");
            this.gridContracts.Columns["RfrID"].DisplayIndex = 11;
            this.gridContracts.Columns["RfrID"].DataPropertyName = "RfrID";
            this.gridContracts.Columns["RfrID"].Width = 70;

            this.gridContracts.Columns.Add("SubmitDate", "Skickat");
            this.gridContracts.Columns["SubmitDate"].DisplayIndex = 12;
            this.gridContracts.Columns["SubmitDate"].DataPropertyName = "SubmitDate";
            this.gridContracts.Columns["SubmitDate"].Width = 92;

            this.gridContracts.Columns.Add("ReceivedDate", "Svar");
            this.gridContracts.Columns["ReceivedDate"].DisplayIndex = 13;
            this.gridContracts.Columns["ReceivedDate"].DataPropertyName = "ReceivedDate";
            this.gridContracts.Columns["ReceivedDate"].Width = 92;

            // Numeric status, mapped to "FEL", "OK" or "-" in gridContracts_CellFormatting.
            this.gridContracts.Columns.Add("ReceivedStatus", "Status");
            this.gridContracts.Columns["ReceivedStatus"].DisplayIndex = 14;
            this.gridContracts.Columns["ReceivedStatus"].DataPropertyName = "ReceivedStatus";
            this.gridContracts.Columns["ReceivedStatus"].Width = 40;
            this.gridContracts.Columns["ReceivedStatus"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;

            this.gridContracts.Columns.Add("ResponseMessage", "Kommentar");
            this.gridContracts.Columns["ResponseMessage"].DisplayIndex = 15;
            this.gridContracts.Columns["ResponseMessage"].DataPropertyName = "ResponseMessage";
            // Fill mode makes this column take the width left over by the fixed-width columns, so
            // it grows when the form is resized.
            this.gridContracts.Columns["ResponseMessage"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            
            this.gridContracts.Columns.Add("FKResponseCommentary", "FKResponseCommentary");
            this.gridContracts.Columns["FKResponseCommentary"].Visible = false;
            this.gridContracts.Columns["FKResponseCommentary"].DataPropertyName = "FKResponseCommentary";

        }
     
        /// <summary>
        /// Asks the dental web service about the active business's certificate. The expiry date and
        /// an error text come back through ref parameters, and the bool result picks the verdict
        /// line.
        /// </summary>
        private void CertificateInfo()
        {
            string expireDate="";
            string errorMessage = "";

            bool valid = OpusGlobal.Instance().DentalWebService.TandenGetCertificateInfo(OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveBusiness.OrgNo, ref expireDate, ref errorMessage);

            // Shown whatever the verdict, so an expired certificate still shows its end date.
            txtCertExpireDate.Text = expireDate;

            if (valid)
            {
                txtTest.Text = "Certifikatet verifierat";
            }
            else
            {
                txtTest.Text = "Certifikatet är inte giltigt!";
            }

            // The service's error text is appended after a blank line in every case. When the
            // certificate is valid this is usually empty and only the verdict line shows.
            txtTest.Text = txtTest.Text + "\n\n" + errorMessage;

        }

        /// <summary>
        /// Pulls pending FK messages for the active business, processes the contract responses,
        /// then reloads the list. Fetching comes before processing within each branch, so
        /// processing works on what was just fetched.
        /// </summary>
        private void updateFromFK()
        {
            //Update from FK
            OpusGlobal g = OpusGlobal.Instance();

            int vardgivareId = g.ActiveBusiness.ActorID;
            string orgnr = g.ActiveBusiness.OrgNo;
            // The clinic number is passed as harId to both the fetch and the processing call.
            string harId;

            harId = g.ActiveBusiness.ClinicNo;

            if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20080902) 
            {
                _uiTVR2008Dental.TandenGetMessage_V2(orgnr, harId, g.ActiveBusiness.ActorID);
                _uiTVR2008Dental.ProcessDentalCareContractResponses_V2(vardgivareId, harId);
            }            
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20090410) 
            {
                _uiTVR2008Dental.TandenGetMessage_V3(orgnr, harId, g.ActiveBusiness.ActorID);
                _uiTVR2008Dental.ProcessDentalCareContractResponses_V3(vardgivareId, harId);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20091001)
            {
                _uiTVR2008Dental.TandenGetMessage_V4(orgnr, harId, g.ActiveBusiness.ActorID);
                _uiTVR2008Dental.ProcessDentalCareContractResponses_V4(vardgivareId, harId);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20100512)
            {
                _uiTVR2008Dental.TandenGetMessage_V5(orgnr, harId, g.ActiveBusiness.ActorID);
                _uiTVR2008Dental.ProcessDentalCareContractResponses_V5(vardgivareId, harId);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20111001)
            {
                _uiTVR2008Dental.TandenGetMessage_V6(orgnr, harId, g.ActiveBusiness.ActorID);
                _uiTVR2008Dental.ProcessDentalCareContractResponses_V6(vardgivareId, harId);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20140220)
            {
                _uiTVR2008Dental.TandenGetMessage_V7(orgnr, harId, g.ActiveBusiness.ActorID);
                _uiTVR2008Dental.ProcessDentalCareContractResponses_V7(vardgivareId, harId);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20170331)
            {
                _uiTVR2008Dental.TandenGetMessage_V8(orgnr, harId, g.ActiveBusiness.ActorID);
                _uiTVR2008Dental.ProcessDentalCareContractResponses_V8(vardgivareId, harId);
            }

            // Runs even when no version branch matched, so the list is always reloaded.
            fillFormData();
        }

        /// <summary>
        /// Loads the subscription list for the active clinic and binds it to the grid through a
        /// status filter. It is the only method that assigns _dsSubscriptionList and _clinicNo. If
        /// the lookup returns no customer row, employeeID stays 0 and is passed on like that.
        /// </summary>
        private void fillFormData()
        {
            OpusGlobal g = OpusGlobal.Instance();
            int employeeID = 0;
            DataSet ds;

            // The constant customer number is used as given; its ActorID becomes the employee id
            // passed to the subscription query.
            ds = g.MainWebService.GetCustomerByCustomerNo(-32000);

            if (ds.Tables["Customer"].Rows.Count > 0)
            {
                employeeID = int.Parse(ds.Tables["Customer"].Rows[0]["ActorID"].ToString());
            }

            List<Int16> cc = new List<short>();

            cc.Add(((short)OPUS.BusinessLogic.Enums.Status.NotAnswered));
            cc.Add(((short)OPUS.BusinessLogic.Enums.Status.CancelNotAnswered));

            //Get contract information
            if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20080902) 
            {
                _dsSubscriptionList = g.DentalWebService.GetSubscriptionInfoByClinicID_V2(g.ActiveBusiness.ClinicNo, employeeID);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20090410)
            {
                _dsSubscriptionList = g.DentalWebService.GetSubscriptionInfoByClinicID_V3(g.ActiveBusiness.ClinicNo, employeeID);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20091001)
            {
                // From V4 on, extra flag arguments are passed as constants; the same values are
                // used for V5 to V8.
                _dsSubscriptionList = g.DentalWebService.GetSubscriptionInfoByClinicID_V4(g.ActiveBusiness.ClinicNo, employeeID, false);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20100512)
            {
                _dsSubscriptionList = g.DentalWebService.GetSubscriptionInfoByClinicID_V5(g.ActiveBusiness.ClinicNo, employeeID, false, true);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20111001)
            {
                _dsSubscriptionList = g.DentalWebService.GetSubscriptionInfoByClinicID_V6(g.ActiveBusiness.ClinicNo, employeeID, false, true);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20140220)
            {
                _dsSubscriptionList = g.DentalWebService.GetSubscriptionInfoByClinicID_V7(g.ActiveBusiness.ClinicNo, employeeID, false, true);
            }
            else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20170331)
            {
                _dsSubscriptionList = g.DentalWebService.GetSubscriptionInfoByClinicID_V8(g.ActiveBusiness.ClinicNo, employeeID, false, true);
            }
            
            // The filter is set on the table's DefaultView, so any later binding to that view sees
            // the same filter until fillFormData runs again.
            DataView v = _dsSubscriptionList.Tables["SeDentalCareContract"].DefaultView;

            // filterStatus1 collects status numbers for an IN list. filterStatus2 is the
            // separator, set to "," only after something was added, so the list never starts with
            // a comma.
            string filterStatus1 = "";
            string filterStatus2 = "";
            string filterString = "";
            string filterAnd = "";



            // The checkboxes have no change handlers; their state is read only here, so changing
            // one takes effect on the next reload.
            if (this.chkStatusAnswer.Checked == true)
            {
                filterStatus1 = ((int)OPUS.Main.SeDentalCareContractStatus.Confirmed).ToString();
                filterStatus2 = ",";
                
            }

            if (this.chkStatusError.Checked == true)
            {
                // Error covers two statuses. For example, with Answer and Error checked and None
                // unchecked, the list becomes Confirmed,BasicError,ManualSettlement as integers.
                filterStatus1 = filterStatus1 + filterStatus2 + ((int)OPUS.Main.SeDentalCareContractStatus.BasicError).ToString() + "," + ((int)OPUS.Main.SeDentalCareContractStatus.ManualSettlement).ToString();
                filterStatus2 = ",";
            }

            if (this.chkStatusNone.Checked == true)
            {
                filterStatus1 = filterStatus1 + filterStatus2 + ((int)OPUS.Main.SeDentalCareContractStatus.New).ToString();
            }

            // With no status box checked there is no IN clause and filterAnd stays empty. The
            // end-date clause then stands alone, or the filter is empty and the view shows every
            // row.
            if (filterStatus1 != "")
            {
                filterString = filterString + "ReceivedStatus IN (" + filterStatus1 + ")";
                filterAnd=" AND ";
            }
            
            
            // Unchecking "Avslutade" hides rows that have a CancelContract or ChangedEndDate
            // value. With every box checked the whole string is "ReceivedStatus IN (...)" with no
            // end-date clause.
            if (this.chkStatusChangedEndDate.Checked != true)
            {
                filterString = filterString + filterAnd + "CancelContract IS NULL AND ChangedEndDate IS NULL";
            }

            v.RowFilter = filterString;

                
            this.gridContracts.DataSource = v;

            // Replaces the designer's placeholder text with the actual clinic number and business
            // name.
            lblFilterInfo.Text = "Listan filtreras på klinikid: " + g.ActiveBusiness.ClinicNo.ToString() + "  (" + g.ActiveBusiness.DisplayedName + ")";

            //Store current Clinic
            _clinicNo = g.ActiveBusiness.ClinicNo;
        }
      
        /// <summary>
        /// Fired by the global singleton when the user switches business; it only recomputes the
        /// button state and does not reload the list.
        /// </summary>
        private void TVR2008List_ActiveBusinessChanged(object sender, EventArgs e)
        {
            checkActiveBusiness();
        }

        
        /// <summary>
        /// Enables the submit buttons only while the active business's clinic number equals the one
        /// loaded into the grid; switching clinic disables them until a reload.
        /// </summary>
        private void checkActiveBusiness()
        {
            Permission rights = Permission.ReadWrite;
            bool activeState = false;

            // Despite its name, this holds the active business's ActorID, which is compared with
            // the ActorID column of the employee's businesses below.
            int clinicNoActive = OpusGlobal.Instance().ActiveBusiness.ActorID;


            if (OpusGlobal.Instance().ActiveBusiness.ClinicNo == _clinicNo)
            {
                activeState = true;

                // Full ReadWrite on PatientCareContract keeps ReadWrite. Otherwise the employee's
                // businesses are scanned, and a match with the active business's ActorID sets
                // ReadOnly.
                if (OpusGlobal.Instance().Permission.HasAccess(Entity.PatientCareContract, Permission.ReadWrite))
                {
                    rights = Permission.ReadWrite;
                }
                else
                {
                    int userId = OpusGlobal.Instance().ActiveUser.Employee_ID;
                    DataSet dsClinic = OpusGlobal.Instance().MainWebService.GetBusinessByEmployeeID(userId);

                    for (int i = 0; i < dsClinic.Tables["Business"].Rows.Count; i++)
                    {
                        if (int.Parse(dsClinic.Tables["Business"].Rows[i]["ActorID"].ToString()) == clinicNoActive)
                        {
                            rights = Permission.ReadOnly;
                        }
                    }
                }


            }

            // With a different clinic active, activeState is false and rights stay at their
            // initial ReadWrite; the button state alone disables them.
            SetEnabled(activeState, rights);
        }

        /// <summary>
        /// Pushes both permission and enabled state onto the two submit buttons and applies them in
        /// one step. Calling ApplyPermissions is needed for the changes to show.
        /// </summary>
        public void SetEnabled(bool enable, Permission permission)
        {
            permissionProvider.SetPermission(cmdSubmitAll, permission);
            permissionProvider.SetState(cmdSubmitAll, enable);

            permissionProvider.SetPermission(cmdSubmitYesterday, permission);
            permissionProvider.SetState(cmdSubmitYesterday, enable);

            permissionProvider.ApplyPermissions();
        }

        /// <summary>
        /// Removing the handler uses a new delegate for the same instance and method, which
        /// compares equal, so the original subscription is the one removed.
        /// </summary>
        private void frmSubscription2008List_FormClosing(object sender, FormClosingEventArgs e)
        {
            OpusGlobal.Instance().ActiveBusinessChanged -= new EventHandler(TVR2008List_ActiveBusinessChanged);
        }

        public void Reload()
        {
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Same refresh as answering Yes on load: fetch, process, reload. Failures go to
        /// HandleError and leave the previous list shown.
        /// </summary>
        private void btnGetMessage_Click(object sender, EventArgs e)
        {
            try
            {
                updateFromFK();
            }
            catch (Exception error)
            {
                this.HandleError(error);
            }
        }

        /// <summary>
        /// The cursor is reset on both the success and the exception path, so a failed submit does
        /// not leave the wait cursor on.
        /// </summary>
        private void cmdSubmitAll_Click(object sender, EventArgs e)
        {
            try
            {
                this.Cursor = Cursors.WaitCursor;

                SubmitDentalCareContract(true);

                this.Cursor = Cursors.Default;

            }
            catch (Exception error)
            {
                this.Cursor = Cursors.Default;
                this.HandleError(error);
            }
        }

        /// <summary>
        /// Collects every contract row without a SubmitDate, plus its diagnosis rows, into a copy
        /// with the same schema and hands it to the version-specific submit call. Clone copies
        /// structure only, so dsSubscriptionsToSend starts empty. With a false argument nothing is
        /// sent and the list is just reloaded.
        /// </summary>
        private void SubmitDentalCareContract(bool submitAll)
        {
            List<string> patients = new List<string>();

            //Gå igenom och leta upp de patienter som ska skickas...
            DataSet dsSubscriptionsToSend = _dsSubscriptionList.Clone();
            DataRow dr = null;

            // One view over the diagnosis table whose RowFilter is reset per contract, so each
            // contract pulls in only its own diagnosis rows.
            DataView diagnosisView = new DataView(_dsSubscriptionList.Tables["SeDentalcareContractDiagnosis"]);
            
            if (submitAll == true)
            {
                for (int i = 0; i < _dsSubscriptionList.Tables["SeDentalCareContract"].Rows.Count; i++)
                {
                    dr = _dsSubscriptionList.Tables["SeDentalCareContract"].Rows[i];

                    // A DBNull SubmitDate marks a contract as not yet sent. mnuChangeStatus_Click
                    // clears it back to DBNull so a row can be sent again.
                    if (dr["SubmitDate"] == DBNull.Value)
                    {
                        dsSubscriptionsToSend.Tables["SeDentalCareContract"].ImportRow(_dsSubscriptionList.Tables["SeDentalCareContract"].Rows[i]);

                        diagnosisView.RowFilter = "SeDentalcareContract_ID = " + dr["SeDentalcareContractID"].ToString();

                        // The patients list records contract ids already handled, so a contract's
                        // diagnosis rows are imported at most once. For example, if two contract
                        // rows carry the same id, the second one adds no diagnosis rows.
                        if (!patients.Contains(dr["SeDentalcareContractID"].ToString()))
                        {
                            for (int j = 0; j < diagnosisView.Count; j++)
                            {
                                dsSubscriptionsToSend.Tables["SeDentalCareContractDiagnosis"].ImportRow(diagnosisView[j].Row);    
                            }                            

                            patients.Add(dr["SeDentalCareContractID"].ToString());
                        }

                    }
                }

                // When no contract is unsent, no service call is made and no message is shown; the
                // method goes straight to the reload.
                if (dsSubscriptionsToSend.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    
                    OpusGlobal g = OpusGlobal.Instance();
                    
                    // Stays No when no version branch matches, so no confirmation is shown.
                    DialogResult dr2 = DialogResult.No;

                    if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20080902)
                    {
                        dr2 = _uiTVR2008Dental.TandenSubmitDentalCareContracts_V2(dsSubscriptionsToSend);
                    }                    
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20090410)
                    {
                        dr2 = _uiTVR2008Dental.TandenSubmitDentalCareContracts_V3(dsSubscriptionsToSend);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20091001)
                    {
                        dr2 = _uiTVR2008Dental.TandenSubmitDentalCareContracts_V4(dsSubscriptionsToSend);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20100512)
                    {
                        dr2 = _uiTVR2008Dental.TandenSubmitDentalCareContracts_V5(dsSubscriptionsToSend);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20111001)
                    {
                        dr2 = _uiTVR2008Dental.TandenSubmitDentalCareContracts_V6(dsSubscriptionsToSend);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20140220)
                    {
                        dr2 = _uiTVR2008Dental.TandenSubmitDentalCareContracts_V7(dsSubscriptionsToSend);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20170331)
                    {
                        dr2 = _uiTVR2008Dental.TandenSubmitDentalCareContracts_V8(dsSubscriptionsToSend);
                    }
                    
                    // The confirmation appears only when the submit call returns Yes; any other
                    // result shows nothing here.
                    if (dr2 == DialogResult.Yes)
                    {
                        UserMessage.ShowInformation("Abonnemangen är nu skickade till Försäkringskassan!");
                    }
                }

                

            }


            // Reloads in every case, so submit dates written by the service show up and the rows
            // drop out of the next unsent set.
            fillFormData();

        }
 
        /// <summary>
        /// Turns the numeric status columns into text labels, colours and tooltips at display time;
        /// the bound data keeps its numbers. Any exception, such as a value that cannot convert to
        /// an integer, is swallowed, and the cell then shows its raw value.
        /// </summary>
        private void gridContracts_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            try
            {
                switch (gridContracts.Columns[e.ColumnIndex].Name.ToLower())
                {
                    case "receivedstatus":
                        // BasicError and ManualSettlement both show as "FEL" in red. YesNo.Yes
                        // shows as "OK", and any other value as "-".
                        if (Convert.ToInt32(e.Value) == (int)SeDentalCareContractStatus.BasicError || Convert.ToInt32(e.Value) == (int)SeDentalCareContractStatus.ManualSettlement)
                        {
                            e.Value = "FEL";
                            gridContracts[e.ColumnIndex, e.RowIndex].ToolTipText = "Abonnemang är inskickat men FK har svarat med ett felmeddelande";
                            e.CellStyle.ForeColor = Color.Red;

                        }
                        else if (Convert.ToInt32(e.Value) == (int)YesNo.Yes)
                        {
                            e.Value = "OK";
                            gridContracts[e.ColumnIndex, e.RowIndex].ToolTipText = "Inget felmeddelande har mottagits av FK för detta abonnemang";
                            e.CellStyle.ForeColor = Color.DarkGreen;

                        }
                        else
                        {
                            e.Value = "-";
                            e.CellStyle.ForeColor = Color.Black;
                        }
                        break;
                    case "rfrstatus":
                        // Each labelled result uses the hidden FKResponseCommentary cell of the
                        // same row as its tooltip. A value matching no branch is left unchanged
                        // and shown as its number.
                        if (Convert.ToInt32(e.Value) == (int)YesNo.Yes)
                        {
                            e.Value = "GODKÄNT";

                            gridContracts[e.ColumnIndex, e.RowIndex].ToolTipText = gridContracts.Rows[e.RowIndex].Cells["FKResponseCommentary"].Value as string;

                            e.CellStyle.ForeColor = Color.DarkGreen;

                        }
                        else if (Convert.ToInt32(e.Value) == (int)SeDentalCareContractStatus.BasicError)
                        {
                            e.Value = "AVSLAG";

                            gridContracts[e.ColumnIndex, e.RowIndex].ToolTipText = gridContracts.Rows[e.RowIndex].Cells["FKResponseCommentary"].Value as string;

                            e.CellStyle.ForeColor = Color.Red;
                        }
                        else if (Convert.ToInt32(e.Value) == (int)SeDentalCareContractStatus.ManualSettlement)
                        {
                            e.Value = "MANUELL";
                            // The direct cast works on a string or null cell value; other types
                            // make it throw, and the catch then leaves the cell unformatted.
                            gridContracts[e.ColumnIndex, e.RowIndex].ToolTipText = (string) gridContracts.Rows[e.RowIndex].Cells["FKResponseCommentary"].Value;
                            e.CellStyle.ForeColor = Color.DarkViolet;
                        }
                        else if (Convert.ToInt32(e.Value) == (int)YesNo.No)
                        {
                            e.Value = "-";
                            e.CellStyle.ForeColor = Color.Black;
                        }
                        break;
                    default:
                        break;
                }
            }
            catch (Exception)
            {

            }

        }

        /// <summary>
        /// Shows a prompt containing BLID * 6 and accepts the input only if it parses to BLID * 6 *
        /// Today.ToOADate(). For example, BLID 10 shows KOD:60 and expects 60 times today's OA date
        /// value. An empty answer gives a warning and false. Because the expected value includes
        /// today's date, a code is only accepted on the day it is computed for.
        /// </summary>
        private bool AskAboutTodaysCode(string userMessage, int dialogHeight)
        {
            OpusGlobal g = OpusGlobal.Instance();

            string message = userMessage + Environment.NewLine + "KOD:" + (g.ActiveBusiness.BLID * 6).ToString();


            double kod = g.ActiveBusiness.BLID * 6 * System.DateTime.Today.ToOADate();


            string todaysCode = UserMessage.InputBox(this, "Dagen kod", message, "", HorizontalAlignment.Left, dialogHeight);

            // double.Parse throws on non-numeric text; the caller's catch then routes that to
            // HandleError.
            if ((todaysCode.Length > 0) && (kod == double.Parse(todaysCode)))
            {
                return true;
            }
            else
            {
                UserMessage.ShowWarning("Fel kod angiven!");
                return false;
            }
        }

        /// <summary>
        /// Sets the Swedish window title and button captions, replacing the designer's texts.
        /// </summary>
        public void Translate() 
        {
            this.Text = "Lista abonnemang";
            this.btnClose.Text = "Stäng";
            this.btnGetMessage.Text = "Uppdatera";
        }

        /// <summary>
        /// Resets the current row to unsent so it can be submitted again. First it checks FK for a
        /// reply to the row's request. New or Confirmed rows, or any row while Ctrl is held, need
        /// the daily code first.
        /// </summary>
        private void mnuChangeStatus_Click(object sender, EventArgs e)
        {
            FKResponseResultType rr = FKResponseResultType.SubmittedNoAnswer;

            if (this.gridContracts.CurrentCell == null)
                return;

            OpusGlobal g = OpusGlobal.Instance();
            // Holding Ctrl while clicking the menu item forces both the code prompt and the reset,
            // whatever FK answers.
            bool usingRootFunc = (Control.ModifierKeys & Keys.Control) == Keys.Control;

            try
            {
                DataRowView currentRow = (DataRowView)gridContracts.CurrentCell.OwningRow.DataBoundItem;
                Int16 currentStatus = Functions.NotDBNullShort(currentRow["ReceivedStatus"]);

                int vardgivareId = g.ActiveBusiness.ActorID;
                string orgnr = g.ActiveBusiness.OrgNo;
                string harId;

                harId = g.ActiveBusiness.ClinicNo;

                // Both are passed by ref into the update call and start as null.
                SqlConnection conn = null;
                SqlTransaction tx = null;

                if (((currentStatus == (int)SeDentalCareContractStatus.New) || (currentStatus == (int)SeDentalCareContractStatus.Confirmed)) || usingRootFunc)
                {
                    string todayCodeMsg = "Kontakta Opus support för dagens kod";

                    if (!AskAboutTodaysCode(todayCodeMsg, 130))
                        return;
                }


                // RequestID must hold a GUID string; a DBNull or malformed value makes the
                // constructor throw, which is handled below.
                Guid requestId = new Guid(currentRow["RequestID"].ToString());

                if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20080902)
                {
                    // The final false is passed to each version's fetch call; its result decides
                    // whether the reset may go ahead.
                    rr = g.DentalWebService.TandenGetMessage_V2(vardgivareId, orgnr, harId, requestId, false);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20090410)
                {
                    rr = g.DentalWebService.TandenGetMessage_V3(vardgivareId, orgnr, harId, requestId, false);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20091001)
                {
                    rr = g.DentalWebService.TandenGetMessage_V4(vardgivareId, orgnr, harId, requestId, false);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20100512)
                {
                    rr = g.DentalWebService.TandenGetMessage_V5(vardgivareId, orgnr, harId, requestId, false);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20111001)
                {
                    rr = g.DentalWebService.TandenGetMessage_V6(vardgivareId, orgnr, harId, requestId, false);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20140220)
                {
                    rr = g.DentalWebService.TandenGetMessage_V7(vardgivareId, orgnr, harId, requestId, false);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20170331)
                {
                    rr = g.DentalWebService.TandenGetMessage_V8(vardgivareId, orgnr, harId, requestId, false);
                }

                // Reset happens on an FK error, on Ctrl, or on "submitted, no answer" unless the
                // row is already Confirmed. For example, a Confirmed row with no answer is not
                // reset unless Ctrl is held.
                if (((rr == FKResponseResultType.Error) || (usingRootFunc)) || ((rr == FKResponseResultType.SubmittedNoAnswer) && currentStatus != (short)SeDentalCareContractStatus.Confirmed))
                {
                    // These values are the same unsent state SubmitDentalCareContract looks for:
                    // DBNull SubmitDate and status New.
                    currentRow["SubmitDate"] = System.DBNull.Value;
                    currentRow["ReceivedStatus"] = (int)SeDentalCareContractStatus.New;
                    currentRow["ReceivedDate"] = System.DBNull.Value;
                    currentRow["ResponseMessage"] = "-";
                    currentRow["ATBResponse"] = System.DBNull.Value;

                    // Ends the edit so the row's changes are committed to the table and appear in
                    // GetChanges.
                    currentRow.EndEdit();

                    //Spara ned...
                    
                    DataSet dsUpdatedItems = this._dsSubscriptionList.GetChanges();

                    if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20080902)
                    {
                        g.DentalWebService.updateSeDentalCareContractMessage_V2(ref conn, ref tx, dsUpdatedItems);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20090410)
                    {
                        g.DentalWebService.updateSeDentalCareContractMessage_V3(ref conn, ref tx, dsUpdatedItems);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20091001)
                    {
                        g.DentalWebService.updateSeDentalCareContractMessage_V4(ref conn, ref tx, dsUpdatedItems);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20100512)
                    {
                        g.DentalWebService.updateSeDentalCareContractMessage_V5(ref conn, ref tx, dsUpdatedItems);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20111001)
                    {
                        g.DentalWebService.updateSeDentalCareContractMessage_V6(ref conn, ref tx, dsUpdatedItems);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20140220)
                    {
                        g.DentalWebService.updateSeDentalCareContractMessage_V7(ref conn, ref tx, dsUpdatedItems);
                    }
                    else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20170331)
                    {
                        g.DentalWebService.updateSeDentalCareContractMessage_V8(ref conn, ref tx, dsUpdatedItems);
                    }
                    // Merges the service's copy of the changed rows back into the shared list; the
                    // grid is not reloaded here.
                    _dsSubscriptionList.Merge(dsUpdatedItems);
                }
                else if (rr == FKResponseResultType.Accepted || rr == FKResponseResultType.AutomaticRejection)
                {
                    // An accepted or automatically rejected reply blocks the reset and sends the
                    // user to the "Sök efter svar från FK" menu item instead.
                    UserMessage.ShowError("Det finns ett godkänt svar för denna rad. Högerklicka på raden och välj 'Sök efter svar från FK'!");
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Fetches and processes the FK reply for the current row's request only. The true flag
        /// passed with the request id differs from the false used in mnuChangeStatus_Click. It then
        /// reloads the list and recomputes the buttons.
        /// </summary>
        private void mnuGetContractID_Click(object sender, EventArgs e)
        {
            if (this.gridContracts.CurrentCell == null)
                return;

            try
            {
                OpusGlobal g = OpusGlobal.Instance();

                DataRowView currentRow = (DataRowView)gridContracts.CurrentCell.OwningRow.DataBoundItem;

                Guid requestId = new Guid(currentRow["RequestID"].ToString());

                int vardgivareId = g.ActiveBusiness.ActorID;
                string orgnr = g.ActiveBusiness.OrgNo;
                string harId;

                harId = g.ActiveBusiness.ClinicNo;

                if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20080902)
                {
                    //Update from FK
                    _uiTVR2008Dental.TandenGetMessage_V2(orgnr, harId, g.ActiveBusiness.ActorID, requestId, true);

                    _uiTVR2008Dental.ProcessClaimResponses_V2(vardgivareId, harId, requestId);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20090410)
                {
                    //Update from FK
                    _uiTVR2008Dental.TandenGetMessage_V3(orgnr, harId, g.ActiveBusiness.ActorID, requestId, true);

                    _uiTVR2008Dental.ProcessClaimResponses_V3(vardgivareId, harId, requestId);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20091001)
                {
                    //Update from FK
                    _uiTVR2008Dental.TandenGetMessage_V4(orgnr, harId, g.ActiveBusiness.ActorID, requestId, true);

                    _uiTVR2008Dental.ProcessClaimResponses_V4(vardgivareId, harId, requestId);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20100512)
                {
                    //Update from FK
                    _uiTVR2008Dental.TandenGetMessage_V5(orgnr, harId, g.ActiveBusiness.ActorID, requestId, true);

                    _uiTVR2008Dental.ProcessClaimResponses_V5(vardgivareId, harId, requestId);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20111001)
                {
                    //Update from FK
                    _uiTVR2008Dental.TandenGetMessage_V6(orgnr, harId, g.ActiveBusiness.ActorID, requestId, true);

                    _uiTVR2008Dental.ProcessClaimResponses_V6(vardgivareId, harId, requestId);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20140220)
                {
                    //Update from FK
                    _uiTVR2008Dental.TandenGetMessage_V7(orgnr, harId, g.ActiveBusiness.ActorID, requestId, true);

                    _uiTVR2008Dental.ProcessClaimResponses_V7(vardgivareId, harId, requestId);
                }
                else if (g.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.R20170331)
                {
                    //Update from FK
                    _uiTVR2008Dental.TandenGetMessage_V8(orgnr, harId, g.ActiveBusiness.ActorID, requestId, true);

                    _uiTVR2008Dental.ProcessClaimResponses_V8(vardgivareId, harId, requestId);
                }
                
                
                fillFormData();

                // Rechecked because fillFormData has just reset _clinicNo to the active clinic.
                checkActiveBusiness();
                
            }
            catch(Exception ex)
            {
                // Errors here show only their message text and do not go through HandleError like
                // the other handlers.
                UserMessage.ShowError(ex.Message);
            }
            
        }

        private void mnuSelectPatient_Click(object sender, EventArgs e)
        {
            if (this.gridContracts.CurrentCell == null)
                return;

            // Reads the hidden PatientActor_ID cell from the current row, so the columns set up in
            // initSubscriptionGrid must keep that name.
            DataGridViewCell currentCell = this.gridContracts["PatientActor_ID", gridContracts.CurrentCell.OwningRow.Index];
            // The cell value is cast straight to int, so it must be boxed as an int, not DBNull or
            // another numeric type.
            OpusGlobal.Instance().ChangeActiveCustomer(this, (int)currentCell.Value, false, false, false);
        }
    }
}
