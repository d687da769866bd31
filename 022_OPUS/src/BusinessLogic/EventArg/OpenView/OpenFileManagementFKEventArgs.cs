/*
 * Carries claim, claim message and dental record ids as strings, a ReadOnly flag and a Permission
 * value.
 */
using OPUS.Main;
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenFileManagementFKEventArgs : EventArgs
    {
        public string ClaimId { get; set; }
        public string ClaimMessageID { get; set; }
        public string DentalRecordId { get; set; }
        public bool ReadOnly { get; set; }
        public Permission Permission { get; set; }
    }
}
