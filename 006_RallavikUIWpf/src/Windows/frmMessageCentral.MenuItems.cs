/*
 * Builds WPF context menus for the message central page, one menu per dialogue, remittance or
 * remittance response. The items in each menu depend on the entity's status, direction and type.
 * AddMenuItemsForRemittance and AddMenuItemsForRemittanceResponse switch on status and hand off to
 * per-status builders. Each builder creates a ContextMenu and fills it by calling the small
 * AddMenuItem helpers in turn, so the order of those calls is the order items appear. Each helper
 * appends one MenuItem whose Tag holds the entity and whose Click is wired to a handler on the
 * page. Many items get IsEnabled from a permission check made once, when the menu is built.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Media.Effects;
using System.Windows.Threading;


using OPUSGLOBAL			= OPUS.Constants.Global;
using Entities				= OPUS.Main.Entity;
using Remittance			= OPUS.BusinessLogic.Entities.Remittance;

using OPUS.Global;

using static OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Exceptions;
using OPUS.BusinessLogic.Interfaces;

using OPUS.UI.General.Dialogs;
using OPUS.UI.General.Windows;

using Syncfusion.Windows;

using System.Windows.Controls.Primitives;
using Rallavik.UI.Wpf.Base;
using Rallavik.UI.Wpf.Windows.Letters;
using Rallavik.UI.Wpf.UserControls;
using Rallavik.UI.Wpf.Windows.MessageCentral;
using Rallavik.UI.Wpf.Dialogs;


namespace Rallavik.UI.Wpf.Windows
{
	public partial class frmMessageCentral : pageBase, ISubscriber
	{
		#region Dialog

		/// <summary>
		/// Menu for an unread dialogue: a read item gated by open permission on dialogue saving,
		/// plus a register item when Record_ID is zero or less.
		/// </summary>
		private ContextMenu AddMenuItemForDialogueUNREAD(Dialogue dialogue)
		{
			ContextMenu cm = new ContextMenu();
			MenuItem mi = new MenuItem();

			mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentralContextMenuItemDialogue_Read;
			// ViewDialogue is also the handler the READ menu uses, so both states open the
			// dialogue through the same path.
			mi.Click += new RoutedEventHandler(ViewDialogue);
			// Tag is what ties the item to its dialogue, since a RoutedEventHandler receives only
			// the sender and the event args.
			mi.Tag = dialogue;
			// The permission is read once, here, as the menu is built; the item stays visible but
			// is disabled when access is missing, and it keeps that value until the menu is built
			// again.
			mi.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.MESSAGECENTRALDIALOGUESAVE, OPUS.Main.Permission.OpenEntity);
			cm.Items.Add(mi);

			// A Record_ID of 0 or below adds the register item: Record_ID 0 gives two items, while
			// Record_ID 5 gives only the read item.
			if (dialogue.Record_ID <= 0)
			{
                AddMenuItemRegisterDialogue(dialogue, cm);
			}

			return cm;
		}

		/// <summary>
		/// A saved-but-not-sent dialogue gets a single item wired to ViewSavedDialog instead of
		/// ViewDialogue. It has no permission check, so it stays enabled.
		/// </summary>
		private ContextMenu AddMenuItemForDialogueSAVED_NOT_SEND(Dialogue dialogue)
		{
			ContextMenu cm = new ContextMenu();

			
			MenuItem mi = new MenuItem();

			mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentralContextMenuItemDialogue_Read;
			mi.Click += new RoutedEventHandler(ViewSavedDialog);
			mi.Tag = dialogue;
			cm.Items.Add(mi);

			return cm;			
		}

		/// <summary>
		/// Menu for a read dialogue. Outgoing dialogues get only the read item. Incoming ones also
		/// get a Status submenu and, unless the type is DIALOGUE_FREE, an answer item.
		/// </summary>
		private ContextMenu AddMenuItemForDialogueREAD(Dialogue dialogue)
		{
			ContextMenu cm = new ContextMenu();
			MenuItem mi = new MenuItem();

			mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentralContextMenuItemDialogue_Read;
			mi.Click += new RoutedEventHandler(ViewDialogue);
			mi.Tag = dialogue;
            mi.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.MESSAGECENTRALDIALOGUESAVE, OPUS.Main.Permission.OpenEntity);
			cm.Items.Add(mi);

			if (dialogue.MessageDirection == MessageDirectionEnum.IN)
			{
				AddMenuItemSetDialogueStatus(dialogue, cm);

				// DIALOGUE_FREE messages get no answer item; every other incoming type does, gated
				// by save permission on dialogue editing.
				if (dialogue.MessageType != ExternalMessageTypesEnum.DIALOGUE_FREE)
				{
					// mi now points to a new instance; the read item already in cm keeps its own
					// handler and Tag.
					mi = new MenuItem();
                    mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_MenuItem_DialogueAnswer;
                    mi.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.MESSAGECENTRALDIALOGUEEDIT, OPUS.Main.Permission.SaveEntity);
					mi.Click += new RoutedEventHandler(AnswerDialogue);
					mi.Tag = dialogue;
					cm.Items.Add(mi);
				}
			}

			return cm;
		}


        /// <summary>
        /// Single update item with no permission gate, so it is always enabled.
        /// </summary>
        private ContextMenu AddMenuItemForDialogueUpdate(Dialogue dialogue)
        {
            ContextMenu cm = new ContextMenu();

            MenuItem mi = new MenuItem();

            mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_MenuItem_DialogueUpdate;
            mi.Click += new RoutedEventHandler(UpdateDialogue);
            mi.Tag = dialogue;
            cm.Items.Add(mi);

            return cm;
        }


		#endregion Dialog

		#region Remittance

		/// <summary>
		/// The cancel and cancel-response items share one permission, save access on sending
		/// remittances. The show and modify items instead check the remittance entity itself.
		/// </summary>
		private void AddMenuItemCancelThisRemittance(Remittance rem, ContextMenu cm)
		{
			MenuItem mi = new MenuItem();

			mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_MenuItem_CancelRemittance;
			mi.Click += new RoutedEventHandler(CreateCancelRemittance);
			mi.Tag = rem;
            mi.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.MESSAGECENTRALSENDREMITTANCE, OPUS.Main.Permission.SaveEntity);
			cm.Items.Add(mi);
		}

        private void AddMenuItemCancelThisRemittanceResponse(RemittanceResponse remResp, ContextMenu cm)
        {
            MenuItem mi = new MenuItem();

            mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_MenuItem_CancelRemittanceResponse;
            mi.Click += new RoutedEventHandler(CreateCancelRemittanceResponse);
            mi.Tag = remResp;
            mi.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.MESSAGECENTRALSENDREMITTANCE, OPUS.Main.Permission.SaveEntity);
            cm.Items.Add(mi);

        }


		private void AddMenuItemModifyThisRemittance(Remittance rem, ContextMenu cm)
		{
			MenuItem mi = new MenuItem();

			mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_MenuItem_ModifyRemittance;
			mi.Click += new RoutedEventHandler(CreateModificationRemittance);
			mi.Tag = rem;
            mi.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.REMITTANCE, OPUS.Main.Permission.ModifyEntity);
			cm.Items.Add(mi);
		}

		private void AddMenuItemShowRemittance(Remittance rem, ContextMenu cm)
		{
			MenuItem mi = new MenuItem();

			mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_ShowRemittance;
			mi.Click += new RoutedEventHandler(ShowRemittance);
			mi.Tag = rem;
            mi.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.REMITTANCE, OPUS.Main.Permission.OpenEntity);
			cm.Items.Add(mi);
		}


		/// <summary>
		/// Unlike the cancel-request item, this one has no permission check, and it calls
		/// CancelRemittance rather than CreateCancelRemittance.
		/// </summary>
		private void AddMenuItemWaitingForCancellationRemittance(Remittance rem, ContextMenu cm)
		{
			MenuItem mi = new MenuItem();

			mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_CancelRemittance;
			mi.Click += new RoutedEventHandler(CancelRemittance);
			mi.Tag = rem;
			cm.Items.Add(mi);
		}


        private void AddMenuItemShowRemittanceResponse(RemittanceResponse rem, ContextMenu cm)
        {
            MenuItem mi = new MenuItem();

            mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_MenuItem_ShowRemittanceResponse;
            mi.Click += new RoutedEventHandler(ShowRemittanceResponse);
            mi.Tag = rem;
            mi.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.REMITTANCERESPONSE, OPUS.Main.Permission.OpenEntity);
            cm.Items.Add(mi);
        }

        /// <summary>
        /// Modify needs modify permission on the remittance response entity, whereas the show item
        /// above needs only open permission.
        /// </summary>
        private void AddMenuItemCreateModificationRemittanceResponse(RemittanceResponse rem, ContextMenu cm)
        {
            MenuItem mi = new MenuItem();

            mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_MenuItem_ModifyRemittanceResponse;
            mi.Click += new RoutedEventHandler(CreateModificationRemittanceResponse);
            mi.Tag = rem;
            mi.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.REMITTANCERESPONSE, OPUS.Main.Permission.ModifyEntity);
            cm.Items.Add(mi);
        }

        /// <summary>
        /// Like the remittance variant, the waiting-for-cancellation and waiting-for-modification
        /// response items are left enabled whatever the user's permissions.
        /// </summary>
        private void AddMenuItemWaitingForCancellationRemittanceResponse(RemittanceResponse remResp, ContextMenu cm)
        {
            MenuItem mi = new MenuItem();

            mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_CancelRemittanceResponse;
            mi.Click += new RoutedEventHandler(CancelRemittanceResponse);
            mi.Tag = remResp;
            cm.Items.Add(mi);
        }

        private void AddMenuItemWaitingForModificationRemittanceResponse(RemittanceResponse remResp, ContextMenu cm)
        {
            MenuItem mi = new MenuItem();

            mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCentral_MenuItem_ModifyRemittanceResponse;
            mi.Click += new RoutedEventHandler(ModifyRemittanceResponse);
            mi.Tag = remResp;
            cm.Items.Add(mi);
        }

		/// <summary>
		/// The register-received items for remittances and responses carry no permission check.
		/// </summary>
		private void AddMenuItemRegisterReceivedRemittance(Remittance rem, ContextMenu cm)
		{
			MenuItem mi = new MenuItem();

            mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_RemittanceReceived;
			mi.Click += new RoutedEventHandler(RegisterReceivedRemittance);
			mi.Tag = rem;
			cm.Items.Add(mi);
		}



        private void AddMenuItemRegisterReceivedRemittanceResponse(RemittanceResponse remResp, ContextMenu cm)
        {
            MenuItem mi = new MenuItem();

            mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_RemittanceResponseReceived;
            mi.Click += new RoutedEventHandler(RegisterReceivedRemittanceResponse);
            mi.Tag = remResp;
            cm.Items.Add(mi);
        }


		/// <summary>
		/// Takes an ExternalMessage, so the remittance passed by
		/// AddMenuItemsForRemittanceUNDER_TREATMENT is accepted here.
		/// </summary>
		private void AddMenuItemActivatePatient(ExternalMessage rem, ContextMenu cm)
		{
			MenuItem mi = new MenuItem();

			mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_ActivatePatient;
			mi.Click += new RoutedEventHandler(ActivatePatient);
			mi.Tag = rem;
			cm.Items.Add(mi);
		}

		/// <summary>
		/// Takes an ExternalMessage; the unread dialogue menu passes a Dialogue to it.
		/// </summary>
		private void AddMenuItemRegisterDialogue(ExternalMessage di, ContextMenu cm)
		{
			MenuItem mi = new MenuItem();

			mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_RegisterDialogue;
			mi.Click += new RoutedEventHandler(RegisterDialogue);
			mi.Tag = di;
			cm.Items.Add(mi);
		}

		/// <summary>
		/// Adds a Status submenu whose children depend on rem.MessageStatus. READ offers read,
		/// unread and treatment-stage states, and REQUESTED offers response-related states. For any
		/// other status the Status item is still added to cm but has no children. The submenu's
		/// IsEnabled follows save permission on remittance saving in the message central.
		/// </summary>
		private void AddMenuItemSetRemittanceStatus(Remittance rem, ContextMenu cm)
		{
			MenuItem miStatus = new MenuItem();
			MenuItem mi = new MenuItem();

			miStatus.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_Status;
			miStatus.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.MESSAGECENTRALREMITTANCESAVE, OPUS.Main.Permission.SaveEntity);
			cm.Items.Add(miStatus);

			switch (rem.MessageStatus)
			{
				case MessageStatusEnum.READ:
					mi = new MenuItem();
					mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_Read;
					mi.Tag = rem;
					mi.Click += new RoutedEventHandler(SetRemittanceStatusRead);
					miStatus.Items.Add(mi);

					mi = new MenuItem();
					mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_Unread;
					mi.Tag = rem;
					mi.Click += new RoutedEventHandler(SetRemittanceStatusUnread);
					miStatus.Items.Add(mi);


					mi = new MenuItem();
					mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_WaitingForTherapyPlanning;
					mi.Tag = rem;
					mi.Click += new RoutedEventHandler(SetRemittanceStatusWaitingForTherapyPlanning);
					miStatus.Items.Add(mi);

					mi = new MenuItem();
					mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_UnderTreatment;
					mi.Tag = rem;
					mi.Click += new RoutedEventHandler(SetRemittanceStatusUnderTreatment);
					miStatus.Items.Add(mi);

					mi = new MenuItem();
					mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_TreatmentComplete;
					mi.Tag = rem;
					mi.Click += new RoutedEventHandler(SetRemittanceStatusTreatmentComplete);
					miStatus.Items.Add(mi);
                    
                    // IsSwedishRemittance decides the tail of the list. True adds three items with
                    // literal-text headers, wired to the queued, allocated and refused handlers,
                    // in place of the waiting-for-patient-treatment item. False adds only that one
                    // item. A READ remittance therefore shows eight children in the first case and
                    // six in the second.
                    if (IsSwedishRemittance())
                    {
                        mi = new MenuItem();
                        mi.Header = "Köplacerad";
                        mi.Tag = rem;
                        mi.Click += new RoutedEventHandler(SetRemittanceStatusQueued);
                        miStatus.Items.Add(mi);

                        mi = new MenuItem();
                        mi.Header = "Fördelad";
                        mi.Tag = rem;
                        mi.Click += new RoutedEventHandler(SetRemittanceStatusAllocated);
                        miStatus.Items.Add(mi);

                        mi = new MenuItem();
                        mi.Header = "Avvisad";
                        mi.Tag = rem;
                        mi.Click += new RoutedEventHandler(SetRemittanceStatusRefused);
                        miStatus.Items.Add(mi);
                        
                    }
                    else
                    {
                        mi = new MenuItem();
                        mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_WaitingForPatientTreatment;
                        mi.Tag = rem;
                        mi.Click += new RoutedEventHandler(SetRemittanceStatusWaitingForPatientTreatment);
                        miStatus.Items.Add(mi);
                    }
					break;

				// A REQUESTED remittance offers two children: waiting for a response, and a
				// response-received item whose header holds a date picker.
				case MessageStatusEnum.REQUESTED:

					mi = new MenuItem();
					mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_WAITING_FOR_REMITTANCE_RESPONSE;
					mi.Tag = rem;
					mi.Click += new RoutedEventHandler(SetRemittanceStatusWaitingForRemittanceResponse);
					miStatus.Items.Add(mi);

					// The header here is a StackPanel rather than a string, so the item can show a
					// label and a DatePicker side by side.
					mi = new MenuItem();
					mi.Tag = rem;

					StackPanel sp = new StackPanel();
					sp.Orientation = Orientation.Horizontal;
					sp.VerticalAlignment = VerticalAlignment.Center;

					// The trailing space separates the label text from the date picker.
					sp.Children.Add(new TextBlock
					{
						Text = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_REMITTANCE_RESPONSE_RECEIVED + " ",
						VerticalAlignment = VerticalAlignment.Center
					});

					// Looks up the remittance's answer children by parsing ExternalMessageId as a
					// Guid. This business-logic query runs every time a menu is built for a
					// REQUESTED remittance.
					List<Remittance> remittanceChildren = OPUS.BusinessLogic.Facade.Remittance.GetRemittanceChildrenByParent(new Guid(rem.ExternalMessageId), ExternalMessageTypesEnum.REMITTANCE_ANSWER);
					
					// With at least one answer child, the picker starts at the first child's
					// MessageDate; with none, it starts at DateTime.Now. For example, a remittance
					// with no answers yet shows the current date and time.
					if (remittanceChildren.Count > 0)
					{
						sp.Children.Add(new DatePicker()
							{ SelectedDate = remittanceChildren.First().MessageDate });
					}
					else
					{						
						sp.Children.Add(new DatePicker()
							{ SelectedDate = DateTime.Now });
					}
					
					// SetRemittanceStatusRemittanceResponseReceived is wired to this item, whose
					// header contains the picker built above.
					mi.Header = sp;
					mi.Click += new RoutedEventHandler(SetRemittanceStatusRemittanceResponseReceived);
					miStatus.Items.Add(mi);

					break;
			}
		}


		/// <summary>
		/// Status submenu for a dialogue. Only a READ dialogue gets an Unread child; for any other
		/// status the submenu is added empty.
		/// </summary>
		private void AddMenuItemSetDialogueStatus(Dialogue di, ContextMenu cm)
		{
			MenuItem miStatus = new MenuItem();
			MenuItem mi = new MenuItem();

			miStatus.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_Status;
			cm.Items.Add(miStatus);

			if (di.MessageStatus == MessageStatusEnum.READ)
			{
				mi = new MenuItem();
				mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_Unread;
				mi.Tag = di;
				mi.Click += new RoutedEventHandler(SetDialogueStatusUnread);
				miStatus.Items.Add(mi);
			}

			// Set after the children are added. A disabled parent cannot be opened, so this single
			// check gates the whole submenu.
			miStatus.IsEnabled = OpusGlobal.Instance().Permission.HasAccess(Entities.MESSAGECENTRALDIALOGUESTATUS, OPUS.Main.Permission.SaveEntity);
		}


        #region Send Remittance Response

        /// <summary>
        /// The send-response item carries no permission check and is always enabled.
        /// </summary>
        private void AddMenuItemSendRemittanceResponse(Remittance rem, ContextMenu cm)
        {
            MenuItem mi = new MenuItem();

            mi.Header = Rallavik.UI.Wpf.Properties.Resources.frmMessageCental_MenuItem_SendRemittanceAnswer;
            mi.Click += new RoutedEventHandler(SendRemittanceResponse);
            mi.Tag = rem;
            cm.Items.Add(mi);
        }

        #endregion Send Remittance Response


		/// <summary>
		/// Picks the per-status builder for a remittance. REQUESTED, CHANGED, SAVED and
		/// CANCELLATION_REQUESTED share the REQUESTED builder. The seven treatment-stage statuses,
		/// from WAITING_FOR_PATIENT_TREATMENT through REFUSED, share the
		/// WAITING_FOR_THERAPY_PLANNING one. READ maps to the builder named UNREAD. Any status not
		/// listed leaves cm null, so callers can receive null.
		/// </summary>
		private ContextMenu AddMenuItemsForRemittance(Remittance rem)
		{
			ContextMenu cm = null;

			switch (rem.RemittanceStatus)
			{
				case RemittanceStatusEnum.REQUESTED:
				case RemittanceStatusEnum.CHANGED:
				case RemittanceStatusEnum.SAVED:
                case  RemittanceStatusEnum.CANCELLATION_REQUESTED:
					cm = AddMenuItemsForRemittanceREQUESTED(rem);
					break;

				case RemittanceStatusEnum.READ:
					cm = AddMenuItemsForRemittanceUNREAD(rem);
					break;

				case RemittanceStatusEnum.WAITING_FOR_PATIENT_TREATMENT:
				case RemittanceStatusEnum.WAITING_FOR_THERAPY_PLANNING:
				case RemittanceStatusEnum.UNDER_TREATMENT:
				case RemittanceStatusEnum.TREATMENT_COMPLETED:
                case RemittanceStatusEnum.QUEUED:
                case RemittanceStatusEnum.ALLOCATED:
                case RemittanceStatusEnum.REFUSED:
					cm = AddMenuItemsForRemittanceWAITING_FOR_THERAPY_PLANNING(rem);
					break;

				case RemittanceStatusEnum.WAITING_FOR_CANCELATION:
					cm = AddMenuItemsForRemittanceWAITING_FOR_CANCELLATION(rem);
					break;

				case RemittanceStatusEnum.CANCELLED:
					cm = AddMenuItemsForRemittanceCANCELLED(rem);
					break;

                case RemittanceStatusEnum.CREATED_NOT_SEND:
                    cm = AddMenuItemsForRemittanceCREATED_NOT_SEND(rem);
                    break;
                
			}

			return cm;
		}

        /// <summary>
        /// Same dispatch for responses. SAVED, NOTIFIED and ANSWER_REQUESTED share the READ
        /// builder, REQUESTED uses the UNREAD builder, and each remaining listed status has its own
        /// builder. Statuses outside the switch return null.
        /// </summary>
        private ContextMenu AddMenuItemsForRemittanceResponse(RemittanceResponse remResp)
        {
            ContextMenu cm = null;

            switch (remResp.Status)
			{
				case RemittanceResponseStatusEnum.SAVED:
                case RemittanceResponseStatusEnum.NOTIFIED:
				case RemittanceResponseStatusEnum.ANSWER_REQUESTED:
					cm = AddMenuItemsForRemmitanceResponseREAD(remResp);
					break;

				case RemittanceResponseStatusEnum.REQUESTED:
					cm = AddMenuItemsForRemmitanceResponseUNREAD(remResp);
					break;

				case RemittanceResponseStatusEnum.WAITING_FOR_CANCELLATION:
					cm = AddMenuItemsForRemittanceResponseWAITING_FOR_CANCELLATION(remResp);
					break;

				case RemittanceResponseStatusEnum.WAITING_FOR_REMODIFICATION:
					cm = AddMenuItemsForRemittanceResponseWAITING_FOR_MODIFICATION(remResp);
					break;

                case RemittanceResponseStatusEnum.CREATED_NOT_SEND:
                    cm = AddMenuItemsForRemittanceResponseCREATED_NOT_SEND(remResp);
                    break;
            
			}

			return cm;
		}

		/// <summary>
		/// Items appear in call order: show, the status submenu, activate patient only when
		/// IsPatientIdentificationOK is true, then send response. When identification is not OK the
		/// menu has three top-level items instead of four.
		/// </summary>
		private ContextMenu AddMenuItemsForRemittanceUNDER_TREATMENT(Remittance rem)
		{
			ContextMenu cm = new ContextMenu();
			AddMenuItemShowRemittance(rem, cm);
			AddMenuItemSetRemittanceStatus(rem, cm);
			if (rem.IsPatientIdentificationOK)
			{
				AddMenuItemActivatePatient(rem, cm);
			}
            AddMenuItemSendRemittanceResponse(rem, cm);

			return cm;
		}
		#endregion Remittance
	}
}
