/*
 * Inputs for registering a patient with an insurance company from StartDate, with an optional
 * EndDate, the clinic, and a consent object that starts empty rather than null.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace Rallavik.Online.OnlineBooking.Model.ToothInsurance{
    public class NTHFRegisterParameters 
    {    
        public PersonalIdentification PersonalIdentification { get; set; }
        public bool BankIdConfirmed { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime? EndDate { get; set; }
        public InsuranceCompany Company { get; set; }
        public string ClinicId { get; set; }
        public InsuranceConsent Consent { get; set; } = new InsuranceConsent();
    }

}
