/*
 * Holds one user's FM credentials and role flags and forwards patient queries to a fresh
 * EPrescriptionNorwayHelper built from them. The userId constructor reads the external username
 * and password and the prescriber and assistant flags through the main web service, and takes the
 * HerId from the active business's FM organization. The query methods pass the patient row through
 * unchanged. CanContinueWithRemittanceOrRemittanceResponse checks a prescription list for drafts
 * and blocks a remittance flow when one is found. With the parameterless constructor the three
 * credential strings stay null and both flags stay false, so every forwarded call passes nulls.
 */
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using System.Collections.Generic;
using System.Data;

namespace OPUS.UI.Main.Helper
{
    using OPUS.UI.General;
    using System;

    public class EPrescriptionNorwayEpicrisisHelper
    {
        /// <summary>
        /// Username, password and HerId are set together in Initialize and handed to each
        /// EPrescriptionNorwayHelper this class creates.
        /// </summary>
        private string _fmUsername;
        private string _fmPassword;
        private string _fmHerId;
        private bool _isPrescriber;
        private bool _isAssistant;

        
        public EPrescriptionNorwayEpicrisisHelper(){}

        //retrieve active user data from database and create fm credential objects
        public EPrescriptionNorwayEpicrisisHelper(int userId)
        {
            Initialize(userId);
        }

        /// <summary>
        /// Reads Rows[0] of both the "ExternalUser" and "User" tables, so the dataset must hold at
        /// least one row in each or indexing throws.
        /// </summary>
        private void Initialize(int userId)
        {
            DataSet ds = OpusGlobal.Instance().MainWebService.GetUserById(userId);
            
            _fmUsername = OpusConvertDBNull.NullToString(ds.Tables["ExternalUser"].Rows[0]["Username"]);
            _fmPassword = OpusConvertDBNull.NullToString(ds.Tables["ExternalUser"].Rows[0]["Password"]);
            // The raw column value goes to the null conversion, so a DBNull value becomes false.
            _isPrescriber = OpusConvertDBNull.NullToBool(ds.Tables["User"].Rows[0]["EprescriptionPrescriber"]);
            _isAssistant = OpusConvertDBNull.NullToBool(ds.Tables["User"].Rows[0]["EprescriptionAssistant"]);

            //Get HerId from the FM organization
            var fmHelper = new EPrescriptionNorwayFMHelper();
            // The HerId comes from the active business rather than from this user's rows, so
            // helpers created for different users of the same business share it.
            FMOrganization orgData = fmHelper.GetFMOrganization();

            _fmHerId = orgData.HerId;
        }

        /// <summary>
        /// The credentials are handed over, but the wrapped availability check calls the proxy
        /// without them.
        /// </summary>
        public bool IsFMApiAvailable()
        {
            EPrescriptionNorwayHelper epHelper = new EPrescriptionNorwayHelper(_fmUsername, _fmPassword, _fmHerId);
            return epHelper.IsFMApiAvailable();
        }

        /// <summary>
        /// True when either flag is set; both default to false when the column is DBNull.
        /// </summary>
        public bool IsPrescriberOrAssistant()
        {
            return _isPrescriber || _isAssistant;
        }

        public string GetFmPrescriptionAndCaveText(DataRow patientRow)
        {
            EPrescriptionNorwayHelper epHelper = new EPrescriptionNorwayHelper(_fmUsername, _fmPassword, _fmHerId);
            return epHelper.GetFmPrescriptionAndCaveText(patientRow);
        }

        public string GetFmPrescriptionText(DataRow patientRow)
        {
            EPrescriptionNorwayHelper epHelper = new EPrescriptionNorwayHelper(_fmUsername, _fmPassword, _fmHerId);
            return epHelper.GetFmPrescriptionText(patientRow);
        }

        /// <summary>
        /// The prefix is added only to non-empty text, so a patient without CAVE data still yields
        /// "" and callers can test for that.
        /// </summary>
        public string GetFmCaveText(DataRow patientRow)
        {
            EPrescriptionNorwayHelper epHelper = new EPrescriptionNorwayHelper(_fmUsername, _fmPassword, _fmHerId);
            string fmCaveText = epHelper.GetFmCaveText(patientRow);
            if (fmCaveText != "")
            {
                fmCaveText = "CAVE fra FM: " + fmCaveText;
            }
            return fmCaveText;
        }

        /// <summary>
        /// Returns null when FM reports an error code; the wrapped helper has already shown an
        /// error to the user unless the patient is not subscribed.
        /// </summary>
        public List<Prescription> GetEPrescriptions(DataRow patientRow)
        {
            EPrescriptionNorwayHelper epHelper = new EPrescriptionNorwayHelper(_fmUsername, _fmPassword, _fmHerId);
            return epHelper.GetEPrescriptionsInUse(patientRow);
        }

        /// <summary>
        /// A null list, for example after an FM error, lets the flow continue. If any draft exists
        /// the result is false whatever the user answers. E.g. one prescription with Draft true and
        /// messageType Remittance shows the Remittance warning and returns false.
        /// </summary>
        public bool CanContinueWithRemittanceOrRemittanceResponse(List<Prescription> prescriptions, EPrescriptionDraftTypeMessage messageType)
        {
            if (prescriptions == null)
            {
                return true;
            }

            if (HasPrescriptionDraft(prescriptions))
            {
                string userMessage = "";
                switch (messageType)
                {
                    case EPrescriptionDraftTypeMessage.ElectronicRemittance:
                        userMessage = Properties.Resources.EPrescriptionNorway_PatientHasPrescriptionDraftInElectronicRemittance;
                        break;
                    case EPrescriptionDraftTypeMessage.ElectronicRemittanceResponse:
                        userMessage = Properties.Resources.EPrescriptionNorway_PatientHasPrescriptionDraftInElectronicRemittanceResponse;
                        break;
                    case EPrescriptionDraftTypeMessage.Remittance:
                        userMessage = Properties.Resources.EPrescriptionNorway_PatientHasPrescriptionDraftInRemittance;
                        break;
                    // RemittanceResponse and any other enum value fall through to this message.
                    default:
                        userMessage = Properties.Resources.EPrescriptionNorway_PatientHasPrescriptionDraftInRemittanceResponse;
                        break;
                }

                // Answering Yes opens the e-prescription window so the draft can be handled; the
                // caller still gets false and must start again.
                if (UserMessage.ShowWarningQuestion(userMessage) == System.Windows.Forms.DialogResult.Yes)
                {
                    OpusGlobal.Instance().OpenEPrescriptionNorway(null, new EventArgs());
                }
                return false;
            }

            return true;
        }

        /// <summary>
        /// Stops at the first prescription that has Draft or DiscontinuationDraft set to true; a
        /// null value counts as no draft. E.g. Draft null and DiscontinuationDraft true gives true.
        /// </summary>
        private bool HasPrescriptionDraft(List<Prescription> prescriptions)
        {
            foreach (Prescription p in prescriptions)
            {
                if (p.Draft.HasValue)
                {
                    if (p.Draft.Value)
                    {
                        return true;
                    }
                }
                if (p.DiscontinuationDraft.HasValue)
                {
                    if (p.DiscontinuationDraft.Value)
                    {
                        return true;
                    }
                }
            }

            return false;
        }
    }
}
