// As its callers use it (ExportFunctions.addPatientBookings, ImportFunctions.addPeriodExistInfo):
// they create it and set its LoginInfo, and call nothing more on it (the Period rows are saved by
// 022's PeriodModifier).
namespace OPUS.DataAccess.Scheduler
{
	public class PeriodFetcher : OPUS.DataAccess.General.OPUSFetcher
	{
		public PeriodFetcher()
		{
		}
	}
}
