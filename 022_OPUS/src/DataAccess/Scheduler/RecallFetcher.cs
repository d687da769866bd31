/*
 * Reads recall data for patients from the database into ADO.NET DataSets, both from inline SQL and
 * from one stored procedure. Every query method follows one pattern: it sets the shared inherited
 * fields (DataSetToUse, SelectString, tableMapArray, selectParamsArrList, CmdType) and then calls
 * GetData. For that reason the fields must be set before GetData runs. Each call replaces the
 * earlier values, so one instance runs one query at a time. The protected helpers build the
 * parameter lists and the table mappings, and they add keys and relations to the loaded DataSets.
 */
using System;
using System.Data;
using System.Collections;
using System.Data.SqlClient;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.General;

using log4net;

namespace OPUS.DataAccess.Scheduler
{
	public class RecallFetcher : OPUSFetcher
	{
		

		public RecallFetcher()
		{
		}

		/// <summary>
		/// Returns a single-row table, Recall, whose NoOf column holds the count of Patient_ID
		/// values for the given booking model.
		/// </summary>
		public virtual DataSet GetNoOfRecallByBookingModelID(int bookingModelID)
		{
			DataSetToUse = new DataSet();
			SelectString = "SELECT Count(Patient_ID) AS NoOf FROM Recall WHERE BookingModel_ID = " + bookingModelID.ToString();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table","Recall"));
			
			CmdType = CommandType.Text;
			GetData();
			return DataSetToUse;
		}


		/// <summary>
		/// Runs the SelectRecallSetupByPatientID procedure. Its result sets are mapped in order to
		/// the five tables named in SetTableMapArray.
		/// </summary>
		public virtual DataSet GetRecallSetupByPatientID(int patientID)
		{
			DataSetToUse = new DataSet("RecallSetup");
			SelectString = "SelectRecallSetupByPatientID";
			SetTableMapArray();
			
			CmdType = CommandType.StoredProcedure;
			SetSelectParams(patientID);
			
			GetData();

			if (DataSetToUse != null)
			{
				// Keys and the foreign key are added only after the rows are loaded. Enforcing
				// them then makes duplicate or orphaned rows fail here and not later.
				SetRecallRelations(DataSetToUse);
			}
			// Passes the BookingModel table's Description column to Decrypt once the relations are
			// set.
			Decrypt(DataSetToUse,"BookingModel","Description","",true);

			return DataSetToUse;
		}

		

		public virtual DataSet GetRecallByPatientID(int patientID)
		{
			DataSetToUse = new DataSet("RecallSetup");
			// One batch holds two SELECT statements. It yields two result sets, which become Table
			// and Table1, and both share the single patient parameter.
			SelectString = "SELECT * FROM Recall where Patient_ID = @patientID SELECT * FROM RecallSetting where Patient_ID = @patientID";
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table","Recall"));
			// Count is 1 at this point, so this maps "Table1" to RecallSetting.
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(),"RecallSetting"));
			CmdType = CommandType.Text;
			SetSelectParams(patientID);
			GetData();
			SetPrimaryKeyConstraint(DataSetToUse, "Recall", "RecallGUID", false);
			SetPrimaryKeyConstraint(DataSetToUse, "RecallSetting", "RecallSettingGUID", false);
			
			// Turning enforcement on after the keys are set checks the loaded rows against them.
			// Duplicate GUIDs raise a constraint error.
			DataSetToUse.EnforceConstraints = true;
			
