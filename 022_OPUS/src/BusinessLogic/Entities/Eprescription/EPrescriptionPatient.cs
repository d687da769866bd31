/*
 * Holds a patient's names, optional birth date and two identifiers as settable properties, with no
 * logic.
 */
using System;

namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public class EPrescriptionPatient
    {
        public string FirstName { get; set; }
        public string LastName { get; set; }    
        public DateTime? BirthDate { get; set; }
        public string ActorId { get; set; }
        public string Ssn { get; set; }
    }
}
