using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Interfaces
{
    /// <summary>
    /// The classic screens' service (007's OPUS.Original.Service). Its members are the
    /// signatures that Service implements (its Implements clauses), in its order.
    /// </summary>
    public partial interface IClassicService
    {
        int GetAndSetLastInvoiceNoReceiptNo(short typeOfNo, bool onlyGet, int setValue);
        string GetGLBString();
        string GetGLBString2();
        OPUS.BusinessLogic.Entities.PayTerminal ConnectPayTerminal(bool activeBusinessChanged, ref OPUS.BusinessLogic.Entities.PayTerminal currentTerminal);
        /// <summary>
        /// The id picks the business actor whose pay terminal is to be connected.
        /// </summary>
        bool ConnectPayTerminalForBusiness(int businessActorID);
        string FindPayTerminalForBusiness(int businessActorID);
        void OpenCtaktLink();
        bool TestDentiGroup();
        void ExportDG();
        bool IniAudit();
        System.Windows.Forms.Form GetOpusExportForm();
        bool AuditAddRecord(int WorkerID, int CompanyID, int PatientID, int TableID, int RecordID, int CodeID, int TypeID, int EventID, int SeverityID, string Comment = "", bool SetSessionID = false);
        void UpdateJournalTakstNo(int _InsuranceSystem);
        void UpdateJournalAlert(long LID, long PID, long BID, long RID, string Reason);
        bool CheckIfActorIsSelected(OPUS.Data.Main.ActorType typeOfActor);
        short GetSQLServerVersion();
        // 007 Service opens the dental record (Journal) for 056's main window.
        System.Windows.Forms.Form OpenDentalRecord(System.Drawing.Size mdiParentClientSize);
        bool RollBackTVR2008(long recordID, long seClaimMessageID, int RID, int insuranceSystem, bool sendReverseClaim);
    }
}
