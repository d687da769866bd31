/*
 * Stored prescription linking a prescriber, a clinic and a patient.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Prescription
{
    [DataContract]
    public class Prescription : IEntity<int>
    {
        [DataMember]
        public int Id { get; set; }

        /// <summary>
        /// The three foreign-key ids carry no DataMember, so data contract serialization sends only
        /// Prescriber, PrescribingClinic and Patient, not these ids.
        /// </summary>
        public int PrescriberId { get; set; }

        [DataMember]
        public Clinician Prescriber { get; set; }

        public int PrescribingClinicId { get; set; }

        [DataMember]
        public Clinic PrescribingClinic { get; set; }

        public int PatientId { get; set; }

        [DataMember]
        public Patient Patient { get; set; }

        [DataMember]
        public bool IsElectronicPresciption { get; set; }

        [DataMember]
        public DateTime IssueDate { get; set; }

        [DataMember]
        public string PrescriptionText { get; set; }
    }
}
