// The IClassicService members whose implementations in 007's Service open screens: the payment screen InngGiro2, the
// prescription form Reseptutskrift, the setup and survey forms frmTimepriser, CfgSkolekrets, frmCfgBehJr, frm_rptTekster,
// frmVelgKrets, frmSelect, Avtrykk, frm_BehGrupper, frmPasientStat, frmTannlegevakt, frmOpJour, frmRptFDoctorCert2, RPTRegn
// and frm_VelgDiagnose, frm_RptJourLabel, frm_JournalStat, frmArbStasjon, frmAnnouncement, frmFritekstjournal, frmDefTrygd,
// frmSnomedToothHealthStatus and the tooth count CheckToothHelathInfoByPatientID, GetSESubscriptionForm, the
// IA130008/IA050620_09 prints, the imaging calls and GetDentalCompensationSumTVR2008.
namespace OPUS.BusinessLogic.Interfaces
{
    public partial interface IClassicService
    {
        System.Windows.Forms.Form GetPaymentForm(ref OPUS.BusinessLogic.Entities.PayTerminal oPT, string elderixFunction, System.Collections.Generic.List<int> v8Ids, string elderixParameter);
        System.Windows.Forms.Form GetPrescriptionForm();
        bool GetUsingOfSIEXML();
        void IniCAT();
        string IniImagingSoftware();
        void DeleteRowFromRecord();
        void OpenDentool();
        string GetDenToolPath();
        string GetCTaktPath();
        void PrintIA052210();
        bool StartDentiGroup(int handle);
        System.Windows.Forms.Form GetCfgTimepriser();
        System.Windows.Forms.Form GetCfgSkoleKretsForm();
        System.Windows.Forms.Form GetCfgBehJrForm();
        System.Windows.Forms.Form GetReportTextsForm(int businessRID = 0);
        string OpenSchoolForm();
        int OpenMunicipalityForm();
        System.Windows.Forms.Form GetAvtrykkForm();
        System.Windows.Forms.Form GetTreatmentGroupsForm();
        System.Windows.Forms.Form GetPatientStatisticsForm(bool isStartedFromElderix);
        System.Windows.Forms.Form GetPatientLoyaltyForm(bool isStartedFromElderix);
        System.Windows.Forms.Form GetTannlegeVaktenForm();
        System.Windows.Forms.Form GetVelgDiagnoseForm();
        System.Windows.Forms.Form GetFiDoctorCertificateForm();
        System.Windows.Forms.Form GetPatientSurveyForm();
        System.Windows.Forms.Form GetOpenCfgJrWksForm();
        System.Windows.Forms.Form GetPrintoutLabelsForm();
        System.Windows.Forms.Form GetDentalRecordStatForm(bool isStartedFromElderix = false);
        System.Windows.Forms.Form GetCfgGeneralForm();
        System.Windows.Forms.Form OpenAnnouncement(int startMode);
        void ChangePatientImagingSoftware(int handle, bool v8Hybrid, int idx);
        System.Windows.Forms.Form GetCustomerFreeTextRecord(bool v8Hybrid);
        System.Windows.Forms.Form GetCfgTrRefForm();
        void CheckToothHelathInfoByPatientID(int PID, System.DateTime Dato1, System.DateTime Dato2, object FDato, ref int ParST, ref int ParDT, ref int ParMT, ref int ParFT, ref int ParAPROX, ref int ParAPROXD1D2, ref int ParDECFL, ref int ParDECT, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParD0, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParD1, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParD2, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParD3, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParD4, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParD5, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParD6, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParIMPLANTATER, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParSS, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParDS, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParMS, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParFS, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParD_APROX, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParF_APROX, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue((short)0)] ref short GrenseMT, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParFissur67T, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int ParErosjonPermT);
        System.Windows.Forms.Form GetFrmSnomedToothHealthStatus();
        double GetDentalCompensationSumTVR2008(double ingKarens, double karens);
        void OpenImagingSoftware(int handle, bool v8Hybrid, int idx);
        void CloseImagingSoftware(int handle, bool v8Hybrid, int idx);
        void PrintIA130008();
        void PrintIA050620_09();
        System.Windows.Forms.Form GetSESubscriptionForm();
        // the payment surveys frmPaymentView and frmOmsetn2 (007's forms block).
        System.Windows.Forms.Form GetPaymentSurveyForm(bool isStartedFromElderix);
        System.Windows.Forms.Form GetTurnOverSurveyForm2();
        // the invoice and payment openers (007's StartFakturering/StartBetaling build with frmFaktKont)
        void OpenCash(ref OPUS.BusinessLogic.Entities.PayTerminal oPT);
        void OpenCard(ref OPUS.BusinessLogic.Entities.PayTerminal oPT);
        void OpenInvoice(bool plannedTreatment);
        System.Windows.Forms.Form GetTHDataForm();
        System.Windows.Forms.Form GetRptTHDForm();
        System.Windows.Forms.Form GetListEpikrisForm();
        System.Windows.Forms.Form GetNotepadForm();
        // 007's frmAnnouncementSearch, frmUtskriftFakturor, the audit dialogs, frmDigitalNorrador and frmCfgAccLink build now.
        System.Windows.Forms.Form GetPrintInvoicesList();
        void OpenAuditAdminDB();
        void OpenQueryAdminDB();
        System.Windows.Forms.Form OpenAnnouncementSearch();
        System.Windows.Forms.Form GetCfgDigitalNorradorForm();
        System.Windows.Forms.Form GetCfgAccLinkForm();
        // the periodontal chart (frmPeriodontal)
        void OpenPeriodontal(bool deleted);
        // the FK pre-assessment (frmSERequest)
        void OpenSERequest(System.Windows.Forms.Form frmParent, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool dontShowSave, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int lngRequestID, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] ref string strJournalID);
        // 007's turnover survey (frmOmsetn), the surveys of outstanding invoices / FK 65+ claims (Utestående) and the HELFO link settings build now.
        System.Windows.Forms.Form GetOutstandingSurvey(bool isStartedFromElderix);
        System.Windows.Forms.Form GetClaimFK_FK65Plus_Patient();
        System.Windows.Forms.Form GetHELFOLinkSettings();
        System.Windows.Forms.Form GetTurnOverSurveyForm(bool isStartedFromElderix);
        // back with Service's DoDividePayment, OKToOpenBalance, GetChildDentalCareForm and GetSETVRForm.
        void DoDividePayment(long recordID, double amount, long code, long triggerRecordID, long invoiceID);
        bool OKToOpenBalance(short loadType);
        System.Windows.Forms.Form GetChildDentalCareForm();
        System.Windows.Forms.Form GetSETVRForm(bool abonnemang);
        // the initial balances (Balanse.Lagre written).
        void OpenInitialBalance(System.Windows.Forms.Form frmParent, short loadType);
        void OpenInitialBalance(System.Windows.Forms.Form frmParent, short loadType, System.DateTime invoiceDueDate);
        // the log of HELFO's application receipts (023's frm_ApplikasjonsLogg) builds now.
        System.Windows.Forms.Form GetGalbemexLinkAppRec();
        System.Windows.Forms.Form GetGalbemexLinkSettings();
        // 007's Norwegian claim forms and collective claims of 2007-2010 (Service.PrintIA0506xx over Norsk's prints).
        void PrintIA050612();
        void PrintIA050620();
        void PrintIA050614();
        void PrintIA050616();
        void PrintIA050618();
        void PrintIA050622();
        void PrintIA050622_09();
        void PrintIA050622_10();
        // the Accounting menu's Danmark (056 mnuDanmark) opens 007's frmDKdanmark through it.
        System.Windows.Forms.Form GetDKDanmarkForm();
    }
}
