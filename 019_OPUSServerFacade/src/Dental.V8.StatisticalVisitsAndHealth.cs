namespace OPUS.Server.Facade
{
	#region Using directives

	using System;
	using System.Data;
	using System.Collections.Generic;
	using OPUS.DataAccess.Dental;
	using OPUS.DataAccess;
	using OPUS.DataAccess.General;
	using OPUS.DataAccess.Dental.Health;
	using OPUS.Main;
	using System.Runtime.Remoting.Messaging;
	using System.Data.SqlClient;
    using System.Security.Cryptography.X509Certificates;

	#endregion
	
	public partial class Dental: OPUS.Server.Facade.Base
	{
		#region Tanden Generated
		





		



		

		
		
		





		


		
		


















		
		

		
		public System.Data.DataSet GetClaimInfoByID_V8(int SeClaimMessageID, int fkActorID)
		{
			// Uses the fetcher's V3 query and does not go through TandenFacade. The V8 name is
			// kept only so callers see a consistent set of method names.
			TandenFetcher fkFetcher = new TandenFetcher();
			fkFetcher.LoginInfo = this.LoginInfo;
			return fkFetcher.GetClaimInfoByID_V3(SeClaimMessageID, fkActorID);
		}

		public System.DateTime GetLastTreatmentDate_V8(int SeClaimMessageID)
		{
			TandenFetcher fkFetcher = new TandenFetcher();
			fkFetcher.LoginInfo = this.LoginInfo;
			return fkFetcher.GetLastTreatmentDate(SeClaimMessageID);
		}

        

        
        
        
		
		
		
		public System.Data.DataSet GetStatisticalVisits_V8(string clinicID)
		{
			StatisticalFetcher statisticalVisitsFetcher = new StatisticalFetcher();
			statisticalVisitsFetcher.LoginInfo = this.LoginInfo;
			return statisticalVisitsFetcher.GetStatisticalVisits(clinicID);
		}

		public System.Data.DataSet GetStatisticalVisitsToSubmit_V8(int seStatisticalVisit_ID)
		{
			StatisticalFetcher statisticalVisitsFetcher = new StatisticalFetcher();
			statisticalVisitsFetcher.LoginInfo = this.LoginInfo;
			return statisticalVisitsFetcher.GetStatisticalVisitsToSubmit(seStatisticalVisit_ID);
		}
		
		/// <summary>
		/// Takes no arguments, so its scope is decided entirely by the modifier and is not limited
		/// by clinic or business.
		/// </summary>
		public void SetSubmittedStatisticalVisitAsDeleted_V8()
		{
			// LoginInfo is not assigned here, unlike the other members of this class, so the
			// modifier runs with whatever its default context is.
			StatisticalModifier statisticalVisitsModifier = new StatisticalModifier();
			statisticalVisitsModifier.SetSubmittedStatisticalVisitAsDeleted();
		}
		
		/// <summary>
		/// Removes a statistical visit and its treatments, both selected by recordID.
		/// </summary>
		public void DeleteStatisticalVisitTreatmentByRecordID_V8(int recordID)
		{
			// Treatment rows for the record are deleted before the visit row for the same record.
			// Keep this order so that no treatment is left pointing at a visit that no longer
			// exists.
			StatisticalModifier statisticalVisitsModifier = new StatisticalModifier();
			statisticalVisitsModifier.DeleteStatisticalVisitTreatmentsByRecordID(recordID);
			statisticalVisitsModifier.DeleteStatisticalVisitByRecordID(recordID);
		}
		

		public System.Data.DataSet GetFK32005ByClaimID_V8(string contractID, int fkActorID)
		{
			// Errors are passed to HandleError and then null is returned, so callers must check
			// for null rather than expect an exception. This is the only member in this region
			// that catches exceptions itself.
			try
			{
                // The claim's record data is read through RecordFetcher's V3 query even though
                // this member carries the V8 name.
                RecordFetcher tandenFetcher = new RecordFetcher();
				tandenFetcher.LoginInfo = this.LoginInfo;
				return tandenFetcher.GetFK32005ByClaimID_V3(contractID, fkActorID);
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
				return null;
			}
		}



		/// <summary>
		/// ids is passed through as one string, so its format must match what RecordFetcher
		/// expects.
		/// </summary>
		public bool CheckHasBeenPreAssessment_V8(string ids)
		{
			RecordFetcher recordFetcher = new RecordFetcher();
			recordFetcher.LoginInfo = this.LoginInfo;
			return recordFetcher.CheckHasBeenPreAssessment(ids);
		}

		#endregion
		
		// Constructor
		public Dental()
		{
         		
		}

		#region Dental Health
		/// <summary>
		/// Saves health documents
		/// </summary>
		/// <param name="updateDataSet">Health DataSet</param>
		/// <returns>DataSet</returns>
		public DataSet SaveHealth(DataSet updateDataSet)
		{
			// Saving goes through the dental data facade and not through HealthModifier.
			OPUS.DataAccess.Dental.Facade fkFacade = new OPUS.DataAccess.Dental.Facade();
			fkFacade.LoginInfo = this.LoginInfo;
			return fkFacade.SaveDynamicHealth(updateDataSet);
		}

		/// <summary>
		/// Add a property to a health document
		/// </summary>
		/// <param name="healthID">ID</param>
		/// <param name="healthFieldID">Field ID</param>
		/// <param name="propValue">Value</param>
		/// <param name="propCode">Code</param>
		/// <returns>True if sucessful</returns>
		public bool AddHealthPropField(int healthID, int healthFieldID, bool propValue, short propCode)
		{
			// propCode is a short code whose meaning is set by the health field definition.
			HealthModifier healthModifier = new OPUS.DataAccess.Dental.Health.HealthModifier();
			healthModifier.LoginInfo = this.LoginInfo;
			return healthModifier.AddHealthPropField(healthID, healthFieldID, propValue, propCode);
		}
		
		/// <summary>
		/// Sign a health document
		/// </summary>
		/// <param name="healthID">Health document's ID</param>
		/// <param name="signEmployeeID">Signing employee's ID</param>
		/// <returns>bool</returns>
		public bool SignHealth(int healthID, int signEmployeeID)
		{
			// Signing is what locks a health document; locked documents are left out unless
			// getLocked is set.
			HealthModifier healthModifier = new OPUS.DataAccess.Dental.Health.HealthModifier();
			healthModifier.LoginInfo = this.LoginInfo;
			return healthModifier.SignHealth(healthID, signEmployeeID);
		}
		
		/// <summary>
		/// Delete a health document
		/// </summary>
		/// <param name="healthID">Health document's ID</param>
		/// <param name="employeeID">The employee wanting to delete</param>
		/// <param name="reason">The reason for deleating</param>
		/// <returns>bool</returns>
		public bool DeleteHealth(int healthID, int employeeID, string reason)
		{
			// The reason and the deleting employee are passed on with the delete. Deleted
			// documents can still be read later through the getDeleted flag.
			HealthModifier healthModifier = new OPUS.DataAccess.Dental.Health.HealthModifier();
			healthModifier.LoginInfo = this.LoginInfo;
			return healthModifier.DeleteHealth(healthID, employeeID, reason);
		}

		/// <summary>
		/// Saves a medicant on the health document
		/// </summary>
		/// <param name="updateDataSet">Medicant as part of the DataSet</param>
		public DataSet SaveMedicament(DataSet updateDataSet)
		{
			OPUS.DataAccess.Dental.Facade fkFacade = new OPUS.DataAccess.Dental.Facade();
			fkFacade.LoginInfo = this.LoginInfo;
			return fkFacade.SaveMedicament(updateDataSet);
		}

		/// <summary>
		/// Deletes a medicant on the health document
		/// </summary>
		/// <param name="deleteDataSet">Medicant as part of the DataSet</param>
		public DataSet DeleteMedicament(DataSet deleteDataSet)
		{
			OPUS.DataAccess.Dental.Facade fkFacade = new OPUS.DataAccess.Dental.Facade();
			fkFacade.LoginInfo = this.LoginInfo;
			// Deletion goes through the same SaveMedicament call as saving. What the call does is
			// decided by the contents of deleteDataSet, not by this method.
			return fkFacade.SaveMedicament(deleteDataSet);
		}

		/// <summary>
		/// Get the health for a patient by healthID
		/// </summary>
		/// <param name="healthId">ID</param>
		/// <returns>DataSet</returns>
		public DataSet GetHealthByID(int healthId)
		{
			HealthFetcher healthFetcher = new OPUS.DataAccess.Dental.Health.HealthFetcher();
			healthFetcher.LoginInfo = this.LoginInfo;
			return healthFetcher.GetHealthByID(healthId);
		}

		/// <summary>
		/// Get the health for a patient
		/// </summary>
		/// <param name="patientID">Patient's ID</param>
		/// <param name="getDeleted">Include deleted docuemnts?</param>
		/// <returns>DataSet</returns>
		public DataSet GetHealthByCID(int patientID, bool getDeleted)
		{
			// patientID selects the documents, and getDeleted controls whether deleted ones are
			// included.
			HealthFetcher healthFetcher = new OPUS.DataAccess.Dental.Health.HealthFetcher();
			healthFetcher.LoginInfo = this.LoginInfo;
			return healthFetcher.GetHealthByCID(patientID, getDeleted);
		}
		
		/// <summary>
		/// Gets all unsigned health documents for patient today
		/// </summary>
		/// <param name="patientID">PateintID</param>
		/// <returns>DataSet</returns>
		public System.Data.DataSet GetUnsignedHealthToday(int patientID)
		{
			HealthFetcher healthFetcher = new OPUS.DataAccess.Dental.Health.HealthFetcher();
			healthFetcher.LoginInfo = this.LoginInfo;
			return healthFetcher.GetUnsignedHealthToday(patientID);
		}
		
		public int CountHealthFieldType(int HealthID, short healthFieldType)
		{
			HealthFetcher healthFetcher = new OPUS.DataAccess.Dental.Health.HealthFetcher();
			healthFetcher.LoginInfo = this.LoginInfo;
			return healthFetcher.CountHealthFieldType(HealthID, healthFieldType);
		}
		
		/// <summary>
		/// Get the health for a patient with option to include adeleted documents
		/// </summary>
		/// <param name="patientID">ID</param>
		/// <param name="getDeleted">Include deleted documents?</param>
		/// <param name="getLocked">Include locked (signed) documents?</param>
		/// <returns>DataSet</returns>
		public DataSet GetHealthByID(int patientID, bool getDeleted, bool getLocked)
		{
			// This overload takes a patient ID, not a health ID, even though it shares its name
			// with GetHealthByID(int healthId).
			HealthFetcher healthFetcher = new OPUS.DataAccess.Dental.Health.HealthFetcher();
			healthFetcher.LoginInfo = this.LoginInfo;
			return healthFetcher.GetHealthByID(patientID, getDeleted, getLocked);
		}
		#endregion
	}
}
