// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum AuditTable
    {
        None = 0,
        Unknown = 0,
        Dialog = 1,
        tDiary = 2,
        Generell = 3,
        UNKNOWN = 4,
        Email = 5,
        SinglePatient = 6,
        Journal = 7,
        HealthNameTable = 8,
        atPatient = 9,
        Health_health = 10,
        FunctionCall = 11,
        Dental = 12,
        TreatmentPlan = 13,
        Actor = 14,
        TableNotDefine = 15,
        Patient = 16,
        SMS = 17,
        ProgramDefinedTable = 18,
        Invalid = 19,
        adrPatient = 20,
        PATIENTS = 21,
        PatientSupplementaryInformation = 22,
        tBilling = 23,
        DbTablePatient = 24,
        Customer = 25,
        CUSTOMER = 26,
        NAME = 27,
        PatientRecall = 28,
        NotDefined = 29,
        // new: 007 Journal's print audits (AuditRegister*Printed) name no table, as None.
        Nothing = None,
        // 056's archive list audits its printed list (the customers) and its exported list (no table) under these names.
        Main_CustomerActor = Customer,
        // 056's main window audits a patient's lock in the master data: the customer's table.
        Master = Customer,
        UNDEFINED = NotDefined,
        // 056's main window: a health declaration's record (the health table) and an entry about no table.
        DCHealthDeclaration = Health_health,
        NotSet = None,
        // 007 Journal's auto-reader status change names no table: NotDefined under another name.
        Undefined = NotDefined,
        // new: 007's Service audits the print of an external message under this table.
        Business_License = 30,
        // new: 056's main window audits the prescriptions the FM reports under this table (the next free number).
        EPrescriptionRegister = 31,
        // new: and the prescription module opened on a patient under this one.
        Eprescription = 32
    }
}
