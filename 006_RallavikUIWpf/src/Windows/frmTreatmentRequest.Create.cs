using OPUS.BusinessLogic.EventArg.OpenView;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmTreatmentRequest
    {
        /// <summary>The window for OpenViewSubscriber when 007's Journal posts the mode and, to view one, the request.</summary>
        public static frmTreatmentRequest Create(OpenTreatmentRequestEventArgs e)
        {
            return new frmTreatmentRequest(e.Mode, e.tr);
        }
    }
}
