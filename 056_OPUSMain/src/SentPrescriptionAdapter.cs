// Used by frmOPUS.EPrescriptionAndEArchive.cs (UnregisteredPrescriptionFound). It turns
// the sent prescription that 050's eRA controller reports (Rallavik.EPrescription.Finnish) into 022's entity of the same
// fields, which the journal row and the EPrescriptionFi table are written from.
using BLSentPrescription = OPUS.BusinessLogic.Entities.EprescriptionFi.SentPrescription;
using EraSentPrescription = Rallavik.EPrescription.Finnish.SentPrescription;

namespace OPUS.Main
{
    internal static class SentPrescriptionAdapter
    {
        public static BLSentPrescription GetSentPrescription(EraSentPrescription sent)
        {
            return new BLSentPrescription
            {
                PrescriptionId = sent.PrescriptionId,
                PatientIdentification = sent.PatientIdentification,
                PatientPmsId = sent.PatientPmsId,
                SessionId = sent.SessionId,
                CreationDate = sent.CreationDate,
                Description = sent.Description,
                PrescriptionVersion = sent.PrescriptionVersion,
                PrescriptionVersionId = sent.PrescriptionVersionId,
                Prescriber = sent.Prescriber,
                PrescriberRegistrationNumber = sent.PrescriberRegistrationNumber,
                IsInvalidated = sent.IsInvalidated,
                IsNarcotic = sent.IsNarcotic
            };
        }
    }
}
