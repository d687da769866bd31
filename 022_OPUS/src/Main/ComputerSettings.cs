// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum ComputerSettings
    {
        None = 0,
        AutomateFunctions = 1,
        PhxAPSize = 2,
        ConnectPhoenix2Opus = 3,
        ReportResultToConsole = 4,
        MailServer = 5,
        MailServerPort = 6,
        MailServerEnableSSL = 7,
        MailUserName = 8,
        MailSender = 9,
        MailUserPassword = 10,
        Culture = 11,
        SendToPrintServer = 12,
        ShowPatientOPTemplate = 13,
        TechnicalAssessment = 14,
        CountryCode = 15,
        BarCodeNetbookEcoPhysicalColumn = 16,
        BarCodeNetbookEcoLogicalColumn = 17,
        BarCodeSessionEcoLogicalColumn = 18,
        AutoChooseVIPTreatments = 19,
        AutomateProcedureCodes = 20,
        SendBasedOnTypePatientEHealth = 21,
        SendDiagnosesToEHealth = 22
    }
}
