/*
 * Holds one person's identifiers, name, status and birth date, with Gender computed from the
 * numeric Sex code.
 */
namespace Rallavik.SFM.Models
{
    public class OpusPerson
    {
        public OpusPidType PidType { get; set; }
        public string Id { get; set; }
        public string PID { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public bool Active { get; set; }
        public bool Assistant { get; set; }
        public string BirthDate { get; set; }
        /// <summary>
        /// 1 maps to male, 2 maps to female, and any other value, including the default 0, maps to
        /// other.
        /// </summary>
        public string Gender
        {
            get
            {
                if (Sex == 1) return "male";
                if (Sex == 2) return "female";
                return "other";
            }
        }
        public byte Sex { get; set; }
    }
}
