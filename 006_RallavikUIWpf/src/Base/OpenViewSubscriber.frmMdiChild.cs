using System.Windows.Controls;
using OPUS.Global;

namespace Rallavik.UI.Wpf.Base
{
    public partial class OpenViewSubscriber
    {
        partial void HostPage(Page page)
        {
            Rallavik.UI.Wpf.Windows.frmMdiChild host = new Rallavik.UI.Wpf.Windows.frmMdiChild();
            host.MdiParent = OpusGlobal.Instance().App.MainForm;
            host.LoadContent(page);
            host.Show();
        }
    }
}
