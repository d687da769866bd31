/*
 * Records a journal note that the medication list was checked in SFM, but only when the patient
 * portal is open for the active customer, the provider has a nonzero license id and no check is
 * recorded today for that patient and provider.
 */
using OPUS.BusinessLogic.Controllers;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main.Helper
{
    public class SfmJournalHelper
    {
        private readonly SfmController _sfmController;
        private readonly OpusGlobal _opusGlobal = OpusGlobal.Instance();

        public SfmJournalHelper()
        {
            _sfmController = _opusGlobal.GetSfmController(null, null);
        }

        public void RegisterMedicationsChecked()
        {
            if (!IsPatientPortalOpen())
            {
                return;
            }
            int providerSecurityId = _sfmController.ProviderTokenInfo.EmployeeLicenseId;
            if (providerSecurityId == 0)
            {
                return;
            }
            int patientActorId = _opusGlobal.ActiveCustomer.ActorID;
            if (_sfmController.HasMedicationCheckedToday(patientActorId, providerSecurityId))
            {
                return;
            }
            string rootnote = string.Format(Resources.SfmJournalHelper_MedicationsCheckedInSfm, _sfmController.ProviderTokenInfo.DisplayedName);
            _sfmController.SaveMedicationChecked(patientActorId, _opusGlobal.ActiveUser.UserID, providerSecurityId, _opusGlobal.ActiveBusiness.BLID, rootnote);
        }

        private bool IsPatientPortalOpen()
        {
            // The portal counts as open only with an active controller, a real ticket, and an SFM
            // patient matching the active customer.
            if (null == _sfmController || !_sfmController.IsActive())
            {
                return false;
            }
            string ticket = _sfmController.GetPatientTicket();
            if (string.IsNullOrEmpty(ticket) || ticket == "NoPatientPortal")
            {
                return false;
            }
            int? actorId = _sfmController.GetPatientActorId();
            int patientActorId = _opusGlobal.ActiveCustomer.ActorID;
            // GetValueOrDefault turns a missing id into 0, so the HasValue test keeps a null id
            // from matching a customer whose ActorID is 0.
            return actorId.GetValueOrDefault() == patientActorId && actorId.HasValue;
        }
    }
}
