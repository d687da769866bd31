/*
 * Backs a WPF treatment request form: the controller keeps the form and one TreatmentRequest, and
 * in New mode it swaps in a fresh request filled from the global active customer, enterprise,
 * business and employee. Send checks that there is a recipient, hands the request to
 * TreatmentRequestController and closes the form. Print posts a print request through the message
 * broker; for a received request in Edit mode that has no record yet, it first offers to journal
 * it. Register journals the request when isTreatmentRequestRegistered allows it, and journaling
 * stores the new record's ID back on the request before the business controller is told.
 */
using System;
using System.Linq;
using System.Windows;
using OPUS.BusinessLogic.Coordinators;
using OPUS.Global;
using System.Data;
using Rallavik.UI.Wpf.Properties;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Controllers;
using static OPUS.BusinessLogic.Facade;

namespace Rallavik.UI.Wpf.UIControllers
{
    /// <summary>
    /// Pairs a code with the text shown for it.
    /// </summary>
    public class ComboBoxItem
    {
        public string Code { get; set; }
        public string Text { get; set; }
    }

    public class TreatmentRequestUIController
    {
        /// <summary>
        /// The form this controller serves; its _mode decides whether GetData builds a new request
        /// and whether Print journals first.
        /// </summary>
        Windows.frmTreatmentRequest _gui;
        /// <summary>
        /// The request every handler reads and changes; in New mode the constructor replaces the
        /// one passed in.
        /// </summary>
        TreatmentRequest _treatmentRequest;

        #region Constructor

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="gui"></param>
        /// <param name="tr"></param>
        public TreatmentRequestUIController(Windows.frmTreatmentRequest gui, TreatmentRequest tr)
        {
            _gui = gui;
            _treatmentRequest = tr;
            // Runs last so that _gui is already set when GetData reads its mode.
            GetData();
        }


        #endregion

        #region Method

        #region GetData

        /// <summary>
        /// Get data
        /// </summary>
        public void GetData()
        {
            // Only New mode builds data; in any other mode the request passed to the constructor
            // is kept unchanged.
            switch (_gui._mode)
            {
                case OPUS.BusinessLogic.Enums.RemittanceFormModesEnum.New:
                    // A new request is created before filling it, so CreatePatient and
                    // CreateSender write into an empty object rather than the caller's.
                    _treatmentRequest = new TreatmentRequest();
                    CreateNewData();
                    break;
            }
        }

        public void CreateNewData()
        {
            CreatePatient();
            CreateSender();
        }

