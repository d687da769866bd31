// The members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Main
{
    [Flags]
    public enum PatientDataSelection
    {
        None = 0,
        Guardian = 1,
        returnAddress = 2,
        returnGroups = 4,
        returnRevisions = 8,
        returnGuardian = 16,
        returnPreLastname = 32,
        includeImage = 64,
        Head = 128,
        Basic = 256,
        Patient = 512,
        GetCoreColumns = 1024,
        Address = 2048,
        PatientWithDefaultInformation = 4096,
        GetPatientAndGuardianBirthCert = 8192,
        Schools = 16384,
        GuardianOnly = 32768,
        PatientLimited = 65536,
        ActorInfo = 131072,
        OnlyPatientEmail = 262144,
        Name = 524288,
        PatientTableOnly = 1048576,
        ItemInfo = 2097152,
        InformationPayment = 4194304,
        CalendarBasIs = 8388608,
        AllDirections = 16777216,
        DBMainPatient = 33554432,
        // 062's rpt_HenvEpiSE reads the patient's CustomerNo with it: the basic patient row (as PatientHandlerBase reads it).
        PatientNo = Basic
    }
}
