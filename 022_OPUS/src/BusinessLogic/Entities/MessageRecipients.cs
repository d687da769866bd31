/*
 * Holds one message recipient's institution, department, service and person details, together with
 * the send mode, and derives one display name from them.
 */
using System;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Entities
{
    public class MessageRecipients
    {
        public MessageSendModeEnum MessageSendMode { get; set; }

        //Recipient information
        public string InstName { get; set; }
        public string InstOrgNo { get; set; }
        public string InstID { get; set; }
        public string InstTypeId { get; set; }
        public string InstAddress { get; set; }
        public string InstPostalCode { get; set; }
        public string InstCity { get; set; }
        public int InstActorId { get; set; }
        public string DepartmentName { get; set; }
        public string DepartmentOrgNo { get; set; }
        public string DepartmentId { get; set; }
        public string DepartmentActorId { get; set; }
        public string DepartmentTypeId { get; set; }
        public bool IsService { get; set; }
        public string ServiceName { get; set; }
        public string ServiceHerIdNumber { get; set; }
        public string PersonName { get; set; }
        public string PersonTitle { get; set; }
        public string PersonId { get; set; }
        public string PersonHerId { get; set; }
        public string PersonTypeId { get; set; }
        public int PersonActorId { get; set; }

        /// <summary>
        /// Picks the first matching case: a service shows its department and service details,
        /// otherwise a non-empty person name wins, otherwise the department name is used.
        /// </summary>
        public string DisplayedName
        {
            get
            {
                // IsService takes precedence even when PersonName is set.
                if (IsService)
                {
                    // Example: DepartmentName "Lab", ServiceHerIdNumber "123" and ServiceName
                    // "Blood" give "Lab - 123 Blood". Null parts concatenate as empty strings, so
                    // the separators still appear.
                    return DepartmentName + " - " + ServiceHerIdNumber + " " + ServiceName;
                }
                else if (!String.IsNullOrEmpty(PersonName))
                {
                    return PersonName;
                }
                else if (String.IsNullOrEmpty(DepartmentName))
                {
                    // Yields an empty string rather than null when neither a person name nor a
                    // department name is set.
                    return String.Empty;
                }
                else
                {
                    return DepartmentName;
                }
            }
        }
        public string EmployeeNumber { get; set; }
    }
}
