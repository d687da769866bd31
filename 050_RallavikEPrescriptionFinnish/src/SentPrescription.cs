using System;

namespace Rallavik.EPrescription.Finnish
{
    /// <summary>
    /// The prescription that was sent but failed over WebSockets
    /// </summary>
    public sealed class SentPrescription
    {
        /// <summary>
        /// Gets or sets the prescription id (Rallavik.ERx.Prescription table's objectIdentifier field)
        /// </summary>
        public string PrescriptionId { get; set; }

        /// <summary>
        /// Gets or sets the patient identification (national personal number)
        /// </summary>
        public string PatientIdentification { get; set; }

        /// <summary>
        /// Gets or sets the patient's PMS id (customer's patient id, e.g. Rallavik.ERx.Patient table's Oid field)
        /// </summary>
        public string PatientPmsId { get; set; }

        /// <summary>
        /// Gets or sets the service session id
        /// </summary>
        public string SessionId { get; set; }

        /// <summary>
        /// Gets or sets the creation date, when prescription was sent
        /// </summary>
        public DateTime CreationDate { get; set; }

        /// <summary>
        /// Gets or sets the prescription description which will be shown in ERA UI
        /// </summary>
        public string Description { get; set; }

        /// <summary>
        /// Gets or sets the prescription version that was sent
        /// </summary>
        public int PrescriptionVersion { get; set; }

        /// <summary>
        /// Gets or sets the prescription version id (version ID given by Kapa server)
        /// </summary>
        public string PrescriptionVersionId { get; set; }

        /// <summary>
        /// Gets or sets the prescriber name
        /// </summary>
        public string Prescriber { get; set; }

        /// <summary>
        /// Gets or sets the prescriber national registration number (code)
        /// </summary>
        public string PrescriberRegistrationNumber { get; set; }

        /// <summary>
        /// Gets or sets whether this prescription was already invalidated
        /// </summary>
        public bool IsInvalidated { get; set; }

        /// <summary>
        /// Gets or sets whether this prescription is narcotic or psychotropic
        /// </summary>
        public bool IsNarcotic { get; set; }
    }
}
