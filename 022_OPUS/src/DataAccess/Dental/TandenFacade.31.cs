using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Net;
using System.Runtime.Serialization.Formatters.Binary;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Helpers;
using OPUS.General;
using OPUS.Main;


namespace OPUS.DataAccess.Dental
{
	public partial class TandenFacade: Base
	{


		private bool UpdateSeClaimMessageTable(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds)
		{
            var tm = new TandenModifier();
			tm.LoginInfo = LoginInfo;
			ds = tm.SaveSEClaimMessage(ref sqlConn, ref sqlTransaction, ds);
			return true;
		}




		public virtual DataSet GetClaimMessageByClinicID(string clinicID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetClaimMessageByClinicID(clinicID);

				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}



		public DataSet GetClaimMessageInfoByClinicID(string clinicID, int fkActorID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetClaimMessageInfoByClinicID(clinicID, fkActorID);

				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		public DataSet GetSubscriptionInfoByClinicID(string clinicID, int fkActorID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetSubscriptionInfoByClinicID(clinicID, fkActorID);

				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		public virtual DataSet GetUnHandledClaimMessageByClinicID(string clinicID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetUnHandledClaimMessageByClinicID(clinicID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		public virtual DataSet GetDentalCareContractsByClinicID(string clinicID, List<short> treated)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetDentalCareContractsByClinicID(clinicID, treated);

				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		public virtual DataSet GetClaimMessageByID(int ID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetClaimMessageByID(ID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		public virtual DataSet GetClaimMessageByRecordID(List<int> recordID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetClaimMessageByRecordID(recordID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}
	
		public virtual DataSet GetNewClaimMessageByRecordID(List<int> recordID)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				DataSet tmpDs = tf.GetNewClaimMessageByRecordID(recordID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		public int CountPreviousClaims(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
		{
			try
			{
                var tf = new TandenFetcher();
				tf.LoginInfo = LoginInfo;
				int countClaims = tf.CountPreviousClaims(ClinicID, PatientID, date, onlyNonSubmitted);

				return countClaims;
			}
			catch (Exception ex)
			{
				return 0;
			}
		}

		public DataSet GetTreatmentPeriodStart(int actorID)
		{
			try
			{
                var tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
				DataSet tmpDs = tandenFetcher.GetTreatmentPeriodStart(actorID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		public virtual DataSet GetDentalExaminationById(int ExaminationID)
		{
			try
			{
                var tandenFetcher = new TandenFetcher();
				tandenFetcher.LoginInfo = LoginInfo;
				DataSet tmpDs = tandenFetcher.GetDentalExaminationById(ExaminationID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		public virtual DataSet GetDentalExaminationFIById(int ExaminationID)
		{
			try
			{
                var tandenFetcher = new TandenFetcher();
				tandenFetcher.LoginInfo = LoginInfo;
				DataSet tmpDs = tandenFetcher.GetDentalExaminationFIById(ExaminationID);
				return tmpDs;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

		public virtual DataSet InsertDentalExaminationFI(DataSet dataSetToUse)
		{
			try
			{
				var modifier = new TandenModifier();
				modifier.LoginInfo = LoginInfo;
				dataSetToUse = modifier.InsertDentalExaminationFI(dataSetToUse);
				return dataSetToUse;
			}
			catch (Exception ex)
			{
				return null;
			}
		}

	}
}
