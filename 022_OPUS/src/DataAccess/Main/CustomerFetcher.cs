/*
 * Builds SQL or stored-procedure fetches for customer, actor-group, remember-note and
 * social-insurance-office data and returns the results as DataSets or scalar values. Most methods
 * follow the same order: reset DataSetToUse, fill selectParamsArrList, SelectString and
 * tableMapArray, set UpdRowSource and CmdType, then call the inherited GetData, which reads this
 * shared instance state. Primary keys are added only after GetData, once the named tables exist in
 * the DataSet. The remaining lookups go through ExecuteSQLScalar and map a missing row or a NULL
 * value to a default.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Collections;
using OPUS.DataAccess.General;
using OPUS.Data.Main;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Main
{
    public class CustomerFetcher : OPUSFetcher
    {

        public CustomerFetcher()
            : base()
        {
        }

        #region Table Mappings

        /// <summary>
        /// Maps the first result set (ADO.NET source name "Table") to "Customer" and the second
        /// ("Table1") to "lnkActorGroup". Methods whose query returns only one result set get only
        /// the Customer mapping applied.
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Customer"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "lnkActorGroup"));
        }

        #endregion

        /// <summary>
        /// Must run after GetData, because the Customer table has to exist in DataSetToUse before a
        /// key can be placed on it.
        /// </summary>
        protected virtual void SetDataSetRelations()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "Customer", "ActorID", true, -1, -1);
        }

        public virtual DataSet GetCustomerBySocialSecurityOfficeNo(int socialSecurityOfficeNo, ActorType actorType)
        {
            // Each fetch starts with a new DataSet, so the result of an earlier call on this
            // instance is never merged into this one.
            DataSetToUse = new DataSet();

            //construct the SQL parameters
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@SocialSecurityOfficeNo", socialSecurityOfficeNo));
            // The enum is passed as its integer value, which is how ActorType is compared in the
            // query.
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ActorType", (int)actorType));

            //construct the select string
            SelectString = "Select * from Customer where SocialSecurityOfficeNo = @SocialSecurityOfficeNo and ActorType = @ActorType";

            //construct the table-mapping array
            SetTableMapArray();

            //final setups for this fetch
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            //return the completed dataset
            return DataSetToUse;
        }

        public virtual DataSet GetCustomer(int ActorID)
        {
            DataSetToUse = new DataSet();
            // These column names form the composite key applied to lnkActorGroup once the stored
            // procedure has filled it.
            string[] arrColumns = new string[] { "Actor_ID", "ActorGroupID" };

            //construct the SQL parameters
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ActorID", ActorID));

            //construct the select string
            SelectString = "SelectCustomer";

            //construct the table-mapping array
            SetTableMapArray();

            //final setups for this fetch
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            // The Customer key is applied before the lnkActorGroup key. Both steps need the tables
            // that GetData created.
            SetDataSetRelations();

            //primary key for "lnkActorGroup"
            SetPrimaryKeyConstraint(DataSetToUse, "lnkActorGroup", arrColumns);

            //return the completed dataset
            return DataSetToUse;
        }

        public virtual DataSet GetCustomerForExport(List<int> actorID)
        {
            StringBuilder sbActorIDs = new StringBuilder();
            // Joins the IDs into a comma-separated list. For example, [3, 7, 9] gives "3, 7, 9".
            // The Length check means the first ID gets no leading comma.
            for (int i = 0; i < actorID.Count; i++)
            {
                if (sbActorIDs.Length > 0)
                {
                    sbActorIDs.Append(", " + actorID[i].ToString());
                }
                else
                {
                    sbActorIDs.Append(actorID[i].ToString());
                }
            }
            
            
            
            
            DataSetToUse = new DataSet();

            StringBuilder sbSQL = new StringBuilder();
            
            sbSQL.Append("SELECT MainActor.ActorID, [TS_MainActor], [ClassicID] ,[ActorType] ,[RegDate] ,[RevDate] ,[Active] ,[Notes] ,[CreationType] ,");
            sbSQL.Append("[Country] ,[HaveNBActor] ,[Email] ,[OrgNo] ,[CompanyName] ,[Title] ,[FirstName] ,[LastName] ,[Initials] ,[BirthDate] ,");
            sbSQL.Append("[PersonalNo] ,[Sex] ,[Profession] ,[Picture] ,[AccountType] ,[AccountNumber] ,[Specialist] ,[Home] ,[Work] ,[Mobile] ,[Fax], RespEmployee_ID, RespBusiness_ID, CustomerNo FROM MainActor, CustomerActor ");

            // A non-empty list gives "WHERE MainActor.ActorID in(3, 7, 9) AND MainActor.ActorID =
            // CustomerActor.ActorID". An empty list leaves the builder empty, so the query filters
            // on ActorID = -1 instead and never produces an empty IN().
            if (sbActorIDs.Length > 0)
            {
                sbSQL.Append("WHERE MainActor.ActorID in(");
                sbSQL.Append(sbActorIDs.ToString());
                sbSQL.Append(") ");

                sbSQL.Append("AND MainActor.ActorID = CustomerActor.ActorID ");
            }
            else
            {
                sbSQL.Append(" WHERE MainActor.ActorID = -1 ");
            }

            SelectString = sbSQL.ToString();

            // The ID list is written into the SQL text, so this query uses no parameters. The list
            // is still reset so that parameters from an earlier fetch are not sent.
            selectParamsArrList = new ArrayList();

            //construct the table-mapping array
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Customer"));

            //final setups for this fetch
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public virtual DataSet GetCustomerByEmployeeID(int employeeID)
        {
            // Only rows with a positive, non-null CustomerNo are kept, sorted by CustomerNo. The
            // employee ID is written into the text as an integer.
            SelectString = "SELECT ActorID, CustomerNo, DisplayedName FROM Customer WHERE not CustomerNo is null AND CustomerNo > 0 AND RespEmployee_ID = " + employeeID.ToString() + " ORDER BY CustomerNo";

            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Customer"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public virtual DataSet GetCustomerByArraySQLID(string actorID)
        {
            selectParamsArrList = new ArrayList();
            // A null string is sent as DBNull.Value. The whole string goes to dbo.GetArrayList as
            // a single parameter, and the rows that function returns make up the IN set.
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ActorIDs", (object)actorID ?? DBNull.Value));

            SelectString = "SELECT ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo FROM CustomerActor WHERE not CustomerNo is null AND ActorID IN (SELECT * FROM dbo.GetArrayList(@ActorIDs))";

            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "CustomerActor"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public virtual string GetRememberNotes(int actorID)
        {
            object retVal;

            // ExecuteSQLScalar gives null when no row matches. A NULL column comes back as DBNull,
            // and DBNull.ToString() gives an empty string, so both cases return "".
            retVal = ExecuteSQLScalar("select RememberNotes from ActorRememberNotes where actorid = " + actorID.ToString());

            if (retVal == null)
            {
                return "";
            }
            else
            {
                return retVal.ToString();
            }            
        }

        public virtual bool GetPopupRememberNotes(int actorID)
        {
            object retVal;

            retVal = ExecuteSQLScalar("select PopupRememberNotes from ActorRememberNotes where actorid = " + actorID.ToString());

            // A non-null value is unboxed straight to bool. The column value must therefore arrive
            // as a boxed bool, or the cast throws InvalidCastException.
            if (retVal == null || retVal is DBNull)
            {
                return false;
            }
            else
            {
                // A missing row and a NULL PopupRememberNotes value (DBNull) are both mapped to
                // false above.
                return (bool)retVal;
            }
        }

        public virtual DataSet GetRememberNotesByID(int actorID)
        {
            DataSetToUse = new DataSet();

            //construct the SQL parameters
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();

            //construct the SQL parameters
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ActorID", actorID));

            //construct the select string
            SelectString = "SELECT * FROM ActorRememberNotes WHERE ActorID = @ActorID";

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "ActorRememberNotes"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            // The key is added after GetData, because the ActorRememberNotes table only exists
            // once the fetch has filled it.
            SetPrimaryKeyConstraint(DataSetToUse, "ActorRememberNotes", "ActorID", false);
            
            //return the completed dataset
            return DataSetToUse;
        }
        
        public virtual DataSet GetCustomerByCustomerNo(int customerNo)
        {
            DataSetToUse = new DataSet();

            SelectString = "SelectCustomerByCustomerNo";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@CustomerNo", customerNo));

            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();
            // The stored procedure's result sets go through the same two-table mapping as
            // GetCustomer. Only the Customer key is applied here; lnkActorGroup gets no key.
            SetDataSetRelations();

            //return the completed dataset
            return DataSetToUse;
        }

        /// <summary>
        /// Gets the customer search result.
        /// </summary>
        /// <param name="conditons">The conditons.</param>
        /// <param name="arrOrderBy">The arr order by.</param>
        /// <param name="actorType">Type of the actor.</param>
        /// <returns>DataSet</returns>
        public virtual DataSet GetCustomerSearchResult(Conditions conditons, OrderByCol arrOrderBy, ActorType actorType)
        {
            // The ORDER BY keyword is written only before the first sort column, so no leading
            // comma or bare ORDER BY appears.
            bool IsFirstOrderBy = true;

            StringBuilder sb = new StringBuilder(" ");
            StringBuilder sbConditions = new StringBuilder(" ");
            StringBuilder sbOrderBy = new StringBuilder(" ");

                selectParamsArrList = new ArrayList();
            // The ActorType filter is always present, so every condition below can simply be
            // appended with " AND ".
            sbConditions.Append("WHERE ActorType = @ActorType");
               selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter() { ParameterName = "@ActorType", Value = (int)actorType });

            foreach (Condition condition in conditons)
            {
                // Each condition adds exactly one SqlParameter under this name, even when the name
                // appears several times in the SQL.
                string parameterName = condition.Parametername();
                // A DisplayedNumber condition is expanded into an OR across the Work, Home, Fax
                // and Mobile columns, all sharing the one parameter. With alias "C" and an
                // Operand() of "=", it yields " AND ( ISNULL(C.[Work], '')  = @p OR
                // ISNULL(C.Home, '')  = @p ...)".
                if (condition.Field.ToString() == "DisplayedNumber")
                {
                    sbConditions.Append(" AND (");
                    sbConditions.Append(CreateParametrizedCondition(condition, condition.TableAlias, "[Work]",  parameterName));
                    sbConditions.Append(" OR ").Append(CreateParametrizedCondition(condition, condition.TableAlias, "Home", parameterName));
                    sbConditions.Append(" OR ").Append(CreateParametrizedCondition(condition, condition.TableAlias, "Fax", parameterName));
                    sbConditions.Append(" OR ").Append(CreateParametrizedCondition(condition, condition.TableAlias, "Mobile", parameterName));
                    sbConditions.Append(")");
                }
                else
                {
                    sbConditions.Append(" AND ");
                    sbConditions.Append(CreateParametrizedCondition(condition, condition.TableAlias, condition.Field, parameterName));
                }
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter() { ParameterName = parameterName, Value = condition.Value });
            }



            foreach (OrderBy orderBy in arrOrderBy)
            {
                if (IsFirstOrderBy)
                {
                    sbOrderBy.Append(" ORDER BY ");
                    IsFirstOrderBy = false;
                }
                else
                {
                    sbOrderBy.Append(", ");
                }

                sbOrderBy.Append(SQLStringBuilder.GetOrderByString(orderBy));
            }

            // The builder starts as " ", so inserting at index 1 keeps the leading space before
            // SELECT. The WHERE and ORDER BY fragments are appended after the FROM clause.
            sb.Insert(1, "SELECT ActorID, CustomerNo, SocialSecurityOfficeNo, CompanyName, Title, FirstName, LastName, ");
            sb.Append("[Work], Fax, Home, Mobile, Address1, Address2, PostalCode, City ");
            sb.Append("FROM Customer AS C ");
            sb.Append(sbConditions.ToString());
            sb.Append(sbOrderBy.ToString());

            SelectString = sb.ToString();
            DataSetToUse = new DataSet();
            
            // The query returns one result set, and only the "Table" to "Customer" mapping applies
            // to it. That lets SetDataSetRelations find Customer and place its key on ActorID.
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            SetDataSetRelations();

            //return the completed dataset
            return DataSetToUse;
        }

        private string CreateParametrizedCondition(Condition condition, string tableAlias, string columnName, string paramterName)
        {
            // Produces "expression operand parameter". For example, if Operand() returns ">=", a
            // condition on "City" with alias "C" gives " ISNULL(C.City, '')  >= @p1". How the
            // operand is spelled depends entirely on Condition.
            return string.Format("{0} {1} {2}", EvaluatedExpression(tableAlias, columnName, condition), condition.Operand(), paramterName);
        }

 
        private string EvaluatedExpression(string tableAlias, string columnName, Condition condition)
        {
            string alias = "";
            // An empty alias leaves the column unqualified, so "City" with alias "" becomes "
            // ISNULL(City, '') ".
            if (tableAlias != "")
            {
                alias = tableAlias + ".";
            }

            switch (condition.Function)
            {
                case CondFunctionType.Left:
                case CondFunctionType.Right:
                    // Left and Right conditions are rejected here with a NotSupportedException
                    // instead of being turned into SQL.
                    throw new NotSupportedException("Code execution should not get to this point.");
                // Date functions wrap the column directly. For example, Year on "BirthDate" with
                // alias "C" gives " YEAR(C.BirthDate) ".
                case CondFunctionType.Year:
                    return " YEAR(" + alias + columnName + ") ";
                case CondFunctionType.Month:
                    return " MONTH(" + alias + columnName + ") ";
                case CondFunctionType.Day:
                    return " DAY(" + alias + columnName + ") ";
                // Every function value not listed above, as well as None, compares through ISNULL.
                // A NULL column is therefore compared as '' instead of dropping out of the
                // comparison.
                default:
                case CondFunctionType.None:
                    return " ISNULL(" + alias + columnName + ", '') ";
            }
        }

        public virtual string getSocialInsuranceOfficeCode(int officeNo)
        {
            object retVal;
            // Joins MainActor and CustomerActor on ActorID and matches officeNo against
            // customerNo. TOP 1 returns a single value even if several rows match.
            string sqlStr = "SELECT Top 1 SocialSecurityOfficeNo FROM MainActor MA, CustomerActor CA WHERE MA.ActorID = CA.ActorID AND ";
            sqlStr = sqlStr + "actorType = -3 AND ";
            sqlStr = sqlStr + "customerNo = " + officeNo.ToString();

            retVal = ExecuteSQLScalar(sqlStr);

            // No row and a NULL column both give "". Any other value is cast straight to string.
            if (retVal == null)
            {
                return "";
            }
            else if (retVal.GetType() == typeof(System.DBNull))
            {
                return "";
            }
            else
            {
                return (string)retVal;
            }

        }

        public virtual string getSocialInsuranceOfficeName(int officeNo)
        {
            object retVal;
            // Uses the same join and filters as getSocialInsuranceOfficeCode but returns
            // DisplayedName instead.
            string sqlStr = "SELECT Top 1 DisplayedName FROM MainActor MA, CustomerActor CA WHERE MA.ActorID = CA.ActorID AND ";
            sqlStr = sqlStr + "actorType = -3 AND ";
            sqlStr = sqlStr + "customerNo = " + officeNo.ToString();

            retVal = ExecuteSQLScalar(sqlStr);

            if (retVal == null)
            {
                return "";
            }
            else if (retVal.GetType() == typeof(System.DBNull))
            {
                return "";
            }
            else
            {
                return (string)retVal;
            }
        }

        public virtual DataSet GetCompanyCustomers(string companyName)
        {
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@companyName", companyName));
            
            tableMapArray = new ArrayList();

            // No table mapping is added, so the result table keeps whatever name GetData's fill
            // assigns.
            SelectString = " SELECT ActorID, CompanyName, OrgNo, Title, FirstName, LastName, EmailExtranet, ActorType FROM Customer WHERE ActorType = -9  AND Active = 1 ";
            // COALESCE turns a NULL DisplayedName into '' for the substring match. An empty
            // companyName gives LIKE '%%', which matches every active row of that ActorType.
            SelectString += "AND COALESCE(DisplayedName, '') LIKE '%' + @companyName + '%'";

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }
    }
}
