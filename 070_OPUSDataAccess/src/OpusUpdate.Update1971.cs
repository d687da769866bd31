/*
 * Deletes every WorkPeriod row that starts after its employee's RegQuitted date, skipping
 * employees with no RegQuitted, then calls CreateSP for SaveApplication.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1971, OpusAppVer.Opus70, 1971, OPUS.Main.OpusBuild.General)]
        public void Update1971()
        {
            this.MSSQLDM.ExecuteSQL("DELETE FROM WorkPeriod WHERE WorkPeriodID IN (SELECT WorkPeriodID FROM WorkPeriod JOIN Employee ON WorkPeriod.Employee_ID = Employee.ActorID WHERE PeriodStart > RegQuitted AND NOT RegQuitted IS NULL)");
            this.DM.CreateSP("SaveApplication");
        }
    }
}
