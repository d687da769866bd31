// The members are those the code uses; the numbering follows first use.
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
        SendDiagnosesToEHealth = 22,
        // 056's frmOPUS SetWindowState/SaveWindowState (setting group 11000): the setting codes of the
        // window state and bounds and the other settings ReadSettingsFromRegistry moves there, as 070's OpusDBPredef
        // seeds them (rows 312-335).
        WindowState = 1,
        PxHeight = 2,
        PxWidth = 3,
        PxTop = 4,
        PxLeft = 5,
        AutoReaderPath = 6,
        AutoReaderExtension = 7,
        AutoReaderReportType = 8,
        KjOrtBetPlan = 9,
        KjOrtFaktura = 10,
        KjOrtTermin1 = 11,
        TeknikerPasFDato = 12,
        TeknikerCustomerSSN = 13,
        TeknikerPasNavn = 14,
        TeknikerPasFTel = 15,
        CompanyTemplate = 16,
        CardTemplate = 17,
        UserCardsSeekField = 18,
        DenTool = 19,
        CTakt = 20,
        CatLastSequenceNumber = 21,
        DOFTransferFile = 22,
        DanmarkTransferFile = 23,
        SETVRTransferFile = 24,
        // 007's rpt_TSkjema (the technician slip) reads the slip's patient settings of group 11000 under these names:
        // the full personal number, the birth date in its place and the phone, as frmOPUS stores them (Tekniker
        // CustomerSSN, PasFDato, PasFTel).
        FullPatNum = TeknikerCustomerSSN,
        BirthDateReplacePatNo = TeknikerPasFDato,
        PatPhoneDsk = TeknikerPasFTel,
        // new: 007's frm_Tekniker.HentData reads the same two settings under its own names: _1 the full personal
        // number, _2 the birth date (or the full number where OpusLang 1-4 writes it so).
        iVis_Fullt_Fodselnummer_1 = TeknikerCustomerSSN,
        iVis_Fullt_Fodselnummer_2 = TeknikerPasFDato,
        // new: 007's frm_KjOrtBehAvtale reads the agreement's three invoice options of group 11000 (payment plan,
        // invoice, first instalment) under these names and stores them under the second: KjOrtBetPlan/Faktura/Termin1.
        BehAvtJnl_Betpl = KjOrtBetPlan,
        BehAvtJnl_Faktura = KjOrtFaktura,
        BehAvtJnl_Termin1 = KjOrtTermin1,
        KjoreTimeBeh_BetalPlan = KjOrtBetPlan,
        KjoreTimeBeh_AvtaleFaktura = KjOrtFaktura,
        KjoreTimeBeh_AvtaleTermin1Faktura = KjOrtTermin1
    }
}
