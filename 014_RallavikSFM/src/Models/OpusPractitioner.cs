/*
 * Holds a practitioner's identifiers (including HPR), name, status and birth date, plus one
 * qualification given as a code, display text and title, with no logic of its own.
 */
namespace Rallavik.SFM.Models
{
    public class OpusPractitioner
    {
        public OpusPidType PidType { get; set; }
        public string Id { get; set; }
        public string PID { get; set; }
        public string HPR { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public bool Active { get; set; }
        public string BirthDate { get; set; }

        public string QualificationCode { get; set; }
        public string QualificationDisplay { get; set; }
        public string QualificationTitle { get; set; }
    }
}
