/*
 * Carries a message sender's details as plain settable properties with no behaviour: the service
 * flag and identifiers, department, organisation, and the referring treater and student with their
 * title and employee number.
 */
using System;

namespace OPUS.BusinessLogic.Entities
{
    public class Sender
    {
        public Boolean IsService { get; set; }
        public string ServiceName { get; set; }
        public string ServiceHerIdNumber { get; set; }
        public string DepartmentName { get; set; }
        public string DepartmentNumber { get; set; }
        public string DepartmentHerId { get; set; }
        public string OrganisationName { get; set; }
        public string OrganisationNumber { get; set; }
        public string ReferringTreater { get; set; }
        public string ReferringTreaterTitle { get; set; }
        public string ReferringTreaterEmployeeNumber { get; set; }
        public string ReferringStudent { get; set; }
        public string ReferringStudentTitle { get; set; }
        public string ReferringStudentEmployeeNumber { get; set; }

        /// <summary>
        /// The numeric ids sit next to the display strings and are 0 when never set.
        /// </summary>
        public int OrganisationID { get; set; }
        public int DepartmentID { get; set; }
        public int ReferringTreaterID { get; set; }
    }
}
