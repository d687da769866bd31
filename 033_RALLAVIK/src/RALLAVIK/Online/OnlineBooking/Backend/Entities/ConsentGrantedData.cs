using System;

namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    /// <summary>
    /// Class for the Consent Granted Data which is sent in the response message from patientapi to the application
    /// containing the information if consent has been given for the patient
    /// </summary>
    public class ConsentGrantedData
    {
        /// <summary>
        /// Holds the value whether consent has been given for the patient or not
        /// </summary>
        public bool IsGranted { get; set; }

        /// <summary>
        /// Holds the date when the consent was granted
        /// </summary>
        public DateTime GrantedDate  { get; set; }
    }
}
