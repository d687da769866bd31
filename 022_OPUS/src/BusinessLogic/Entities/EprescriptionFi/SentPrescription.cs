/*
 * Holds data about a sent prescription and builds its journal text from resource strings.
 */
using System;

namespace OPUS.BusinessLogic.Entities.EprescriptionFi
{
    public class SentPrescription
    {
        public string PrescriptionId { get; set; }
        public string PatientIdentification { get; set; }
        public string PatientPmsId { get; set; }
        public string SessionId { get; set; } //Id of session connected to EP
        public DateTime CreationDate { get; set; }
        public string Description { get; set; }
        public int PrescriptionVersion { get; set; }
        public string PrescriptionVersionId { get; set; }
        public string Prescriber { get; set; }
        public string PrescriberRegistrationNumber { get; set; }
        public bool IsInvalidated { get; set; }
        public bool IsNarcotic { get; set; }

        /// <summary>
        /// The text starts with the invalidated or sent resource string, adds the narcotic string
        /// when flagged, then adds Description, Prescriber and CreationDate, separated by " \n".
        /// </summary>
        public string JournalText()
        {
            string retVal;
            if (IsInvalidated)
                retVal = Properties.Resources.EPrescriptionFi_PrescriptionInvalidated;
            else
                retVal = Properties.Resources.EPrescriptionFi_PrescriptionSent;
            if (IsNarcotic)
                retVal += " " + Properties.Resources.EPrescriptionFi_Narcotic;
            // A null Description or Prescriber concatenates as empty. The date is formatted with
            // the current culture's default ToString pattern.
            retVal += " " + Description + " \n" + Prescriber + " \n" + CreationDate.ToString();
            return retVal;
        }
    }
}
