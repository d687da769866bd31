using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg.OpenView;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmRemittanceResponse
    {
        /// <summary>
        /// The window for OpenViewSubscriber when 007's Journal posts the reply to the referral of a journal record, with the
        /// prescriptions' cave and library texts, or the cancel of a sent reply, through the window's own
        /// LoadData. A new reply whose referral or journal data is missing (or that the user drops) opens nothing.
        /// </summary>
        public static frmRemittanceResponse Create(OpenRemittanceResponseEventArgs e)
        {
            var window = new frmRemittanceResponse();
            if (e.RemittanceResponse != null)
            {
                window.LoadData(e.RemittanceResponse, e.Mode);
                return window;
            }
            if (!window.LoadData(e.Record_ID))
                return null;
            // The journal hands on the prescriptions' cave and library texts it read before posting.
            if (e.FmCaveText != null || e.SfmLibText != null)
                window.FillFmCaveText(e.FmCaveText, e.SfmLibText);
            return window;
        }
    }
}
