using System;
using OPUS.BusinessLogic.Interfaces;
using Rallavik.UI.Wpf.Base;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Written from its callers: the piece of frmMessageCentral that loads the page (constructor, message list,
    /// OnMessagePosted) stands in none of the code-behinds (.3 builds; .cs, .2, .4 and .5 are of other versions).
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
