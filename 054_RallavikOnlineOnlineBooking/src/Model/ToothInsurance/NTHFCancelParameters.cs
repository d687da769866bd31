/*
 * Inputs for ending a patient's NTHF insurance at EndDate: the patient, the BankIdConfirmed flag,
 * the clinic and the company's organisation number.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace Rallavik.Online.OnlineBooking.Model.ToothInsurance{
    public class NTHFCancelParameters 
    {    
        public PersonalIdentification PersonalIdentification { get; set; }
        public int PatientId { get; set; }
        public bool BankIdConfirmed { get; set; }
        public DateTime EndDate { get; set; }
        public string ClinicId { get; set; }
        public string OrgNumber { get; set; }
    }
}
