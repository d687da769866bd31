// Stands in for the CTakt case component (ProgId CTakt.BCTakt; a COM server, not rebuilt) that opens
// patients' cases and follow-up plans (FHP) in the external C-takt Link program. That program is not there:
// the Open* calls show nothing, nothing is ever sent (OKToSend refuses with the reason), and CloseCtakt and
// UpdateJournal are never raised. What lives in the program's own database runs over the ADODB replacement
// through the DBCTakt stand-in: whether an FHP has a C-takt case, and the patients' C-takt user names.
// Compiled into Interop.CTakt, whose coclass interface BCTakt names it for New.
using System;
using System.Runtime.InteropServices;

namespace CTakt.Server
{
    [ProgId("CTakt.BCTakt"), Guid("3919092A-19AA-44BD-A2B3-D9E7C0C674DC"), ClassInterface(ClassInterfaceType.None)]
    public class BCTakt : global::CTakt.BCTakt
    {
        private readonly DBCTakt db = new DBCTakt();

        public event __BCTakt_CloseCtaktEventHandler CloseCtakt;
        public event __BCTakt_UpdateJournalEventHandler UpdateJournal;

        public void InitCTakt(ref string ConnectionParameter, ref short OpusLangID, ref short dbType)
        {
            db.ConnectionString = ConnectionParameter;
        }

        public bool FHPExists(ref int FHPId)
        {
            return db.GetCTaktIdByFHPId(ref FHPId) != 0;
        }

        public bool OKToSend(ref int FHPId, ref short ErrCode, ref string ErrMsg)
        {
            ErrCode = 1;
            ErrMsg = "C-takt Link is not installed on this machine.";
            return false;
        }

        public string GetCTaktUserByPID(ref int PID) { return db.GetCTaktUserByPID(ref PID); }
        public void AddNewCTaktUser(ref int PID, ref string UserName) { db.AddNewCTaktUser(ref PID, ref UserName); }
        public void UpdateCTaktUser(ref int PID, ref string UserName) { db.UpdateCTaktUser(ref PID, ref UserName); }
        public void DeleteCTaktUser(ref int PID) { db.DeleteCTaktUser(ref PID); }

        // C-takt Link is not there to show a case, a plan or a patient search.
        public void OpenExistCase(ref int CTaktId) { }
        public void OpenExistFHP(ref int FHPId) { }
        public void OpenSearchPatient(ref int PID) { }
        public void OpenWithNewCase(ref int PID, ref int BID, ref int RID) { }
        public void OpenWithNewFHP(ref int PID, ref int BID, ref int RID, ref int FHPId) { }
        public void OpenCTakt() { }

        private static Exception NotInStandIn(string member)
        {
            return new NotSupportedException("CTakt.BCTakt." + member + " is not part of the stand-in.");
        }

        public void ReadNewFHP(ref int FHPId) { throw NotInStandIn("ReadNewFHP"); }
        public void ReadExistCase(ref int CTaktId) { throw NotInStandIn("ReadExistCase"); }
        public void ReadNewCase(ref int PID) { throw NotInStandIn("ReadNewCase"); }
        public string WriteNewCase(ref int PID, ref int BID, ref int RID, ref string SSN, ref string FirstName, ref string LastName, string CTaktOutputPath) { throw NotInStandIn("WriteNewCase"); }
    }
}
