/*
 * Flat view of a prescription that replaces the prescriber entity with a ClinicianDTO and carries
 * no clinic or patient.
 */
using Rallavik.Online.OnlineBooking.Model.DTO;
using System;

namespace Rallavik.Online.OnlineBooking.Model.Prescription.DTO
{
    public class PrescriptionDTO
    {
        public int Id { get; set; }
        public ClinicianDTO Prescriber { get; set; }
        public bool IsElectronicPresciption { get; set; }
        public DateTime IssueDate { get; set; }
        public string PrescriptionText { get; set; }
    }
}
