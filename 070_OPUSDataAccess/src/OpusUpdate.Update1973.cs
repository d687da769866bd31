/*
 * Calls CreateIndex for the INC_IX_Journal_RID_Status_TVRID_InsuranceSystem_5 index on Journal
 * only when ObjectExist returns false for that index name; otherwise nothing happens.
 */
namespace OPUS.DataAccess
{
    using System;
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1973, OpusAppVer.Opus70, 1973, OPUS.Main.OpusBuild.General)]
        public void Update1973()
        {
            if (!DM.ObjectExist(ObjectType.Index, "Journal", "INC_IX_Journal_RID_Status_TVRID_InsuranceSystem_5"))
            {
                DM.CreateIndex("Journal", "INC_IX_Journal_RID_Status_TVRID_InsuranceSystem_5");
            }
        }
    }
}
