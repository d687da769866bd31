// The receiving side of a KI remittance or response (the counterpart of Sender).
using System;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Marked serializable because a receiver is carried inside the serialized remittance and
    /// response objects; every property is public with a setter, so each one is written.
    /// </summary>
    [Serializable]
    public class Reciever
    {
        public Boolean IsService { get; set; }
        public string ServiceName { get; set; }
        public string ServiceHerIdNumber { get; set; }
        public string DepartmentName { get; set; }
        public string DepartmentNumber { get; set; }
        public string DepartmentHerId { get; set; }
        public string OrganisationName { get; set; }
        public string OrganisationNumber { get; set; }
        public string RecievingTreater { get; set; }
        public string RecievingTreaterTitle { get; set; }
        public string RecievingTreaterEmployeeNumber { get; set; }
        public string RecievingStudent { get; set; }
        public string RecievingStudentEmployeeNumber { get; set; }
        /// <summary>
        /// These int ids default to 0 when unset, while the text names and numbers above default to
        /// null.
        /// </summary>
        public int OrganisationID { get; set; }
        public int DepartmentID { get; set; }
        public int RecievingTreaterID { get; set; }
    }
}
