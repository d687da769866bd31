// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum AuditType
    {
        None = 0,
        Unknown = 0,
        ConfidentialInformation = 1,
        tText = 2,
        Utfört = 3,
        AddRow = 4,
        Email = 5,
        ActivateActor = 6,
        Registration = 7,
        Manuelly = 8,
        atView = 9,
        View = 10,
        Unspecified = 11,
        Print = 12,
        Process = 13,
        Transaction = 14,
        Auto = 15,
        User = 16,
        Edit = 17,
        Update = 18,
        Change = 19,
        System = 20,
        Backend = 21,
        Event = 22,
        Read = 23,
        DATAACCESS = 24,
        PatientSupplementaryInfoRead = 25,
        Security = 26,
        Actor = 27,
        Download = 28,
        Select = 29,
        REMOVE = 30,
        ReadRow = 31,
        PatientAudit = 32,
        // For 056's SfmHelper (health-declaration audit record): new.
        Execute = 33,
        // 056's archive list: its printed list and its exported list.
        PrintEvent = Print,
        SYSTEM = System,
        // 056's main window audits a row added.
        Insert = AddRow,
        // 056's main window audits a patient's lock as a light change: an update.
        Light = Update,
        // 056's main window audits the prescription module opened as a system event.
        SystemEvent = System
    }
}
