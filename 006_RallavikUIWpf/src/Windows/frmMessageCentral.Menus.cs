// The context menus of the referral and dialogue lists, which wire the referral and dialogue handlers of
// frmMessageCentral.MessageActions.cs, built when a row's menu opens, as the left-out frmMessageCentral.MenuItems.cs (of
// another version) builds them by the message's status (a read referral gets the status items, a requested one
// the response items, one waiting to be cancelled the cancel item; an unread dialogue view and register, a read incoming
// one view, status unread and answer, a saved one its viewer, an update dialogue the update item).
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.Global;
using Res = Rallavik.UI.Wpf.Properties.Resources;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmMessageCentral
    {
        /// <summary>
        /// Builds each list's context menu afresh every time it opens. The referral handler reloads
        /// the selected referral by its GUID, so the items follow its stored status, while the
        /// dialogue handler uses the selected row as it is. A builder fills a throwaway ContextMenu
        /// by status, and FillMenu moves those items into the grid's own menu. Setting e.Handled to
        /// true cancels the opening when no row is selected or the built menu is empty, so a status
        /// that matches no case shows no menu at all. Each clickable item carries its message in
        /// Tag, which the handlers in frmMessageCentral.MessageActions.cs cast back.
        /// </summary>
        private void JoinContextMenus()
        {
            gridRemittance.ContextMenu = new ContextMenu();
            gridRemittance.ContextMenuOpening += (sender, e) =>
            {
                var row = gridRemittance.SelectedItem as RemittanceGridVisualizable;
                e.Handled = row == null || !FillMenu(gridRemittance.ContextMenu, RemittanceMenu(OPUS.BusinessLogic.Facade.Remittance.GetRemittance(row.MessageGUID)));
            };
            gridDialogue.ContextMenu = new ContextMenu();
            gridDialogue.ContextMenuOpening += (sender, e) =>
            {
                var dialogue = gridDialogue.SelectedItem as Dialogue;
                e.Handled = dialogue == null || !FillMenu(gridDialogue.ContextMenu, DialogueMenu(dialogue));
            };
        }

        /// <summary>
        /// Moves the items rather than copying them. Each item is removed from the source before it
        /// is added to the target, because a WPF element can belong to only one ItemsControl at a
        /// time, and adding it while it still has a parent throws. Returns true only when the
        /// target ends up with at least one item.
        /// </summary>
        private static bool FillMenu(ContextMenu menu, ContextMenu items)
        {
            // Drops the items left over from the previous opening, so items never pile up across
            // openings.
            menu.Items.Clear();
            while (items.Items.Count > 0)
            {
                object item = items.Items[0];
                items.Items.RemoveAt(0);
                menu.Items.Add(item);
            }
            return menu.Items.Count > 0;
        }

        /// <summary>
        /// With a null click handler, the item only serves as a submenu header. The item is
        /// returned so that it can be used as the parent of nested items, as the Status items are.
        /// The tag reaches the handler as the item's Tag.
        /// </summary>
        private static MenuItem AddMenuItem(ItemsControl parent, string header, RoutedEventHandler click, object tag)
        {
            MenuItem mi = new MenuItem { Header = header, Tag = tag };
            if (click != null)
            {
                mi.Click += click;
            }
            parent.Items.Add(mi);
            return mi;
        }

        private ContextMenu RemittanceMenu(Remittance rem)
        {
            ContextMenu cm = new ContextMenu();
            // Only READ, REQUESTED and WAITING_TO_BE_CANCELLED get items. Any other status returns
            // an empty menu, which stops the menu from opening.
            switch (rem.RemittanceStatus)
            {
                case RemittanceStatusEnum.READ:
                    MenuItem status = AddMenuItem(cm, Res.frmMessageCental_MenuItem_Status, null, null);
                    AddMenuItem(status, Res.frmMessageCental_MenuItem_Read, SetRemittanceStatusRead, rem);
                    AddMenuItem(status, Res.frmMessageCental_MenuItem_Unread, SetRemittanceStatusUnread, rem);
                    AddMenuItem(status, Res.frmMessageCental_MenuItem_WaitingForTherapyPlanning, SetRemittanceStatusWaitingForTherapyPlanning, rem);
                    AddMenuItem(status, Res.frmMessageCental_MenuItem_UnderTreatment, SetRemittanceStatusUnderTreatment, rem);
                    AddMenuItem(status, Res.frmMessageCental_MenuItem_TreatmentComplete, SetRemittanceStatusTreatmentComplete, rem);
                    // The Swedish setting swaps the waiting-for-patient-treatment item for three
                    // items whose labels are fixed in the code rather than taken from resources.
                    if (OpusGlobal.Instance().IsSwedishRemittance())
                    {
                        AddMenuItem(status, "Köplacerad", SetRemittanceStatusQueued, rem);
                        AddMenuItem(status, "Fördelad", SetRemittanceStatusAllocated, rem);
                        AddMenuItem(status, "Avvisad", SetRemittanceStatusRefused, rem);
                    }
                    else
                    {
                        AddMenuItem(status, Res.frmMessageCental_MenuItem_WaitingForPatientTreatment, SetRemittanceStatusWaitingForPatientTreatment, rem);
                    }
                    break;
                case RemittanceStatusEnum.REQUESTED:
                    // This reuses the status variable declared in the READ case, since all cases
                    // share one scope for declarations.
                    status = AddMenuItem(cm, Res.frmMessageCental_MenuItem_Status, null, null);
                    AddMenuItem(status, Res.frmMessageCental_MenuItem_WAITING_FOR_REMITTANCE_RESPONSE, SetRemittanceStatusWaitingForRemittanceResponse, rem);
                    AddMenuItem(status, Res.frmMessageCental_MenuItem_REMITTANCE_RESPONSE_RECEIVED, SetRemittanceStatusRemittanceResponseReceived, rem);
                    break;
                case RemittanceStatusEnum.WAITING_TO_BE_CANCELLED:
                    AddMenuItem(cm, Res.frmMessageCental_MenuItem_CancelRemittance, CancelRemittance, rem);
                    break;
            }
            return cm;
        }

        private ContextMenu DialogueMenu(Dialogue dialogue)
        {
            ContextMenu cm = new ContextMenu();
            // This is checked before the status, so an update dialogue gets only the update item
            // whatever its status is.
            if (dialogue.MessageType == ExternalMessageTypesEnum.DIALOGUE_UPDATE)
            {
                AddMenuItem(cm, Res.frmMessageCentral_MenuItem_DialogueUpdate, UpdateDialogue, dialogue);
                return cm;
            }
            switch (dialogue.DialogueStatus)
            {
                case DialogueStatusEnum.Editing:
                    AddMenuItem(cm, Res.frmMessageCentralContextMenuItemDialogue_Read, ViewSavedDialog, dialogue);
                    break;
                case DialogueStatusEnum.UNREAD:
                    AddMenuItem(cm, Res.frmMessageCentralContextMenuItemDialogue_Read, ViewDialogue, dialogue);
                    // A Record_ID of 0 or less means the dialogue has not yet been stored in the
                    // journal. RegisterDialogue sets Record_ID, so once that succeeds, this item
                    // no longer appears.
                    if (dialogue.Record_ID <= 0)
                    {
                        AddMenuItem(cm, Res.frmMessageCental_MenuItem_RegisterDialogue, RegisterDialogue, dialogue);
                    }
                    break;
                case DialogueStatusEnum.READ:
                    AddMenuItem(cm, Res.frmMessageCentralContextMenuItemDialogue_Read, ViewDialogue, dialogue);
                    // Only incoming read dialogues get the status and answer items. Outgoing ones
                    // get only the view item.
                    if (dialogue.MessageDirection == MessageDirectionEnum.I)
                    {
                        MenuItem status = AddMenuItem(cm, Res.frmMessageCental_MenuItem_Status, null, null);
                        AddMenuItem(status, Res.frmMessageCental_MenuItem_Unread, SetDialogueStatusUnread, dialogue);
                        AddMenuItem(cm, Res.frmMessageCentral_MenuItem_DialogueAnswer, AnswerDialogue, dialogue);
                    }
                    break;
            }
            return cm;
        }
    }
}
