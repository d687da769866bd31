// The unversioned 019 Dental members that 009 DentalWebService hands on for 018's frmSePreDefDentalContract
// (GetSePreDefDentalContractByBusinessID, UpdateSePreDefDentalContract) and frmSeFKPatientActor (GetSeFKPatientByActorID,
// GetExtendedSeFKInfoByActorID) and frmTVR2008List's submit (GetSeFKPatientByActors); the FK answer, contract and ATB fetches by ID that 009
// hands on (007's journal, 018). They follow their _V2 twins (TandenFacade.V2.PreAssessmentAndPaymentResponses.cs, TandenFacade.V2.Lookups.cs) over the
// unversioned TandenFetcher/TandenModifier members.
using System;
using System.Data;

namespace OPUS.DataAccess.Dental
{
	public partial class TandenFacade : Base
	{
		/// <summary>
		/// Any exception from the fetcher is swallowed and turned into null, so callers must test
		/// for null instead of catching. The other getters in this class follow the same pattern.
		/// </summary>
		public virtual DataSet GetSePreDefDentalContractByBusinessID(int businessID)
		{
			try
			{
				TandenFetcher tf = new TandenFetcher();
				tf.LoginInfo = this.LoginInfo;
				return tf.GetSePreDefDentalContractByBusinessID(businessID);
			}
			catch (System.Exception)
			{
				return null;
			}
		}

		/// <summary>
		/// The contract table is saved first. Its diagnosis table is saved only after that, and
		/// only when the contract table exists and has rows. A dataset without contract rows comes
		/// back unchanged and nothing is written. Unlike the getters, errors from the modifier are
		/// not caught and reach the caller.
		/// </summary>
		public virtual DataSet UpdateSePreDefDentalContract(DataSet updatedDataSet)
		{
			TandenModifier tm = new TandenModifier();
			tm.LoginInfo = this.LoginInfo;

			if (updatedDataSet.Tables.Contains("SePreDefDentalContract") && (updatedDataSet.Tables["SePreDefDentalContract"].Rows.Count > 0))
			{
				// The modifier's returned dataset replaces the caller's, so the diagnosis save
				// below works on whatever the contract save produced.
				updatedDataSet = tm.UpdateSePreDefDentalContract(updatedDataSet);

				if (updatedDataSet.Tables.Contains("SePreDefDentalContractDiagnosis") && (updatedDataSet.Tables["SePreDefDentalContractDiagnosis"].Rows.Count > 0))
				{
					updatedDataSet = tm.UpdateSePreDefDentalContractDiagnosis(updatedDataSet);
				}
			}
			return updatedDataSet;
		}
	
		public virtual DataSet GetSeFKPatientByActorID(int actorID)
		{
			try
			{
				var tw = new TandenFetcher { LoginInfo = LoginInfo };
				return tw.GetSeFKPatientByActorID(actorID);
			}
			catch (Exception)
			{
				return null;
			}
		}

		public virtual DataSet GetExtendedSeFKInfoByActorID(int actorID)
		{
			try
			{
				var tw = new TandenFetcher { LoginInfo = LoginInfo };
				return tw.GetExtendedSeFKInfoByActorID(actorID);
			}
			catch (Exception)
			{
				return null;
			}
		}
		/// <summary>
		/// Passes the caller's dataset, the name of its patient table and that table's key column
		/// straight to the fetcher. A failure yields null.
		/// </summary>
		public virtual DataSet GetSeFKPatientByActors(DataSet ds, string PatientTableName, string patientPK)
		{
			try
			{
				var tw = new TandenFetcher { LoginInfo = LoginInfo };
				return tw.GetSeFKPatientByActors(ds, PatientTableName, patientPK);
			}
			catch (Exception)
			{
				return null;
			}
		}
		public virtual DataSet GetSeFKResponseMessageByID(int messageID)
		{
			try
			{
				var tw = new TandenFetcher { LoginInfo = LoginInfo };
				return tw.GetSeFKResponseMessageByID(messageID);
			}
			catch (Exception)
			{
				return null;
			}
		}

		public virtual DataSet GetSeDentalCareContractByActorID(int actorID)
		{
			try
			{
				var tw = new TandenFetcher { LoginInfo = LoginInfo };
				return tw.GetSeDentalCareContractByActorID(actorID);
			}
			catch (Exception)
			{
				return null;
			}
		}

		public virtual DataSet GetSeFKATBByActorID(int actorID)
		{
			try
			{
				var tw = new TandenFetcher { LoginInfo = LoginInfo };
				return tw.GetSeFKATBByActorID(actorID);
			}
			catch (Exception)
			{
				return null;
			}
		}
	}
}
