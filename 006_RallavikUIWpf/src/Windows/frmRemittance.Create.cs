using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg.OpenView;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmRemittance
    {
        /// <summary>
        /// The window for OpenViewSubscriber when 007's Journal posts a new referral (CreateNewFromAuto) or the cancel of one
        /// by its GUID, through the window's own constructors (a new referral with the journal's cave
        /// texts; the update of a stored one as a cancellation, loaded by its journal record).
        /// </summary>
        public static frmRemittance Create(OpenRemittanceEventArgs e)
        {
            if (e.Mode != RemittanceFormModesEnum.Cancel)
            {
                var created = new frmRemittance(RemittanceFormModesEnum.CreateNew, e.ServType);
                // The journal hands on the prescriptions' cave and library texts it read before posting.
                if (e.FmCaveText != null || e.SfmLibText != null)
                    created.FillFmCaveText(e.FmCaveText, e.SfmLibText);
                return created;
            }
            var window = new frmRemittance(RemittanceFormModesEnum.Update, RemittanceServiceTypeEnum.CANCELLATION);
            window.LoadData(e.RecordId > 0 ? e.RecordId : OPUS.BusinessLogic.Facade.Remittance.GetRemittance(e.RemittanceGuid.Value).Record_ID);
            return window;
        }
    }
}
