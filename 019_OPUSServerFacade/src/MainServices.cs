using System;
using System.Data;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Scheduler;
using OPUS.General;
using OPUS.Data.Main;

namespace OPUS.Server.Facade
{
	/// <summary>
	/// Summary description for MainServices.
	/// </summary>
	public class MainServices : BaseServices
	{
		#region Constructors

		public MainServices()
        {
		
		}
		#endregion
		
		#region Public methods
		/// <summary>
		/// Hämtar vilken aktörstyp aktören har
		/// </summary>
		/// <param name="actorID">Aktörens ID i databasen</param>
		/// <returns>Aktörstyp i kod form</returns>
		public ActorType GetActorType(int actorID)
		{
			MainFetcher objDBFetcher = new MainFetcher();
			objDBFetcher.LoginInfo = this.LoginInfo;

			return objDBFetcher.GetActorType(actorID); 
		}
	

		public DataSet GetReportTexts( int RID, int Type )
		{

			//Hämta rapporttexterna
			MainFetcher objDBFetcher = new MainFetcher();
			objDBFetcher.LoginInfo = this.LoginInfo;

			return objDBFetcher.GetReportTexts(RID, Type);
		}

		//Hämtar aktörID från personnumret i basen
		public int GetActorIDBySSN(string ssn)
		{
			MainFetcher objDBFetcher = new MainFetcher();
			objDBFetcher.LoginInfo = this.LoginInfo;

			return objDBFetcher.GetActorIDBySSN(ssn);
		}

		//Returnerar födelsedatum för en speciell aktör
		public DateTime GetActorBirthDateByID(int actorID)
		{
			MainFetcher objDBFetcher = new MainFetcher();
			objDBFetcher.LoginInfo = this.LoginInfo;

			return objDBFetcher.GetActorBirthDateByID(actorID);
		}
		#endregion
	}
}
