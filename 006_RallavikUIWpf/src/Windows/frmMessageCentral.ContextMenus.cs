/*
 * Builds the right-click menus for rows of the message centre tree grid and handles the clicks
 * from the remittance and remittance response items. Each builder creates a new ContextMenu and
 * picks its items by message type, direction and status. Each item stores the message object in
 * its Tag, and the click handlers read it back from there. Most handlers first call
 * CheckAndActivatePatientFromExternalMessage, continue only when its out flag comes back true, and
 * then act only if the patient was activated. The work itself goes through MessageBroker posts
 * (opening forms, reading the active user, opening the journal) and through controllers and
 * facades that write journal rows and update the stored XML, followed by a refresh of all forms.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.ServiceModel;
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.SchedulerAssistant;
using OPUS.Global;
using OPUS.UI.Scheduler.Coordinator;
using OPUS.UI.Scheduler.Interfaces;
using System.Xml.Linq;
using Rallavik.UI.Wpf.Base;
using Rallavik.UI.General;
using Rallavik.UI.Wpf.Properties;
using Syncfusion.Windows.Controls.Grid;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmMessageCentral.xaml
    /// </summary>
    public partial class frmMessageCentral : pageBase, ISubscriber
    {
        #region remittance response related

        /// <summary>
        /// Builds the menu for a read remittance response. The show and activate-patient items are
        /// always added; the cancel and modification items are added only for outgoing responses,
        /// under the conditions below.
        /// </summary>
        private ContextMenu AddMenuItemsForRemmitanceResponseREAD(RemittanceResponse remResp)
        {
            ContextMenu cm = new ContextMenu();

            AddMenuItemShowRemittanceResponse(remResp, cm);
            AddMenuItemActivatePatient(remResp, cm);

            // status of remmitanceship is Outgoing
            if (remResp.MessageDirection == MessageDirectionEnum.Outgoing)
            {
                RemittanceResponseController remRespCont = new RemittanceResponseController();
                // Loads every response in the same conversation. RefToConversationGUID is read
                // with .Value, so an outgoing response reaching this point is expected to carry a
                // conversation id.
                List<RemittanceResponse> listOfRemRes = remRespCont.GetRemittanceResponsesByConversationId(remResp.RefToConversationGUID.Value);

                bool? thisIsTheLastOneIndicator = false;

                // Skips the clicked response itself and every outgoing response; if any remaining
                // incoming response has status Received, the flag becomes true. Example: this
                // outgoing response plus one incoming Received response in the conversation yields
                // true, so the cancel item is added.
                foreach (RemittanceResponse rresp in listOfRemRes)
                {
                    if (rresp.MessageGUID == remResp.MessageGUID)
                        continue;
                    if (rresp.MessageDirection == MessageDirectionEnum.Outgoing)
                        continue;

                    if (rresp.Status == RemittanceResponseStatusEnum.Received)
                        thisIsTheLastOneIndicator = true;

                }

                // The flag is a nullable bool, so it is compared with true explicitly; it starts
                // as false and only the loop above can change it.
                if (thisIsTheLastOneIndicator == true)
                    AddMenuItemCancelThisRemittanceResponse(remResp, cm);

                // The modification item is offered only when the remittance is not Swedish; the
                // cancel item above does not depend on this check.
                if (!this.IsSwedishRemittance())
                    AddMenuItemCreateModificationRemittanceResponse(remResp, cm);
            }

            return cm;
        }
        /// <summary>
        /// Menu for an unread remittance response. Whether the register item appears depends on the
        /// association state of the selected grid row, not on the response object.
        /// </summary>
        private ContextMenu AddMenuItemsForRemmitanceResponseUNREAD(RemittanceResponse remResp)
        {
            var treeGrid = this.treeGrid;

            RemittanceGridVisualizable remGridVis = null;

            // Uses the first selected node in grid order; any later selected nodes are ignored.
            foreach (GridTreeNode selectedRow in treeGrid.InternalGrid.Nodes)
            {
                if (selectedRow.IsSelected)
                {
                    remGridVis = selectedRow.Item as RemittanceGridVisualizable;
                    break;
                }
            }

            ContextMenu cm = new ContextMenu();
            // Register is offered unless the row's isCC value is NO_MATCH; the activate-patient
            // item is always added.
            if (remGridVis.isCC != MessageAssociationsEnum.NO_MATCH)
                AddMenuItemRegisterReceivedRemittanceResponse(remResp, cm);

            AddMenuItemActivatePatient(remResp, cm);
            return cm;
        }
        #endregion
        #region remittance related

        /// <summary>
        /// Menu for an unread remittance. The show, activate-patient and set-status items are
        /// always added; register is added only under the condition below.
        /// </summary>
        private ContextMenu AddMenuItemsForRemittanceUNREAD(Remittance rem)
        {
            ContextMenu cm = new ContextMenu();

            var treeGrid = this.treeGrid;

            RemittanceGridVisualizable remGridVis = null;

            foreach (GridTreeNode selectedRow in treeGrid.InternalGrid.Nodes)
            {
                if (selectedRow.IsSelected)
                {
                    remGridVis = selectedRow.Item as RemittanceGridVisualizable;
                    break;
                }
            }

            // Register appears only when the row is associated and the remittance has no journal
            // record yet. RegisterReceivedRemittance sets Record_ID from the inserted row, so a
            // remittance registered that way no longer gets this item.
            if (remGridVis.isCC != MessageAssociationsEnum.NO_MATCH && rem.Record_ID <= 0)
                AddMenuItemRegisterReceivedRemittance(rem, cm);

            AddMenuItemShowRemittance(rem, cm);
            AddMenuItemActivatePatient(rem, cm);
            AddMenuItemSetRemittanceStatus(rem, cm);

            return cm;
        }
        #endregion

        #region TimeRequest
        /// <summary>
        /// Builds a one-item menu whose header and handler depend on status: Booked gets the booked
        /// action, and every other status gets the unread action.
        /// </summary>
        private ContextMenu AddMenuItemsForTimeRequest(TimeRequest tr)
        {
            ContextMenu cm = new ContextMenu();

            MenuItem menuItem = new MenuItem();

            if (tr.TimeRequestStatus == TimeRequestStatusEnum.Booked)
            {
                menuItem.Header = Properties.Resources.frmMessageCental_MenuItem_TimeRequest_Booked;
                menuItem.Click += new RoutedEventHandler(TimeRequestMenuBooked_Click);
            }
            else
            {
                menuItem.Header = Properties.Resources.frmMessageCental_MenuItem_TimeRequest_Unread;
                menuItem.Click += new RoutedEventHandler(TimeRequestMenuUnread_Click);
            }

            // The click handler receives the request through Tag.
            menuItem.Tag = tr;
            cm.Items.Add(menuItem);

            return cm;
        }
        #endregion

        #region TimeBookingStatus

        /// <summary>
        /// Offers all three status items (UNREAD, BOOKED, REJECTED) whatever the booking's current
        /// status is. Each helper appends one item tagged with the booking, in that order.
        /// </summary>
        private ContextMenu AddMenuItemsForTimeBookingStatus(TimeBooking rem)
        {
            ContextMenu cm = new ContextMenu();

            AddMenuItemsForTimeBookingStatusUNREAD(rem, cm);
            AddMenuItemsForTimeBookingStatusBOOKED(rem, cm);
            AddMenuItemsForTimeBookingStatusREJECTED(rem, cm);

            return cm;
        }

        private void AddMenuItemsForTimeBookingStatusUNREAD(TimeBooking rem, ContextMenu cm)
        {
            MenuItem menuItem = new MenuItem();
            // The header is a fixed literal here, unlike the resource strings used by the other
            // menus.
            menuItem.Header = "UNREAD";
            menuItem.Click += new RoutedEventHandler(TimeBookingMenuUnread_Click);
            menuItem.Tag = rem;
            cm.Items.Add(menuItem);
        }
        private void AddMenuItemsForTimeBookingStatusBOOKED(TimeBooking rem, ContextMenu cm)
        {
            MenuItem menuItem = new MenuItem();
            menuItem.Header = "BOOKED";
            menuItem.Click += new RoutedEventHandler(TimeBookingMenuBooked_Click);
            menuItem.Tag = rem;
            cm.Items.Add(menuItem);
        }
        private void AddMenuItemsForTimeBookingStatusREJECTED(TimeBooking rem, ContextMenu cm)
        {
            MenuItem menuItem = new MenuItem();
            menuItem.Header = "REJECTED";
            menuItem.Click += new RoutedEventHandler(TimeBookingMenuRejected_Click);
            menuItem.Tag = rem;
            cm.Items.Add(menuItem);
        }
        #endregion

        #region Treatment requests
        /// <summary>
        /// Menu for a received treatment request. Register is offered only while Record_ID is zero
        /// or negative, and the read item is always added.
        /// </summary>
        private ContextMenu AddMenuItemForTreatmentRequestReceived(ExternalMessage tr)
        {
            ContextMenu cm = new ContextMenu();

            MenuItem menuItem = new MenuItem();
            if (tr.Record_ID <= 0)
            {
                menuItem.Header = Properties.Resources.frmMessageCental_MenuItem_TreatmkentRequestRegister;
                menuItem.Click += new RoutedEventHandler(RegisterTreatmentRequests);
                menuItem.Tag = tr;
                cm.Items.Add(menuItem);
            }
            // A new instance is created so the read item is separate from the register item added
            // above.
            menuItem = new MenuItem();
            menuItem.Header = "Läs";
            menuItem.Click += new RoutedEventHandler(OpenTreatmentRequests);
            menuItem.Tag = tr;
            cm.Items.Add(menuItem);

            return cm;
        }
        /// <summary>
        /// Sent treatment requests get only the read item.
        /// </summary>
        private ContextMenu AddMenuItemForTreatmentRequestSent(ExternalMessage tr)
        {
            ContextMenu cm = new ContextMenu();

            MenuItem menuItem = new MenuItem();
            menuItem = new MenuItem();
            menuItem.Header = "Läs";
            menuItem.Click += new RoutedEventHandler(OpenTreatmentRequests);
            menuItem.Tag = tr;
            cm.Items.Add(menuItem);

            return cm;
        }

        #endregion

        #region dialogues

        /// <summary>
        /// Picks a menu builder by dialogue status. Received and Unread share the unread builder,
        /// and any status not listed leaves cm null, so the caller gets no menu.
        /// </summary>
        private ContextMenu AddMenuItemsForDialogue(Dialogue dialogue)
        {
            ContextMenu cm = null;

            switch (dialogue.DialogueStatus)
            {
                case DialogueStatusEnum.Received:
                    cm = this.AddMenuItemForDialogueUNREAD(dialogue);
                    return cm;
                case DialogueStatusEnum.Sent:
                    cm = this.AddMenuItemForDialogueREAD(dialogue);
                    return cm;
                case DialogueStatusEnum.Updating:
                    cm = this.AddMenuItemForDialogueUpdate(dialogue);
                    break;
                case DialogueStatusEnum.Unread:
                    cm = this.AddMenuItemForDialogueUNREAD(dialogue);
                    break;
                case DialogueStatusEnum.Created:
                    cm = this.AddMenuItemForDialogueSAVED_NOT_SEND(dialogue);
                    break;
            }

            return cm;
        }

        #endregion

        /// <summary>
        /// Follows the same pattern for treatment requests: only Received and Sent produce a menu,
        /// and any other status returns null.
        /// </summary>
        private ContextMenu AddMenuItemsForTreatmentRequests(TreatmentRequest tr)
        {
            ContextMenu cm = null;

            switch (tr.MessageStatus)
            {
                case MessageStatusEnum.Received:
                    cm = this.AddMenuItemForTreatmentRequestReceived(tr);
                    break;
                case MessageStatusEnum.Sent:
                    cm = this.AddMenuItemForTreatmentRequestSent(tr);
                    break;
            }

            return cm;
        }


        #region Remittance response related

        /// <summary>
        /// Registers a received remittance response into the journal. It exits early if the
        /// response does not belong to the employee, or if the patient check does not return its
        /// out flag as true.
        /// </summary>
        private void RegisterReceivedRemittanceResponse(object sender, RoutedEventArgs e)
        {
            var remittanceResponse = ((sender as MenuItem).Tag as RemittanceResponse);

            if (!CheckRemittanceResponseBelongToEmployee(remittanceResponse))
            {
                return;
            }

            // check for activate the patient
            bool cancelTask = false;
            bool activePatientInroder = CheckAndActivatePatientFromExternalMessage(remittanceResponse, out cancelTask);
            // Processing continues only when the out value comes back true; false stops the
            // handler here.
            if (!cancelTask)
            {
                return;
            }
            // If the patient could not be activated, the else branch asks whether to register the
            // patient from the message instead.
            if (activePatientInroder)
            {
                // Parses the stored XML first, because RemittanceInfo and the attachment list
                // below are read afterwards.
                remittanceResponse.GetDataFromXML();
                OpusGlobalEventArgs opusGlobalEventArgs = new OpusGlobalEventArgs();
                // The args object is posted and then read, so ActiveUserID comes from what the
                // broker's receivers wrote into it during the post.
                MessageBroker.Instance().PostMessage(this, opusGlobalEventArgs);

                remittanceResponse.User_ID = opusGlobalEventArgs.ActiveUserID;

                // insert a row to journal
                remittanceResponse.Record_ID = this.InsertRemittanceResponseReceiverToJournal(remittanceResponse);
                // The status is set after the journal insert has produced Record_ID, and before
                // the XML update below, so the stored XML carries both values.
                remittanceResponse.Status = RemittanceResponseStatusEnum.ReceivedAndTransferred;

                // save attachmments
                if (remittanceResponse.RemittanceInfo.ListOfAttachements.Count > 0)
                {
                    // Swedish remittances link their files to the journal row just created, which
                    // is why this runs after the insert; other remittances save their attachments
                    // through the facade.
                    if (this.IsSwedishRemittance())
                        remittanceResponse.LinkFilesToJournalRow();
                    else
                        OPUS.BusinessLogic.Facade.RemittanceResponse.SaveAttachements(remittanceResponse, remittanceResponse.RemittanceInfo.ListOfAttachements);

                }

                // update xml
                OPUS.BusinessLogic.Facade.RemittanceResponse.UpdateRemittanceResponse(remittanceResponse);

                // After persisting, opens the journal, refreshes every open form and this page,
                // and then writes the audit entry.
                MessageBroker.Instance().PostMessage(this, new OpenJournalEventArgs());

                OpusGlobal.Instance().DoRefreshAllForms(this);
                this.Refresh();

                this.AuditRegisterRemittanceResponse();
            }
            else
            {
                if (MessageBox.Show(Properties.Resources.frmMessageCentral_Question_UnableToActivetPatientInRemittanceRespons, "", MessageBoxButton.YesNo) == MessageBoxResult.Yes)
                {
                    this.RegisterPatientFromExternalMessage(remittanceResponse);
                }
            }

        }
        /// <summary>
        /// Opens the response form after the patient check. An Unreachable response opens in the
        /// dedicated unreachable mode, and every other status opens in Normal mode.
        /// </summary>
        private void ShowRemittanceResponse(object sender, RoutedEventArgs e)
        {
            var remittanceResponse = ((sender as MenuItem).Tag as RemittanceResponse);

            // check for activate the patient
            bool cancelTask = false;
            bool activePatientInroder = CheckAndActivatePatientFromExternalMessage(remittanceResponse, out cancelTask);
            if (!cancelTask)
            {
                return;
            }
            if (activePatientInroder)
            {
                var ev = new OpenRemittanceResponseEventArgs()
                {
                    RemittanceResponse = remittanceResponse
                };

                if (remittanceResponse.Status == RemittanceResponseStatusEnum.Unreachable)
                {
                    ev.Mode = RemittanceResponseFormModesEnum.ShowUnreachableRemittanceResponse;
                }
                else
                {
                    ev.Mode = RemittanceResponseFormModesEnum.Normal;
                }

                MessageBroker.Instance().PostMessage(this, ev);
            }
        }

        /// <summary>
        /// Opens the response form in NewModification mode for the tagged response once the patient
        /// is activated.
        /// </summary>
        private void CreateModificationRemittanceResponse(object sender, RoutedEventArgs e)
        {
            var remittanceResponse = ((sender as MenuItem).Tag as RemittanceResponse);

            // check for activate the patient
            bool cancelTask = false;
            bool activePatientInroder = CheckAndActivatePatientFromExternalMessage(remittanceResponse, out cancelTask);
            if (!cancelTask)
            {
                return;
            }
            if (activePatientInroder)
            {
                MessageBroker.Instance().PostMessage(this, new OpenRemittanceResponseEventArgs()
                {
                    Mode = RemittanceResponseFormModesEnum.NewModification,
                    RemittanceResponse = remittanceResponse
                });
            }
        }

        /// <summary>
        /// Asks the user to confirm before opening the form in NewCancel mode; answering No posts
        /// nothing.
        /// </summary>
        private void CreateCancelRemittanceResponse(object sender, RoutedEventArgs e)
        {
            var remittanceResponse = ((sender as MenuItem).Tag as RemittanceResponse);

            // check for activate the patient
            bool cancelTask = false;
            bool activePatientInroder = CheckAndActivatePatientFromExternalMessage(remittanceResponse, out cancelTask);
            if (!cancelTask)
            {
                return;
            }
            if (activePatientInroder)
            {
                // Pharmacy responses take the receiver name from RemittanceInfo; every other
                // message type uses ReceiverName.
                var receiverName = (remittanceResponse.MessageType == ExternalMessageTypesEnum.RemittanceResponsePHARMACY) ?
                    remittanceResponse.RemittanceInfo.RecievingTreaterKiName : remittanceResponse.ReceiverName;

                // The question text is filled with, in order, the patient name, the receiver name,
                // the current date and the current time.
                if (MessageBox.Show(string.Format(Properties.Resources.frmMessageCentral_Question_SendCancelOnRemittanceResponse, remittanceResponse.PatientName, receiverName,
                    DateTime.Now.ToShortDateString(), DateTime.Now.ToShortTimeString()), "", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)// YesNo, Question
                    MessageBroker.Instance().PostMessage(this, new OpenRemittanceResponseEventArgs()
                    {
                        Mode = RemittanceResponseFormModesEnum.NewCancel,
                        RemittanceResponse = remittanceResponse
                    });
            }
        }

        /// <summary>
        /// Opens a new cancellation remittance for the tagged remittance's GUID once the patient
        /// check's out flag is true.
        /// </summary>
        private void CreateCancelRemittance(object sender, RoutedEventArgs e)
        {
            var remittance = ((sender as MenuItem).Tag as Remittance);

            var patientName = remittance.PatientName;
            var receiverName = remittance.ReceiverName;
            var messageDate = remittance.MessageDate.ToString();

            // check for activate the patient
            bool cancelTask = false;
            bool activePatientInroder = CheckAndActivatePatientFromExternalMessage(remittance, out cancelTask);
            if (!cancelTask)
            {
                return;
            }

            // Combines the Cancellation service type with New mode, keyed by the original message
            // GUID.
            MessageBroker.Instance().PostMessage(this, new OpenRemittanceEventArgs()
            {
                ServType = RemittanceServiceTypeEnum.Cancellation,
                Mode = RemittanceFormModesEnum.New,
                RemittanceGuid = remittance.MessageGUID
            });
        }

        /// <summary>
        /// Works like the cancellation handler but uses the Modification service type, and posts
        /// only when the patient was activated.
        /// </summary>
        private void CreateModificationRemittance(object sender, RoutedEventArgs e)
        {
            var remittance = ((sender as MenuItem).Tag as Remittance);

            // check for activate the patient
            bool cancelTask = false;
            bool activePatientInroder = CheckAndActivatePatientFromExternalMessage(remittance, out cancelTask);
            if (!cancelTask)
            {
                return;
            }
            if (activePatientInroder)
            {
                MessageBroker.Instance().PostMessage(this, new OpenRemittanceEventArgs()
                {
                    ServType = RemittanceServiceTypeEnum.Modification,
                    Mode = RemittanceFormModesEnum.New,
                    RemittanceGuid = remittance.MessageGUID
                });
            }
        }

        /// <summary>
        /// Opens the response form with a new RemittanceResponse built from the tagged remittance,
        /// together with that remittance's GUID.
        /// </summary>
        private void SendRemittanceResponse(object sender, RoutedEventArgs e)
        {
            var remittance = ((sender as MenuItem).Tag as Remittance);

            // check for activate the patient
            bool cancelTask = false;
            bool activePatientInroder = CheckAndActivatePatientFromExternalMessage(remittance, out cancelTask);
            if (!cancelTask)
            {
                return;
            }
            if (activePatientInroder)
            {
                MessageBroker.Instance().PostMessage(this, new OpenRemittanceResponseEventArgs()
                {
                    RemittanceGuid = remittance.MessageGUID,
                    RemittanceResponse = new RemittanceResponse(remittance)
                });
            }
        }

        /// <summary>
        /// Cancels a remittance response in the journal after a Yes confirmation. The XML is parsed
        /// first so that ServRprt_ServType is available for the check below.
        /// </summary>
        private void CancelRemittanceResponse(object sender, RoutedEventArgs e)
        {
            var remittanceResponse = ((sender as MenuItem).Tag as RemittanceResponse);
            RemittanceResponseController remResController = new RemittanceResponseController();
            remittanceResponse.GetDataFromXML();
            bool ok = true;

            if (MessageBox.Show(Properties.Resources.frmMessageCentral_Question_SendCancellation, "", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
            {
                // When the service type is "C", the response is first connected to its
                // cancellation through the controller. A false result shows an error, and because
                // ok gates the journal step below, nothing more happens.
                if (remittanceResponse.ServRprt_ServType == "C")
                {
                    ok = remResController.CancelRemittanceResponseByCancellation(remittanceResponse);

                    if (!ok)
                    {
                        MessageBox.Show(Properties.Resources.frmMessageCentral_Error_UnableToConnectCancellationToRemittanceResponse);
                    }
                }

                // check for activate the patient
                bool cancelTask = false;
                bool activePatientInroder = CheckAndActivatePatientFromExternalMessage(remittanceResponse, out cancelTask);
                if (!cancelTask)
                {
                    return;
                }
                // Both conditions must hold: the patient is activated and, for type "C", the
                // connection succeeded.
                if (activePatientInroder && ok)
                {
                    // The first table of the returned DataSet holds the changed journal rows. A
                    // non-empty table is treated as success and triggers the journal and form
                    // refresh.
                    DataSet rowChanged = new RemittanceController().CancelRemittanceInJournal(remittanceResponse.Record_ID, RemittanceServiceTypeEnum.Cancellation);

                    if (rowChanged.Tables[0].Rows.Count > 0)
                    {
                        MessageBox.Show(Properties.Resources.frmMessageCentral_CancellingRemittanceResponse);

                        MessageBroker.Instance().PostMessage(this, new OpenJournalEventArgs());

                        OpusGlobal.Instance().DoRefreshAllForms(this);

                        // update xml status
                        remittanceResponse.Status = RemittanceResponseStatusEnum.Cancel;
                        remResController.UpdateRemittanceResponse(remittanceResponse);

                        this.Refresh();
                    }
                    else if (rowChanged.Tables[0].Rows.Count <= 0)
                    {
                        MessageBox.Show(Properties.Resources.frmMessageCentral_RemittanceResponseNotCancel);
                        // update xml status
                        remittanceResponse.Status = RemittanceResponseStatusEnum.Cancel;
                        remResController.UpdateRemittanceResponse(remittanceResponse);
                        this.Refresh();
                    }

                }
            }


        }

        /// <summary>
        /// Handles the modification of a remittance response. The controller returns the related
        /// response, or null when it cannot connect the modification.
        /// </summary>
        private void ModifyRemittanceResponse(object sender, RoutedEventArgs e)
        {
            MenuItem menuItem = sender as MenuItem;
            var remittanceResponse = (menuItem.Tag as RemittanceResponse);

            var remController = new RemittanceResponseController();

            var tmp = remController.ModifyRemittanceResponseByModification(remittanceResponse);


            if (tmp != null)
            {
                // Replaces the menu item's Tag so that RegisterReceivedRemittanceResponse, which
                // reads Tag from its sender, registers tmp. The item keeps this new Tag
                // afterwards.
                menuItem.Tag = tmp;
                this.RegisterReceivedRemittanceResponse(menuItem, null);

                // This status is set after registration, so Modification overwrites the
                // ReceivedAndTransferred status that registration assigns. It is also saved when
                // registration returned early.
                tmp.Status = RemittanceResponseStatusEnum.Modification;
                // update xml status
                remController.UpdateRemittanceResponse(tmp);

                this.Refresh();
            }
            else
            {
                MessageBox.Show(Properties.Resources.frmMessageCentral_Error_UnableToConnectModificationToRemittanceResponse);
            }
        }

        #endregion
        #region Remittance realted
        /// <summary>
        /// Opens a remittance form in a mode chosen from the remittance's status and from whether
        /// it belongs to the active employee.
        /// </summary>
        private void ShowRemittance(object sender, RoutedEventArgs e)
        {
            var remittance = ((sender as MenuItem).Tag as Remittance);

            OpusGlobalEventArgs opusGlobalEventArgs = new OpusGlobalEventArgs();
            // The active employee id is read back from the posted args, the same way the active
            // user id is read elsewhere.
            MessageBroker.Instance().PostMessage(this, opusGlobalEventArgs);
            var activeEmployeeId = opusGlobalEventArgs.ActiveEmployeeID;

            // check for activate the patient
            bool cancelTask = false;
            bool activePatientInroder = CheckAndActivatePatientFromExternalMessage(remittance, out cancelTask);
            if (!cancelTask)
            {
                return;
            }
            if (activePatientInroder)
            {
                var ev = new OpenRemittanceEventArgs();

                if (remittance.RemittanceStatus == RemittanceStatusEnum.Unreachable)
                {
                    ev.Mode = RemittanceFormModesEnum.ShowUnreachableRemittance;
                }
                else
                {
                    // ReadOnly applies only when the remittance belongs to the active employee and
                    // its status is none of Unread, CancelSend, CancelSendPartly,
                    // ModificationRejected, Send or SendPartly. Example: the user's own remittance
                    // with status Send opens Normal, and another employee's remittance opens
                    // Normal whatever its status.
                    if (remittance.Employee_ID == activeEmployeeId && 
                           remittance.RemittanceStatus != RemittanceStatusEnum.Unread &&
                           remittance.RemittanceStatus != RemittanceStatusEnum.CancelSend &&
                           remittance.RemittanceStatus != RemittanceStatusEnum.CancelSendPartly &&
                           remittance.RemittanceStatus != RemittanceStatusEnum.ModificationRejected &&
                           remittance.RemittanceStatus != RemittanceStatusEnum.Send &&
                           remittance.RemittanceStatus != RemittanceStatusEnum.SendPartly)
                    {
                        ev.Mode = RemittanceFormModesEnum.ReadOnly;
                    }
                    else
                    {
                        ev.Mode = RemittanceFormModesEnum.Normal;
                    }
                }

                ev.RemittanceGuid = remittance.MessageGUID;
                MessageBroker.Instance().PostMessage(this, ev);
            }
        }
        /// <summary>
        /// Registers a received remittance into the journal, mirroring the remittance response flow
        /// but inserting the record through OpusGlobal.
        /// </summary>
        private void RegisterReceivedRemittance(object sender, RoutedEventArgs e)
        {
            var remittance = ((sender as MenuItem).Tag as Remittance);

            // check for activate the patient
            bool cancelTask = false;
            bool activePatientInroder = CheckAndActivatePatientFromExternalMessage(remittance, out cancelTask);
            if (!cancelTask)
            {
                return;
            }
            if (activePatientInroder)
            {
                bool register = true;
                // Missing sender information triggers a question listing institution name and
                // number, department name and id, and responsible treater; answering No cancels
                // the registration.
                if (!remittance.IsSenderInfoOK)
                {
                    if (MessageBox.Show(string.Format(Properties.Resources.frmMessageCentreal_Error_MissingSenderInformation, remittance.RemittanceInfo.InstName,
                        remittance.RemittanceInfo.InstNumber, remittance.RemittanceInfo.DepartmentName,
                        remittance.RemittanceInfo.DepartmentHerId, remittance.RemittanceInfo.ResponsibleTreaterName), "", MessageBoxButton.YesNo) == MessageBoxResult.No)
                    {
                        register = false;
                    }
                }

                // Both checks gate the registration. Because of short-circuiting,
                // CheckRemittanceBelongToEmployee runs only when register is still true.
                if (register && this.CheckRemittanceBelongToEmployee(remittance))
                {

                    OpusGlobalEventArgs opusGlobalEventArgs = new OpusGlobalEventArgs();
                    MessageBroker.Instance().PostMessage(this, opusGlobalEventArgs);

                    remittance.User_ID = opusGlobalEventArgs.ActiveUserID;

                    var dataRecord = SaveReceivedRemittanceToJournal(remittance);

                    var dsTableRow = OpusGlobal.Instance().InsertRecord(this, dataRecord);
                    // Takes the ID from the first row of the first table returned by the insert
                    // and casts it to int; this becomes the journal link used by the menus.
                    remittance.Record_ID = (int)dsTableRow.Tables[0].Rows[0]["ID"];

                    // Both fields mark the remittance as transferred, and they are set before
                    // UpdateRemittance so that both are saved.
                    remittance.RemittanceStatus = RemittanceStatusEnum.ReceivedAndTransferred;
                    remittance.RemittanceRecordTransferred = RemittanceRecordTransferredEnum.True;

                    // Attachments are saved through the facade only when there are any, and after
                    // Record_ID is known.
                    if (remittance.RemittanceInfo.ListOfAttachements.Count > 0)
                    {
                        OPUS.BusinessLogic.Facade.Remittance.SaveAttachements(remittance, remittance.RemittanceInfo.ListOfAttachements);

                    }

                    OPUS.BusinessLogic.Facade.Remittance.UpdateRemittance(remittance);

                    // As with responses, the handler opens the journal, refreshes all forms and
                    // this page, and then writes the audit entry.
                    MessageBroker.Instance().PostMessage(this, new OpenJournalEventArgs());

                    OpusGlobal.Instance().DoRefreshAllForms(this);
                    this.Refresh();

                    this.AuditRegisterRemittance();
                }
            }
        }
        #endregion
    }
}
