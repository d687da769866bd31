// The context menus of the time request and time booking lists, which wire UpdateTimeRequest/UpdateTimeBooking of
// frmMessageCentral.MessageActions.cs (a request offers "booked", or "unread" once booked; a booking unread, booked and
// rejected), their click handlers that the left-out frmMessageCentral.ContextMenus.cs (of another version) names, the
// lists' load (as UpdateTime* reload them) and SetPreviewItems, the preview pane the two show their
// reloaded message in (one tab a message: its header, and its free text under its title).
using System.Collections;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using Res = Rallavik.UI.Wpf.Properties.Resources;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmMessageCentral
    {
        private void JoinTimeMenus()
        {
            gridTimeRequest.ContextMenu = new ContextMenu();
            gridTimeRequest.ContextMenuOpening += (sender, e) =>
            {
                var tr = gridTimeRequest.SelectedItem as TimeRequest;
                e.Handled = tr == null || !FillMenu(gridTimeRequest.ContextMenu, TimeRequestMenu(tr));
            };
            gridTimeBooking.ContextMenu = new ContextMenu();
            gridTimeBooking.ContextMenuOpening += (sender, e) =>
            {
                var tb = gridTimeBooking.SelectedItem as TimeBooking;
                e.Handled = tb == null || !FillMenu(gridTimeBooking.ContextMenu, TimeBookingMenu(tb));
            };
        }

        private void LoadTimeLists()
        {
            gridTimeRequest.ItemsSource = OPUS.BusinessLogic.Facade.EScheduler.GetTimeRequests();
            gridTimeBooking.ItemsSource = OPUS.BusinessLogic.Facade.EScheduler.GetTimeBooking();
        }

        private ContextMenu TimeRequestMenu(TimeRequest tr)
        {
            ContextMenu cm = new ContextMenu();
            if (tr.TimeRequestStatus == TimeRequestStatusEnum.Booked)
            {
                AddMenuItem(cm, Res.frmMessageCental_MenuItem_TimeRequest_Unread, TimeRequestMenuUnread_Click, tr);
            }
            else
            {
                AddMenuItem(cm, Res.frmMessageCental_MenuItem_TimeRequest_Booked, TimeRequestMenuBooked_Click, tr);
            }
            return cm;
        }

        private ContextMenu TimeBookingMenu(TimeBooking tb)
        {
            ContextMenu cm = new ContextMenu();
            AddMenuItem(cm, "UNREAD", TimeBookingMenuUnread_Click, tb);
            AddMenuItem(cm, "BOOKED", TimeBookingMenuBooked_Click, tb);
            AddMenuItem(cm, "REJECTED", TimeBookingMenuRejected_Click, tb);
            return cm;
        }

        private void TimeRequestMenuBooked_Click(object sender, RoutedEventArgs e)
        {
            UpdateTimeRequest((TimeRequest)((MenuItem)sender).Tag, TimeRequestStatusEnum.Booked);
        }

        private void TimeRequestMenuUnread_Click(object sender, RoutedEventArgs e)
        {
            UpdateTimeRequest((TimeRequest)((MenuItem)sender).Tag, TimeRequestStatusEnum.Unread);
        }

        private void TimeBookingMenuUnread_Click(object sender, RoutedEventArgs e)
        {
            UpdateTimeBooking((TimeBooking)((MenuItem)sender).Tag, TimeBookingStatusEnum.Unread);
        }

        private void TimeBookingMenuBooked_Click(object sender, RoutedEventArgs e)
        {
            UpdateTimeBooking((TimeBooking)((MenuItem)sender).Tag, TimeBookingStatusEnum.Accepted);
        }

        private void TimeBookingMenuRejected_Click(object sender, RoutedEventArgs e)
        {
            UpdateTimeBooking((TimeBooking)((MenuItem)sender).Tag, TimeBookingStatusEnum.Decline);
        }

        /// <summary>One tab an item: the tab's header read from headerPath, its title from titlePath above the text from textPath.</summary>
        private void SetPreviewItems(IEnumerable items, string headerPath, string titlePath, string textPath)
        {
            FrameworkElementFactory panel = new FrameworkElementFactory(typeof(StackPanel));
            FrameworkElementFactory title = new FrameworkElementFactory(typeof(TextBlock));
            title.SetValue(TextBlock.FontWeightProperty, FontWeights.Bold);
            title.SetBinding(TextBlock.TextProperty, new Binding(titlePath));
            panel.AppendChild(title);
            FrameworkElementFactory text = new FrameworkElementFactory(typeof(TextBox));
            text.SetValue(TextBox.IsReadOnlyProperty, true);
            text.SetValue(TextBox.TextWrappingProperty, TextWrapping.Wrap);
            text.SetBinding(TextBox.TextProperty, new Binding(textPath) { Mode = BindingMode.OneWay });
            panel.AppendChild(text);
            tabPreview.DisplayMemberPath = headerPath;
            tabPreview.ContentTemplate = new DataTemplate { VisualTree = panel };
            tabPreview.ItemsSource = items;
            tabPreview.SelectedIndex = 0;
        }
    }
}
