using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Xml.Linq;
using System.Xml.XPath;

using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using static OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;

using OPUS.Global;
using OPUS.UI.Main;

using Remittance = OPUS.BusinessLogic.Entities.Remittance;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmRemittance : Rallavik.UI.Wpf.Base.frmBase
    {
        /// <summary>
        /// Assigned only by the three-argument constructor; the other constructors leave it at the
        /// enum's default value. ValidateUserInput, LoadRemittanceInfo and SetUpdateGUI branch on
        /// CANCELLATION and NextMessage, and SetServReqType turns it into the preselected
        /// request-type letter.
        /// </summary>
        private readonly RemittanceServiceTypeEnum _servType;
        /// <summary>
        /// Set by the constructors and changed later in two places: btnSave_Click switches to
        /// EditSavedMessage, and SendSavedRemittance switches to CreateNew, restoring
        /// EditSavedMessage when it aborts. btnOk_Click and ValidateUserInput read the current
        /// value, so a switch changes both what Send does and how strict validation is.
        /// </summary>
        private RemittanceFormModesEnum _mode;
        /// <summary>
        /// The RemittanceInfo that ctrlPatientInfo exposes after LoadData.
        /// InserRemittanceReceivedIntoRecords reads InstName from it, so registering requires
        /// LoadData to have run.
        /// </summary>
        private RemittanceInfo _remInfo;
        /// <summary>
        /// The remittance being edited. ToggleMode creates it in CreateNew mode, either LoadData
        /// overload replaces it, and btnSave_Click creates one if it is still null. Most send and
        /// update paths use it without a null check.
        /// </summary>
        private Remittance Rem { get; set; }
        /// <summary>
        /// Set by FillPrescriptions; frmBase_Loaded widens the window for the medication list only
        /// when this is true.
        /// </summary>
        private bool _prescriptionsFilled;
        /// <summary>
        /// An optional row that must carry "ServiceName" and "HerId" columns. When it is non-null
        /// and TBA is in use, SetData marks the message as sent by that service and AdaptGui shows
        /// the change-service button.
        /// </summary>
        private DataRow _serviceSenderRow = null;

        /// <summary>
        /// Replaced by a new instance on every GetFastLege call.
        /// </summary>
        private PatientController _patientController;

        /// <summary>
        /// Default constructor for CreateNew.
        /// </summary>
        public frmRemittance()
        {
            // Only builds the controls and translates them. ToggleMode is not called, so Rem stays
            // null and _mode keeps its default value until LoadData or a later caller sets them.
            InitializeComponent();
            ctrlMessageHeader.IsRemittance = true;
            Translate();
        }


        /// <summary>
        /// Constuctor for updating and viewing from MessageCentral.
        /// </summary>
        public frmRemittance(RemittanceFormModesEnum mode, int recordId, DataRow senderRow = null)
        {
            // ToggleMode runs here before any remittance is loaded, so the Rem-dependent parts
            // (cancelled splash, deadline state) are skipped; LoadData calls ToggleMode again once
            // Rem exists.
            InitializeComponent();
            _mode = mode;
            _serviceSenderRow = senderRow;
            Translate();
            ToggleMode();
            AdaptGui();
            ctrlMessageHeader.IsRemittance = true;
            // Routes the header's own send button to btnOk_Click, so the header button and the OK
            // button share one mode dispatch.
            ctrlMessageHeader.SendClicked += btnOk_Click;
        }

        /// <summary>
        /// Constructor for create new and send and TreatmentPlanned.
        /// </summary>
        public frmRemittance(RemittanceFormModesEnum mode, RemittanceServiceTypeEnum servType, DataRow senderRow = null)
        {
            // The order matters. _serviceSenderRow has to be assigned before ToggleMode, because
            // in CreateNew mode ToggleMode calls SetData, which reads that row to decide whether
            // the message is a service message.
            InitializeComponent();
            _mode = mode;
            _servType = servType;
            _serviceSenderRow = senderRow;
            Translate();
            // This is the only constructor that applies the print permission, so forms built by
            // the other constructors keep the button's default enabled state.
            Permission();
            ToggleMode();
            SetUniversalGUI();
            AdaptGui();
            ctrlMessageHeader.IsRemittance = true;
            ctrlMessageHeader.SendClicked += btnOk_Click;
            // Keeps the receiver labels in ctrlPatientInfo in step with the header's recipient
            // list. LoadRemittanceInfo unhooks this handler again after a successful external
            // send.
            ctrlMessageHeader.GetMsgHeaderInfo().MessageOriginalRecipients.CollectionChanged += UpdateRecievers;
        }

        /// <summary>
        /// Adjusts shared controls to the installation's settings. The Swedish variant gets the KI
        /// layout. With TBA on, a service sender row shows the change-service button and makes the
        /// header preselect the communication party. With TBA off, all service fields are hidden.
        /// </summary>
        private void AdaptGui()
        {
            if (IsSwedishRemittance())
            {
                ctrlPatientInfo.ApplyKiUpdates();
            }

            var userSettings = OpusGlobal.Instance();

            if (userSettings.UseTba())
            {
                if (_serviceSenderRow != null)
                {
                    ctrlPatientInfo.btnChangeService.Visibility = Visibility.Visible;
                    ctrlMessageHeader.PreselectCommunicationParty = true;
                }
            }
            else
            {                
                ctrlPatientInfo.HideServiceFields();
            }
        }

        /// <summary>
        /// Reads a global setting, not the current remittance; IsKiRemittance is the per-message
        /// check based on Rem.MessageType.
        /// </summary>
        private bool IsSwedishRemittance()
        {
            return OpusGlobal.Instance().IsSwedishRemittance();
        }

        /// <summary>
        /// Loads a remittance through its journal record id and binds it to the body, patient and
        /// XML controls. This overload is the one that restores the saved send mode and applies the
        /// student send restriction.
        /// </summary>
        public void LoadData(int recordId)
        {
            Rem = OPUS.BusinessLogic.Facade.Remittance.GetRemittanceByRecordID(recordId);
            ctrlRemittance.DataBind(Rem);
            ctrlPatientInfo.DataBind(Rem);

            // After DataBind the patient-info control's DataContext must be a RemittanceInfo; any
            // other type makes this cast throw InvalidCastException.
            _remInfo = (RemittanceInfo)ctrlPatientInfo.DataContext;

            var userSettings = OpusGlobal.Instance();
            if (!IsSwedishRemittance())
            {
                // Attachments are read from the journal record only outside the Swedish variant.
                GetAttachements();
            }

            ctrlMessageHeader.DataBind(_remInfo);
            // Must follow ctrlMessageHeader.DataBind, because it writes the send mode into the
            // header's first recipient.
            SetSendingModeForSavedRem();

            SetServReqType(_servType);

            DataContext = Rem;

            ctrlViewXml.BindData(Rem);
            // Second ToggleMode call, now that Rem holds loaded data, so the cancelled splash and
            // the deadline picker reflect its status.
            ToggleMode();
            if (IsSwedishRemittance())
            {
                // Ska inte gå att skicka om remiss från student som inte är godkänd
                var isStudentOutbox = Journal.GetStatusFromJournalRow(recordId).ToUpper() == "STU";
                bool allowSendError = userSettings.Permission.HasAccess(OPUS.Main.Entity.Remiss, OPUS.Main.Permission.Adminskrivbehörighet);
                ctrlMessageHeader.SendAllowed = isStudentOutbox == false || allowSendError;
            }
        }

        /// <summary>
        /// Loads by message GUID. Unlike the record-id overload, it always loads attachments and
        /// sets neither the saved send mode nor the student send restriction.
        /// </summary>
        public void LoadData(Guid remittanceId)
        {
            Rem = OPUS.BusinessLogic.Facade.Remittance.GetRemittance(remittanceId);
            ctrlRemittance.DataBind(Rem);
            ctrlPatientInfo.DataBind(Rem);

            _remInfo = (RemittanceInfo)ctrlPatientInfo.DataContext;

            GetAttachements();
            ctrlMessageHeader.DataBind(_remInfo);

            SetServReqType(_servType);
            ctrlViewXml.BindData(Rem);
            DataContext = Rem;
            ToggleMode();
        }

        /// <summary>
        /// Fills the medication list from e-prescriptions and raises the flag that frmBase_Loaded
        /// reads. The width adjustment therefore happens only if this runs before that handler.
        /// </summary>
        public void FillPrescriptions(List<Prescription> list)
        {
            ctrlRemittance.FillMedicationsFromEPrescription(list);
            _prescriptionsFilled = true;
        }

        /// <summary>
        /// Hands both texts to the remittance control, which decides where they go.
        /// </summary>
        public void FillFmCaveText(string caveText, string sfmLibText)
        {
            ctrlRemittance.FillFmCave(caveText, sfmLibText);
        }

        /// <summary>
        /// Sets resource texts on buttons, tabs and labels. Every constructor calls it first, so
        /// later mode setup can override its values; SetUpdateGUI, for example, replaces the window
        /// title for a cancellation.
        /// </summary>
        private void Translate()
        {
            btnCancel.Content = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_btnCancel;
            btnSave.Content = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_btnSave;
            btnAddressBook.Content = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_btnAddressBook;

            Title = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_Title;

            ctrlPatientInfo.lblReferringTreater_Name_Name.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlPatientInfo_lblReferringTreater_Name_Name;
            ctrlPatientInfo.lbl_Reciever_PersonName_Name.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlPatientInfo_lbl_Reciever_PersonName_Name;

            tiViewRemittance.Header = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_tbControl_MainInformation;
            tiViewXml.Header = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_tbControl_AllInformation;

            ctrlCancelled.SplashText = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_Cancelled;
        }

        /// <summary>
        /// Enables printing only for users with admin write permission on the print-remittance
        /// entity; SetReadOnlyGUI only changes the button's visibility.
        /// </summary>
        private void Permission()
        {
            OpusGlobal opus = OpusGlobal.Instance();

            //Skriv ut best.
            btnPrint.IsEnabled = opus.Permission.HasAccess(OPUS.Main.Entity.SkrivUtRemiss, OPUS.Main.Permission.Adminskrivbehörighet);
        }

        /// <summary>
        /// Maps the service type to the one-letter code held as SelectedValue in the request-type
        /// combobox, which LoadRemittanceInfo later copies into ServReq_ServType. Example:
        /// CANCELLATION selects "C". Any other value leaves the current selection unchanged.
        /// </summary>
        private void SetServReqType(RemittanceServiceTypeEnum servType)
        {
            switch (servType)
            {
                case RemittanceServiceTypeEnum.SendSavedRemittance:
                    ctrlRemittance.cboServReqType.SelectedValue = "A";
                    break;
                case RemittanceServiceTypeEnum.CANCELLATION:
                    ctrlRemittance.cboServReqType.SelectedValue = "C";
                    break;
                case RemittanceServiceTypeEnum.NextMessage:
                    ctrlRemittance.cboServReqType.SelectedValue = "M";
                    break;
                case RemittanceServiceTypeEnum.TreatmentPlanned:
                    ctrlRemittance.cboServReqType.SelectedValue = "N";
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Applies the mode's control setup. Called from the constructors and again from LoadData,
        /// so each case has to tolerate running twice and running with Rem still null.
        /// </summary>
        private void ToggleMode()
        {
            switch (_mode)
            {
                case RemittanceFormModesEnum.CreateNew:
                    // SetCreateNewGUI selects index 0 in the three comboboxes, which
                    // LoadRemittanceInfo later reads with SelectedValue.ToString().
                    SetCreateNewGUI();
                    // Rem must exist before SetData, which returns without doing anything when Rem
                    // is null.
                    Rem = new Remittance();
                    SetData();

                    // Fast Lege
                    GetFastLege();

                    // A new remittance has no stored XML to show, so both tabs are hidden and the
                    // tab border is removed.
                    tiViewXml.Visibility = Visibility.Hidden;
                    tiViewRemittance.Visibility = Visibility.Hidden;
                    tbControl.BorderBrush = Brushes.Transparent;
                    break;
                case RemittanceFormModesEnum.Edit:
                    SetEditGUI();
                    break;
                case RemittanceFormModesEnum.ReadFromMessageCentral:
                    SetReadOnlyGUI();
                    break;
                case RemittanceFormModesEnum.Register:
                    SetRegisterGUI();
                    break;
                case RemittanceFormModesEnum.Update:
                    SetUpdateGUI();
                    break;
                case RemittanceFormModesEnum.EditSavedMessage:
                    SetEditGUI();
                    // On the first ToggleMode call Rem is still null and SetData returns at once.
                    // On the call from LoadData it overwrites the loaded sender, department and
                    // patient fields with the currently active context.
                    SetData();
                    break;
                default:
                    // Every mode listed above is handled; any other value stops construction with
                    // this exception.
                    throw new ArgumentNullException("MODE IS NOT RECOGNISED!");
            }

            // Shows the cancelled splash only for a loaded, cancelled remittance and hides it
            // otherwise; while Rem is null its visibility is left as it is.
            if (Rem != null)
            {
                if (Rem.RemittanceStatus == RemittanceStatusEnum.CANCELLED)
                {
                    ctrlCancelled.Visibility = Visibility.Visible;
                }
                else
                {
                    ctrlCancelled.Visibility = Visibility.Hidden;
                }
            }
        }

        /// <summary>
        /// Looks up the general practitioner for the active customer. The first table's first row
        /// is read, column 0 as name and column 1 as HPR; further rows are ignored, and no rows
        /// leaves both text boxes untouched. The DataSet must contain at least one table.
        /// </summary>
        private void GetFastLege()
        {
            _patientController = new PatientController();
            DataSet fastLege = _patientController.GetPatientGeneralPractitionerFromHealthCard(OpusGlobal.Instance().ActiveCustomer.ActorID);

            if (fastLege.Tables[0].Rows.Count > 0)
            {
                string name = fastLege.Tables[0].Rows[0][0].ToString();
                string HPR = fastLege.Tables[0].Rows[0][1].ToString();

                ctrlRemittance.txtBoxFastLegeName.Text = name;
                ctrlRemittance.txtBoxFastLegeHPR.Text = HPR;
            }
        }

        #region GUI methods

        /// <summary>
        /// Single entry point for OK and the header's Send button; the mode decides whether it
        /// sends, updates, registers, sends a saved draft or just closes.
        /// </summary>
        private void btnOk_Click(object sender, RoutedEventArgs e)
        {
            switch (_mode)
            {
                case RemittanceFormModesEnum.CreateNew:
                    LoadRemittanceInfo(true);
                    break;
                case RemittanceFormModesEnum.Edit:
                    UpdateRemittance();
                    break;
                case RemittanceFormModesEnum.ReadFromMessageCentral:
                    Close();
                    break;
                case RemittanceFormModesEnum.Register:
                    RegisterRemittance();
                    break;
                case RemittanceFormModesEnum.Update:
                    // Update mode covers cancellation and next-message; LoadRemittanceInfo reads
                    // _servType to tell them apart.
                    LoadRemittanceInfo(true);
                    break;
                case RemittanceFormModesEnum.EditSavedMessage:
                    SendSavedRemittance();
                    break;
                default:
                    // Unlike ToggleMode's default, an unknown mode here throws
                    // NotImplementedException naming the value.
                    throw new NotImplementedException("Unknown enum: " + _mode.ToString());
            }

            // The send audit entry is written after each mode that does not throw, independent of
            // what the chosen path did, including a plain close in read-only mode.
            AuditRemittanceSend();
        }

        /// <summary>
        /// Same as the create-new send path, with the no-medication question enabled.
        /// </summary>
        private void button1_Click(object sender, RoutedEventArgs e)
        {
            LoadRemittanceInfo();
        }

        /// <summary>
        /// Registers a received remittance. It inserts a "received" journal row first and stores
        /// that row's id on Rem before UpdateRemittance, so the persisted remittance points at the
        /// new row; the status is then set to READ through the message GUID.
        /// </summary>
        private void RegisterRemittance()
        {
            var remController = new RemittanceController();
            Rem.Record_ID = InserRemittanceReceivedIntoRecords();
            remController.UpdateRemittance(Rem);
            remController.SetRemittanceStatus(RemittanceStatusEnum.READ, Rem.MessageGUID);

            Close();
        }

        /// <summary>
        /// Persists Rem as it stands; no control values are copied into it here.
        /// </summary>
        private void UpdateRemittance()
        {
            var remController = new RemittanceController();
            remController.UpdateRemittance(Rem);
            Close();
        }

        /// <summary>
        /// Main send routine. If validation fails it returns without a message of its own, and the
        /// window stays open. Otherwise it copies the form into Rem.RemittanceInfo, chooses
        /// external or internal delivery and records the result.
        /// </summary>
        private void LoadRemittanceInfo(bool checkMedication = true)
        {
            if (ValidateUserInput(checkMedication))
            {
                Customer patient = OpusGlobal.Instance().ActiveCustomer;


                #region Remittance

                // The municipality code always comes from the active customer, not from the loaded
                // remittance.
                Rem.RemittanceInfo.PatientMunicipalityCode = patient.MunicipalityCode;
                Remittance remittance = ctrlRemittance.DataContext as Remittance;
                // A loaded remittance is bound as the control's DataContext and supplies its own
                // diagnosis list; a new one has no such context, so the control's Diagnosis list
                // is used.
                Rem.RemittanceInfo.Diagnosis = (remittance != null ? remittance.Diagnosis : ctrlRemittance.Diagnosis);
                Rem.RemittanceInfo.CurrentProblem = ctrlRemittance.txtCurrentProblem.Text;
                Rem.RemittanceInfo.EarlierDiseases = ctrlRemittance.txtEarlierDiseases.Text;
                Rem.RemittanceInfo.Cave = ctrlRemittance.txtCave.Text;
                Rem.RemittanceInfo.WhishedTreatment = ctrlRemittance.txtWishedTreatment.Text;
                Rem.RemittanceInfo.Family = ctrlRemittance.txtFamily.Text;
                Rem.RemittanceInfo.Pharmaceuticals = ctrlRemittance.Pharmaceuticals;
                Rem.RemittanceInfo.FindingsDesc = ctrlRemittance.txtFindings.Text;
                // SelectedValue.ToString() needs a selected item; a null selection in this or the
                // two other comboboxes below throws NullReferenceException.
                Rem.RemittanceInfo.Priority = ctrlRemittance.cboPrio.SelectedValue.ToString();
                Rem.RemittanceInfo.FastLegeName = ctrlRemittance.txtBoxFastLegeName.Text;
                Rem.RemittanceInfo.FastLegeHPR = ctrlRemittance.txtBoxFastLegeHPR.Text;
                Rem.RemittanceInfo.ServReq_ServType = ctrlRemittance.cboServReqType.SelectedValue.ToString();
                // The issue date is stamped at send time, replacing any earlier value such as one
                // stored with a saved draft.
                Rem.RemittanceInfo.ServReq_IssueDate = DateTime.Now;
                Rem.RemittanceInfo.ServReq_MsgDescr = ctrlRemittance.cboRemittanceType.SelectedValue.ToString();


                // The receiver counts as a service only when the label holds a value that
                // TbaHelper recognises as a service HerId. Only then are the department and
                // service names copied; otherwise ReceiverIsService keeps its previous value.
                if (ctrlPatientInfo.lblReceiver_ServiceHerIdNumber.Content != null)
                {
                    var serviceHerIdNumberContent = ctrlPatientInfo.lblReceiver_ServiceHerIdNumber.Content.ToString();

                    if (TbaHelper.IsServiceHerId(serviceHerIdNumberContent))
                    {
                        Rem.RemittanceInfo.ReceiverIsService = true;
                        Rem.RemittanceInfo.ReciverDepartmentName = ctrlPatientInfo.lblReciever_DepartmentName.Content.ToString();
                        Rem.RemittanceInfo.ReceiverServiceName = ctrlPatientInfo.lblReceiver_ServiceName.Content.ToString();
                    }

                }
                // Captured before any send call so that the cancellation export and status change
                // below act on the GUID of the remittance that was open.
                Guid tempGuid = Rem.MessageGUID;

                // For a cancellation or next message, the current GUID becomes the reference to
                // the original request.
                if (_servType == RemittanceServiceTypeEnum.CANCELLATION || _servType == RemittanceServiceTypeEnum.NextMessage)
                    Rem.RemittanceInfo.OriginalRemittacne_ServReq_ID = Rem.MessageGUID.ToString();

                #endregion


                //Hämta header.
                MessageHeaderInfo msgHeader = ctrlMessageHeader.GetMsgHeaderInfo();

                RemittanceController remController = new RemittanceController();

                // A cancellation goes out without attachments.
                if (_servType == RemittanceServiceTypeEnum.CANCELLATION) msgHeader.ListOfAttachements.Clear();

                // Ny remiss och sändsätt externt Skicka via KIT eller Sjukvårdscenral
                // ELLER GAMMAL remiss med externt sändsätt
                if (SearchExternalSendMode(msgHeader) || Rem.MessageRoutingType == MessageRoutingTypeEnum.EXTERNAL)
                {
                    // Without complete link settings nothing is sent; HandleGalbemexLinkSettings
                    // lists what is missing and the window stays open.
                    if (OPUS.BusinessLogic.Facade.ExternalServices.CheckGalbemexLinkSettings())
                    {
                        remController.SendExternalRemittance(Rem, msgHeader);

                        // MessageStatus is read after SendExternalRemittance returns. Statuses
                        // other than SENT and SEND_FAILURE fall through with no action and leave
                        // the window open.
                        switch (Rem.MessageStatus)
                        {
                            case MessageStatusEnum.SENT:
                            {
                                if (_servType != RemittanceServiceTypeEnum.CANCELLATION)
                                {
                                    //sparar journalrad
                                    Rem.Record_ID = SaveToJournal();
                                    remController.ExportRemittance(Rem);

                                    if (msgHeader.ListOfAttachements.Count > 0)
                                    {
                                        remController.SaveAttachements(Rem, msgHeader.ListOfAttachements);
                                        remController.UpdateRemittanceAttachements(Rem);
                                    }
                                }
                                else
                                {
                                    // Cancellation order: export the cancellation under the
                                    // original GUID, mark the journal row cancelled, refresh open
                                    // forms, set the stored remittance to CANCELLED, then inform
                                    // the user and audit.
                                    remController.ExportCancellationRemittance(Rem, tempGuid);

                                    remController.CancelRemittanceInJournal(Rem.Record_ID, RemittanceServiceTypeEnum.CANCELLATION);
                                    OpusGlobal.Instance().DoRefreshAllForms(this);

                                    remController.CancelRemittance(RemittanceStatusEnum.CANCELLED, tempGuid);
                                    System.Windows.MessageBox.Show(Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_Message_CancellationSent);
                                    AuditCancelRemittance();
                                }

                                // Both header subscriptions are removed before Close, so later
                                // header events no longer reach this window.
                                ctrlMessageHeader.SendClicked -= btnOk_Click;
                                ctrlMessageHeader.GetMsgHeaderInfo().MessageOriginalRecipients.CollectionChanged -= UpdateRecievers;
                                Close();
                                break;
                            }
                            case MessageStatusEnum.SEND_FAILURE:
                            {
                                // A failed send is still exported, with its failure status; the
                                // error text is shown and the window stays open so the user can
                                // try again.
                                remController.ExportRemittance(Rem);
                                System.Windows.MessageBox.Show(Rem.ErrorMessage);
                                break;
                            }
                        }
                    }
                    else
                    {
                        HandleGalbemexLinkSettings();
                    }
                }
                else if (!SearchExternalSendMode(msgHeader))
                {
                    // Cancelling an internal remittance that was already sent updates the whole
                    // conversation; see CancelRemittance.
                    if (Rem.MessageStatus == MessageStatusEnum.SENT && _servType == RemittanceServiceTypeEnum.CANCELLATION)
                    {
                        CancelRemittance(remController);
                    }
                    else
                    {
                        bool isSwedishRemittance = IsSwedishRemittance();
                        // The message type follows the installation setting: the KI type for the
                        // Swedish variant, the KITH type otherwise.
                        Rem.MessageType = (isSwedishRemittance == true ? ExternalMessageTypesEnum.Remittance_KI : ExternalMessageTypesEnum.REMITTANCE_KITH);

                        int studentJournalRowRecordId = 0;

                        remController.SendInternalRemittance(Rem, msgHeader);

                        // Checked before SaveToJournal replaces Record_ID, because the student
                        // status belongs to the old row; after the next step the id refers to the
                        // new sent row.
                        if (IsStudentJournalRow(Rem.Record_ID))
                        {
                            studentJournalRowRecordId = Rem.Record_ID;
                        }

                        //sparar journalrad
                        Rem.Record_ID = SaveToJournal();

                        // The export runs after Record_ID holds the new journal row id.
                        remController.ExportRemittance(Rem);
                        if (isSwedishRemittance)
                        {
                            // Swedish variant only. Files are linked to the new row, and for a
                            // former student row the student's employee number is written to the
                            // new row and the teacher and student rows are linked.
                            Rem.LinkFilesToJournalRow();
                            
                            if (studentJournalRowRecordId > 0)
                            {
                                UpdateJournalField("StudentActor_ID", Rem.RemittanceInfo.ReferringStudentEmployeeNumber, Rem.Record_ID);
                                UpdateTeacherAndStudentJournalRowOnSend(Rem.Record_ID, studentJournalRowRecordId);
                            }
                        }

                        // Snapshot taken before ImportRemittance. The attachments below are saved
                        // against this copy, not against Rem.
                        var tempRemittance = Rem.Clone() as Remittance;

                        remController.ImportRemittance(Rem);

                        // Attachments are stored here only outside the Swedish variant; the
                        // Swedish path links files to the journal row above instead.
                        if (!isSwedishRemittance && msgHeader.ListOfAttachements.Count > 0)
                        {
                            remController.SaveAttachements(tempRemittance, msgHeader.ListOfAttachements);
                            remController.UpdateRemittanceAttachements(tempRemittance);
                        }
                    }

                    // The internal path closes the window whatever happened above, cancellation
                    // included.
                    Close();
                }
            }
        }

        /// <summary>
        /// Cancels a sent internal remittance across its conversation. Rem.RefToConversationGUID
        /// must have a value, otherwise .Value throws InvalidOperationException.
        /// </summary>
        private void CancelRemittance(RemittanceController remittanceController)
        {
            remittanceController.CancelRemittanceInJournal(Rem.Record_ID, RemittanceServiceTypeEnum.CANCELLATION);
            OpusGlobal.Instance().DoRefreshAllForms(this);

            // Every stored remittance in the conversation is updated, not only Rem.
            List<Remittance> relevantRemittances = remittanceController.GetRemittancesByConversationId(Rem.RefToConversationGUID.Value);

            var header = ctrlMessageHeader.GetMsgHeaderInfo();
            foreach (var remittance in relevantRemittances)
            {
                // Each member is marked with service type "C", gets new XML, is persisted and is
                // then set to CANCELLED through its own GUID.
                remittance.RemittanceInfo.ServReq_ServType = "C";
                // The XML is built from Rem and the current header for every member, with the KI
                // internal format in the Swedish variant.
                remittance.XmlMessage = (IsSwedishRemittance() ? Rem.ToKiInternalXml(header) : Rem.ToInternalXml(header));
                remittanceController.UpdateRemittance(remittance);
                remittanceController.CancelRemittance(RemittanceStatusEnum.CANCELLED, remittance.MessageGUID);
            }

            System.Windows.MessageBox.Show(Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_Message_CancellationSent);
            AuditCancelRemittance();
        }

        /// <summary>
        /// Returns true only when the row's status upper-cases to "STU". Any exception while
        /// reading the status, for example for an id that has no row, yields false instead of
        /// propagating, unlike the same check in LoadData and SendSavedRemittance.
        /// </summary>
        private bool IsStudentJournalRow(int recordId)
        {
            bool isRowOfTypeStudent = false;
            try
            {
                // kolla status från journalraden
                isRowOfTypeStudent = Journal.GetStatusFromJournalRow(recordId).ToUpper() == "STU";
            }
            catch { /* never mind errors */ }
            return isRowOfTypeStudent;
        }

        #endregion


        #region methods

        /// <summary>
        /// Fills Rem with the active enterprise, business, employee and patient. It only writes
        /// fields and saves nothing, and it returns at once when Rem is null.
        /// </summary>
        private void SetData()
        {
            if (Rem == null)
                return;

            try
            {
                OpusGlobal userSettings = OpusGlobal.Instance();
                Enterprise enterprise = userSettings.ActiveEnterprise;
                Customer patient = userSettings.ActiveCustomer;
                Business business = userSettings.ActiveBusiness;
                Employee employee = userSettings.ActiveEmployee;
                User user = userSettings.ActiveUser;
                bool isServiceMessage = false;

                // With TBA off, a message is never a service message. With it on, it is one when a
                // service sender row was passed or the remittance is already flagged as a service.
                if (userSettings.UseTba() == false)
                    isServiceMessage = false;
                else
                    isServiceMessage = _serviceSenderRow != null || Rem.RemittanceInfo.IsService;

                Rem.Enterprise_ID = enterprise.ActorID;
                Rem.Business_ID = business.ActorID;
                Rem.Customer_ID = patient.ActorID;
                Rem.Employee_ID = employee.ActorID;
                Rem.User_ID = user.UserID;
                Rem.MessageType = (IsSwedishRemittance() == true ? ExternalMessageTypesEnum.Remittance_KI : ExternalMessageTypesEnum.REMITTANCE_KITH);

                // A service message keeps its institution fields, which are not overwritten from
                // the active enterprise.
                if (isServiceMessage == false)
                {
                    Rem.RemittanceInfo.InstName = enterprise.CompanyName;
                    Rem.RemittanceInfo.InstNumber = enterprise.OrgNo;
                    Rem.RemittanceInfo.InstActorId = enterprise.ActorID;
                }

                // Kliniktillhörigheten är endast departement
                if (Rem.RemittanceInfo.IsService == false)
                {
                    Rem.RemittanceInfo.DepartmentName = business.CompanyName;
                    Rem.RemittanceInfo.DepartmentHerId = business.EmailExtranet;
                    Rem.RemittanceInfo.DepartmentActorId = business.ActorID.ToString();
                }

                // A passed service row always marks the remittance as a service and supplies its
                // name and HerId, regardless of the TBA setting.
                if (_serviceSenderRow != null)
                {
                    Rem.RemittanceInfo.IsService = true;
                    Rem.RemittanceInfo.ServiceName = _serviceSenderRow["ServiceName"].ToString();
                    Rem.RemittanceInfo.ServiceHerIdNumber = _serviceSenderRow["HerId"].ToString();
                }

                // Remittent
                if (isServiceMessage == false)
                {
                    // The active employee becomes the referring treater only for non-service
                    // messages.
                    Rem.RemittanceInfo.ReferringTreaterName = employee.DisplayedFirstNameLastName; 
                    Rem.RemittanceInfo.ReferringTreaterHerId = employee.EmailExtranet;
                    Rem.RemittanceInfo.ReferringTreaterId = employee.ActorID.ToString(); 
                    Rem.RemittanceInfo.ReferringTreaterTitle = employee.Title;
                    Rem.RemittanceInfo.ReferringTreaterEmployeeNumber = employee.EmployeeNo;
                }

                //bind databinding properties med remitent info
                ctrlPatientInfo.DataContext = Rem.RemittanceInfo;

                //Patientinfo

                Rem.RemittanceInfo.PatientName = patient.LastName + ", " + patient.FirstName;
                // Name above and number here come from the active customer; the name is built as
                // "Last, First".
                Rem.RemittanceInfo.PatientSSN = patient.DisplayedPersonalNo;

                // The number type defaults to "FNR" and becomes "DNR" when the first digit is 4 or
                // higher. Example: "41…" gives DNR, "12…" gives FNR. A non-digit first character
                // makes int.Parse throw FormatException, and an empty number keeps FNR.
                Rem.RemittanceInfo.PatientNumberType = "FNR";
                string pnr = patient.DisplayedPersonalNo;
                if (pnr.Length > 0)
                {
                    int firstNumber = int.Parse(pnr[0].ToString());
                    if (firstNumber >= 4)
                        Rem.RemittanceInfo.PatientNumberType = "DNR";
                }

                Rem.RemittanceInfo.PatientAddress1 = patient.Address1;
                Rem.RemittanceInfo.PatientPostcode = patient.PostalCode;
                Rem.RemittanceInfo.PatientCity = patient.City;

                Rem.RemittanceInfo.PatientPhone = patient.PhoneHome;
                Rem.RemittanceInfo.PatientPhone2 = patient.PhoneMobile;
                // The patient's Sex value is stored as its string form.
                Rem.RemittanceInfo.PatientSex = patient.Sex.ToString();


                // Only a Patient with NBHealth set gets the latest cave text from the health
                // module; it replaces whatever txtCave already holds.
                var patientToDetermineNbHealth = patient as Patient;
                if (patientToDetermineNbHealth != null)
                {
                    if (patientToDetermineNbHealth.NBHealth)
                    {
                        var fetcher = new OPUS.DataAccess.Dental.Health.HealthFetcher();
                        var caveLatestString = fetcher.GetCaveLatestString(patientToDetermineNbHealth.ActorID);
                        ctrlRemittance.txtCave.Text = caveLatestString;
                    }
                }


            }
            catch (Exception)
            {
                // Rethrows with the original stack trace, so errors reach the constructor or
                // LoadData that called ToggleMode.
                throw;
            }
        }

        /// <summary>
        /// Collects every missing-field message into one text and returns whether sending or saving
        /// may go on. A cancellation is always accepted.
        /// </summary>
        private bool ValidateUserInput(bool checkMedication = true)
        {
            if (_servType == RemittanceServiceTypeEnum.CANCELLATION) return true;

            bool isValidated = true;
            string noValue = string.Empty;

            string recieverError = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_ValMessReciever;
            string regTreatError = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_ValMessRegTreat;
            string diagnosisError = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_ValMessDiagnosis;

            // A diagnosis is required only outside the Swedish variant, read from the bound
            // remittance when there is one and otherwise from the control's own list.
            Remittance remittance = ctrlRemittance.DataContext as Remittance;
            if (remittance != null)
            {
                if (remittance.Diagnosis.Count == 0 && IsSwedishRemittance() == false)
                {
                    noValue += diagnosisError + "\n";
                    isValidated = false;
                }
            }
            else
            {
                if (IsSwedishRemittance() == false && ctrlRemittance.Diagnosis.Count == 0)
                {
                    noValue += diagnosisError + "\n";
                    isValidated = false;
                }
            }

            // While saving a draft, a missing diagnosis stops at once with its message; unlike the
            // checks below, it offers no "save anyway" choice.
            if (_mode == RemittanceFormModesEnum.EditSavedMessage && isValidated == false)
            {
                System.Windows.MessageBox.Show(noValue);
                return false;
            }


            // The fast-lege name is mandatory in every variant.
            if (string.IsNullOrEmpty(ctrlRemittance.txtBoxFastLegeName.Text))
            {
                noValue += regTreatError + "\n";
                isValidated = false;
            }

            // At least one original recipient is needed; copy recipients do not count.
            if (ctrlMessageHeader.GetMsgHeaderInfo().MessageOriginalRecipients.Count <= 0)
            {
                noValue += recieverError + "\n";
                isValidated = false;
            }
            if (string.IsNullOrEmpty(ctrlRemittance.txtCurrentProblem.Text))
            {
                // These two messages end in "\n\r", while the ones above end in "\n".
                noValue += Rallavik.UI.Wpf.Properties.Resources.frmRemittance_Error_CurrentProblemsEmpty + "\n\r";
                isValidated = false;
            }
            if (string.IsNullOrEmpty(ctrlRemittance.txtWishedTreatment.Text))
            {
                noValue += Rallavik.UI.Wpf.Properties.Resources.frmRemittance_Error_WishedTreatmentEmpty + "\n\r";
                isValidated = false;
            }

            // The no-medication question is asked only when every earlier check passed and
            // checkMedication is true. Either list or free text counts as medication. Answering
            // Yes accepts, answering No rejects.
            if (ctrlRemittance.Pharmaceuticals.Count == 0
                && string.IsNullOrWhiteSpace(ctrlRemittance.txtPharmaceuticalsUnstructered.Text)
                && isValidated && checkMedication)
            {
                string msg = string.Empty;

                if (_mode == RemittanceFormModesEnum.EditSavedMessage)
                    msg = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_Question_NoMedications_Save;
                else
                    msg = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_Question_NoMedications;

                if (System.Windows.MessageBox.Show(msg, string.Empty, System.Windows.MessageBoxButton.YesNo) == System.Windows.MessageBoxResult.Yes)
                    isValidated = true;
                else
                    isValidated = false;
            }


            // When the input is invalid, draft saving (EditSavedMessage) offers to save without
            // the mandatory fields; other modes show the collected messages under a heading. If
            // the only failure was a No to the medication question, noValue is empty and no
            // message is shown.
            if (!isValidated)
            {
                // Kan förmodligen bara förekomma vid sparande av remiss,
                // fler felmeddelande i inmatning gör att man kan välja att spara ändå.
                if (_mode == RemittanceFormModesEnum.EditSavedMessage)
                {
                    if (System.Windows.MessageBox.Show(Rallavik.UI.Wpf.Properties.Resources.frmRemittance_Question_SaveWithoutMandatoryFields, string.Empty, System.Windows.MessageBoxButton.YesNo) == System.Windows.MessageBoxResult.Yes)
                        isValidated = true;
                    else
                        isValidated = false;
                }
                else
                {
                    if (!string.IsNullOrWhiteSpace(noValue))
                    {
                        noValue = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_ValMess + "\n" + noValue;
                        System.Windows.MessageBox.Show(noValue);
                    }
                }
            }

            return isValidated;
        }

        /// <summary>
        /// Reads Rem.MessageType, so Rem must be set; UpdateRecievers calls this for file-mode
        /// recipients.
        /// </summary>
        private bool IsKiRemittance()
        {
            return (Rem.MessageType == ExternalMessageTypesEnum.Remittance_KI);
        }

        //eventhandler för när användaren ändrar i mottagarlistan.
        void UpdateRecievers(object sender, NotifyCollectionChangedEventArgs e)
        {
            //hämta header
            MessageHeaderInfo header = ctrlMessageHeader.GetMsgHeaderInfo();

            //on add
            if (e.Action == NotifyCollectionChangedAction.Add)
            {
                // On each addition all receiver labels are cleared and then redrawn from the whole
                // list. Every recipient overwrites the same labels, so with several recipients the
                // last one's values remain.
                ClearReceiverFields();

                for (int i = 0; i < header.MessageOriginalRecipients.Count; i++)
                {
                    // Service recipients skip the person, organisation and local-id labels and
                    // fill the service labels further down instead.
                    bool isServiceReceiver = header.MessageOriginalRecipients[i].IsService;

                    //Personal
                    if (isServiceReceiver == false)
                        ctrlPatientInfo.lblReciever_PersonName.Content = (header.MessageOriginalRecipients[i].PersonName);

                    //Personal - Sänt via Fil
                    if (header.MessageOriginalRecipients[i].MessageSendMode == MessageSendModeEnum.File && IsKiRemittance())
                    {
                        //Hantera Ki sätt aktuella titel, efternamn, förnamn med id
                        if (header.MessageOriginalRecipients[i].PersonId != null)
                        {
                            // For a KI remittance sent by file, PersonId is parsed as an int
                            // employee id (a non-numeric value throws FormatException), and that
                            // employee's title, number and name are written into Rem.
                            EmployeeHandler employee = new EmployeeHandler(int.Parse(header.MessageOriginalRecipients[i].PersonId));
                            Rem.RemittanceInfo.RecieverTreaterTitle = employee.Data.Title;
                            Rem.RemittanceInfo.RecieverTreaterEmployeeNumber = employee.Data.EmployeeNo;
                            Rem.RemittanceInfo.ReceiverTreaterName = employee.Data.DisplayedFirstNameLastName;
                        }

                        // Re-applies the KI layout so the patient-info control shows the updated
                        // receiver fields.
                        ctrlPatientInfo.ApplyKiUpdates();
                    }
                    //Personal - Sänd via fil
                    else if (header.MessageOriginalRecipients[i].MessageSendMode == MessageSendModeEnum.File)
                    {
                        //Personal
                        if (isServiceReceiver == false)
                            ctrlPatientInfo.lblReciever_PersonId.Content = (header.MessageOriginalRecipients[i].PersonId + " (" + Rallavik.UI.Wpf.Properties.Resources.frmRemittanceUpdateReciever_Local_ID + ")");
                        //Klinik
                        if (isServiceReceiver == false)
                            ctrlPatientInfo.lblReciever_DepartmentNo.Content = (header.MessageOriginalRecipients[i].DepartmentActorId + " (" + Rallavik.UI.Wpf.Properties.Resources.frmRemittanceUpdateReciever_Local_ID + ")");
                    }
                    else
                    {
                        //Personal
                        if (isServiceReceiver == false)
                            ctrlPatientInfo.lblReciever_PersonId.Content = (header.MessageOriginalRecipients[i].PersonHerId + " (" + Rallavik.UI.Wpf.Properties.Resources.frmRemittanceUpdateReciever_Her_ID + ")");
                    }

                    //Verksamhetsnamn.
                    if (isServiceReceiver == false)
                    {
                        // Organisation name and number are shown only for person recipients.
                        ctrlPatientInfo.lblReciever_OrganisationName.Content = header.MessageOriginalRecipients[i].InstName;
                        ctrlPatientInfo.lblReciever_OrganisationNumber.Content = header.MessageOriginalRecipients[i].InstOrgNo;
                    }

                    // Department
                    ctrlPatientInfo.lblReciever_DepartmentName.Content = header.MessageOriginalRecipients[i].DepartmentName;

                    // Tjänst   
                    if (isServiceReceiver)
                    {
                        // For services the department label shows DepartmentId, plus the service
                        // name and service HerId. LoadRemittanceInfo later reads that HerId label
                        // to decide whether the receiver is a service.
                        ctrlPatientInfo.lblReciever_DepartmentNo.Content = header.MessageOriginalRecipients[i].DepartmentId;
                        ctrlPatientInfo.lblReceiver_ServiceName.Content = header.MessageOriginalRecipients[i].ServiceName;
                        ctrlPatientInfo.lblReceiver_ServiceHerIdNumber.Content = header.MessageOriginalRecipients[i].ServiceHerIdNumber;
                    }

                }
            }
            else if (e.Action == NotifyCollectionChangedAction.Remove)
            {
                // A removal clears all receiver labels even when recipients remain; other
                // collection actions leave the labels unchanged.
                ClearReceiverFields();
            }
        }

        /// <summary>
        /// Resets every receiver label to an empty string. LoadRemittanceInfo checks only for null
        /// content, so an empty HerId label is passed on to TbaHelper.
        /// </summary>
        private void ClearReceiverFields()
        {
            ctrlPatientInfo.lblReciever_PersonName.Content = "";
            ctrlPatientInfo.lblReciever_PersonId.Content = "";
            ctrlPatientInfo.lblReciever_OrganisationName.Content = "";
            ctrlPatientInfo.lblReciever_OrganisationNumber.Content = "";
            ctrlPatientInfo.lblReciever_DepartmentName.Content = "";
            ctrlPatientInfo.lblReciever_DepartmentNo.Content = "";
            ctrlPatientInfo.lblReceiver_ServiceName.Content = "";
            ctrlPatientInfo.lblReceiver_ServiceHerIdNumber.Content = "";
        }

        /// <summary>
        /// Writes the "sent" journal row for a sent remittance and returns its new id. The text
        /// names the receiver as "department | service" for a service, or "name | top organisation
        /// | department" otherwise, after the resource prefix.
        /// </summary>
        private int SaveToJournal()
        {
            string regText = "";
            if (Rem.RemittanceInfo.ReceiverIsService == true)
            {
                regText = Rem.RemittanceInfo.ReciverDepartmentName + " | " + Rem.RemittanceInfo.ReceiverServiceName;
            }
            else
            {
                regText = Rem.ReceiverName + " | " + Rem.ReceiverTopOrganization + " | " + Rem.ReceiverDepartment;
            }

            string recordText = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_SaveToJournal + " " + regText;
            int ret = SaveToJournal("U", recordText, false, OPUS.Original.MainOpus.oKodeSendtHenvisning);
            return ret;
        }

        /// <summary>
        /// Inserts one journal row for the active business, patient and employee and returns the id
        /// of the inserted row. code defaults to the sent-referral code; btnSave_Click passes the
        /// saved-not-sent code and its own status instead.
        /// </summary>
        private int SaveToJournal(string status, string text, bool invoiced, int code = OPUS.Original.MainOpus.oKodeSendtHenvisning)
        {
            OpusGlobal g = OpusGlobal.Instance();
            Customer patient = OpusGlobal.Instance().ActiveCustomer;

            DataRecord record = new DataRecord
            {
                Code = code,
                Status = status,
                BusinessLicenseID = g.ActiveBusiness.BLID,
                CustomerID = patient.ActorID,
                EmployeeLicenseID = g.ActiveEmployee.ELID,
                RecordText = text,
                CodeX = 1
            };

            // A student employee is also stored as the row's student actor, using the same ELID
            // value.
            if (g.ActiveEmployee.EmployeeType == OPUS.Main.EmployeeType.S)
                record.StudentActorId = g.ActiveEmployee.ELID;

            if (invoiced)
            {
                record.Invoiced = false;

                // The pattern is not anchored, so one digit, '-', '+', ',' or space anywhere in
                // the fee box is enough to attempt the conversion. Example: "150" gives 150, while
                // an empty box gives a null Amount.
                if (System.Text.RegularExpressions.Regex.IsMatch(ctrlRemittance.txtBoxSetFee.Text, "[-, +, 0-9]"))
                    record.Amount = Convert.ToDecimal(ctrlRemittance.txtBoxSetFee.Text);
                else
                    record.Amount = null;
            }
            else
            {

                if (System.Text.RegularExpressions.Regex.IsMatch(ctrlRemittance.txtBoxSetFee.Text, "[-, +, 0-9]"))
                    record.Amount = Convert.ToDecimal(ctrlRemittance.txtBoxSetFee.Text);
                else
                    record.Amount = null;

                record.Invoiced = false;
            }

            // Indrag av journalrad. - Gäller TP och skickade
            DataSet inserted = g.InsertRecord(this, record);
            // Refreshes the other open forms so they show the new row.
            g.DoRefreshAllForms(this);
            // The insert returns a DataSet; the new row id is read from the "ID" column of its
            // first table's first row.
            return (int)inserted.Tables[0].Rows[0]["ID"];
        }
        /// <summary>
        /// Writes one named field of a journal row; the record id is passed on as a string.
        /// </summary>
        private void UpdateJournalField(string fieldName, string value, int recordId)
        {
            var controller = new JournalController();
            controller.UpdateJournalField(fieldName, value, recordId.ToString());
        }

        /// <summary>
        /// Links the new sent row (teacher) with the former student row; LoadRemittanceInfo calls
        /// it only when a student row was replaced.
        /// </summary>
        private void UpdateTeacherAndStudentJournalRowOnSend(int teacherRecordId, int studentRecordId)
        {
            var controller = new JournalController();
            controller.UpdateTeacherAndStudentJournalRowOnSend(teacherRecordId, studentRecordId);
        }

        /// <summary>
        /// Writes the "received" journal row used when registering an incoming remittance, with
        /// fixed code, status "U" and no amount. The text names the sending institution from
        /// _remInfo, and the new row id is returned.
        /// </summary>
        private int InserRemittanceReceivedIntoRecords()
        {
            OpusGlobal g = OpusGlobal.Instance();

            DataRecord record = new DataRecord
            {
                Code = 22150,
                CodeX = 1,
                Status = "U",
                BusinessLicenseID = g.ActiveBusiness.BLID,
                CustomerID = g.ActiveCustomer.ActorID,
                EmployeeLicenseID = g.ActiveEmployee.ELID,
                RecordText = "Registrerad remiss från " + _remInfo.InstName,
                Invoiced = false,
                Amount = null
            };

            // Indrag av journalrad. - Gäller TP och skickade
            DataSet inserted = g.InsertRecord(this, record);
            g.DoRefreshAllForms(this);

            return (int)inserted.Tables[0].Rows[0]["ID"];
        }

        /// <summary>
        /// Asks for confirmation before discarding unless the window is read-only; answering
        /// anything other than Yes keeps the window open.
        /// </summary>
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            if (_mode != RemittanceFormModesEnum.ReadFromMessageCentral)
            {
                MessageBoxResult messageBoxResult = System.Windows.MessageBox.Show(
                    this,
                    Rallavik.UI.Wpf.Properties.Resources.frmRemittance_ConfirmCancel,
                    Rallavik.UI.Wpf.Properties.Resources.frmRemittance_ConfirmCancel_Header,
                    System.Windows.MessageBoxButton.YesNo,
                    MessageBoxImage.Question);
                if (messageBoxResult != MessageBoxResult.Yes) { return; }

                Close();
            }
            else
            {
                Close();
            }
        }

        #endregion

        #region GUI specific methods

        /// <summary>
        /// Collapses the outer grid's first row to 5 pixels. Only the three-argument constructor
        /// calls it.
        /// </summary>
        private void SetUniversalGUI()
        {
            MainOuterGrid_RowZero.Height = new GridLength(5, GridUnitType.Pixel);
        }

        /// <summary>
        /// Collapses the remittance control's top and fast-lege rows to zero height.
        /// </summary>
        private void SetGUISweden()
        {
            ctrlRemittance.mainGridViewTopColumn.Height = new GridLength(0, GridUnitType.Pixel);
            ctrlRemittance.mainGridFastLegeColumn.Height = new GridLength(0, GridUnitType.Pixel);
        }

        /// <summary>
        /// Locks every editable field, hides the add and remove buttons and the fee, sets the
        /// header to its read-only layout and shows the print button.
        /// </summary>
        private void SetReadOnlyGUI()
        {
            ctrlRemittance.txtCave.IsReadOnly = true;
            ctrlRemittance.txtCurrentProblem.IsReadOnly = true;
            ctrlRemittance.txtEarlierDiseases.IsReadOnly = true;
            ctrlRemittance.txtFamily.IsReadOnly = true;
            ctrlRemittance.txtFindings.IsReadOnly = true;
            ctrlRemittance.txtPharmaceuticalsDosage.IsEnabled = false;
            ctrlRemittance.txtPharmaceuticalsName.IsEnabled = false;
            ctrlRemittance.txtPharmaceuticalsStrenght.IsEnabled = false;
            ctrlRemittance.txtWishedTreatment.IsReadOnly = true;
            ctrlRemittance.btnDrugRemove.Visibility = Visibility.Hidden;
            ctrlRemittance.txtPharmaceuticalsName.IsEnabled = false;
            ctrlRemittance.txtPharmaceuticalsStrenght.IsEnabled = false;
            ctrlRemittance.txtPharmaceuticalsForm.IsEnabled = false;
            ctrlRemittance.cboPharmaceuticalsStatus.IsEnabled = false;
            ctrlRemittance.cboPharmaceuticalsUnit.IsEnabled = false;
            ctrlRemittance.btnDrugAdd.Visibility = Visibility.Hidden;
            ctrlRemittance.cboPrio.IsEnabled = false;
            ctrlRemittance.cboRemittanceType.IsEnabled = false;
            ctrlRemittance.btnDiagnosisRemove.Visibility = Visibility.Hidden;
            ctrlRemittance.btnGetIcd10.Visibility = Visibility.Hidden;
            ctrlRemittance.lblSetFee2.Visibility = Visibility.Hidden;
            ctrlRemittance.txtBoxSetFee.Visibility = Visibility.Hidden;
            ctrlMessageHeader.GUISetupReadOnly_Default();
            ctrlRemittance.dtpRemittanceDeadline.IsEnabled = false;
            ctrlRemittance.txtBoxFastLegeHPR.IsReadOnly = true;
            ctrlRemittance.txtBoxFastLegeName.IsReadOnly = true;
            btnPrint.Visibility = Visibility.Visible;
        }

        /// <summary>
        /// The deadline can be edited unless the loaded remittance is REQUESTED; with no remittance
        /// loaded yet it stays editable. The save button is shown in both edit modes.
        /// </summary>
        private void SetEditGUI()
        {
            if (Rem != null)
            {
                if (Rem.RemittanceStatus == RemittanceStatusEnum.REQUESTED)
                {
                    ctrlRemittance.dtpRemittanceDeadline.IsEnabled = false;
                }
                else
                {
                    ctrlRemittance.dtpRemittanceDeadline.IsEnabled = true;
                }
            }
            else
            {
                ctrlRemittance.dtpRemittanceDeadline.IsEnabled = true;
            }
            btnSave.Visibility = Visibility.Visible;
        }

        /// <summary>
        /// A cancellation locks the whole body, relabels the send button and blocks changes to the
        /// recipient and copy lists. A next message only blocks those recipient lists. Other
        /// service types change nothing.
        /// </summary>
        private void SetUpdateGUI()
        {
            if (_servType == RemittanceServiceTypeEnum.CANCELLATION)
            {
                // Remittent
                this.Title = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_Title_Cancel;
                ctrlRemittance.txtCave.IsReadOnly = true;
                ctrlRemittance.txtCurrentProblem.IsReadOnly = true;
                ctrlRemittance.txtEarlierDiseases.IsReadOnly = true;
                ctrlRemittance.txtFamily.IsReadOnly = true;
                ctrlRemittance.txtFindings.IsReadOnly = true;
                ctrlRemittance.txtPharmaceuticalsDosage.IsEnabled = false;
                ctrlRemittance.txtPharmaceuticalsName.IsEnabled = false;
                ctrlRemittance.txtPharmaceuticalsStrenght.IsEnabled = false;
                ctrlRemittance.txtWishedTreatment.IsReadOnly = true;
                ctrlRemittance.btnDrugRemove.Visibility = Visibility.Hidden;
                ctrlRemittance.txtPharmaceuticalsName.IsEnabled = false;
                ctrlRemittance.txtPharmaceuticalsStrenght.IsEnabled = false;
                ctrlRemittance.txtPharmaceuticalsForm.IsEnabled = false;
                ctrlRemittance.cboPharmaceuticalsStatus.IsEnabled = false;
                ctrlRemittance.cboPharmaceuticalsUnit.IsEnabled = false;
                ctrlRemittance.btnDrugAdd.Visibility = Visibility.Hidden;
                ctrlRemittance.cboPrio.IsEnabled = false;
                ctrlRemittance.cboRemittanceType.IsEnabled = false;
                ctrlRemittance.btnDiagnosisRemove.Visibility = Visibility.Hidden;
                ctrlRemittance.btnGetIcd10.Visibility = Visibility.Hidden;
                ctrlRemittance.lblSetFee2.Visibility = Visibility.Hidden;
                ctrlRemittance.txtBoxSetFee.Visibility = Visibility.Hidden;
                ctrlRemittance.dtpRemittanceDeadline.IsEnabled = false;
                ctrlRemittance.txtBoxFastLegeHPR.IsReadOnly = true;
                ctrlRemittance.txtBoxFastLegeName.IsReadOnly = true;

                //MessageHeader
                ctrlMessageHeader.btnSend.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlMessageHeader_btnSend_Cancel;
                ctrlMessageHeader.btnTo.IsEnabled = false;
                ctrlMessageHeader.btnCopy.IsEnabled = false;
            }
            else if (_servType == RemittanceServiceTypeEnum.NextMessage)
            {
                ctrlMessageHeader.btnTo.IsEnabled = false;
                ctrlMessageHeader.btnCopy.IsEnabled = false;
            }
        }


        /// <summary>
        /// Locks the body like the read-only layout, hides the fast-lege row and hides the whole
        /// message header, since registering sends nothing.
        /// </summary>
        private void SetRegisterGUI()
        {
            ctrlRemittance.txtCave.IsReadOnly = true;
            ctrlRemittance.txtCurrentProblem.IsReadOnly = true;
            ctrlRemittance.txtEarlierDiseases.IsReadOnly = true;
            ctrlRemittance.txtFamily.IsReadOnly = true;
            ctrlRemittance.txtFindings.IsReadOnly = true;
            ctrlRemittance.txtPharmaceuticalsDosage.IsEnabled = false;
            ctrlRemittance.txtPharmaceuticalsName.IsEnabled = false;
            ctrlRemittance.txtPharmaceuticalsStrenght.IsEnabled = false;
            ctrlRemittance.txtWishedTreatment.IsReadOnly = true;
            ctrlRemittance.btnDrugRemove.Visibility = Visibility.Hidden; //btn
            ctrlRemittance.txtPharmaceuticalsName.IsEnabled = false;
            ctrlRemittance.txtPharmaceuticalsStrenght.IsEnabled = false;
            ctrlRemittance.txtPharmaceuticalsForm.IsEnabled = false;
            ctrlRemittance.cboPharmaceuticalsStatus.IsEnabled = false;
            ctrlRemittance.cboPharmaceuticalsUnit.IsEnabled = false;
            ctrlRemittance.btnDrugAdd.Visibility = Visibility.Hidden;
            ctrlRemittance.cboPrio.IsEnabled = false;
            ctrlRemittance.cboRemittanceType.IsEnabled = false;
            ctrlRemittance.btnDiagnosisRemove.Visibility = Visibility.Hidden;
            ctrlRemittance.btnGetIcd10.Visibility = Visibility.Hidden;
            ctrlRemittance.mainGridFastLegeColumn.Height = new GridLength(0, GridUnitType.Pixel);
            ctrlMessageHeader.Visibility = Visibility.Hidden;
            ctrlRemittance.txtBoxFastLegeHPR.IsReadOnly = true;
            ctrlRemittance.txtBoxFastLegeName.IsReadOnly = true;
        }

        /// <summary>
        /// New remittances hide the response deadline and select the first entry in all three
        /// comboboxes, so their SelectedValue is never null when sending.
        /// </summary>
        private void SetCreateNewGUI()
        {
            ctrlRemittance.lblResponseDeadline.Visibility = Visibility.Hidden;
            ctrlRemittance.dtpRemittanceDeadline.Visibility = Visibility.Hidden;
            ctrlRemittance.cboPrio.SelectedIndex = 0;
            ctrlRemittance.cboServReqType.SelectedIndex = 0;
            ctrlRemittance.cboRemittanceType.SelectedIndex = 0;
            // För att kunna sätta automatiskt selectionindex som är UnstrurcturedList måste comboboxen känna till vilken remittstatus som används
            // UNStructed lista ska med i remissen, structured lista ska ej det.
            ctrlRemittance.CboPrio_CreateNew_Setup();
            btnSave.Visibility = Visibility.Visible;
        }

        /// <summary>
        /// Returns true when any original or copy recipient uses the File send mode; empty lists
        /// give false.
        /// </summary>
        private bool SearchInternalSendMode(OPUS.BusinessLogic.Entities.MessageHeaderInfo msg)
        {
            bool enableFileButton = false;

            //Internt sändsätt finns bland mottagare?
            for (int i = 0; i < msg.MessageOriginalRecipients.Count; i++)
            {
                if (msg.MessageOriginalRecipients[i].MessageSendMode == MessageSendModeEnum.File)
                {
                    //ja!
                    enableFileButton = true;
                }
            }

            //Internt sändsätt finns bland kopior?
            for (int i = 0; i < msg.MessageCopyRecipients.Count; i++)
            {
                if (msg.MessageCopyRecipients[i].MessageSendMode == MessageSendModeEnum.File)
                {
                    //ja!
                    enableFileButton = true;
                }
            }

            return enableFileButton;
        }

        /// <summary>
        /// Returns true when any original or copy recipient uses SendViaSjukvardsradgivningen. Both
        /// lists are scanned completely, and empty lists give false. LoadRemittanceInfo and
        /// btnSave_Click use this to choose external routing.
        /// </summary>
        private bool SearchExternalSendMode(OPUS.BusinessLogic.Entities.MessageHeaderInfo msg)
        {
            bool send = false;

            for (int i = 0; i < msg.MessageOriginalRecipients.Count; i++)
            {
                if (msg.MessageOriginalRecipients[i].MessageSendMode == MessageSendModeEnum.SendViaSjukvardsradgivningen)
                {
                    //ja!
                    send = true;
                }
            }

            for (int i = 0; i < msg.MessageCopyRecipients.Count; i++)
            {
                if (msg.MessageCopyRecipients[i].MessageSendMode == MessageSendModeEnum.SendViaSjukvardsradgivningen)
                {
                    //ja!
                    send = true;
                }
            }

            return send;
        }

        #endregion

        /// <summary>
        /// Posts a print request for Rem with the application country through the message broker;
        /// nothing happens when no remittance is loaded.
        /// </summary>
        private void btnPrint_Click(object sender, RoutedEventArgs e)
        {
            if (Rem != null)
                MessageBroker.Instance().PostMessage(this, new RequestPrintExternalMessageEventArgs(Rem, OpusGlobal.Instance().App.Country));
        }

        /// <summary>
        /// Saves the form as an unsent draft, either new or updated, and closes the window. Any
        /// exception is shown in a message box and keeps the window open, even when some writes
        /// have already happened.
        /// </summary>
        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
            // Aktuell är remissdialogen öppen i SendSavedRemittance mode.
            // Vi slutför det i spara fallet efter besked från skapare.
            _mode = RemittanceFormModesEnum.EditSavedMessage;
            if(!ValidateUserInput())
                return;

            try
            {
                if (Rem == null)
                {
                    Rem = new Remittance();
                }
                // A new GUID is made only when Rem has none yet; further down it becomes both
                // ServReq_ID and MessageGUID.
                Guid savedRemMessageGuid = Guid.Empty;
                if (Rem.MessageGUID == Guid.Empty)
                {
                    savedRemMessageGuid = Guid.NewGuid();
                }

                OpusGlobal o = OpusGlobal.Instance();
                var isSwedishRemittance = IsSwedishRemittance();

                Rem.Business_ID = o.ActiveBusiness.ActorID;
                Rem.Employee_ID = o.ActiveEmployee.ActorID;
                Rem.Enterprise_ID = o.ActiveEnterprise.ActorID;
                Rem.MessageBase64 = "";
                Rem.MessageDate = DateTime.Now;
                Rem.MessageDirection = MessageDirectionEnum.O;
                Rem.MessageStatus = MessageStatusEnum.NOT_SENT;
                Rem.MessageType = (isSwedishRemittance == true ? ExternalMessageTypesEnum.Remittance_KI : ExternalMessageTypesEnum.REMITTANCE_KITH);
                Rem.RemittanceStatus = RemittanceStatusEnum.CREATED_NOT_SEND;

                // These labels must have content; a null Content makes ToString throw, which the
                // catch below shows. Only the phone label falls back to an empty string.
                Rem.RemittanceInfo.PatientAddress1 = ctrlPatientInfo.lblPatient_StreetAddress.Content.ToString();
                Rem.RemittanceInfo.PatientCity = ctrlPatientInfo.lblPatientPatient_City.Content.ToString();
                Rem.RemittanceInfo.PatientName = ctrlPatientInfo.lbl_PatientName.Content.ToString();
                Rem.RemittanceInfo.PatientSSN = ctrlPatientInfo.lblPatient_BirthNumber.Content.ToString();
                Rem.RemittanceInfo.PatientPhone = (ctrlPatientInfo.lblPatientPatient_Phone.Content != null ? ctrlPatientInfo.lblPatientPatient_Phone.Content.ToString() : "");
                Rem.RemittanceInfo.PatientPostcode = ctrlPatientInfo.lblPatientPatient_Zip.Content.ToString();

                // The casts require string content; null becomes an empty string, and any
                // non-string content throws InvalidCastException.
                Rem.RemittanceInfo.ReferringTreaterName = (string)ctrlPatientInfo.lblReferringTreater_Name.Content ?? "";
                Rem.RemittanceInfo.ReferringTreaterHerId = (string)ctrlPatientInfo.lblReferringTreater_HerID.Content ?? "";
                Rem.RemittanceInfo.InstName = (string)ctrlPatientInfo.lblOrganisation_Name.Content ?? "";
                Rem.RemittanceInfo.InstNumber = (string)ctrlPatientInfo.lblOrganisation_Number.Content ?? "";
                Rem.RemittanceInfo.DepartmentName = (string)ctrlPatientInfo.lblDepartmentName.Content ?? "";
                Rem.RemittanceInfo.DepartmentHerId = (string)ctrlPatientInfo.lblDepartmentOrgNumber.Content ?? "";

                var serviceHerIdContent = ctrlPatientInfo.lblServiceHerIdNumber.Content;

                // A service sender is recorded only when TBA is on and the service HerId label is
                // non-blank; otherwise IsService is cleared.
                if (serviceHerIdContent != null && !string.IsNullOrWhiteSpace(serviceHerIdContent.ToString()))
                {
                    if (o.UseTba())
                    {
                        Rem.RemittanceInfo.IsService = true;
                        Rem.RemittanceInfo.ServiceName = ctrlPatientInfo.lblServiceName.Content.ToString();
                        Rem.RemittanceInfo.ServiceHerIdNumber = ctrlPatientInfo.lblServiceHerIdNumber.Content.ToString();
                    }
                    else
                    {
                        Rem.RemittanceInfo.IsService = false;
                    }
                }
                else
                {
                    Rem.RemittanceInfo.IsService = false;
                }

                // A diagnosis list that is already there, for example from a loaded draft, is
                // kept; the control's list is used only when there is none.
                if (Rem.RemittanceInfo.Diagnosis == null)
                {
                    Rem.RemittanceInfo.Diagnosis = ctrlRemittance.Diagnosis;
                }
                Rem.RemittanceInfo.CurrentProblem = ctrlRemittance.txtCurrentProblem.Text;
                Rem.RemittanceInfo.EarlierDiseases = ctrlRemittance.txtEarlierDiseases.Text;
                Rem.RemittanceInfo.Cave = ctrlRemittance.txtCave.Text;
                Rem.RemittanceInfo.WhishedTreatment = ctrlRemittance.txtWishedTreatment.Text;
                Rem.RemittanceInfo.Family = ctrlRemittance.txtFamily.Text;
                Rem.RemittanceInfo.Pharmaceuticals = ctrlRemittance.Pharmaceuticals;
                Rem.RemittanceInfo.FindingsDesc = ctrlRemittance.txtFindings.Text;
                Rem.RemittanceInfo.Priority = ctrlRemittance.cboPrio.SelectedValue.ToString();
                Rem.RemittanceInfo.FastLegeName = ctrlRemittance.txtBoxFastLegeName.Text;
                Rem.RemittanceInfo.FastLegeHPR = ctrlRemittance.txtBoxFastLegeHPR.Text;
                Rem.RemittanceInfo.ServReq_ServType = ctrlRemittance.cboServReqType.SelectedValue.ToString();
                Rem.RemittanceInfo.ServReq_IssueDate = DateTime.Now;
                Rem.RemittanceInfo.ServReq_MsgDescr = ctrlRemittance.cboRemittanceType.SelectedValue.ToString();
                // The referring treater's employee number and title come from the patient-info
                // control's bound RemittanceInfo, not from labels.
                Rem.RemittanceInfo.ReferringTreaterEmployeeNumber = ((RemittanceInfo)ctrlPatientInfo.DataContext).ReferringTreaterEmployeeNumber;
                Rem.RemittanceInfo.ReferringTreaterTitle = ((RemittanceInfo)ctrlPatientInfo.DataContext).ReferringTreaterTitle;
                
                // Same unanchored fee check as in SaveToJournal. When the check fails,
                // TreatmentFee keeps its previous value.
                if (System.Text.RegularExpressions.Regex.IsMatch(ctrlRemittance.txtBoxSetFee.Text, "[-, +, 0-9]"))
                    Rem.RemittanceInfo.TreatmentFee = Convert.ToDecimal(ctrlRemittance.txtBoxSetFee.Text);

                if (Rem.MessageGUID == Guid.Empty)
                    Rem.RemittanceInfo.ServReq_ID = savedRemMessageGuid.ToString();
                else
                    Rem.RemittanceInfo.ServReq_ID = Rem.MessageGUID.ToString();

               
                MessageHeaderInfo msgHeader = ctrlMessageHeader.GetMsgHeaderInfo();

                // Each recipient overwrites the three receiver fields, so with several recipients
                // the last one's values are stored.
                for (int i = 0; i < msgHeader.MessageOriginalRecipients.Count; i++)
                {
                    Rem.ReceiverName = msgHeader.MessageOriginalRecipients[i].PersonName;
                    Rem.ReceiverTopOrganization = msgHeader.MessageOriginalRecipients[i].InstName;
                    Rem.ReceiverDepartment = msgHeader.MessageOriginalRecipients[i].DepartmentName;
                }

                // The routing is saved with the draft; SetSendingModeForSavedRem restores the
                // matching send mode when the draft is opened again.
                if (SearchExternalSendMode(msgHeader))
                {
                    Rem.MessageRoutingType = MessageRoutingTypeEnum.EXTERNAL;
                }
                else
                {
                    Rem.MessageRoutingType = MessageRoutingTypeEnum.INTERNAL;
                }

                bool tempReceiver = false;
                // A draft without recipients gets an empty placeholder recipient so that the XML
                // can be built. It is removed again after the save and the patient info is
                // rebound.
                if (msgHeader.MessageOriginalRecipients.Count == 0)
                {
                    tempReceiver = true;
                    msgHeader.MessageOriginalRecipients.Add(new MessageRecipients() { InstName = "", InstOrgNo = "", PersonName = "", PersonHerId = "", DepartmentName = "", DepartmentId = "", IsService = false, ServiceName = "", ServiceHerIdNumber = "" });
                }

                // The sender name and organisation are taken from the referring treater and
                // institution copied in above.
                Rem.SenderName = Rem.RemittanceInfo.ReferringTreaterName;
                Rem.SenderTopOrganization = Rem.RemittanceInfo.InstName;




                // Externally routed drafts are stored as KITH XML; internal ones use the KI
                // internal format in the Swedish variant and the plain internal format otherwise.
                if (Rem.MessageRoutingType == MessageRoutingTypeEnum.EXTERNAL)
                {
                    Rem.XmlMessage = Rem.ToKITHXml(msgHeader);
                }
                else
                {
                    Rem.XmlMessage = (isSwedishRemittance == true ? Rem.ToKiInternalXml(msgHeader) : Rem.ToInternalXml(msgHeader));
                }

                // The XML is stored a second time as Base64 of its UTF-8 bytes.
                byte[] asBytes = System.Text.Encoding.UTF8.GetBytes(Rem.XmlMessage);
                Rem.MessageBase64 = Convert.ToBase64String(asBytes);

                var remController = new RemittanceController();

                // First save: the draft gets its GUID and a journal row with the saved-not-sent
                // code and StatusToUse's status, and is then created. Later saves only update it,
                // leaving the journal row alone.
                if (Rem.MessageGUID == Guid.Empty)
                {
                    Rem.MessageGUID = savedRemMessageGuid;
                    string s = StatusToUse(o);

                    Rem.Record_ID = SaveToJournal(s, Rallavik.UI.Wpf.Properties.Resources.Remittance_JournalText_Started, false, OPUS.Original.MainOpus.oKodeRemittanceSavedNotSent);
                    remController.CreateRemittance(Rem);
                }
                else if(Rem.MessageGUID != Guid.Empty)
                {
                    remController.UpdateRemittance(Rem);
                }

                if (isSwedishRemittance)
                {
                    // In the Swedish variant the files are linked to the draft's journal row after
                    // each save.
                    Rem.LinkFilesToJournalRow();
                }

                // Attachments are replaced completely: the stored ones are removed, then the
                // header's current list is saved again, if it has any.
                remController.RemoveAttachments(Rem);
                if (msgHeader.ListOfAttachements.Count > 0)
                {
                    remController.SaveAttachements(Rem, msgHeader.ListOfAttachements);
                    remController.UpdateRemittanceAttachements(Rem);
                }

                if (tempReceiver == true)
                {
                    msgHeader.MessageOriginalRecipients.Clear();
                    ctrlPatientInfo.DataBind(Rem.RemittanceInfo);
                }

                AuditRemittanceSave();
                Close();
            }
            catch (Exception ex)
            {
                System.Windows.MessageBox.Show(ex.Message, string.Empty, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error);
            }
        }

        /// <summary>
        /// Picks the journal status for a new draft from the country and whether the active
        /// employee is a student (type S). Example: a student in Sweden gets "STU", a non-student
        /// elsewhere gets "P". LoadData and IsStudentJournalRow check for the "STU" value.
        /// </summary>
        private static string StatusToUse(OpusGlobal opusGlobal)
        {
            if (opusGlobal.App.Country == OPUS.Main.OpusCountry.Sweden)
            {
                return (opusGlobal.ActiveEmployee.EmployeeType != OPUS.Main.EmployeeType.S ? "U" : "STU");
            }
            else
            {
                return (opusGlobal.ActiveEmployee.EmployeeType != OPUS.Main.EmployeeType.S ? "P" : "STP");
            }
        }

        /// <summary>
        /// Loads attachments only for a remittance with a positive journal record id; otherwise the
        /// list is left as it is.
        /// </summary>
        private void GetAttachements()
        {
            if (Rem.Record_ID > 0)
            {
                Rem.RemittanceInfo.ListOfAttachements = ExternalMessages.LoadAttachements(Rem.Record_ID);
            }
        }

        /// <summary>
        /// Sends a saved draft. While sending, the mode is CreateNew, so ValidateUserInput applies
        /// the strict rules with no "save anyway" choice; every early return sets EditSavedMessage
        /// again.
        /// </summary>
        private void SendSavedRemittance()
        {
            _mode = RemittanceFormModesEnum.CreateNew;
            bool changedStudentStatusToTeacher = false;

            bool removeTreatmentPlannedRow = false;
            int treatmentPlannedRecordId = -1;
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            if (IsSwedishRemittance())
            {
                // Student skulle skicka remiss förbi läraren
                // förnekas denna tillgång.

                var isStudentOutbox = Journal.GetStatusFromJournalRow(Rem.Record_ID).ToUpper() == "STU";
                bool allowSendError = opusGlobal.Permission.HasAccess(OPUS.Main.Entity.Remiss, OPUS.Main.Permission.Adminskrivbehörighet);
                // A student row opened by a user with admin write permission on remittances goes
                // through validation, a confirmation prompt and the admin password. After that the
                // student's row is hidden and stamped with the approval date. A student row
                // without that permission skips this block and goes on to send.
                if (isStudentOutbox && allowSendError)
                {
                    if (!ValidateUserInput())
                    {
                        _mode = RemittanceFormModesEnum.EditSavedMessage;
                        return;
                    }

                    // Validation with the medication question has already run, so
                    // LoadRemittanceInfo is called with checkMedication false and the question is
                    // not asked twice.
                    changedStudentStatusToTeacher = true;

                    const string message = "Remissen är skapad av en student. För att kunna skickas måste den godkännas och signeras. Vill du fortsätta?";
                    if (System.Windows.MessageBox.Show(message, "Skicka remiss", System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) != System.Windows.MessageBoxResult.Yes)
                    {
                        _mode = RemittanceFormModesEnum.EditSavedMessage;
                        return;
                    }

                    // Lösenord
                    UIMain uiMain = new UIMain();
                    if (!uiMain.CheckPassword(OpusPWType.PW_TYPE_ADMIN, -1, "-1", -1, "-1"))
                    {
                        _mode = RemittanceFormModesEnum.EditSavedMessage;
                        return;
                    }

                    HideJournalRow(Rem.Record_ID);
                    UpdateJournalField("TeacherApprovedDate", DateTime.Now.ToString(), Rem.Record_ID);
                }

                // The draft's journal row is deleted after sending only for non-student rows; a
                // student row is kept (and hidden, if it went through the approval step above).
                if (!isStudentOutbox)
                {
                    removeTreatmentPlannedRow = true;
                    // The id is captured now because SaveToJournal inside LoadRemittanceInfo
                    // replaces Rem.Record_ID with the new sent row.
                    treatmentPlannedRecordId = Rem.Record_ID;
                }
            }
            else
            {
                removeTreatmentPlannedRow = true;
                treatmentPlannedRecordId = Rem.Record_ID;
            }

            // The message-central row is deleted before LoadRemittanceInfo validates and sends.
            RemoveMessageCentralRow(Rem.MessageGUID);
            LoadRemittanceInfo(!changedStudentStatusToTeacher);

            // Runs after LoadRemittanceInfo returns, whether or not it sent, using the id captured
            // before sending.
            if (removeTreatmentPlannedRow)
                RemoveTreatmentPlannedRow(treatmentPlannedRecordId);
        }

        /// <summary>
        /// Deletes the message-central entry with this GUID.
        /// </summary>
        private void RemoveMessageCentralRow(Guid guid)
        {
            var controller = new ExternalMessageController();
            controller.DeleteMessageCentralRow(guid);
        }

        /// <summary>
        /// Deletes the journal row with this id.
        /// </summary>
        private void RemoveTreatmentPlannedRow(int recordID)
        {
            var controller = new JournalController();
            controller.DeleteJournalRow(recordID);
        }

        /// <summary>
        /// Hides a journal row by writing "1" into its "Skjult" field instead of deleting it.
        /// </summary>
        private void HideJournalRow(int recordId)
        {
            var controller = new JournalController();
            controller.UpdateJournalField("Skjult", 1.ToString(), recordId.ToString());
        }


        /// <summary>
        /// Only when editing a saved draft, the header's first recipient gets the send mode that
        /// matches the stored routing. This needs at least one recipient after the header was
        /// bound; otherwise the index throws ArgumentOutOfRangeException.
        /// </summary>
        private void SetSendingModeForSavedRem()
        {
            if (_mode == RemittanceFormModesEnum.EditSavedMessage)
            {
                switch (Rem.MessageRoutingType)
                {
                    case MessageRoutingTypeEnum.INTERNAL:
                        ctrlMessageHeader.GetMsgHeaderInfo().MessageOriginalRecipients[0].MessageSendMode = MessageSendModeEnum.File;
                        break;
                    case MessageRoutingTypeEnum.EXTERNAL:
                        ctrlMessageHeader.GetMsgHeaderInfo().MessageOriginalRecipients[0].MessageSendMode = MessageSendModeEnum.SendViaSjukvardsradgivningen;
                        break;
                }
            }
        }

        /// <summary>
        /// Shows which link settings are missing and, if the user answers Yes, posts a request
        /// through the message broker to open the link settings view.
        /// </summary>
        private void HandleGalbemexLinkSettings()
        {
            string list = OPUS.BusinessLogic.Facade.ExternalServices.GetMissingGalbemexLinkSettings();
            
            string message = string.Format(Rallavik.UI.Wpf.Properties.Resources.frmRemittance_Question_MissingLinkSettings, list);

            bool goToLinkSettingsGui = System.Windows.MessageBox.Show(message, "", System.Windows.MessageBoxButton.YesNo) == MessageBoxResult.Yes;
            if (goToLinkSettingsGui)
            {
                OpenLinkSettingsEventArgs e = new OpenLinkSettingsEventArgs();
                OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, e);
            }
        }

        #region AuditCInternal methods

        /// <summary>
        /// The three audit helpers write the same employee, business and patient ids; they differ
        /// only in the audit event and the text.
        /// </summary>
        void AuditRemittanceSave()
        {
            OPUS.Global.OpusGlobal.Instance().AuditAddRecord(null,
                new OPUS.Global.OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID,
                    OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveCustomer.ActorID,
                    OPUS.Main.AuditTable.Generell, 0, 0, OPUS.Main.AuditType.Utfört,
                    OPUS.Main.AuditEvent.SkrivRemiss, OPUS.Main.AuditSeverity.Normal, "Save remittance", false));
        }

        void AuditRemittanceSend()
        {
            OPUS.Global.OpusGlobal.Instance().AuditAddRecord(null,
                new OPUS.Global.OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID,
                    OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveCustomer.ActorID,
                    OPUS.Main.AuditTable.Generell, 0, 0, OPUS.Main.AuditType.Utfört,
                    OPUS.Main.AuditEvent.SkickaRemiss, OPUS.Main.AuditSeverity.Normal, "Send remittance", false));
        }

        void AuditCancelRemittance()
        {
            OPUS.Global.OpusGlobal.Instance().AuditAddRecord(null,
                new OPUS.Global.OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID,
                    OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveCustomer.ActorID,
                    OPUS.Main.AuditTable.Generell, 0, 0, OPUS.Main.AuditType.Utfört,
                    OPUS.Main.AuditEvent.AvbrytRemiss, OPUS.Main.AuditSeverity.Normal, "Cancel remittance", false));
        }

        #endregion

        /// <summary>
        /// After loading, if e-prescriptions were filled in, the sum of the drug columns' actual
        /// widths is compared with the list view's width. When the columns are wider, the window
        /// grows by the difference plus 30. Example: list 800, columns 900 gives +130.
        /// </summary>
        void frmBase_Loaded(object sender, RoutedEventArgs e)
        {
            // mätt bredden för alla listviewer.
            if (_prescriptionsFilled)
            {

                var listViewWidth = ctrlRemittance.lstViewDrugs.ActualWidth;

                var itemsWidth = ctrlRemittance.grdDrugs_Name.ActualWidth + ctrlRemittance.grdDrugs_Form.ActualWidth +
                                 ctrlRemittance.grdDrugs_Strenght.ActualWidth + ctrlRemittance.grdDrugs_Unit.ActualWidth +
                                 ctrlRemittance.grdDrugs_Dosage.ActualWidth + ctrlRemittance.grdDrugs_Status.ActualWidth +
                                 ctrlRemittance.grdDrugs_UsageArea.ActualWidth +
                                 ctrlRemittance.grdDrugs_DiscontinuationDate.ActualWidth;

                if (itemsWidth > listViewWidth)
                {
                    this.Width = this.Width + (itemsWidth - listViewWidth) + 30;
                }
            }
        }
    }
}
