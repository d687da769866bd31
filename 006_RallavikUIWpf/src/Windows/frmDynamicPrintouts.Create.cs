// The window that OpenViewSubscriber opens through Create when 007's journal posts OpenDynamicPrintoutEventArgs: a stored
// printout by its ID, else a new one of the asked type.
using OPUS.BusinessLogic.EventArg.OpenView;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmDynamicPrintouts
    {
        public static frmDynamicPrintouts Create(OpenDynamicPrintoutEventArgs e)
        {
            return e.ID > 0 ? new frmDynamicPrintouts(e.ID) : new frmDynamicPrintouts(e.Printout);
        }
    }
}