			return DataSetToUse;
		}

		public virtual DataSet GetRecallByRecallGuid(string recallGuid)
		{
			SelectString = "SELECT * FROM Recall WHERE RecallGUID = @RecallGUID";
			selectParamsArrList = new ArrayList();
			// A null GUID is sent as DBNull. The comparison RecallGUID = NULL then matches no row.
			selectParamsArrList.Add(new SqlParameter("@RecallGUID", recallGuid ?? (object)DBNull.Value));
			DataSetToUse = new DataSet();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table",			"Recall"));
				UpdRowSource = UpdateRowSource.OutputParameters;
				CmdType = CommandType.Text;
				GetData();	
			return DataSetToUse;
		}

		public virtual DataSet GetRecallByPatientIDEmployeeID(int patientID, int employeeID)
		{
			SelectString = "SELECT NextRecall, LastRecall, RecallInterval, RecallGUID FROM Recall WHERE Patient_ID = @PatientID AND Employee_ID = @EmployeeID";
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@PatientID", patientID));
			selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));

			// In university mode the employee filter and its parameter are dropped. The result
			// then holds the patient's recalls for every employee.
			if (OpusInformation.IsUniversity)
			{
				SelectString = "SELECT NextRecall, LastRecall, RecallInterval, RecallGUID FROM Recall WHERE Patient_ID = @PatientID";
				selectParamsArrList = new ArrayList();
				selectParamsArrList.Add(new SqlParameter("@PatientID", patientID));
			}

			DataSetToUse = new DataSet();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table",			"Recall"));
			UpdRowSource = UpdateRowSource.OutputParameters;
			CmdType = CommandType.Text;
			GetData();	
			return DataSetToUse;
		}

		public void SetRecallPatientsSelectParams(int ID, bool isPatientID, DateTime startTime, DateTime endTime)
		{
			selectParamsArrList = new ArrayList();
			if (isPatientID)
			{
				selectParamsArrList.Add(new SqlParameter("@patientID", ID));		
			}
			else
			{
				selectParamsArrList.Add(new SqlParameter("@employeeID", ID));
			}
			selectParamsArrList.Add(new SqlParameter("@startDate", startTime));		
			selectParamsArrList.Add(new SqlParameter("@endDate", endTime));
		}
		protected virtual void SetSelectParams(int patientID)
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@PatientID", patientID));		
		}
		/// <summary>
		/// Maps five result sets in order: Table→Patient, Table1→Recall, Table2→RecallSetting,
		/// Table3→RecallTimeDesires, Table4→lnkRecallPatient. The query must return its result sets
		/// in that same order.
		/// </summary>
		protected virtual void SetRecallPatientsTableMapArray()
		{
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table",					"Patient"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(),"Recall"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(),"RecallSetting"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(),"RecallTimeDesires"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(),"lnkRecallPatient"));
			
		}
		/// <summary>
		/// Same scheme without Patient. The five sets map to Recall, RecallSetting,
		/// RecallTimeDesires, lnkRecallPatient and BookingModel, matching the order the stored
		/// procedure returns them.
		/// </summary>
		protected virtual void SetTableMapArray()
		{
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table","Recall"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(),"RecallSetting"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(),"RecallTimeDesires"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(),"lnkRecallPatient"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(),"BookingModel"));

			
		}
		protected virtual void SetRecallRelations(DataSet DS)
		{
			SetPrimaryKeyConstraint(DS, "Recall", "RecallGUID", false);
			SetPrimaryKeyConstraint(DS, "RecallSetting", "RecallSettingGUID", false);
			SetPrimaryKeyConstraint(DS, "RecallTimeDesires", "RecallTimeDesiresGUID", false);
			// The link table gets a composite key over both patient columns, so a given pair may
			// appear only once.
			string[] keyColumnNames = { "Patient_ID1", "Patient_ID2"};
			SetPrimaryKeyConstraint(DS, "lnkRecallPatient", keyColumnNames);
				
			// Ties each RecallTimeDesires row to its RecallSetting through RecallSetting_GUID =
			// RecallSettingGUID.
			SetForeignKeyConstraint(DS, "RecallSetting", "RecallTimeDesires", "RecallSettingGUID", "RecallSetting_GUID");
			
			DS.EnforceConstraints = true;
		}
		

		/// <summary>
		/// Matches a recall either by its GUID or by the same patient, business and employee
		/// together. It can therefore return several rows, one of which may carry a different GUID
		/// from the row passed in.
		/// </summary>
		public virtual DataSet checkIfRecallExists(DataRow row)
		{
			DataSetToUse = new DataSet();
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@RecallGUID",row["RecallGUID"]));
			selectParamsArrList.Add(new SqlParameter("@Patient_ID",row["Patient_ID"]));
			selectParamsArrList.Add(new SqlParameter("@Business_ID",row["Business_ID"]));
			selectParamsArrList.Add(new SqlParameter("@Employee_ID",row["Employee_ID"]));
			tableMapArray = new ArrayList();
			SelectString = "SELECT RecallGUID, Patient_ID, Business_ID, Employee_ID, SchedulerText FROM Recall " +
											"WHERE (RecallGUID = @RecallGUID) OR (Patient_ID = @Patient_ID AND Business_ID = @Business_ID AND Employee_ID = @Employee_ID) ";
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table",			"Recall"));
			CmdType = CommandType.Text;  
			GetData();
			return DataSetToUse;
		}


		public virtual bool checkIfRecallGUIDExists(DataRow row)
		{
			DataSetToUse = new DataSet();
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@RecallGUID",row["RecallGUID"]));
			tableMapArray = new ArrayList();
			SelectString = "SELECT RecallGUID FROM Recall WHERE (RecallGUID = @RecallGUID)";
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table",			"Recall"));
			CmdType = CommandType.Text;  
			// True only when GetData returns a value above zero.
			return GetData() > 0 ? true : false;
		}

		/// <summary>
		/// The OR makes any setting for the patient count as a match, even when its GUID differs.
		/// </summary>
		public virtual DataSet checkIfSettingExists (DataRow row)
		{
			DataSetToUse = new DataSet();
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@RecallSettingGUID",row["RecallSettingGUID"]));
			selectParamsArrList.Add(new SqlParameter("@Patient_ID",row["Patient_ID"]));
			tableMapArray = new ArrayList();
			SelectString = "SELECT RecallSettingGUID, Patient_ID FROM RecallSetting " +
											"WHERE RecallSettingGUID = @RecallSettingGUID OR Patient_ID = @Patient_ID";
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table",			"RecallSetting"));
			CmdType = CommandType.Text;  
			GetData();
			return DataSetToUse;
		}

		/// <summary>
		/// Unlike the other checks, this one uses AND: a row is returned only when the GUID and the
		/// parent setting GUID both match.
		/// </summary>
		public virtual DataSet checkIfTimeDesiresExists (DataRow row)
		{
			DataSetToUse = new DataSet();
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@RecallTimeDesiresGUID",row["RecallTimeDesiresGUID"]));
			selectParamsArrList.Add(new SqlParameter("@RecallSetting_GUID",row["RecallSetting_GUID"]));
			tableMapArray = new ArrayList();
			SelectString = "SELECT RecallTimeDesiresGUID, RecallSetting_GUID FROM RecallTimeDesires " +
											"WHERE RecallTimeDesiresGUID = @RecallTimeDesiresGUID AND RecallSetting_GUID = @RecallSetting_GUID";
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table",			"RecallTimeDesires"));
			CmdType = CommandType.Text;  
			GetData();
			return DataSetToUse;
		}
	}
}
