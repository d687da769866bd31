/*
 * Backs a window for a pre-assessment claim on an STB patient group, sent to Försäkringskassan.
 * The constructor loads the patient groups into the combo box. BindData then selects the passed
 * group, binds the patient, and loads any stored claim message; a stored message with exactly one
 * row turns the form read-only. Send builds an SeClaimMessage once, stores the chosen group's
 * cause and saves it through the web method for the configured service version. The attachment
 * button posts the stored claim's identifiers to the message broker.
 */
using System;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic.EventArg;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.BusinessLogic.Enums;
using OPUS.Main;
using System.Runtime.Remoting;
using OPUS.BusinessLogic.Coordinators;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmPreAssessmentSTB.xaml
    /// </summary>
    public partial class frmPreAssessmentSTB : Window
    {
        /// <summary>
        /// Group ID passed in through BindData; it is kept only when it is greater than zero.
        /// </summary>
        int stbPatientGroupID;
        /// <summary>
        /// Claim built on the first Send click and reused by later clicks in the same window, so
        /// its status and cause are overwritten each time.
        /// </summary>
        SeClaimMessage _claim;
        /// <summary>
        /// Stored claim message loaded by FillFormWithSeClaimMessage; it stays null when no ID was
        /// passed or the ID was below 1, and CanAttachFiles and btnSendAttachment_Click check for
        /// that.
        /// </summary>
        private DataSet seClaimMessage;

        public MainActor Patient { get; set; }        
        
        public frmPreAssessmentSTB()
        {
            InitializeComponent();

            // Filled here, before any BindData call, because SelectSTBPatientGroup can only match
            // items that are already in the combo box.
            FillPatientGroupSTB();
        }

        public void BindData(OpenPreAssessmentSTBEventArgs e)
        {
            Patient = e.Patient;
            // Zero or a negative ID leaves the combo box with no selection, so Send will warn
            // until the user picks a group.
            if (e.STBPatientGroupID > 0)
            {
                this.stbPatientGroupID = e.STBPatientGroupID;
                this.SelectSTBPatientGroup(this.stbPatientGroupID);
            }
            this.DataContext = Patient;
            // Runs after the patient is bound because CanAttachFiles and SetFormReadOnly work on
            // the loaded message, not on the patient.
            this.FillFormWithSeClaimMessage(e.SeClaimMessageID);
        }

        private void FillPatientGroupSTB()
        {
            ForsakringskassanController fkc = new ForsakringskassanController();
            DataSet dsPatientGroup = fkc.GetSTBPatientGroups();

            this.cboSTBPatientGroup.Items.Clear();

            // Reads only the first table of the returned set, and the cast to int needs
            // STBPatientGroupsID to hold a boxed int.
            foreach (DataRow row in dsPatientGroup.Tables[0].Rows)
            {
                // The label joins Code and Text with a comma, so a row with Code A and Text B
                // shows as "A, B".
                this.cboSTBPatientGroup.Items.Add(new CboItemOpus((int)row["STBPatientGroupsID"], row["Code"].ToString() + ", " + row["Text"].ToString()));
            }
        }
        private void SelectSTBPatientGroup(int id)
        {
            // Matches on CboItemOpus.ID, and the first match becomes the selection.
            foreach (CboItemOpus item in this.cboSTBPatientGroup.Items)
            {
                if (item.ID == id)
                {
                    this.cboSTBPatientGroup.SelectedItem = item;
                    return;
                }
            }
            //Temporary: To support old STBPatientGroups
            this.cboSTBPatientGroup.Items.Insert(0, "");
        }
        private void Send_Click(object sender, RoutedEventArgs e)
        {
            string cause = "";
            if (this.cboSTBPatientGroup.SelectedItem != null)
            {
                // Takes the first four characters of the selected value's string form. Substring
                // needs at least four characters, and those four must parse as an integer when
                // STBCause is set below.
                cause = this.cboSTBPatientGroup.SelectedValue.ToString().Substring(0, 4);
            }
            else
            {
                MessageBox.Show("Du har inte valt någon patientgrupp", "", MessageBoxButton.OK, MessageBoxImage.Warning);
                return;
            }
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            // int.Parse throws on a clinic number that is not a whole number, and this handler
            // does not catch it.
            var clinicID = int.Parse(opusGlobal.ActiveBusiness.ClinicNo);
            var patientID = opusGlobal.ActiveCustomer.DisplayedPersonalNo;
            // Hyphens are removed from the dentist's number only, so "12-34" becomes "1234"; the
            // patient number is passed exactly as displayed.
            var dentistID = opusGlobal.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            if (_claim == null)
            {
                DataSet ds = CreateSeClaimMessageDataSet(clinicID, patientID, dentistID);
                _claim = new SeClaimMessage(ds);
            }
            _claim.PreAssessmentClaimStatus = PreAssessmentClaimStatusType.Request;
            _claim.STBCause = int.Parse(cause);

            // The save runs only while the claim has no positive SeClaimMessageID; otherwise the
            // click just updates status and cause in memory.
            if (_claim.SeClaimMessageID <= 0)
            {
                this.SendPreAssessmentSTB(cause, opusGlobal);
            }
        }
        private void SendPreAssessmentSTB(string cause, OpusGlobal opusGlobal)
        {
            // Dispatch on the configured service version; a version not listed sends nothing and
            // shows no message.
            // Each version saves through the web method of its own number (2b_1 -> _V4 ... 2b_8 -> _V8).
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_1)
            {
                SendPreAssessmentSTB_V4(cause,opusGlobal);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_2)
            {
                SendPreAssessmentSTB_V5(cause, opusGlobal);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_3)
            {
                SendPreAssessmentSTB_V6(cause, opusGlobal);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_5)
            {
                SendPreAssessmentSTB_V7(cause, opusGlobal);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_8)
            {
                SendPreAssessmentSTB_V8(cause, opusGlobal);
            }
        }
        /// <summary>
        /// Saves through version 4 and puts the returned data set back into _claim.dsTVR. Both
        /// confirmation boxes follow that one call, and any exception shows its message instead.
        /// The V5 and V6 methods below do the same with their own web method and response type.
        /// </summary>
        private void SendPreAssessmentSTB_V4(string cause, OpusGlobal opusGlobal)
        {
            try
            {

                // The other arguments are fixed values: zeros, the text "Förhandsprövning STB" and
                // true. The only claim-specific inputs are the data set, the cause string and the
                // active employee, business, customer and user IDs.
                _claim.dsTVR = opusGlobal.DentalWebService.TandenSaveClaimRequest_V4(_claim.dsTVR, new OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type(), opusGlobal.ActiveEmployee.ELID, opusGlobal.ActiveBusiness.BLID, opusGlobal.ActiveCustomer.ActorID, 0, "Förhandsprövning STB", cause, opusGlobal.ActiveUser.UserID, 0, 0, true, 0);
                MessageBox.Show("Förhandsprövning STB är sparad", "", MessageBoxButton.OK, MessageBoxImage.Information);

                DataSet output = _claim.dsTVR;
                PatientHandler ph = (PatientHandler)opusGlobal.ActiveCustomerHandler;

                MessageBox.Show("Förhandsprövning STB är skickad till Försäkringskassan", "", MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (System.Exception exception)
            {
                MessageBox.Show(exception.Message, "", MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
        }
        private void SendPreAssessmentSTB_V5(string cause, OpusGlobal opusGlobal)
        {
            try
            {

                _claim.dsTVR = opusGlobal.DentalWebService.TandenSaveClaimRequest_V5(_claim.dsTVR, new OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type(), opusGlobal.ActiveEmployee.ELID, opusGlobal.ActiveBusiness.BLID, opusGlobal.ActiveCustomer.ActorID, 0, "Förhandsprövning STB", cause, opusGlobal.ActiveUser.UserID, 0, 0, true, 0);
                MessageBox.Show("Förhandsprövning STB är sparad", "", MessageBoxButton.OK, MessageBoxImage.Information);

                DataSet output = _claim.dsTVR;
                PatientHandler ph = (PatientHandler)opusGlobal.ActiveCustomerHandler;

                MessageBox.Show("Förhandsprövning STB är skickad till Försäkringskassan", "", MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (System.Exception exception)
            {
                MessageBox.Show(exception.Message, "", MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
        }

        private void SendPreAssessmentSTB_V6(string cause, OpusGlobal opusGlobal)
        {
            try
            {

                _claim.dsTVR = opusGlobal.DentalWebService.TandenSaveClaimRequest_V6(_claim.dsTVR, new OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type(), opusGlobal.ActiveEmployee.ELID, opusGlobal.ActiveBusiness.BLID, opusGlobal.ActiveCustomer.ActorID, 0, "Förhandsprövning STB", cause, opusGlobal.ActiveUser.UserID, 0, 0, true, 0);
                MessageBox.Show("Förhandsprövning STB är sparad", "", MessageBoxButton.OK, MessageBoxImage.Information);

                DataSet output = _claim.dsTVR;
                PatientHandler ph = (PatientHandler)opusGlobal.ActiveCustomerHandler;

                MessageBox.Show("Förhandsprövning STB är skickad till Försäkringskassan", "", MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (System.Exception exception)
            {
                MessageBox.Show(exception.Message, "", MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
        }
        /// <summary>
        /// Same steps as V4, but this version passes a ValidateClaimResponse5Type and one more
        /// trailing zero argument.
        /// </summary>
        private void SendPreAssessmentSTB_V7(string cause, OpusGlobal opusGlobal)
        {
            try
            {

                _claim.dsTVR = opusGlobal.DentalWebService.TandenSaveClaimRequest_V7(_claim.dsTVR, new OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type(), opusGlobal.ActiveEmployee.ELID, opusGlobal.ActiveBusiness.BLID, opusGlobal.ActiveCustomer.ActorID, 0, "Förhandsprövning STB", cause, opusGlobal.ActiveUser.UserID, 0, 0, true, 0, 0);
                MessageBox.Show("Förhandsprövning STB är sparad", "", MessageBoxButton.OK, MessageBoxImage.Information);

                DataSet output = _claim.dsTVR;
                PatientHandler ph = (PatientHandler)opusGlobal.ActiveCustomerHandler;

                MessageBox.Show("Förhandsprövning STB är skickad till Försäkringskassan", "", MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (System.Exception exception)
            {
                MessageBox.Show(exception.Message, "", MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
        }
        /// <summary>
        /// Same as V7 but with the version 8 web method and a ValidateClaimResponse6Type.
        /// </summary>
        private void SendPreAssessmentSTB_V8(string cause, OpusGlobal opusGlobal)
        {
            try
            {

                _claim.dsTVR = opusGlobal.DentalWebService.TandenSaveClaimRequest_V8(_claim.dsTVR, new OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type(), opusGlobal.ActiveEmployee.ELID, opusGlobal.ActiveBusiness.BLID, opusGlobal.ActiveCustomer.ActorID, 0, "Förhandsprövning STB", cause, opusGlobal.ActiveUser.UserID, 0, 0, true, 0, 0);
                MessageBox.Show("Förhandsprövning STB är sparad", "", MessageBoxButton.OK, MessageBoxImage.Information);

                DataSet output = _claim.dsTVR;
                PatientHandler ph = (PatientHandler)opusGlobal.ActiveCustomerHandler;

                MessageBox.Show("Förhandsprövning STB är skickad till Försäkringskassan", "", MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (System.Exception exception)
            {
                MessageBox.Show(exception.Message, "", MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
        }

        private void btnClose_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// A SeClaimMessage will be create one that not exist and also TVR_section  
        /// </summary>
        private DataSet CreateSeClaimMessageDataSet(int clinicID, string patientID, string dentistID)
        {
            // Uses the bound Patient's ActorID, so BindData must have run before Send, or Patient
            // is null here.
            var result = SeClaimMessageBuilder.BuildSeClaimMessage(clinicID, Patient.ActorID, patientID, dentistID, SeClaimMessageType.PreAssessment);
            return result;
        }

        /// <summary>
        /// Loads a stored claim message and shows its sent and result state. IDs below 1 and
        /// lookups that do not return exactly one row leave the form editable.
        /// </summary>
        private void FillFormWithSeClaimMessage(int seClaimMessageID)
        {
            if (seClaimMessageID < 1)
            {
                return;
            }
            DentalController dc = new DentalController();
            seClaimMessage = dc.GetSeClaimMessageByID(seClaimMessageID);
            if (seClaimMessage.Tables[0].Rows.Count != 1)
            {
                return;
            }

            var dr = seClaimMessage.Tables[0].Rows[0];
            var FkResponse = Int32.Parse(dr["FKResponse"].ToString());
            // Only codes 1, 2 and 4 set a status text. Any other positive code still ticks the
            // result box and adds the response date, but leaves the text as it was.
            if (FkResponse > 0) //Result is received
            {
                cbResult.IsChecked = true;
                cbResult.Content = Properties.Resources.frmPreAssessmentSTB_CheckBox_Result + " " + dr["FKResponseDate"].ToString();
                switch (FkResponse)
                {
                    case 1://accepted
                        txtStatusText.Text = "FHP är godkänd.";
                        break;
                    case 2://rejected
                        txtStatusText.Text = "FHP är inte godkänd. " + dr["FkResponseMessage"].ToString();
                        break;
                    case 4: //Case is in manual mode
                        txtStatusText.Text = "FHP (ärendet) har gått till manuell hantering. Väntar på svar från FK.";
                        break;
                };
            }
            // Submitted counts as sent only when it equals 1.
            var Submitted = Int32.Parse(dr["Submitted"].ToString());
            if (Submitted == 1) //Claim is sent
            {
                cbSent.IsChecked = true;
                cbSent.Content = Properties.Resources.frmPreAssessmentSTB_CheckBox_Sent + " " + dr["SubmittedDate"].ToString();
            }
            // Runs whenever exactly one row was found, whether or not it was sent or answered.
            SetFormReadOnly();
        }
        private void SetFormReadOnly()
        {
            this.txtStatusText.Visibility = Visibility.Visible;
            this.cboSTBPatientGroup.IsEnabled = false;
            this.btnSave.IsEnabled = false;
            // The attachment button is the one control whose state depends on the stored message,
            // not a fixed disable.
            this.btnSendAttachment.IsEnabled = CanAttachFiles();
        }
        /// <summary>
        /// Returns true only for a submitted message whose response is 1 (accepted) or 4 (manual
        /// handling); a response of 0, 2 or any other code returns false. It reads Rows[0] without
        /// a count check and relies on the caller to have found exactly one row.
        /// </summary>
        private bool CanAttachFiles()
        {
            if (this.seClaimMessage == null)
                return false;
            var dr = seClaimMessage.Tables[0].Rows[0];
            var FkResponse = Int32.Parse(dr["FKResponse"].ToString());
            if (Int32.Parse(dr["Submitted"].ToString()) == 0)
                return false;
            if (FkResponse == 1)
            {
                return true;
            }
            else if (FkResponse == 2)
            {
                return false;
            }
            else if (FkResponse == 4)//status manuell hantering
            {
                return true;
            }
            return false;
        }

        private void btnSendAttachment_Click(object sender, RoutedEventArgs e)
        {
            // Does nothing when no claim message has been loaded.
            if (this.seClaimMessage != null)
            {
                var eventArgs = new OpenFileManagementFKEventArgs();
                eventArgs.ClaimId = this.seClaimMessage.Tables[0].Rows[0]["ClaimID"].ToString();
                eventArgs.ClaimMessageID = this.seClaimMessage.Tables[0].Rows[0]["SeClaimMessageID"].ToString();
                // ClaimMessageID and DentalRecordId both take the SeClaimMessageID column value.
                eventArgs.DentalRecordId = this.seClaimMessage.Tables[0].Rows[0]["SeClaimMessageID"].ToString();
                eventArgs.ReadOnly = false;

                // The window does not open the file view itself; it posts these arguments, with
                // itself as the sender, to the broker's shared instance.
                MessageBroker.Instance().PostMessage(this, eventArgs );
            }
        }
    }
}
