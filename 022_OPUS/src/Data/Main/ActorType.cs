// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum ActorType
    {
        None = 0,
        Undefined = 0,
        // Patient 1 and Section 3 are the numbers the SQL reads (ActorType = 1 for patients; the section procedure
        // inserts ActorType 3); the two members that first held them take the numbers freed.
        Patient = 1,
        County = 2,
        Section = 3,
        InsuranceCompany = 4,
        CompanyCustomer = 5,
        Guardian = 6,
        SocialInsuranceOffice = 7,
        // 007's MainOpus.StartHentPas searches for the patient under its Norwegian name.
        Pasient = Patient,
        SpecialistCustomer = 8,
        DentistCustomer = 9,
        TechnicianCustomer = 10,
        Municipality = 11,
        Employee = 12,
        Business = 13,
        Enterprise = 14,
        HealthCenterCustomer = 15,
        Home = 16,
        DentalHygienistCustomer = 17,
        CommunicationParty = 18,
        SocialInsurance = 19,
        SocialService = 20,
        HomeCare = 21,
        HealthCenter = 22,
        CompanyDepartment = 23,
        Customer = 24,
        // The patient under the name 056's main window and archive list, 006's message centre, 007's Journal and 032's wizard
        // give it (each compares it with a patient's stored type or opens a patient by it).
        Person = Patient,
        Klient = 26,
        COMM = 27,
        LabManufacturer = 28,
        DentalCare = 29,
        FKSEClaimREQ = 30,
        AccountingOffice = 31,
        Dentist = 32,
        Any = 33,
        License = 34,
        Cash = 35,
        ServiceFirm = 36,
        typeAGuardian = 37,
        typePatient = Patient,
        Company = 39,
        Institution = 40,
        MainCustomer = 41,
        Supplier = 42,
        Subcontractor = 43,
        Insurance = 44,
        Subcontractor2 = 45,
        NatReg = 46,
        Technician = 47,
        Vendor = 48,
        Social = 49,
        Health = 50,
        Other = 51,
        Specialist = 52,
        NotDefined = 53,
        notDefined = 54,
        All = 55,
        Customer65Plus = 56,
        Clinic = 57,
        TPFK = 58,
        PersonActor = 59,
        FK65ActorID = 60,
        // The name 007's Service/Journal pass to CheckIfActorIsSelected for the active customer, a patient (new member).
        cust = Patient,
        // 007's frmIsTrygdRegning searches the previous dentist under its Norwegian name (new).
        Tannlege = Dentist,
        // 056's archive list offers the specialist customers under this name (EnumActorType).
        Speciality = SpecialistCustomer,
        // The insurance office and the hygienist customers have no other names: 056's CustomerCardType opens the customer
        // card of the actor type's name (Enum.Parse of ToString), and an alias made them come out as Firmakasse/DentalHygienist.
        // 007's rptFiKelaSV3SHM prints the active customer's name when it is a MainActor, the person actor a patient is (new).
        MainActor = Patient,
        // 007's HenvNy searches a referral's receiver among doctors, clinical departments and other professionals; no
        // other code gives a value: new, the next unused numbers.
        Lege = 61,
        Klinisk_avdeling = 62,
        Fagperson = 63,
        // 007's frmTrygdRef searches the insurance office among every actor (patients and suppliers): Any.
        PatientPatientAndSupplier = Any,
        // 007's frmNOTrygdRegning searches the orthodontic specialist (btGetSpecialistHpr) under this name.
        Orthodontist = SpecialistCustomer,
        // 007's frmNOTrygdSoknad searches the previous dentist (cmdForrigeTannlege) under this name, as frmNOTrygdRegning
        // does under Tannlege.
        PRACTITIONER = Dentist
    }
}
