using System;
using OPUS.BusinessLogic.Interfaces;
using Rallavik.UI.Wpf.Base;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Written from its callers: the piece of frmMessageCentral that loads the page (constructor,
    /// OnMessagePosted) stands in none of the code-behinds (.3 builds; .cs, .2, .4 and .5 are of other versions). Its XAML holds
    /// the elements the code-behind names (the time request and time booking grids).
    /// </summary>
    public partial class frmMessageCentral : pageBase, ISubscriber
    {
        public frmMessageCentral()
        {
            InitializeComponent();
        }

        public void OnMessagePosted(object sender, EventArgs e)
        {
        }
    }
}
