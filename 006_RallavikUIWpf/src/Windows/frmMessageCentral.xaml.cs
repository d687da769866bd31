/*
 * Handles the context-menu actions of a message-center page for external messages: remittances,
 * dialogues, time bookings and time requests. Each handler takes the message object from the
 * clicked MenuItem's Tag. Most then call CheckAndActivatePatientFromExternalMessage to make the
 * message's patient the active customer in the OpusGlobal singleton, which is state shared with
 * the rest of the application. After that they change the message status through the business
 * facades or controllers, post open or refresh events on the MessageBroker controller queue, and
 * call Refresh so the grids show the new state. The patient is always activated before any status
 * change or opened dialogue, so the action applies to the right patient.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Interfaces;
using Rallavik.UI.Wpf.Base;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg;
using static OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Controllers;
using System.Windows.Threading;
using System.Collections.ObjectModel;
using Syncfusion.Windows.Controls.Grid;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.UI.General;
using System.Data;
using OPUS.BusinessLogic;
using Rallavik.UI.Wpf.Properties;
using OPUS.BusinessLogic.ViewModel.Construct;
using System.Windows.Media.Effects;
using Rallavik.UI.Wpf.Views.Remittance;
using OPUS.BusinessLogic.ViewModel;
using Remittance = OPUS.BusinessLogic.Entities.Remittance;
using Dialogue = OPUS.BusinessLogic.Entities.Dialogue;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmMessageCentral.xaml
    /// </summary>
    public partial class frmMessageCentral : pageBase, ISubscriber
    {
        /// <summary>
        /// Asks for confirmation and then cancels a remittance's journal entry. It returns without
        /// asking when the patient could not be activated or was declined, because the out flag and
        /// the return value of the activation check are then both false.
        /// </summary>
        private void CancelRemittance(object sender, RoutedEventArgs e)
        {
            Remittance itemObject = (sender as MenuItem).Tag as Remittance;

            // Check and activate the customer first
            // Show only if it can, check for customer entity data
            bool patientHasChanged = false;
            bool patientExists = CheckAndActivatePatientFromExternalMessage(itemObject, out patientHasChanged);
            if (!patientHasChanged)
            {
                return; //dont show confirmation because this action has no effect on remittance
            }
            if (patientExists && System.Windows.MessageBox.Show(Properties.Resources.frmMessageCentral_Question_SendCancellation,
                "", MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.Yes)
            {
                #region Cancellation of remitance

                // CancelRemittanceInJournal returns a DataSet whose first table has at least one
                // row when a journal entry was cancelled. Both branches below set the remittance
                // to Cancelled anyway, and only the message shown to the user differs.
                RemittanceController rc = new RemittanceController();
                // Cancels the journalentry having the same journalnr
                DataSet ds = rc.CancelRemittanceInJournal(itemObject.Record_ID, RemittanceServiceTypeEnum.CancelRemittance);
                // if the journal id is different from 0, then update the remittance status
                if (ds.Tables[0].Rows.Count > 0)
                {
                    // The journal is reopened and all forms are refreshed before the status
                    // change, and the local Refresh comes after it so this grid shows the
                    // Cancelled status.
                    System.Windows.MessageBox.Show(Properties.Resources.frmMessgaeCentralCancelledMessage);
                    // Get up to date grid with information 
                    MessageBroker.Instance().PostMessage(this, new OpenJournalEventArgs(), MessageQueues.Controller);
                    // Refresh all Opus forms
                    OpusGlobal.Instance().DoRefreshAllForms(this);
                    // Change status for Remittance, set 7
                    // Update status
                    rc.SetRemittanceStatus(RemittanceStatusEnum.Cancelled, itemObject.MessageGUID);
                    
                    Refresh();
                }
                else if (ds.Tables[0].Rows.Count <= 0) // Not cancelled
                {
                    // No journal row was cancelled, but the remittance status is still moved to
                    // Cancelled so it leaves the active list.
                    System.Windows.MessageBox.Show(Properties.Resources.frmMessgaeCentralNotCancelledMessage);
                    // Change status for Remittance, set 7
                    // Update status
                    rc.SetRemittanceStatus(RemittanceStatusEnum.Cancelled, itemObject.MessageGUID);

                    Refresh();
                }

                #endregion
            }
        }
        /// <summary>
        /// Registers a received dialogue in the patient's journal. It only goes ahead when the
        /// patient was activated and CheckDialogueBelongToEmployee accepts the dialogue.
        /// </summary>
        private void RegisterDialogue(object sender, RoutedEventArgs e)
        {
            #region OPUS
            Dialogue itemObject = (sender as MenuItem).Tag as Dialogue;

            // Check and activate the customer first
            // Show only if it can
            bool patientHasChanged = false;
            bool patientExists = CheckAndActivatePatientFromExternalMessage(itemObject, out patientHasChanged);
            if (!patientHasChanged)
            {
                return; //dont show confirmation because this action has no effect on remittance
            }
            if (patientExists && CheckDialogueBelongToEmployee(itemObject))
            {
                // The empty global event args are posted, and ActiveUserID is then read from them
                // straight after, so the posted args must carry the current user when PostMessage
                // returns.
                OpusGlobalEventArgs evtArgs = new OpusGlobalEventArgs();
                MessageBroker.Instance().PostMessage(this, evtArgs, MessageQueues.Controller);
                itemObject.User_ID = evtArgs.ActiveUserID;
                // The dialogue is turned into a journal DataRecord and inserted. The new row's
                // "ID" column, read from the first row of the first table, becomes the dialogue's
                // Record_ID, which links the dialogue to its journal entry.
                DataRecord myDataRecord = SaveReceivedDialogueToJournal(itemObject);
                DataSet ret = OpusGlobal.Instance().InsertRecord(this, myDataRecord);
                itemObject.Record_ID = (int)ret.Tables[0].Rows[0]["ID"];
                itemObject.DialogueStatus = DialogueStatusEnum.Registred;
                // Attachments are saved only when there are any, and before UpdateDialogue
                // persists the Registred status and the Record_ID.
                if (itemObject.ListOfAttachements.Count > 0)
                    OPUS.BusinessLogic.Facade.Dialogue.SaveAttachements(itemObject, itemObject.ListOfAttachements);
                OPUS.BusinessLogic.Facade.Dialogue.UpdateDialogue(itemObject);
                // Set the journal even, get a filterd journal for (Remittance and dialogue with the root type with patient)
                MessageBroker.Instance().PostMessage(this, new OpenJournalEventArgs(), MessageQueues.Controller);
                // Refresh all Opus forms
                OpusGlobal.Instance().DoRefreshAllForms(this);
                // The journal event and the refresh of all forms run first, then the local grid
                // refresh, and the audit entry is written last, after the registration has
                // succeeded.
                Refresh();
                // Audit
                AuditRegisterDialogue();
            }
            #endregion
        }
        /// <summary>
        /// Sets the remittance to Requested and refreshes the grid. Unlike the other status
        /// handlers it writes no audit entry and skips patient activation.
        /// </summary>
        private void SetRemittanceStatusRequested(object sender, RoutedEventArgs e)
        {
            Remittance itemObject = (sender as MenuItem).Tag as Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.Requested, itemObject.MessageGUID);
            Refresh();
        }
        /// <summary>
        /// Each of the remittance status handlers below follows the same pattern: set the status by
        /// MessageGUID, refresh, then write an audit entry naming the new status as text.
        /// </summary>
        private void SetRemittanceStatusUnread(object sender, RoutedEventArgs e)
        {
            Remittance itemObject = (sender as MenuItem).Tag as Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.Unread, itemObject.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Unread");
        }
        private void SetRemittanceStatusWaitingForTherapyPlanning(object sender, RoutedEventArgs e)
        {
            Remittance itemObject = (sender as MenuItem).Tag as Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.WaitingForTherapyPlanning, itemObject.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Waiting for therapy planning");
        }
        private void SetRemittanceStatusWaitingForPatientTreatment(object sender, RoutedEventArgs e)
        {
            Remittance itemObject = (sender as MenuItem).Tag as Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.WaitingForPatientTreatment, itemObject.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Waiting for therapy reatment");
        }
        private void SetRemittanceStatusUnderTreatment(object sender, RoutedEventArgs e)
        {
            Remittance itemObject = (sender as MenuItem).Tag as Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.UnderTreatment, itemObject.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Under treatment");
        }
        private void SetRemittanceStatusTreatmentComplete(object sender, RoutedEventArgs e)
        {
            Remittance itemObject = (sender as MenuItem).Tag as Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.TreatmentComplete, itemObject.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Treatment complete");
        }
        private void SetRemittanceStatusWaitingForRemittanceResponse(object sender, RoutedEventArgs e)
        {
            Remittance itemObject = (sender as MenuItem).Tag as Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.WaitingForRemittanceResponse, itemObject.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Waiting for remittance response");
        }
        private void SetRemittanceStatusRemittanceResponseReceived(object sender, RoutedEventArgs e)
        {
            Remittance itemObject = (sender as MenuItem).Tag as Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.RemittanceResponseReceived, itemObject.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Remittance response received");

        }
        /// <summary>
        /// Refused, Allocated and Queued are wrapped in try/catch, so a failure in the status
        /// update, the refresh or the audit is shown to the user as an error message instead of
        /// propagating.
        /// </summary>
        private void SetRemittanceStatusRefused(object sender, RoutedEventArgs e)
        {
            try
            {
                Remittance itemObject = (sender as MenuItem).Tag as Remittance;
                OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.Refused, itemObject.MessageGUID);
                Refresh();
                AuditRemittanceChangeStatus("Refused");
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
            
        }
        private void SetRemittanceStatusAllocated(object sender, RoutedEventArgs e)
        {
            try
            {
                Remittance itemObject = (sender as MenuItem).Tag as Remittance;
                OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.Allocated, itemObject.MessageGUID);
                Refresh();
                AuditRemittanceChangeStatus("Allocated");
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }

        private void SetRemittanceStatusQueued(object sender, RoutedEventArgs e)
        {
            try
            {
                Remittance itemObject = (sender as MenuItem).Tag as Remittance;
                OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.Queued, itemObject.MessageGUID);
                Refresh();
                AuditRemittanceChangeStatus("Queued");
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }

        /// <summary>
        /// The dialogue status handlers change only the status by MessageGUID and refresh. They
        /// write no audit entry.
        /// </summary>
        private void SetDialogueStatusUnread(object sender, RoutedEventArgs e)
        {
            Dialogue itemObject = (sender as MenuItem).Tag as Dialogue;
            OPUS.BusinessLogic.Facade.Dialogue.SetDialogStatus(DialogueStatusEnum.Unread, itemObject.MessageGUID);
            Refresh();
        }
        private void SetDialogueStatusRead(object sender, RoutedEventArgs e)
        {
            Dialogue itemObject = (sender as MenuItem).Tag as Dialogue;
            OPUS.BusinessLogic.Facade.Dialogue.SetDialogStatus(DialogueStatusEnum.Read, itemObject.MessageGUID);
            Refresh();
        }
        private void SetRemittanceStatusRead(object sender, RoutedEventArgs e)
        {
            Remittance itemObject = (sender as MenuItem).Tag as Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(RemittanceStatusEnum.Read, itemObject.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Read");
        }
        
        /// <summary>
        /// Changes a time booking's status. A receipt is sent only when the new status is Accepted
        /// or Rejected. Any other status is just stored.
        /// </summary>
        private void UpdateTimeBooking(TimeBooking tb, TimeBookingStatusEnum tbEnum)
        {
            try
            {
                if (tbEnum == TimeBookingStatusEnum.Accepted)
                {
                    EScheduler.SendTimeBookingReceipt(tb, tbEnum);
                }
                else if (tbEnum == TimeBookingStatusEnum.Rejected)
                {
                    EScheduler.SendTimeBookingReceipt(tb, tbEnum);
                }
                // The status is written after any receipt is sent. The preview is then rebuilt
                // from a fresh fetch by MessageGUID, so it shows the stored state and not the
                // object that was passed in.
                EScheduler.UpdateTimeBookingStatus(tbEnum, tb.MessageGUID);
                ObservableCollection<PreviewItem> items = new ObservableCollection<PreviewItem>();
                items.Add(new PreviewItem(EScheduler.GetTimeBooking(tb.MessageGUID)));
                SetPreviewItems(items, "Header", "Header", "FreeText");
                //refresh grid
                this.gridTimeBooking.ItemsSource = EScheduler.GetTimeBooking(); 
            }
            catch (Exception err)
            {
                // Any failure, in sending the receipt, in the update or in the reload, is shown as
                // an error, and the grid may then still show the old data.
                UserMessage.ShowError(err.Message);
                return;
            }
            
            
        }
        /// <summary>
        /// Same flow as UpdateTimeBooking without the receipt step and without exception handling,
        /// so errors propagate to the caller.
        /// </summary>
        private void UpdateTimeRequest(TimeRequest tr, TimeRequestStatusEnum trEnum)
        {
            EScheduler.UpdateTimeRequestStatus(trEnum, tr.MessageGUID);
            ObservableCollection<PreviewItem> items = new ObservableCollection<PreviewItem>();
            items.Add(new PreviewItem(EScheduler.GetTimeRequest(tr.MessageGUID)));
            SetPreviewItems(items, "Header", "Header", "FreeText");
            //refresh grid
            this.gridTimeRequest.ItemsSource = EScheduler.GetTimeRequests();
        }
        /// <summary>
        /// Opens the dialogue form to answer the selected dialogue, linked to it through
        /// RefToParentGUID.
        /// </summary>
        private void AnswerDialogue(object sender, RoutedEventArgs e)
        {
            Dialogue itemObject = (sender as MenuItem).Tag as Dialogue;

            // Check and activate the customer first
            // Show only if it can
            bool PatientHasChanged = false;
            bool PatientFromExternalMessage = CheckAndActivatePatientFromExternalMessage(itemObject, out PatientHasChanged);
            if (!PatientHasChanged)
            {
                return; //dont show confirmation because this action has no effect on remittance
            }

            if (PatientFromExternalMessage)
            {
                OpenDialogueEventArgs myOpenDialogueEventArgs = new OpenDialogueEventArgs() { RefToParentGUID = itemObject.MessageGUID };
                // The answer's direction is the opposite of the message it answers. A
                // DialogueRequest opens in AnswerCreateDialog mode with type DialogueResponse, and
                // a DialogueResponse opens in AnswerSendDialog mode with type DialogueRequest. Any
                // other type leaves Mode and Type at their defaults.
                if (itemObject.MessageType == ExternalMessageTypesEnum.DialogueRequest)
                {
                    myOpenDialogueEventArgs.Mode = DialogueFormModesEnum.AnswerCreateDialog;
                    myOpenDialogueEventArgs.Type = ExternalMessageTypesEnum.DialogueResponse;
                }
                else if (itemObject.MessageType == ExternalMessageTypesEnum.DialogueResponse)
                {
                    myOpenDialogueEventArgs.Mode = DialogueFormModesEnum.AnswerSendDialog;
                    myOpenDialogueEventArgs.Type = ExternalMessageTypesEnum.DialogueRequest;
                }

                MessageBroker.Instance().PostMessage(this, myOpenDialogueEventArgs, MessageQueues.Controller);

                Refresh();
            }

        }

        /// <summary>
        /// Opens the dialogue form as a DialogueRevised message that refers to the selected
        /// dialogue as its parent.
        /// </summary>
        private void UpdateDialogue(object sender, RoutedEventArgs e)
        {
            Dialogue itemObject = (sender as MenuItem).Tag as Dialogue;

            // Check and activate the customer first
            // Show only if it can
            bool PatientHasChanged = false;
            bool PatientFromExternalMessage = CheckAndActivatePatientFromExternalMessage(itemObject, out PatientHasChanged);
            if (!PatientHasChanged)
            {
                return; //dont show confirmation because this action has no effect on remittance
            }

            if (PatientFromExternalMessage)
            {
                MessageBroker.Instance().PostMessage(this, new OpenDialogueEventArgs() { Type = ExternalMessageTypesEnum.DialogueRevised, RefToParentGUID = itemObject.MessageGUID }, MessageQueues.Controller);
                Refresh();
            }
        }
        /// <summary>
        /// Opens an empty dialogue form. No patient check is done here, so it uses whichever
        /// customer is already active.
        /// </summary>
        private void CreateDialogue(object sender, RoutedEventArgs e)
        {
            MessageBroker.Instance().PostMessage(this, new OpenDialogueEventArgs(), MessageQueues.Controller);
            Refresh();
        }
        /// <summary>
        /// Opens a saved dialogue read-only with its own type. It changes no status and does not
        /// refresh the grid.
        /// </summary>
        private void ViewSavedDialog(object sender, RoutedEventArgs e)
        {
            Dialogue itemObject = (sender as MenuItem).Tag as Dialogue;

            // Check and activate the customer first
            // Show only if it can
            bool PatientHasChanged = false;
            bool PatientFromExternalMessage = CheckAndActivatePatientFromExternalMessage(itemObject, out PatientHasChanged);
            if (!PatientHasChanged)
            {
                return; //dont show confirmation because this action has no effect on remittance
            }

            OpenDialogueEventArgs openDialogueEventArgs = new OpenDialogueEventArgs()
            {
                RefToParentGUID = itemObject.MessageGUID,
                Type = itemObject.MessageType,
                Mode = DialogueFormModesEnum.ViewSavedDialog
            };

            MessageBroker.Instance().PostMessage(this, openDialogueEventArgs, MessageQueues.Controller);
        }
        /// <summary>
        /// Opens the dialogue for viewing and then marks it Read, so the refreshed grid no longer
        /// shows it as unread.
        /// </summary>
        private void ViewDialogue(object sender, RoutedEventArgs e)
        {
            Dialogue itemObject = (sender as MenuItem).Tag as Dialogue;

            // Check and activate the customer first
            // Show only if it can
            bool PatientHasChanged = false;
            bool PatientFromExternalMessage = CheckAndActivatePatientFromExternalMessage(itemObject, out PatientHasChanged);
            if (!PatientHasChanged)
            {
                return; //dont show confirmation because this action has no effect on remittance
            }

            OpenDialogueEventArgs openDialogueEventArgs = new OpenDialogueEventArgs()
            {
                RefToParentGUID = itemObject.MessageGUID,
                Type = itemObject.MessageType,
                Mode = DialogueFormModesEnum.ViewDialog
            };

            MessageBroker.Instance().PostMessage(this, openDialogueEventArgs, MessageQueues.Controller);
            // Change status, set read
            OPUS.BusinessLogic.Facade.Dialogue.SetDialogStatus(DialogueStatusEnum.Read, itemObject.MessageGUID);
            Refresh();
        }
        /// <summary>
        /// Opens the dialogue form as an SFTIReport note with no parent and no patient check.
        /// </summary>
        private void CreateNote(object sender, RoutedEventArgs e)
        {
            MessageBroker.Instance().PostMessage(this, new OpenDialogueEventArgs() { Type = ExternalMessageTypesEnum.SFTIReport }, MessageQueues.Controller);
        }

        #region Private Methods
        /// <summary>
        /// Resolves the patient behind an external message and makes it the active customer. It
        /// returns true only when a customer with ActorID &gt; 0 is active and active in the
        /// register, and patientChanged always ends up equal to the return value. Every early
        /// return leaves it false as well.
        /// </summary>
        private bool CheckAndActivatePatientFromExternalMessage(ExternalMessage extMessage, out bool patientChanged)
        {
            patientChanged = false;
            bool PatientFromExternalMessage = false;
            OpusGlobal Global = OpusGlobal.Instance();
            // The patient id comes from a different source for each message family. The
            // Customer_ID stored on the message is used when it is nonzero. Otherwise the id is
            // looked up from the message's content.
            switch (extMessage.MessageType)
            {
                case ExternalMessageTypesEnum.Remittance:
                case ExternalMessageTypesEnum.CancelRemittance:
                    Remittance remittance = new Remittance(extMessage);
                    remittance.GetRemittanceInfoFromXml();
                    if (remittance.Customer_ID != 0)
                    {
                        // ChangeActiveCustomer returning false, for example when the switch is
                        // refused, ends the whole check with false.
                        if (!Global.ChangeActiveCustomer(this, ActorType.Person, remittance.Customer_ID, true, true, false, true)) { return false; }
                        PatientFromExternalMessage = Global.ActiveCustomer.ActorID > 0;
                    }
                    else
                    {
                        // A remittance with no stored customer has its patient looked up from
                        // RemittanceInfo. A result of 0 means nothing was found and stops the
                        // check.
                        int patientId = GetPatientIdFromRemittanceInfo(remittance.RemittanceInfo);
                        if (patientId == 0) { return false; /*show error is already done in method*/}
                        if (!Global.ChangeActiveCustomer(this, ActorType.Person, patientId, true, true, false, true)) { return false; }
                        PatientFromExternalMessage = Global.ActiveCustomer.ActorID > 0;
                    }
                    break;
                case ExternalMessageTypesEnum.RemittanceResponse:
                case ExternalMessageTypesEnum.CancelRemittanceResponse:
                    RemittanceResponse remittanceResponse = new RemittanceResponse(extMessage);
                    remittanceResponse.GetDataFromXML();
                    if (remittanceResponse.Customer_ID != 0)
                    {
                        if (!Global.ChangeActiveCustomer(this, ActorType.Person, remittanceResponse.Customer_ID, true, true, false, true)) { return false; }
                        PatientFromExternalMessage = Global.ActiveCustomer.ActorID > 0;
                    }
                    else
                    {
                        // Unlike the remittance case, the looked-up id is passed to
                        // ChangeActiveCustomer without a zero check.
                        int patientId = GetPatientIdFromRemittanceInfo(remittanceResponse.RemittanceInfo);
                        if (!Global.ChangeActiveCustomer(this, ActorType.Person, patientId, true, true, false, true)) { return false; }
                        PatientFromExternalMessage = Global.ActiveCustomer.ActorID > 0;
                    }
                    break;
                case ExternalMessageTypesEnum.DialogueResponse:
                case ExternalMessageTypesEnum.DialogueRequest:
                case ExternalMessageTypesEnum.DialogueRevised:
                case ExternalMessageTypesEnum.SFTIReport:
                    // Dialogues are reloaded by MessageGUID and their XML is unpacked before
                    // Customer_ID is read, so the fields on the passed-in message are not used for
                    // this type.
                    Dialogue dialogue = OPUS.BusinessLogic.Facade.Dialogue.GetDialogue(extMessage.MessageGUID);
                    dialogue.FromXmlToString(dialogue);
                    if (dialogue.Customer_ID != 0)
                    {
                        if (!Global.ChangeActiveCustomer(this, ActorType.Person, dialogue.Customer_ID, true, true, false, true)) { return false; }
                        PatientFromExternalMessage = Global.ActiveCustomer.ActorID > 0;
                    }
                    else
                    {
                        int patientId = GetPatitentIdFromDialogue(dialogue);
                        if (!Global.ChangeActiveCustomer(this, ActorType.Person, patientId, true, true, false, true)) { return false; }
                        PatientFromExternalMessage = Global.ActiveCustomer.ActorID > 0;
                        // Update dialog with patientid
                        if (patientId > 0)
                        {
                            dialogue.Customer_ID = patientId;
                            OPUS.BusinessLogic.Facade.Dialogue.UpdateDialogue(dialogue);
                        }
                    }
                    break;
                case ExternalMessageTypesEnum.SupportTimeBooking:
                    // Time bookings carry the customer id on the message itself.
                    if (!Global.ChangeActiveCustomer(this, ActorType.Person, extMessage.Customer_ID, true, true, false, true)) { return false; }
                    PatientFromExternalMessage = Global.ActiveCustomer.ActorID > 0;
                    break;
                // The acknowledgement, attestation, booking-cancel and receipt types activate no
                // one, so the result stays false and callers that need a patient return early.
                case ExternalMessageTypesEnum.AcknowledgementMsg:
                    //no actions
                    break;
                case ExternalMessageTypesEnum.AcknowledgementRpt:
                    //no actions
                    break;
                case ExternalMessageTypesEnum.AttestedMsg:
                    //no actions
                    break;
                case ExternalMessageTypesEnum.CancelSupportTimeBooking:
                    // no actions
                    break;
                case ExternalMessageTypesEnum.TimeBookingCancelRpt:
                    // no actions
                    break;
                case ExternalMessageTypesEnum.TimeBookingReceipt:
                    // no actions
                    break;
                default:
                    break;
            }

            // This check applies to the currently active customer whatever branch ran, including
            // the no-action types. The prompt text is always formatted with the Remittance type
            // name.
            if (!Global.ActiveCustomer.Active)
            {
                if (System.Windows.MessageBox.Show(
                    string.Format(Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_Error_PatinetQuitted, GetExternalMessageTypeAsStringByExternalMessageType(ExternalMessageTypesEnum.Remittance)), "", MessageBoxButton.YesNo) == MessageBoxResult.Yes)
                {
                    // Choosing Yes reactivates the patient and keeps the result. Choosing No
                    // forces the result to false, so the caller stops.
                    new PatientController().SetPatientActive(Global.ActiveCustomer.ActorID, true);
                }
                else
                {
                    PatientFromExternalMessage = false;
                }
            }

            patientChanged = PatientFromExternalMessage;
            return PatientFromExternalMessage;
        }
        /// <summary>
        /// Slices a string laid out as yyyyMMdd followed by one separator character and a tail.
        /// Characters 0–3, 4–5 and 6–7 are joined with dashes and parsed as a date, and everything
        /// from index 9 onward is returned as the second element, after the date text.
        /// </summary>
        private string[] GetPatientSSNAndPatinetNoFromXml(string patientNumberType, string patientNumber)
        {
            DateTime birthDay = default(DateTime);
            string ssn = "";
            birthDay = DateTime.Parse(ssn.Substring(0, 4) + "-" + ssn.Substring(4, 2) + "-" + ssn.Substring(6, 2));
            ssn = ssn.Substring(9);

            return new string[] { birthDay.ToString(), ssn };
        }
        #endregion

    }
}
