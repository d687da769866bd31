/*
 * Builds SQL text against the PreDefBookingText table and has the inherited fetch machinery fill a
 * DataSet from it, or returns the same schema with no rows. The two fetch methods first write the
 * shared inherited fields (DataSetToUse, SelectString, CmdType, the table map and
 * selectParamsArrList), then call GetData, then key the filled table on PreDefBookingTextGUID.
 * Owner filters are written by concatenating enterprise, business and employee IDs into the WHERE
 * clause. Global texts, whose three owner IDs are all null, are added in most cases.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using OPUS.DataAccess.General;
using OPUS.Data.Scheduler;


namespace OPUS.DataAccess.Scheduler
{
    /// <summary>
	/// This class populates the PreDefBookingText dataTable within the dataSet with predefined booking texts.
	/// </summary>
    public class PreDefBookingTextFetcher : OPUSFetcher
    {
        #region Constructors
        /// <summary>
        ///  This is the default CONSTRUCTOR.
        /// </summary>
        public PreDefBookingTextFetcher()
        {
        }
        #endregion

        #region Methods
        /// <summary>
        /// Maps the adapter's default result name "Table" onto "PreDefBookingText", so the first
        /// result set lands in the table of that name. A new ArrayList is built on each call,
        /// replacing any map an earlier call left on this instance.
        /// </summary>
        protected virtual void SetPreDefBookingTextTableMapArray()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "PreDefBookingText"));
        }

        /// <summary>
        /// Returns a DataSet with the PreDefBookingText schema and no rows, without querying. It
        /// still resets the shared select fields to an empty query with no parameters, so no
        /// earlier query stays in them.
        /// </summary>
        public virtual DataSet GetEmptyPreDefBookingText()
        {
            DataSetToUse = new DataSet("PreDefBookingTextDataSet");

            InitPreDefBookingTextTable(DataSetToUse.Tables.Add("PreDefBookingText"));

            SelectString = "";
            CmdType = CommandType.Text;
            SetPreDefBookingTextTableMapArray();
            selectParamsArrList = null;

            SetPrimaryKeyConstraint(DataSetToUse, "PreDefBookingText", "PreDefBookingTextGUID", false);

            return DataSetToUse;
        }

        /// <summary>
        /// Adds the seven columns of a PreDefBookingText row and skips a null table without error.
        /// The GUID key is required and read-only. TS_PreDefBookingText holds the row timestamp
        /// that the modifier compares on update and delete. The three owner IDs, Text and Priority
        /// may all be null.
        /// </summary>
        private void InitPreDefBookingTextTable(DataTable dataTable)
        {
            try
            {
                if (dataTable != null)
                {
                    DataColumn PreDefBookingTextGUIDColumn = new DataColumn("PreDefBookingTextGUID", Type.GetType("System.Guid"), null, MappingType.Element);
                    PreDefBookingTextGUIDColumn.AllowDBNull = false;
                    PreDefBookingTextGUIDColumn.ReadOnly = true;
                    dataTable.Columns.Add(PreDefBookingTextGUIDColumn);

                    DataColumn TS_PreDefBookingTextColumn = new DataColumn("TS_PreDefBookingText", Type.GetType("System.Byte[]"), null, MappingType.Element);
                    dataTable.Columns.Add(TS_PreDefBookingTextColumn);

                    DataColumn Enterprise_ID = new DataColumn("Enterprise_ID", Type.GetType("System.Int32"), null, MappingType.Element);
                    dataTable.Columns.Add(Enterprise_ID);

                    DataColumn Business_ID = new DataColumn("Business_ID", Type.GetType("System.Int32"), null, MappingType.Element);
                    dataTable.Columns.Add(Business_ID);

                    DataColumn Employee_ID = new DataColumn("Employee_ID", Type.GetType("System.Int32"), null, MappingType.Element);
                    dataTable.Columns.Add(Employee_ID);

                    DataColumn Text = new DataColumn("Text", Type.GetType("System.String"), null, MappingType.Element);
                    Text.AllowDBNull = true;
                    dataTable.Columns.Add(Text);

                    DataColumn Priority = new DataColumn("Priority", Type.GetType("System.Single"), null, MappingType.Element);
                    Priority.AllowDBNull = true;
                    dataTable.Columns.Add(Priority);
                }
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// Fetches texts for the owner level named by the selection. The view decides whether only
        /// that owner's own texts (OwnedBy) or everything it can reach (AccessibleFor) is returned.
        /// For example, Employee with AccessibleFor and IDs 3, 7 and 12 gives "where
        /// P.[Enterprise_ID] = 3 or P.[Business_ID] = 7 or P.[Employee_ID] = 12 or", then the
        /// global-text test, ordered by Priority then Text.
        /// </summary>
        public virtual DataSet GetPreDefBookingText(PreDefBookingTextSelection preDefBookingTextSelection, PreDefBookingTextView preDefBookingTextView, int? enterpriseID, int? businessID, int? employeeID)
        {
            try
            {
                bool and = false;
                bool fBracketClosed = false;

                DataSetToUse = new DataSet("PreDefBookingTextDataSet");

                // The left joins keep texts whose owner IDs are null or unmatched, giving them
                // null names instead of dropping the row.
                SelectString = "select P.[PreDefBookingTextGUID], P.[TS_PreDefBookingText], P.[Enterprise_ID], P.[Business_ID], P.[Employee_ID], P.[Text], P.[Priority], E.[CompanyName] as EnterpriseName, B.[CompanyName] as BusinessName, M.[DisplayedName] as EmployeeName\n";
                SelectString += "from (PreDefBookingText P\n";
                SelectString += "left join [Enterprise] E on P.[Enterprise_ID] = E.ActorID\n";
                SelectString += "left join [Business] B on P.[Business_ID] = B.ActorID\n";
                SelectString += "left join [Employee] M on P.[Employee_ID] = M.ActorID)\n";

                CmdType = CommandType.Text;
                SetPreDefBookingTextTableMapArray();
                selectParamsArrList = null;

                // All with AccessibleFor is the only pairing that gets no WHERE at all, so it
                // returns every text regardless of owner.
                if (!(preDefBookingTextSelection == PreDefBookingTextSelection.All && preDefBookingTextView == PreDefBookingTextView.AccessibleFor))
                {
                    SelectString += "where ";
                }
                // All with OwnedBy returns only the global texts, and no ID filter below applies
                // to All, so this is the whole condition.
                if (preDefBookingTextSelection == PreDefBookingTextSelection.All && preDefBookingTextView == PreDefBookingTextView.OwnedBy)
                {
                    SelectString += "(P.[Enterprise_ID] is null and P.[Business_ID] is null and P.[Employee_ID] is null)";
                }

                // The enterprise filter applies to Enterprise in either view, but to Business or
                // Employee only under AccessibleFor, so an owned-by business or employee query
                // leaves enterprise texts out.
                if (enterpriseID.HasValue &&
                (preDefBookingTextSelection == PreDefBookingTextSelection.Enterprise ||
                  ((preDefBookingTextSelection == PreDefBookingTextSelection.Business ||
                    preDefBookingTextSelection == PreDefBookingTextSelection.Employee) && preDefBookingTextView == PreDefBookingTextView.AccessibleFor)))
                {
                    SelectString += string.Format("P.[Enterprise_ID] = {0} ", enterpriseID.ToString());
                    // Under AccessibleFor each filter is joined to the next with "or". Under
                    // OwnedBy at most one filter is ever written, so no joiner is needed.
                    if (preDefBookingTextView == PreDefBookingTextView.AccessibleFor) 
                    { 
                        SelectString += "or "; 
                        fBracketClosed = true; 
                    } 
                    and = true;
                }
					
                if (businessID.HasValue && 
                    (preDefBookingTextSelection == PreDefBookingTextSelection.Business ||(preDefBookingTextSelection == PreDefBookingTextSelection.Employee && preDefBookingTextView == PreDefBookingTextView.AccessibleFor)))
                {
                    SelectString += string.Format("P.[Business_ID] = {0} ", businessID.ToString());
                    if (preDefBookingTextView == PreDefBookingTextView.AccessibleFor) 
                    { 
                        SelectString += "or "; 
                        fBracketClosed = true; 
                    } 
                    and = true;
                }
					
                if (employeeID.HasValue && preDefBookingTextSelection == PreDefBookingTextSelection.Employee)
                {
                    SelectString += string.Format("P.[Employee_ID] = {0} ", employeeID.ToString());
                    if (preDefBookingTextView == PreDefBookingTextView.AccessibleFor) 
                    { 
                        SelectString += "or "; 
                        fBracketClosed = true; 
                    } 
                    and = true;
                }

                // Only an AccessibleFor filter ends in "or ", so this just puts the closing
                // global-text test on its own line.
                if (fBracketClosed) { SelectString += "\n"; }
                // Completes the trailing "or " left by the last AccessibleFor filter with the
                // global-text test; without it the SQL would end in a dangling "or".
                if (preDefBookingTextView == PreDefBookingTextView.AccessibleFor & and)
                {
                    SelectString += "(P.[Enterprise_ID] is null and P.[Business_ID] is null and P.[Employee_ID] is null)";
                }
                // With no ID filter added, only the global texts follow the WHERE.
                if (SelectString.EndsWith("where "))
                {
                    SelectString += "(P.[Enterprise_ID] is null and P.[Business_ID] is null and P.[Employee_ID] is null)";
                }
                SelectString += " ORDER BY Priority, Text";
						
                // GetData takes no arguments and runs on the shared fields, so everything set
                // above must be assigned before this call.
                GetData();
                SetPrimaryKeyConstraint(DataSetToUse, "PreDefBookingText", "PreDefBookingTextGUID", false);
            }
            catch (System.Data.SqlClient.SqlException error)
            {
                throw error;
            }
            catch (Exception error)
            {
                throw error;
            }
            return DataSetToUse;
        }

        /// <summary>
        /// Fetches the texts visible to an actor, given as one ID plus a list of business IDs,
        /// returning bare table columns with no joined names. Every result includes the global
        /// texts. For example, Business with list {4, 9} gives "where Business_ID in(4,9) or
        /// Enterprise_ID in (select Enterprise_ID from Business where Business_ID in(4,9))"
        /// followed by " or " and the global test.
        /// </summary>
        public virtual DataSet GetPreDefBookingTexts(PreDefBookingTextSelection preDefBookingTextSelection, int actorID, List<int> businessList)
        {
            try
            {

                string whereClause = "";
                string businessString = "";
                string orClause = "";
                string sep = "";

                selectParamsArrList = null;
                SelectString = "";

                DataSetToUse = new DataSet("PreDefBookingTextDataSet");
                SelectString = "select * from PreDefBookingText\n";


                whereClause += "where ";


                SetPreDefBookingTextTableMapArray();
                selectParamsArrList = null;

                // Joins the business IDs with commas, so {4, 9} becomes "4,9". A null or empty
                // list leaves the string empty, and the checks below then skip every IN clause.
                if (businessList != null)
                {
                    for (int count = 0; count < businessList.Count; count++)
                    {
                        businessString = businessString + sep + businessList[count].ToString();
                        sep = ",";
                    }
                }

                // For Employee, actorID is the employee. Listed businesses add their own texts,
                // plus the texts of the enterprises those businesses belong to, found through the
                // Business table.
                if (preDefBookingTextSelection == PreDefBookingTextSelection.Employee)
                {
                    whereClause = whereClause + "Employee_ID = " + actorID.ToString();
                    orClause = " or ";
                    if (businessList != null && businessList.Count > 0)
                    {
                        whereClause = whereClause + "or Business_ID in(" + businessString + ") ";
                        whereClause = whereClause + "or Enterprise_ID in (select Enterprise_ID from Business where Business_ID in(" + businessString + ")) ";
                    }
                }

                // Business ignores actorID and relies wholly on the list; with an empty list only
                // the global test remains.
                if (preDefBookingTextSelection == PreDefBookingTextSelection.Business)
                {
                    if (businessList != null && businessList.Count > 0)
                    {
                        whereClause = whereClause + "Business_ID in(" + businessString + ") ";
                        whereClause = whereClause + "or Enterprise_ID in (select Enterprise_ID from Business where Business_ID in(" + businessString + ")) ";
                        orClause = " or ";
                    }
                }

                // Enterprise uses actorID only when it is positive; zero or a negative ID leaves
                // just the global test.
                if (actorID > 0)
                {
                    if (preDefBookingTextSelection == PreDefBookingTextSelection.Enterprise)
                    {
                        whereClause = whereClause + "Enterprise_ID = " + actorID.ToString();
                        orClause = " or ";
                    }
                }
                // orClause is " or " once any owner condition has been written and empty
                // otherwise. The global test therefore either follows an "or" or stands alone
                // after "where ".
                whereClause = whereClause + orClause + "(Enterprise_ID is null and Business_ID is null and Employee_ID is null)";


                SelectString += whereClause; 

                CmdType = CommandType.Text;
                SetPreDefBookingTextTableMapArray();
                GetData();
                SetPrimaryKeyConstraint(DataSetToUse, "PreDefBookingText", "PreDefBookingTextGUID", false);
            }
            catch (System.Data.SqlClient.SqlException error)
            {
                throw error;
            }
            catch (Exception error)
            {
                throw error;
            }
            return DataSetToUse;
        }
        #endregion
    }
}
