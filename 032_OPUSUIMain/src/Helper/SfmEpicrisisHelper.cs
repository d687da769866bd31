/*
 * Uses the shared SFM controller from the OpusGlobal singleton to tell whether a patient ticket is
 * available, to format prescription and allergy (CAVE) text for an epicrisis, and to check the
 * patient's medication list for unsigned entries before the caller proceeds. CheckLib may prompt
 * the user, start SFM and activate the patient as side effects.
 */
using System;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities.SFM;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using System.Windows.Forms;

namespace OPUS.UI.Main.Helper
{
    public class SfmEpicrisisHelper
    {
        private readonly OpusGlobal _opusGlobal = OpusGlobal.Instance();
        private readonly SfmController _sfmController;

        public SfmEpicrisisHelper()
        {
            _sfmController = _opusGlobal.GetSfmController(null, null);
        }

        public bool IsSfmAvailable()
        {
            if (!_sfmController.IsActive())
            {
                return false;
            }
            string ticket = _sfmController.GetPatientTicket();
            if (string.IsNullOrEmpty(ticket))
            {
                return false;
            }
            // A ticket of "NoPatientPortal" counts as unavailable, just like an empty one.
            if (ticket == "NoPatientPortal")
            {
                return false;
            }
            return true;
        }

        public string GetCaveText()
        {
            string cave = _sfmController.PatientAllergyIntoleranceText;
            if (!string.IsNullOrEmpty(cave))
            {
                cave = "CAVE fra SFM: " + cave;
            }
            return cave;
        }

        public string GetPrescriptionText()
        {
            return _sfmController.PatientLibListOnlyPrescribedText;
        }

        public string GetPrescriptionAndCaveText()
        {
            string lib = _sfmController.PatientLibListOnlyPrescribedText;
            string cave = _sfmController.PatientAllergyIntoleranceText;
            // Example: lib "Paracet" and cave "Penicillin" give "Paracet", a newline, then "CAVE
            // fra SFM: Penicillin"; with an empty lib only the CAVE line remains, and Trim removes
            // any outer whitespace.
            if (cave != "")
            {
                cave = "CAVE fra SFM: " + cave;
            }
            if (lib != "" && cave != "")
            {
                lib += Environment.NewLine;
            }
            return (lib + cave).Trim();
        }

        /// <summary>
        /// Returns false only when unsigned medication entries exist and the user chooses to open
        /// SFM; every other path, including SFM not activated, no access or no ticket, returns true
        /// so the caller may continue.
        /// </summary>
        public bool CheckLib()
        {
            if (!_sfmController.IsSFMActivated())
                return true;

            if (!_sfmController.IsActive() && UserMessage.ShowQuestion(Resources.SfmEpicrisisHelper_QuestionConnectToSFM) == DialogResult.Yes)
            {
                _opusGlobal.DelStartSFM.Invoke(null, null);
            }

            if (_sfmController.IsActive())
            {
                // Check if Patient Portal is unlocked and if it is nable to unlock it
                if (!_sfmController.HasAccessToPatientData)
                {
                    UserMessage.ShowWarning(_sfmController.WarningNotAuthorizedToAccessPatientData);
                    return true;
                }
                string ticket = _sfmController.GetPatientTicket();
                if (string.IsNullOrEmpty(ticket))
                {
                    // With no ticket, the patient is activated in SFM and the ticket is read once
                    // more; if it is still empty the check is skipped.
                    _opusGlobal.ActivateSFMPatient(true);
                    ticket = _sfmController.GetPatientTicket();
                    if (string.IsNullOrEmpty(ticket))
                    {
                        return true;
                    }
                }
                Response response = _sfmController.GetLibList(ticket);
                _sfmController.DisplayApiCallResponseStatus(response);
                _sfmController.ResponseToLibList(response);
                // HasUnsignedLib is read only after ResponseToLibList has applied the fresh
                // response from this call.
                if (_sfmController.HasUnsignedLib && UserMessage.ShowQuestion(Resources.SfmEpicrisisHelper_QuestionExistUnsignedLib) == DialogResult.Yes)
                {
                    _opusGlobal.DelStartSFM.Invoke(null, null);
                    return false;
                }
            }
            return true;
        }
    }
}
