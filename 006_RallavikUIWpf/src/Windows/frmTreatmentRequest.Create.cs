using OPUS.BusinessLogic.EventArg.OpenView;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmTreatmentRequest
    {
        /// <summary>Written from its opener (007's Journal posts the mode and, to view one, the request): the window for OpenViewSubscriber.</summary>
        public static frmTreatmentRequest Create(OpenTreatmentRequestEventArgs e)
        {
            return new frmTreatmentRequest(e.Mode, e.tr);
        }
    }
}
