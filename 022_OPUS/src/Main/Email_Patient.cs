// For 032's frmSendMailList: the recipient filter of the sent-mail list. Its combo is filled from SMS_Patient's values
// (0 all, 1 the active patient, 2 and 3 passed negated to EmailFetcher.GetEmailListSent as selectors), so the members
// follow those values.
namespace OPUS.Main
{
    public enum Email_Patient
    {
        All = 0,
        Patient = 1,
        Business = 2,
        Employee = 3
    }
}
