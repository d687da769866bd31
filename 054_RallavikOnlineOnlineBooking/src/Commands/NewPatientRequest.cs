/*
 * Carries a patient to create at one clinic, under one clinician, in one database.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class NewPatientRequest : SingleDatabaseRequest
    {
        /// <summary>
        /// This constructor, the only one, needs all four values. ActivatePatient is not among them
        /// and stays false unless it is set afterwards.
        /// </summary>
        public NewPatientRequest(
            Guid rallavikDatabaseID,
            int clinicID,
            int clinicianID,
            Patient patient)
            : base(rallavikDatabaseID)
        {
            ClinicID = clinicID;
            ClinicianID = clinicianID;
            Patient = patient;
        }

        [DataMember(Order = 1)]
        public int ClinicID { get; set; }

        [DataMember(Order = 2)]
        public int ClinicianID { get; set; }
        [DataMember(Order = 3)]
        public Patient Patient { get; set; }

        [DataMember(Order = 4)]
        public bool ActivatePatient { get; set; }
    }
}
