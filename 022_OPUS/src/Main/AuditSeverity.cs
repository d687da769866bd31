// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum AuditSeverity
    {
        Information = 1,
        sMarked = 2,
        Normal = 3,
        Notice = 4,
        Warning = 5,
        asInformational = 6,
        Low = 7,
        Info = 8,
        Medium = 9,
        Average = 10,
        Informational = 11,
        NOTICE = 12,
        High = 13,
        Critical = 14,
        AUDIT = 15,
        INFORMATION = 16,
        SuperUserInfo = 17,
        // For 056's SfmHelper: LOW is Low.
        LOW = Low,
        // new: 007 Journal's print audits (AuditRegister*Printed) pass no severity.
        Nothing = 0,
        // 056's archive list audits a printed list with this severity: the middle one.
        ModeratLoggableEvent = Medium,
        // 056's main window audits a refused attempt on a protected patient with this severity; no other code gives a
        // value: new.
        Assertion = 18,
        // 056's main window audits a patient's lock with the hard (high) severity.
        Hard = High
    }
}
