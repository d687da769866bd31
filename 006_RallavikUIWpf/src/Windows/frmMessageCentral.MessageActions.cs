/*
 * Context-menu handlers for the message central page. Each one reads the remittance or dialogue
 * entity stored in the clicked MenuItem's Tag, then changes its status or opens a form for it
 * through the business facades and MessageBroker, and calls Refresh to reload the page. Handlers
 * that view, answer, register or cancel a message first pass it through
 * CheckAndActivatePatientFromExternalMessage, which works out which patient the message belongs
 * to, makes that patient the active customer in OpusGlobal and offers to reactivate an inactive
 * patient; the handler stops when that call reports false. GetPatientSSNAndPatinetNoFromXml turns
 * a patient number from a remittance response into a birth date and trailing digits for the
 * patient update. The time request and time booking helpers update a status, show the reloaded
 * item in the preview pane and rebind the matching grid.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using static OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Interfaces;
using OPUS.Data.Main;
using OPUS.UI.Main;
using OPUS.UI.General;
using Rallavik.UI.Wpf.Base;
using OPUS.Global;
using OPUS.DataAccess.Main;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmMessageCentral.xaml
    /// </summary>
    public partial class frmMessageCentral : pageBase, ISubscriber
    {
        #region Private functions



    








        #region Status refused, allocated and queued

        /// <summary>
        /// Marks the remittance as read. Like every status handler below, it expects sender to be a
        /// MenuItem whose Tag holds the remittance; any other sender or Tag gives a null reference
        /// when MessageGUID is read.
        /// </summary>
        private void SetRemittanceStatusRead(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage =
				(sender as MenuItem).Tag as OPUS.BusinessLogic.Entities.Remittance;
            // The status is changed by MessageGUID, so only the GUID of the tagged entity matters
            // here, not its other fields.
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.READ, OPUSmessage.MessageGUID);
            // Refresh runs after the status change so the list shows the new status; the audit
            // entry is written last, with a readable label for the status.
            Refresh();
            AuditRemittanceChangeStatus("Read");
        }

        /// <summary>
        /// Sets the remittance to queued. Unlike the read handler, any exception from the cast, the
        /// status change, the refresh or the audit is caught and shown to the user instead of
        /// escaping the click handler.
        /// </summary>
        private void SetRemittanceStatusQueued(object sender, RoutedEventArgs e)
        {
            try
            {
                OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                          .Tag as
                                                                      OPUS.BusinessLogic.
                                                                          Entities.
                                                                          Remittance;
                OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.QUEUED, OPUSmessage.MessageGUID);
                Refresh();
                // If Refresh throws, the catch below skips this audit call even though the status
                // change is already stored.
                AuditRemittanceChangeStatus("Queued");
            }
            catch (Exception ex)
            {

                // Only the exception message reaches the user; the exception itself is not
                // rethrown.
                UserMessage.ShowError(ex.Message);
            }
        }

        /// <summary>
        /// Sets the remittance to allocated, with the same catch-and-show error handling as the
        /// queued handler.
        /// </summary>
        private void SetRemittanceStatusAllocated(object sender, RoutedEventArgs e)
        {
            try
            {
                OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                          .Tag as
                                                                      OPUS.BusinessLogic.
                                                                          Entities.
                                                                          Remittance;
                OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.ALLOCATED, OPUSmessage.MessageGUID);
                Refresh();
                AuditRemittanceChangeStatus("Allocated");
            }
            catch (Exception ex)
            {

                UserMessage.ShowError(ex.Message);
             
            }
        }

        /// <summary>
        /// Sets the remittance to refused, with the same catch-and-show error handling as the
        /// queued handler.
        /// </summary>
        private void SetRemittanceStatusRefused(object sender, RoutedEventArgs e)
        {
            try
            {
                OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                          .Tag as
                                                                      OPUS.BusinessLogic.
                                                                          Entities.
                                                                          Remittance;
                OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.REFUSED, OPUSmessage.MessageGUID);
                Refresh();
                AuditRemittanceChangeStatus("Refused");
            }
            catch (Exception ex)
            {


                UserMessage.ShowError(ex.Message);
            }
        }

        /// <summary>
        /// Sets the remittance to response received. This handler and the ones below have no
        /// try/catch, so a failure propagates out of the click handler.
        /// </summary>
        private void SetRemittanceStatusRemittanceResponseReceived(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.REMITTANCE_RESPONSE_RECEIVED, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Remittance response received");
        }

        /// <summary>
        /// Sets the remittance to waiting for a remittance response, then refreshes and audits in
        /// the same order as the handlers above.
        /// </summary>
        private void SetRemittanceStatusWaitingForRemittanceResponse(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.WAITING_FOR_REMITTANCE_RESPONSE, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Waiting for remittance response");
        }

        /// <summary>
        /// Sets the remittance to treatment complete, then refreshes and audits.
        /// </summary>
        private void SetRemittanceStatusTreatmentComplete(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.TREATMENT_COMPLETE, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Treatment complete");
        }

        /// <summary>
        /// Sets the remittance to under treatment, then refreshes and audits.
        /// </summary>
        private void SetRemittanceStatusUnderTreatment(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.UNDER_TREATMENT, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Under treatment");
        }

        /// <summary>
        /// Sets the remittance to waiting for patient treatment; the audit label passed here is the
        /// literal string shown, not a name taken from the enum.
        /// </summary>
        private void SetRemittanceStatusWaitingForPatientTreatment(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.WAITING_FOR_PATIENT_TREATMENT, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Waiting for therapy reatment");
        }

        /// <summary>
        /// Sets the remittance to waiting for therapy planning, then refreshes and audits.
        /// </summary>
        private void SetRemittanceStatusWaitingForTherapyPlanning(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.WAITING_FOR_THERAPY_PLANNING, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Waiting for therapy planning");
        }

        /// <summary>
        /// Puts the remittance back to unread, then refreshes and audits.
        /// </summary>
        private void SetRemittanceStatusUnread(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.UNREAD, OPUSmessage.MessageGUID);
            Refresh();
            AuditRemittanceChangeStatus("Unread");
        }

        /// <summary>
        /// Sets the remittance to requested. Unlike the other status handlers, this one writes no
        /// audit entry after the refresh.
        /// </summary>
        private void SetRemittanceStatusRequested(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance OPUSmessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            
            OPUS.BusinessLogic.Facade.Remittance.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.REQUESTED, OPUSmessage.MessageGUID);

            Refresh();
        }

        #endregion




      








        /// <summary>
        /// Converts an 11-digit patient number of type FNR, HNR or DNR into a birth date and the
        /// digits after the first six. The result is a two-element array: index 0 is the date as
        /// DateTime.ToString() text, index 1 is the trailing digits. The caller parses index 0 back
        /// with DateTime.Parse, so both conversions rely on the same current culture.
        /// </summary>
        private string[] GetPatientSSNAndPatinetNoFromXml(string patientNumberType, string patientNumber)
        {
            DateTime SSN = new DateTime();
            string personNo = "";
            // FNR is used as is. HNR has 4 added to its third digit and DNR to its first, so the
            // code subtracts 4 to get back a plain date. Any other type leaves personNo empty, and
            // the Substring(6, 3) call below then throws ArgumentOutOfRangeException.
            switch (patientNumberType)
            {
                case "FNR":
                    personNo = patientNumber;
                    break;
                case "HNR":
                    // HNR example: "01419012345" has '4' at index 2, 4 - 4 = 0, and removing that
                    // digit and inserting "0" gives "01019012345". A digit below 4 would produce a
                    // negative number here, which inserts two characters and shifts the positions
                    // read below.
                    int monthTensDigit = int.Parse(patientNumber[2].ToString()) - 4;
                    personNo = patientNumber.Remove(2, 1);
                    personNo = personNo.Insert(2, monthTensDigit.ToString());
                    break;
                case "DNR":
                    // DNR example: "41019012345" has '4' at index 0, 4 - 4 = 0, which gives
                    // "01019012345". The string is rebuilt with Remove and Insert because strings
                    // cannot be changed in place.
                    int dayTensDigit = int.Parse(patientNumber[0].ToString()) - 4;
                    personNo = patientNumber.Remove(0, 1);
                    personNo = personNo.Insert(0, dayTensDigit.ToString());
                    break;
            }
            // Digits 7 to 9 choose the century: above 499 gives "20", otherwise "19". For
            // "01019012345" they are "123", so the century is "19".
            string numberSecondAndThrid = personNo.Substring(6, 3);
            string dateOfBirth;
            if (int.Parse(numberSecondAndThrid) > 499)
            {
                dateOfBirth = "20";
            }
            else
            {
                dateOfBirth = "19";
            }
            // The ddMMyy digits are rearranged into yyyy-MM-dd. For "01019012345" this gives
            // "1990-01-01", which DateTime.Parse below reads as 1 January 1990.
            dateOfBirth += personNo.Substring(4, 2) + "-";
            dateOfBirth += personNo.Substring(2, 2) + "-";
            dateOfBirth += personNo.Substring(0, 2);

            // DateTime.Parse throws FormatException if the digits do not form a real date, such as
            // a month of 13.
            SSN = DateTime.Parse(dateOfBirth);
            // The trailing digits come from the original patientNumber, not from the adjusted
            // personNo. For "01019012345" this is "12345"; for HNR and DNR input the digits after
            // position 6 are unchanged anyway.
            if (patientNumber != null)
                personNo = patientNumber.ToString().Substring(6);
            else
                personNo = dateOfBirth.ToString().Substring(6);

            string[] SSNandPatientNo = { SSN.ToString(), personNo };
            return SSNandPatientNo;
        }
        #endregion

        /// <summary>
        /// Opens an empty dialogue form by posting default OpenDialogueEventArgs to the broker,
        /// then refreshes the list. No patient check is made first.
        /// </summary>
        private void CreateDialogue(object sender, RoutedEventArgs e)
        {
                MessageBroker.Instance().PostMessage(this, new OpenDialogueEventArgs());
                Refresh();

        }

        /// <summary>
        /// Marks the tagged dialogue as read by its MessageGUID and refreshes. The Tag must hold a
        /// Dialogue, not a Remittance, or the cast yields null.
        /// </summary>
        private void SetDialogueStatusRead(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Dialogue OPUSmessage = (sender as MenuItem)
																	.Tag as
																OPUS.BusinessLogic.
																	Entities.
																	Dialogue;
            OPUS.BusinessLogic.Facade.Dialogue.SetDialogStatus(
				OPUS.BusinessLogic.Enums.DialogueStatusEnum.READ, OPUSmessage.MessageGUID);
            Refresh();
        }

        /// <summary>
        /// Marks the tagged dialogue as unread and refreshes.
        /// </summary>
        private void SetDialogueStatusUnread(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Dialogue OPUSmessage = (sender as MenuItem)
                                                                    .Tag as
                                                                OPUS.BusinessLogic.
                                                                	Entities.
                                                                	Dialogue;
            OPUS.BusinessLogic.Facade.Dialogue.SetDialogStatus(OPUS.BusinessLogic.Enums.DialogueStatusEnum.UNREAD, OPUSmessage.MessageGUID);
            Refresh();
        }

        /// <summary>
        /// Opens a dialogue form of type DIALOGUE_NOTE. Unlike CreateDialogue, the list is not
        /// refreshed afterwards.
        /// </summary>
        private void CreateNote(object sender, RoutedEventArgs e)
        {
            MessageBroker.Instance().PostMessage(this, new OpenDialogueEventArgs
                                                           {Type = OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DIALOGUE_NOTE});
        }

        /// <summary>
        /// Works out which patient an external message belongs to and makes that patient the active
        /// customer. Returns true only when the switch succeeds, the active customer has a positive
        /// ActorID, and that customer is active or the user agrees to reactivate them.
        /// patientChanged is always set to the same value as the return.
        /// </summary>
        private bool CheckAndActivatePatientFromExternalMessage(OPUS.BusinessLogic.Entities.ExternalMessage extMessage, out bool patientChanged)
        {
            // Both results start false, so every early return below reports false through the out
            // parameter too.
            patientChanged = false;
            bool messageIsForThisPatient = false;
            OpusGlobal o = OpusGlobal.Instance();
            switch (extMessage.MessageType)
            {
                // Remittances carry a Customer_ID or, when it is 0, the patient is looked up from
                // the parsed remittance info. A lookup result of 0 ends the method with false
                // before any customer switch is tried.
                case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.Remittance):
                case OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.RequestRemittance:

                    OPUS.BusinessLogic.Entities.Remittance remittance =
                        new OPUS.BusinessLogic.Entities.Remittance (extMessage);

					
                    // The XML is parsed before the id checks, so both branches work on the parsed
                    // remittance.
                    remittance.GetRemittanceInfoFromXml();
                    
                    if (remittance.Customer_ID != 0)
                    {
                        // When OpusGlobal refuses the switch, the method returns false at once and
                        // skips the inactive-patient prompt at the end.
                        if (!o.ChangeActiveCustomer(this, ActorType.Patient,remittance.Customer_ID, true,true, false, true))
                        {
                            return false;
                        }
                        // An ActorID above zero counts as the message belonging to a real patient;
                        // zero or less leaves the result false.
                        messageIsForThisPatient = o.ActiveCustomer.ActorID > 0;
						
                    }
                    else
                    {
                        int patientId = GetPatientIdFromRemittanceInfo(remittance.RemittanceInfo);
                        if (patientId == 0)
                        {
                            return false;
                        }
                        if (!o.ChangeActiveCustomer(this, ActorType.Patient, patientId, true,true, false, true))
                        {
                            return false;
                        }
                        messageIsForThisPatient = o.ActiveCustomer.ActorID > 0;
                    }
                    break;
                // For responses with a known customer, the user may also be asked to replace that
                // patient's stored number with the person number carried in the response.
                case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.RemittanceResponse):
				case OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.RequestRemittanceResponse:
					OPUS.BusinessLogic.Entities.RemittanceResponse badResponse =
                        new OPUS.BusinessLogic.Entities.RemittanceResponse(extMessage);
                    badResponse.GetDataFromXML();
                    
                    if (badResponse.Customer_ID != 0)
                    {
                        if (!o.ChangeActiveCustomer(this, ActorType.Patient, badResponse.Customer_ID, true,true, false, true))
                        {
                            return false;
                        }
                        messageIsForThisPatient = o.ActiveCustomer.ActorID > 0;

                        //Update KITH with the person id if the patient has got one since the remittances were sent
                        if (new PatientFetcherBase().HasPatientActorDNumberOrHNumber(extMessage.Customer_ID))
                        {
                            // The question is asked only when the stored patient has a D or H
                            // number and the response brings an FNR. The && short-circuits, so no
                            // dialog box appears for other number types.
                            if (badResponse.RemittanceInfo.PatientNumberType == "FNR" && MessageBox.Show(Properties.Resources.frmMessageCentral_Question_UpdatePatientSSNFromRemittanceResponse, "", MessageBoxButton.YesNo) == MessageBoxResult.Yes)
                            {
                                //Replace the id with the new person id
                                string[] SSNandPatientNo = GetPatientSSNAndPatinetNoFromXml(badResponse.RemittanceInfo.PatientNumberType, badResponse.RemittanceInfo.PatientSSN);
                                // The date comes back as text from
                                // GetPatientSSNAndPatinetNoFromXml and is parsed again here before
                                // being passed on with the trailing digits.
                                DateTime SSN = DateTime.Parse(SSNandPatientNo[0]);
                                string patientNo = SSNandPatientNo[1];
                                o.DelUpdatePatientFromKITHXmal(badResponse.Customer_ID, SSN, patientNo, badResponse.RemittanceInfo);
                            }
                        }
                    }
                    else
                    {
                        // When a response has no Customer_ID, the looked-up id is written back to
                        // it and saved. Later calls then take the Customer_ID branch above instead
                        // of repeating the lookup.
                        int patientId = GetPatientIdFromRemittanceInfo(badResponse.RemittanceInfo);
                        if (!o.ChangeActiveCustomer(this, ActorType.Patient, patientId, true,true, false, true))
                        {
                            return false;
                        }
                        messageIsForThisPatient = o.ActiveCustomer.ActorID > 0;
                        badResponse.Customer_ID = patientId;
                        OPUS.BusinessLogic.Facade.RemittanceResponse.UpdateRemittanceResponse(badResponse);
                    }
                    break;
                // The four dialogue types share one path: the stored dialogue is loaded by
                // MessageGUID rather than built from the external message.
                case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DialogueSend):
                case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DialogueReceive):
                case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DIALOGUE_UPDATE):
                case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DIALOGUE_NOTE):
                    var dialog = OPUS.BusinessLogic.Facade.Dialogue.GetDialogue(extMessage.MessageGUID);
                    dialog.FromXmlToString(dialog);
                    if (dialog.Customer_ID != 0)
                    {
                        if (!o.ChangeActiveCustomer(this, ActorType.Patient, dialog.Customer_ID, true,true, false, true))
                        {
                            return false;
                        }
                        messageIsForThisPatient = o.ActiveCustomer.ActorID > 0;
                    }
                    else
                    {
                        // A dialogue without a Customer_ID gets one from the lookup. It is saved
                        // only when the id is positive, so a failed lookup leaves the stored
                        // dialogue unchanged.
                        int patientId = GetPatitentIdFromDialogue(dialog);

						if (!o.ChangeActiveCustomer(this, ActorType.Patient, patientId, true, true, false, true))
                        {
                            return false;
                        }
                        messageIsForThisPatient = o.ActiveCustomer.ActorID > 0;
                        if (patientId > 0)
						{
							dialog.Customer_ID = patientId;
							OPUS.BusinessLogic.Facade.Dialogue.UpdateDialogue(dialog);
						}
		            }
                    break;
				// Time bookings switch straight to the Customer_ID on the external message, with
				// no lookup fallback.
				case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.TIMEBOOKING):
					if (!o.ChangeActiveCustomer(this, ActorType.Patient, extMessage.Customer_ID, true, true, false, true))
                    {
                        return false;
                    }
                    messageIsForThisPatient = o.ActiveCustomer.ActorID > 0;
					break;
				// These types switch no patient, so the result stays false; the active-customer
				// check below still runs on whichever customer is already active.
				case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.TimerequestApplied):
				case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.TherapyTime):
				case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.TreatmentCanceled):
				case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.TIMEREQUEST):
				case (OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.booking):
					break;

            }//switch
            // This check runs for every message type that gets past the switch. Reactivating the
            // patient keeps the result; declining forces it to false so callers open nothing.
            if (!o.ActiveCustomer.Active)
            {
                // The prompt is always filled with the name of the remittance message type,
                // whatever type the message actually has.
                if (MessageBox.Show(string.Format(Properties.Resources.frmMessageCentral_Error_PatinetQuitted, GetExternalMessageTypeAsStringByExternalMessageType(OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.Remittance)), "", MessageBoxButton.YesNo) == MessageBoxResult.Yes)
                {
                    OPUS.BusinessLogic.Controllers.PatientController pc = new OPUS.BusinessLogic.Controllers.PatientController();
                    pc.SetPatientActive(o.ActiveCustomer.ActorID, true);
                }
                else
                {
                    messageIsForThisPatient = false;
                }
            }
            // Callers can test either output and get the same answer.
            patientChanged = messageIsForThisPatient;
            return messageIsForThisPatient;
        }

        /// <summary>
        /// Opens the tagged dialogue read-only after making its patient active, then marks it read
        /// and refreshes. Nothing is opened or marked when the patient check fails.
        /// </summary>
        private void ViewDialogue(object sender, RoutedEventArgs e)
        {
            var dialogue = (sender as MenuItem).Tag as OPUS.BusinessLogic.Entities.Dialogue;
			bool patientChanged = false;
            // The return value is ignored here because patientChanged carries the same result.
            CheckAndActivatePatientFromExternalMessage(dialogue, out patientChanged);
            
			if (!patientChanged)
            {
                return;
            }
            var eventArgs = new OpenDialogueEventArgs
            {
                RefToParentGUID = dialogue.MessageGUID,
                Type = dialogue.MessageType,
                Mode = OPUS.BusinessLogic.Enums.DialogueFormModesEnum.Readonly
            };

            MessageBroker.Instance().PostMessage(this, eventArgs);
            // The status is set to read only after the form request has been posted, so a dialogue
            // whose patient check failed stays unread.
            OPUS.BusinessLogic.Facade.Dialogue.SetDialogStatus(
				OPUS.BusinessLogic.Enums.DialogueStatusEnum.READ, dialogue.MessageGUID);
            Refresh();
        }

        /// <summary>
        /// Opens the tagged dialogue in saved mode after the patient check. Its status is left
        /// unchanged and the list is not refreshed.
        /// </summary>
        private void ViewSavedDialog(object sender, RoutedEventArgs e)
        {
            var dialogue = (sender as MenuItem).Tag as OPUS.BusinessLogic.Entities.Dialogue;
			bool patientChanged = false;
			CheckAndActivatePatientFromExternalMessage(dialogue, out patientChanged);

			if (!patientChanged)
            {
                return;
            }
            var eventArgs = new OpenDialogueEventArgs
            {
                RefToParentGUID = dialogue.MessageGUID,
                Type = dialogue.MessageType,
                Mode = OPUS.BusinessLogic.Enums.DialogueFormModesEnum.Saved
            };
            MessageBroker.Instance().PostMessage(this, eventArgs);
        }


        /// <summary>
        /// Opens a DIALOGUE_UPDATE form that refers to the tagged dialogue as its parent, but only
        /// once its patient is active.
        /// </summary>
        private void UpdateDialogue(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Dialogue extMessage = (sender as MenuItem)
                                                                  .Tag as
                                                              OPUS.BusinessLogic.
                                                              	Entities.Dialogue;
            bool patientChanged = false;
            bool messageIsForThisPatient = CheckAndActivatePatientFromExternalMessage(extMessage, out patientChanged);
            
            if (!patientChanged)
            {
                return;
            }
            // messageIsForThisPatient always equals patientChanged, so this test always passes
            // when the guard above has not returned.
            if (messageIsForThisPatient)
            {
                MessageBroker.Instance().PostMessage(this, new OpenDialogueEventArgs
                {
                    Type = OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DIALOGUE_UPDATE,
                    RefToParentGUID = extMessage.MessageGUID
                });

                Refresh();
            }
        }

        /// <summary>
        /// Opens a reply form that refers to the tagged dialogue as its parent, with the direction
        /// reversed from the original.
        /// </summary>
        private void AnswerDialogue(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Dialogue extMessage = (sender as MenuItem)
                                                                  .Tag as
                                                              OPUS.BusinessLogic.
                                                              	Entities.Dialogue;
            bool patientChanged = false;
            var messageIsForThisPatient = CheckAndActivatePatientFromExternalMessage(extMessage,
                                                                                     out patientChanged);
            if (!patientChanged)
            {
                return;
            }
            if (messageIsForThisPatient)
            {
                var eventArgs = new OpenDialogueEventArgs { RefToParentGUID = extMessage.MessageGUID };
                // A received dialogue is answered in Response mode as an outgoing DialogueSend. A
                // sent one gets a New-mode form of type DialogueReceive. Any other type posts the
                // event with Mode and Type left at their defaults.
                if (extMessage.MessageType ==
                    OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DialogueReceive)
                {
                    eventArgs.Mode = OPUS.BusinessLogic.Enums.DialogueFormModesEnum.Response;
                    eventArgs.Type = OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DialogueSend;
                }
                else if (extMessage.MessageType ==
                         OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DialogueSend)
                {
                    eventArgs.Mode = OPUS.BusinessLogic.Enums.DialogueFormModesEnum.New;
                    eventArgs.Type =
                        OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DialogueReceive;
                }

                MessageBroker.Instance().PostMessage(this, eventArgs);
                Refresh();
            }
        }

        /// <summary>
        /// Records a received dialogue in the patient's journal, links the dialogue to the new
        /// journal record, marks it read, then opens the journal and refreshes all forms.
        /// </summary>
        private void RegisterDialogue(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Dialogue extMessage = (sender as MenuItem)
																  .Tag as
															  OPUS.BusinessLogic.
																  Entities.Dialogue;
            bool patientChanged = false;
            bool messageIsForThisPatient = CheckAndActivatePatientFromExternalMessage(extMessage,
                                                                                      out patientChanged);

            if (!patientChanged)
            {
                return;
            }
    // Registration also requires CheckDialogueBelongToEmployee to accept the dialogue; if it does
    // not, nothing is saved.
    if (messageIsForThisPatient && CheckDialogueBelongToEmployee(extMessage))
            {
                // The event is posted first and ActiveUserID is read from it afterwards, so the
                // current user id comes from whatever handled the event during PostMessage.
                var eventArgs = new OpusGlobalEventArgs();
                MessageBroker.Instance().PostMessage(this, eventArgs);
                extMessage.User_ID = eventArgs.ActiveUserID;

                //Save the received dialogue to the journal
                DataRecord rec = SaveReceivedDialogueToJournal(extMessage);
               // InsertRecord returns the new journal row; its first row's ID column becomes the
               // dialogue's Record_ID.
               DataSet ds = OpusGlobal.Instance().InsertRecord(this, rec);

                  // Set the status to read for this dialogue
                extMessage.Record_ID = (int)ds.Tables[0].Rows[0]["ID"];
                // Record_ID and the read status are set on the entity before UpdateDialogue, so a
                // single update stores both the journal link and the new status.
                extMessage.DialogueStatus = (OPUS.BusinessLogic.Enums.DialogueStatusEnum)(int)OPUS.BusinessLogic.Enums.DialogueStatusEnum.READ;
                // Attachments are saved only when there is at least one, before the dialogue
                // itself is updated.
                if (extMessage.ListOfAttachements.Count > 0)
                    OPUS.BusinessLogic.Facade.Dialogue.SaveAttachements(extMessage, extMessage.ListOfAttachements);
                OPUS.BusinessLogic.Facade.Dialogue.UpdateDialogue(extMessage);



                // The journal is opened and every form refreshed after saving, so they show the
                // new entry.
                MessageBroker.Instance().PostMessage(this, new OpenJournalEventArgs());
                OpusGlobal.Instance().DoRefreshAllForms(this);

                Refresh();
                AuditRegisterDialogue();
            }
        }

        /// <summary>
        /// Cancels the tagged remittance in the journal after the patient check and a yes/no
        /// confirmation, then sets its status to CANCELLED.
        /// </summary>
        private void CancelRemittance(object sender, RoutedEventArgs e)
        {
            OPUS.BusinessLogic.Entities.Remittance extMessage = (sender as MenuItem)
                                                                      .Tag as
                                                                  OPUS.BusinessLogic.
                                                                  	Entities.
                                                                  	Remittance;
            bool patientChanged = false;
            bool messageIsForThisPatient = CheckAndActivatePatientFromExternalMessage(extMessage,
                                                                                      out patientChanged);
            if (!patientChanged)
            {
                return;
            }
            if (messageIsForThisPatient && MessageBox.Show(Properties.Resources.frmMessageCentral_Question_SendCancellation, "", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
            {
                var remittanceController = new OPUS.BusinessLogic.Controllers.RemittanceController();
                // The journal cancellation is made by the remittance's Record_ID; the DataSet
                // returned reports which journal rows were affected.
                DataSet ds = remittanceController.CancelRemittanceInJournal(extMessage.Record_ID,
                                                                            OPUS.BusinessLogic.Enums.
                                                                             	RemittanceServiceTypeEnum.
                                                                             	Treat);


                // At least one returned row counts as a successful journal cancellation. Then the
                // journal is opened and all forms are refreshed before the status is set.
                if (ds.Tables[0].Rows.Count > 0)
                {
                	MessageBox.Show(Properties.Resources.frmMessgaeCentralCancelledMessage);

                    MessageBroker.Instance().PostMessage(this, new OpenJournalEventArgs());

                    OpusGlobal.Instance().DoRefreshAllForms(this);

					remittanceController.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.CANCELLED, extMessage.MessageGUID);
					
                    Refresh();
                }
                else if (ds.Tables[0].Rows.Count <= 0)
                {
                    MessageBox.Show(Properties.Resources.frmMessgaeCentralNotCancelledMessage);
                    remittanceController.SetRemittanceStatus(OPUS.BusinessLogic.RemittanceStatusEnum.CANCELLED, extMessage.MessageGUID);
                    Refresh();
                }
            }


        }

        /// <summary>
        /// Stores the new time request status by MessageGUID, reloads that request into a one-item
        /// preview, and rebinds the time request grid to the full reloaded list.
        /// </summary>
        private void UpdateTimeRequest(OPUS.BusinessLogic.Entities.TimeRequest tr, OPUS.BusinessLogic.Enums.TimeRequestStatusEnum trEnum)
        {
            OPUS.BusinessLogic.Facade.EScheduler.UpdateTimeRequestStatus(trEnum, tr.MessageGUID);
			var pItems = new System.Collections.ObjectModel.ObservableCollection<PreviewItem>();
			// The preview is built from a fresh fetch rather than from tr, so it shows the status
			// just saved.
			pItems.Add(new PreviewItem(OPUS.BusinessLogic.Facade.EScheduler.GetTimeRequest(tr.MessageGUID)));
			SetPreviewItems(pItems, "Header", "Header", "FreeText");

            gridTimeRequest.ItemsSource = OPUS.BusinessLogic.Facade.EScheduler.GetTimeRequests();
        }

        /// <summary>
        /// Sends a receipt to the sender for an Accepted or Declined booking, stores the new
        /// status, then refreshes the preview and the booking grid.
        /// </summary>
        private void UpdateTimeBooking(OPUS.BusinessLogic.Entities.TimeBooking tb, OPUS.BusinessLogic.Enums.TimeBookingStatusEnum tbEnum)
        {
			try
			{
				//Mail handling
				switch (tbEnum)
				{
					// Only Accepted and Decline send a receipt; other statuses skip straight to
					// the status update. The receipt goes out before the status is stored, so if
					// sending throws, the catch skips the update and the booking keeps its old
					// status.
					case OPUS.BusinessLogic.Enums.TimeBookingStatusEnum.Accepted:
						OPUS.BusinessLogic.Facade.EScheduler.SendTimeBookingReceipt(tb, tbEnum);
						break;
					case OPUS.BusinessLogic.Enums.TimeBookingStatusEnum.Decline:
						OPUS.BusinessLogic.Facade.EScheduler.SendTimeBookingReceipt(tb, tbEnum);
						break;
				}
				OPUS.BusinessLogic.Facade.EScheduler.UpdateTimeBookingStatus(tbEnum, tb.MessageGUID);
				var pItems = new System.Collections.ObjectModel.ObservableCollection<PreviewItem>();
				// The booking is fetched again by MessageGUID so the preview shows the stored
				// status. The grid is then rebound to the full list from the parameterless
				// GetTimeBooking.
				pItems.Add(new PreviewItem(OPUS.BusinessLogic.Facade.EScheduler.GetTimeBooking(tb.MessageGUID)));
				SetPreviewItems(pItems, "Header", "Header", "FreeText");
				gridTimeBooking.ItemsSource = OPUS.BusinessLogic.Facade.EScheduler.GetTimeBooking();
			}
			catch (Exception ex)
			{
				// Any failure in sending, updating or refreshing is shown to the user and stops
				// the remaining steps.
				UserMessage.ShowError(ex.Message);
			}
        }
    }
}
