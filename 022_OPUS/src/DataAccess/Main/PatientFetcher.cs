/*
 * Adds extra reads to the base patient fetcher: it puts the Skolekretser rows into the dynamic
 * patient data as a Schools table, reads the NSB columns of NoPatientActor for one actor, and
 * widens the SSN uniqueness check with a lookup in Patient. Each read first sets the shared
 * inherited fields (SelectString, selectParamsArrList, tableMapArray, UpdRowSource, CmdType,
 * DataSetToUse) and then calls GetData, and the result is read from DataSetToUse.
 */
using System;
using OPUS.Data.Main;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess;

namespace OPUS.DataAccess.Main
{
	public class PatientFetcher: PatientFetcherBase
	{
		public PatientFetcher(): base()
		{
		}

        public override DataSet GetPatientDynamicByID(PatientDataSelection DS, int PatientID)
        {
            // The base result is held in ds because the schools query below gives DataSetToUse a
            // fresh DataSet.
            DataSet ds = base.GetPatientDynamicByID(DS, PatientID);

            // get the schools as well
            SelectString = "Select * from Skolekretser";
            DataSetToUse = new DataSet();
            selectParamsArrList = new System.Collections.ArrayList();
            
            tableMapArray = new System.Collections.ArrayList();
            // ADO.NET names the first result set "Table", and this mapping renames it so the
            // merged set gets a Schools table.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Schools"));

            UpdRowSource = System.Data.UpdateRowSource.Both;

            CmdType = CommandType.Text;

            GetData();

            ds.Merge(DataSetToUse);
            // Marks every row of the merged set as unchanged, the base rows included, so
            // GetChanges on it returns nothing until the caller edits it.
            ds.AcceptChanges();

            return ds ;
        }

        public override DataSet GetPatientDynamicForExport(string actors)
        {
            return base.GetPatientDynamicForExport(actors);
        }


        public override DataSet GetNSBValues(int patientID)
        {
            DataSetToUse = new DataSet();
            SelectString = "Select ActorID, NSBStatus, NSBRullenr, MarriedTo, MarriedDate from NoPatientActor WHERE ActorID = " + patientID.ToString();
            selectParamsArrList = new System.Collections.ArrayList();
            
            tableMapArray = new System.Collections.ArrayList();
            // NSB is also the SourceTable that saveNSBValues in PatientModifier saves from, so a
            // set read here can be edited and passed there.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "NSB"));

            UpdRowSource = System.Data.UpdateRowSource.Both;

            CmdType = CommandType.Text;

            GetData();
           

            return DataSetToUse;
        }

        

        public override int CheckUniqueSSN(int actorID, DateTime birthDate, string ssn)
        {
            try
            {
                int result = base.CheckUniqueSSN(actorID, birthDate, ssn);
                // The extra lookup runs only when the base check found no conflict; a nonzero base
                // result is returned as it is.
                if (result == 0)
                {
                    // Builds year-month-day with a two-digit month and day, so 7 March 1985
                    // becomes 1985-03-07.
                    string date = birthDate.Year.ToString() + "-" + birthDate.Month.ToString("00") + "-" + birthDate.Day.ToString("00");
                    // Counts other actors with the same personal number and birth date, leaving
                    // out actorID itself. Single quotes in ssn are doubled before it goes into the
                    // literal.
                    string sql = String.Format("SELECT Count(*) FROM Patient WHERE not ActorID = {0} and PersonalNo = '{1}' and BirthDate = '{2}' ", actorID.ToString(), ssn == null ? null : ssn.Replace("'", "''"), date);
                    object obj = ExecuteSQLScalar(sql);
                    if ((obj != null)&&(obj != System.DBNull.Value))
                        return (int)obj;
                }
                return result;
            }
            catch (Exception)
            {
                //no error handling
                return 0;
            }
            
        }


        protected virtual void SetTableMapArray()
        {
            tableMapArray = new System.Collections.ArrayList();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "CustomerNo"));
        }
        
        protected virtual void SetSelectParams(int PatientID)
        {
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientID", PatientID));
        }
        
        protected void SetDataSetRelations(DataSet ds)
        {
            // Both the Patient and CustomerNo tables, each with an ActorID column, must already be
            // in ds. The relation makes CustomerNo rows children of the Patient row with the same
            // ActorID.
            ds.Tables["Patient"].ChildRelations.Add("CustomerNo", ds.Tables["Patient"].Columns["ActorID"], ds.Tables["CustomerNo"].Columns["ActorID"]);
        }
	}
}
