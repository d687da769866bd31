/*
 * Reads person records from the NatRegIs table, joined to Postadresseregister for the city name,
 * and checks whether that table exists at all. Each query method builds a SQL text and stores it,
 * with any parameters, in the inherited fetcher fields. It then maps the first result set to a
 * table named NatReg and calls GetData before returning the newly created DataSetToUse. SSN
 * columns are stored as ten digits and come back formatted with a hyphen, and the lookups strip
 * hyphens first, so callers may pass either form.
 */
using System;
using System.Data;
using System.Collections;
using System.Data.SqlClient;
using System.Data.Common;
using System.Text;
using OPUS.Data.Main;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Klasse til søgning i NatRegIs tabellen
    /// </summary>
    public class NatRegFetcher : OPUSFetcher
    {
        public NatRegFetcher() { }


        /// <summary>
        /// Maps the adapter's default name for the first result set, "Table", onto "NatReg", so
        /// callers find the rows in DataSetToUse.Tables["NatReg"].
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "NatReg"));
        }

        protected virtual void SetDataSetRelations()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "Customer", "ActorID", true, -1, -1);
        }


        public virtual bool NatRegDataExists()
        {
            StringBuilder selectStr = new StringBuilder(" ");
            // Asks SQL Server's sysobjects catalog whether dbo.NatRegIs exists as a user table.
            // The IF/ELSE selects 1 or 0 in either branch, so the scalar always has a value for
            // the int cast.
            selectStr.Insert(1, "IF EXISTS (SELECT * FROM dbo.sysobjects WHERE id = object_id(N'[dbo].[NatRegIs]') AND OBJECTPROPERTY(id, N'IsUserTable') = 1) SELECT 1 ELSE SELECT 0");

            if ((int)ExecuteSQLScalar(selectStr.ToString()) != 0)
            {
                return true;
            }
            else
            {
                return false;
            }

        }


        public virtual DataSet GetNatRegPersonBySSN( string SSN)
        {
            StringBuilder selectStr = new StringBuilder(" ");

            // Hyphens are removed so the value matches the stored ten-digit form, for example
            // "123456-7890" becomes "1234567890".
            SSN = SSN.Replace("-", "");

            // SUBSTRING positions 1–6 and 7–10 rebuild the display form, so "1234567890" becomes
            // "123456-7890". The StringBuilder starts with one space, and Insert(1, …) places the
            // text after it.
            selectStr.Insert(1, "SELECT SUBSTRING(NatRegIs.FamilySSN,1,6) + '-' + SUBSTRING(NatRegIs.FamilySSN,7,4) AS FamilySSN, ");
            selectStr.Append(  "SUBSTRING(NatRegIs.SSN,1,6) + '-' + SUBSTRING(NatRegIs.SSN,7,4)AS SSN, ");
            selectStr.Append(  "NatRegIs.Sex AS Sex, NatRegIs.FirstName AS FirstName, ");
            selectStr.Append(  "NatRegIs.LastName AS LastName, NatRegIs.Address AS Address1, ");
            selectStr.Append(  "NatRegIs.PostalCode AS PostalCode, Postadresseregister.Poststedsnavn AS City ");
            selectStr.Append(  "FROM NatRegIs LEFT JOIN Postadresseregister ON NatRegIs.PostalCode = Postadresseregister.PostNr");
            // No wildcard is added, so LIKE acts as an exact match unless the caller's value
            // itself contains % or _.
            selectStr.Append(  " WHERE SSN LIKE @SSN");

            // All of these fields are set before GetData, which takes no arguments. DataSetToUse
            // is replaced on each call, so a set returned earlier is not refilled.
            SelectString = selectStr.ToString();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@SSN", SSN));
            DataSetToUse = new DataSet();
            SetTableMapArray();
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

       
        public virtual DataSet GetNatRegFamilyBySSN(string FamilySSN)
        {
            StringBuilder selectStr = new StringBuilder(" ");

            // Uses the same hyphen removal as the lookup by SSN, but matches the family number, so
            // several persons sharing one FamilySSN can be returned.
            FamilySSN = FamilySSN.Replace("-", "");

            selectStr.Insert(1, "SELECT SUBSTRING(NatRegIs.FamilySSN,1,6) + '-' + SUBSTRING(NatRegIs.FamilySSN,7,4) AS FamilySSN, ");
            selectStr.Append("SUBSTRING(NatRegIs.SSN,1,6) + '-' + SUBSTRING(NatRegIs.SSN,7,4)AS SSN, ");
            selectStr.Append("NatRegIs.Sex AS Sex, NatRegIs.FirstName AS FirstName, ");
            selectStr.Append("NatRegIs.LastName AS LastName, NatRegIs.Address AS Address1, ");
            selectStr.Append("NatRegIs.PostalCode AS PostalCode, Postadresseregister.Poststedsnavn AS City ");
            selectStr.Append("FROM NatRegIs LEFT JOIN Postadresseregister ON NatRegIs.PostalCode = Postadresseregister.PostNr");
            selectStr.Append(" WHERE FamilySSN LIKE @FamilySSN");

            SelectString = selectStr.ToString();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@FamilySSN", FamilySSN));
            DataSetToUse = new DataSet();
            SetTableMapArray();
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }


        /// <summary>
        /// Conditions are joined with AND after a single WHERE, and order columns with commas after
        /// a single ORDER BY. For example, two conditions give " WHERE c1 AND c2". With empty lists
        /// only the leading spaces remain, so all rows are returned in no set order.
        /// </summary>
        public virtual DataSet GetNatRegSearchResult( OPUS.Data.Main.Conditions arrCond, OPUS.Data.Main.OrderByCol arrOrderBy)
        {
            bool first = true;
            StringBuilder selectStr = new StringBuilder(" ");
            StringBuilder whereStr = new StringBuilder(" ");
            StringBuilder orderByStr = new StringBuilder(" ");

            foreach (Condition condItem in arrCond)
            {
                if (first)
                {
                    whereStr.Append(" WHERE ");
                    whereStr.Append(SQLStringBuilder.GetConditionString(condItem));
                    first = false;
                }
                else
                {
                    whereStr.Append(" AND ");
                    whereStr.Append(SQLStringBuilder.GetConditionString(condItem));
                }
            }

            first = true;
            foreach (OrderBy col in arrOrderBy)
            {
                if (first)
                {
                    orderByStr.Append(" ORDER BY ");
                    first = false;
                }
                else
                {
                    orderByStr.Append(", ");
                }
                orderByStr.Append(SQLStringBuilder.GetOrderByString(col));
            }

            // Unlike the two lookups by SSN, this column list has no Sex column.
            selectStr.Insert(1, "SELECT SUBSTRING(NatRegIs.FamilySSN,1,6) + '-' + SUBSTRING(NatRegIs.FamilySSN,7,4) AS FamilySSN, ");
            selectStr.Append("SUBSTRING(NatRegIs.SSN,1,6) + '-' + SUBSTRING(NatRegIs.SSN,7,4)AS SSN, NatRegIs.FirstName AS FirstName, ");
            selectStr.Append("NatRegIs.LastName AS LastName, NatRegIs.Address AS Address1, ");
            selectStr.Append("NatRegIs.PostalCode AS PostalCode, Postadresseregister.Poststedsnavn AS City ");
            selectStr.Append("FROM NatRegIs LEFT JOIN Postadresseregister ON NatRegIs.PostalCode = Postadresseregister.PostNr");
            selectStr.Append(whereStr.ToString());
            selectStr.Append(orderByStr.ToString());

            // Condition values reach the query as text produced by SQLStringBuilder, and this
            // method sets no selectParamsArrList of its own.
            SelectString = selectStr.ToString();
            DataSetToUse = new DataSet();
            SetTableMapArray();
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }


    }
}