        /// <summary>
        /// Copies the global active customer onto the patient fields; the actor ID is stored both
        /// as Customer_ID and as its string form in PatientID.
        /// </summary>
        private void CreatePatient()
        {
            try
            {
                var opusGlobal = OpusGlobal.Instance().ActiveCustomer;
                _treatmentRequest.Customer_ID = opusGlobal.ActorID;
                _treatmentRequest.PatientID = opusGlobal.ActorID.ToString();
                _treatmentRequest.PatientSSN = opusGlobal.DisplayedPersonalNo;
                _treatmentRequest.PatientName = opusGlobal.DisplayedName;
                _treatmentRequest.PatientStreetAddress = opusGlobal.Address1;
                _treatmentRequest.PatientZip = opusGlobal.PostalCode;
                _treatmentRequest.PatientCity = opusGlobal.City;
                _treatmentRequest.PatientPhone = opusGlobal.PhoneHome;
                _treatmentRequest.PatientMobile = opusGlobal.PhoneMobile;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Fills the sender from three global actors: the enterprise gives the institution name,
        /// the business gives the department and the employee gives the person, each also supplying
        /// its ID.
        /// </summary>
        private void CreateSender()
        {
            try
            {
                var opusGlobal = OpusGlobal.Instance().ActiveEnterprise;
                var opusGlobalBusiness = OpusGlobal.Instance().ActiveBusiness;
                var opusGlobalEmployee = OpusGlobal.Instance().ActiveEmployee;
                var activeUser = OpusGlobal.Instance().ActiveUser;

                _treatmentRequest.Enterprise_ID = opusGlobal.ActorID;
                _treatmentRequest.Sender.InstName = opusGlobal.DisplayedName;

                _treatmentRequest.Sender.DepartmentName = opusGlobalBusiness.DisplayedName;
                _treatmentRequest.Business_ID = opusGlobalBusiness.ActorID;

                _treatmentRequest.Sender.PersonName = opusGlobalEmployee.DisplayedName;
                _treatmentRequest.Employee_ID = opusGlobalEmployee.ActorID;

            }
            catch (Exception)
            {
                throw;
            }
        }

        #endregion

        public TreatmentRequest TreatmentRequest() { return _treatmentRequest; }

        #region Send

        /// <summary>
        /// Click handler for sending; if validation fails nothing is sent and the form stays open.
        /// </summary>
        internal void Send(object sender, RoutedEventArgs e)
        {
            var validated = Validate();
            if (validated)
            {
                var trController = new TreatmentRequestController();
                trController.SendTreatmentRequest(_treatmentRequest);

                MessageBox.Show("Behandlingsbegäran är skickad", "");

                // Closing happens only after SendTreatmentRequest returns, so an exception from it
                // leaves the form open.
                _gui.Close();
            }
        }

        #endregion

        #region Validate

        /// <summary>
        /// Returns false and shows a warning when the request header lists no original recipients;
        /// otherwise it returns true without showing anything.
        /// </summary>
        private bool Validate()
        {
            string sMessage = null;
            bool returnValue = true;

            if (_treatmentRequest.MsgHeaderInfo.MessageOriginalRecipients.Count <= 0)
            {
                if (!string.IsNullOrEmpty(sMessage))
                {
                    sMessage += Environment.NewLine;
                    sMessage += "Det finns ingen mottagare!";
                    returnValue = false;
                }
                else
                {
                    sMessage += "Det finns ingen mottagare!";
                    returnValue = false;
                }
            }

            if (!returnValue)
            {
                MessageBox.Show(sMessage, "Warning");
            }

            return returnValue;
        }

        #endregion

        #region Print

        /// <summary>
        /// Click handler for printing; a null request does nothing.
        /// </summary>
        internal void Print(object sender, RoutedEventArgs e)
        {
            if (_treatmentRequest != null)
            {
                switch (_treatmentRequest.MessageStatus)
                {
                    // A received request is printed only in Edit mode; in any other mode this case
                    // posts nothing.
                    case OPUS.BusinessLogic.MessageStatusEnum.RECEIVED:
                        if (_gui._mode == OPUS.BusinessLogic.Enums.RemittanceFormModesEnum.Edit)
                        {
                            // Record_ID of zero or less means the request has not been journaled
                            // yet, so the user is asked whether to journal it before printing;
                            // answering No prints nothing.
                            if (_treatmentRequest.Record_ID <= 0)
                            {
                                if (MessageBox.Show(Resources.frmTreatmentRequest_Message_PrintNotRegistered, "", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                                {
                                    // Journaling runs first so that Record_ID is set on the
                                    // request before the print request is posted.
                                    ToJournal();
                                    RequestPrintExternalMessageEventArgs e1 = new RequestPrintExternalMessageEventArgs(_treatmentRequest, OpusGlobal.Instance().App.Country);
                                    MessageBroker.Instance().PostMessage(this, e1);
                                }
                            }
                            else
                            {
                                RequestPrintExternalMessageEventArgs e1 = new RequestPrintExternalMessageEventArgs(_treatmentRequest, OpusGlobal.Instance().App.Country);
                                MessageBroker.Instance().PostMessage(this, e1);
                            }
                        }
                        break;

                    // Every status other than RECEIVED prints directly with the application's
                    // country.
                    default:
                        {
                            RequestPrintExternalMessageEventArgs e1 = new RequestPrintExternalMessageEventArgs(_treatmentRequest, OpusGlobal.Instance().App.Country);
                            MessageBroker.Instance().PostMessage(this, e1);
                        }
                        break;
                }
            }
        }

        #endregion

        #region isTreatmentRequestRegistered

        /// <summary>
        /// Returns false only for a received request with no record yet, which is the one case
        /// where Register journals it; in every other case it returns true, after a message for an
        /// already registered received request or a sent request.
        /// </summary>
        private bool isTreatmentRequestRegistered()
        {
            var returnValue = true;
            switch (_treatmentRequest.MessageStatus)
            {
                case OPUS.BusinessLogic.MessageStatusEnum.RECEIVED:
                    if (_treatmentRequest.Record_ID <= 0)
                    {
                        returnValue = false;
                    }
                    else
                    {
                        returnValue = true;
                        MessageBox.Show(Resources.frmTreatmentRequest_Message_AlreadyRegistered);
                    }
                    break;

                case OPUS.BusinessLogic.MessageStatusEnum.SENT:
                    MessageBox.Show(Resources.frmTreatmentRequest_Message_SendTreatmentyRequest);
                    returnValue = true;
                    break;

                default:
                    returnValue = true;
                    break;
            }
            return returnValue;
        }
        
        #endregion

        #region Register

        internal void Register(object sender, RoutedEventArgs e)
        {
            if (!isTreatmentRequestRegistered()) ToJournal();
        }

        #endregion

        #region ToJournal

        /// <summary>
        /// Journals the request and then notifies the rest of the application; the order matters,
        /// because Record_ID must be assigned before SetTreatmentRequestJournalID reads the
        /// request.
        /// </summary>
        private void ToJournal()
        {
            OpusGlobalEventArgs eOpusGlobal = new OpusGlobalEventArgs();
            // ActiveUserID is read back from the event arguments after posting, so it relies on a
            // broker subscriber filling them in.
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, eOpusGlobal);
            _treatmentRequest.User_ID = eOpusGlobal.ActiveUserID;

            OPUS.Data.Main.DataRecord NewRemittance = SaveReceivedTreatmentRequestToJournal(_treatmentRequest);
            var ds = OpusGlobal.Instance().InsertRecord(this, NewRemittance);
            // The insert returns a DataSet, and the new record's ID is taken from column "ID" of
            // the first row of the first table.
            _treatmentRequest.Record_ID = (int)ds.Tables[0].Rows[0]["ID"];

            var TrController = new TreatmentRequestController();
            TrController.SetTreatmentRequestJournalID(_treatmentRequest);

            OpenJournalEventArgs e1 = new OpenJournalEventArgs();
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, e1);

            // Other open forms are refreshed so that they show the new journal record.
            OpusGlobal.Instance().DoRefreshAllForms(this);

            MessageBox.Show(Resources.frmTreatmentRequest_Message_TreatmentRequestRegistered);
        }

        /// <summary>
        /// Builds an unsaved journal record for the request; the caller inserts it.
        /// </summary>
        public OPUS.Data.Main.DataRecord SaveReceivedTreatmentRequestToJournal(TreatmentRequest tr)
        {
            OpusGlobalEventArgs eOpusGlobal = new OpusGlobalEventArgs();
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, eOpusGlobal);

            OPUS.Data.Main.DataRecord RemittanceRecord = new OPUS.Data.Main.DataRecord();
            int? employeeLicenseId = null;
            int? businessLicenseId = null;

            try
            {
                // An ID of zero or less skips the lookup, leaving the employee license null in the
                // record.
                if (tr.Employee_ID > 0)
                {
                    DataSet dataSetEmployee = EmployeeManagement.GetEmployeeById(tr.Employee_ID);
                    employeeLicenseId = (int)dataSetEmployee.Tables[0].Rows[0]["EmployeeLicenseID"];
                }



                if (tr.Business_ID > 0)
                {

                    // The business license comes from the main web service, whereas the employee
                    // license comes from EmployeeManagement.
                    DataSet dataSetMessage = OpusGlobal.Instance().MainWebService.GetBusinessByID(tr.Business_ID);
                    businessLicenseId = (int)dataSetMessage.Tables[0].Rows[0]["BusinessLicenseID"];
                    
                }
                // These fields are set only after both lookups succeed, so an exception in a
                // lookup returns a record with default values.
                RemittanceRecord.Code = 22161; //Registered treatment request.
                RemittanceRecord.CodeX = 1;
                RemittanceRecord.Status = "U";
                RemittanceRecord.BusinessLicenseID = businessLicenseId;
                RemittanceRecord.CustomerID = eOpusGlobal.ActiveCustomerID;
                RemittanceRecord.EmployeeLicenseID = employeeLicenseId;
                // Joins the resource prefix with the institution, department and person names,
                // separated by single spaces.
                RemittanceRecord.RecordText = Resources.frmMessageCentral_TreatmentRequest_ToRecord_Text + " " + tr.Sender.InstName + " " + tr.Sender.DepartmentName + " " + tr.Sender.PersonName;
                RemittanceRecord.Invoiced = false;
            }
            catch (Exception ex)
            {
                // Exceptions are written to the console and not rethrown, so the caller still
                // receives a record.
                System.Console.WriteLine("{0} Exception caught.", ex);
            }


            return RemittanceRecord;
        }

        #endregion

        #endregion
    }
}
