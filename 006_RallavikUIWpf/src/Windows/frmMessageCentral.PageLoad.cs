using System;
using OPUS.BusinessLogic.Interfaces;
using OPUS.Global;
using Rallavik.UI.Wpf.Base;
using Rallavik.UI.Wpf.ViewModel;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// The piece of frmMessageCentral that loads the page: constructor, OnMessagePosted, and the list loader Refresh that
    /// the status and dialogue menus call. Its XAML holds the elements the code-behind names (the time
    /// request and time booking grids) and the message lists of MessageCentralViewModel.
    /// </summary>
    public partial class frmMessageCentral : pageBase, ISubscriber
    {
        private readonly MessageCentralViewModel _messages = new MessageCentralViewModel();

        public frmMessageCentral()
        {
            InitializeComponent();
            DataContext = _messages;
            JoinContextMenus();
            JoinTimeMenus();
            Loaded += (sender, e) => Refresh();
        }

        public void OnMessagePosted(object sender, EventArgs e)
        {
        }

        /// <summary>Reloads the message lists under the filter, the active patient's ID kept for "this patient only".</summary>
        private void Refresh()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            _messages.ActivePatientId = opusGlobal.ActiveCustomer != null ? opusGlobal.ActiveCustomer.ActorID : 0;
            _messages.Load();
            LoadTimeLists();
        }
    }
}
