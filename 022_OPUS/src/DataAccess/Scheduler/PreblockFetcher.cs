/*
 * Loads preblock rows, and on request their resources, item code group links and booking category
 * links, from SQL Server into a DataSet. It does this through the shared state of the OPUSFetcher
 * base class: DataSetToUse, SelectString, selectParamsArrList, tableMapArray, UpdRowSource and
 * CmdType. Each public method first creates a new DataSetToUse, builds the query batch and its
 * parameter list, and sets the table mappings. It then calls GetData and, in three of the four
 * methods, adds keys and relations afterwards. The mappings rename result sets by position, so
 * each batch must return its SELECTs in the order the mapping helpers list the tables. The
 * relation helpers read tables out of DataSetToUse, so they only work after GetData has filled it.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.General;
using System.Collections;
using System.Data.Common;

namespace OPUS.DataAccess.Scheduler
{
    /// <summary>
    /// Fetcher for preblocks. The PreblockDataSelection flags decide which extra result sets are
    /// queried, which tables are mapped and which relations are built.
    /// </summary>
    public class PreblockFetcher : OPUSFetcher
    {
         
        public PreblockFetcher()
        {
        }

        #region "Private Methods"

        /// <summary>
        /// Builds the two flag parameters as 1 or 0, followed by the date range, employee and
        /// resources parameters. It follows the same flag-to-bit pattern that
        /// GetPreblockDynamicByID writes inline.
        /// </summary>
        protected virtual void SetSelectParams(PreblockDataSelection DS, DateTime getFromDate, DateTime getToDate, string employeeID, string resources)
        {
            // A new list replaces any parameters left from an earlier call on this shared fetcher.
            selectParamsArrList = new ArrayList();
            //resource
            if ((PreblockDataSelection.GET_RESOURCE & DS) == PreblockDataSelection.GET_RESOURCE)
            {
                selectParamsArrList.Add(new SqlParameter("@Resource", 1));
            }
            else
            {
                // The cast to object is needed. A bare literal 0 converts implicitly to SqlDbType,
                // so it would pick the SqlParameter(string, SqlDbType) constructor instead of the
                // (string, object) value overload. The literal 1 has no such conversion, so it
                // needs no cast.
                selectParamsArrList.Add(new SqlParameter("@Resource", (object)0));
            }
            //itemcodeGroup
            if ((PreblockDataSelection.GET_ITEMCODEGROUP & DS) == PreblockDataSelection.GET_ITEMCODEGROUP)
            {

                selectParamsArrList.Add(new SqlParameter("@lnkPreblockItemCodeGroup", 1));
            }
            else
            {

                selectParamsArrList.Add(new SqlParameter("@lnkPreblockItemCodeGroup", (object)0));
            }
            selectParamsArrList.Add(new SqlParameter("@GetFromDate", getFromDate));
            selectParamsArrList.Add(new SqlParameter("@GetToDate", getToDate));
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
            selectParamsArrList.Add(new SqlParameter("@Resources", resources));
        }

        /// <summary>
        /// Fixed mapping for batches that return preblocks and, second, their booking category
        /// links. ADO.NET names unmapped result sets "Table", "Table1" and so on, in the order they
        /// arrive.
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            //preblock
            ArrayList tableMappings = new ArrayList();
            tableMappings.Add(new DataTableMapping("Table", "Preblock"));
            //lnkPreblockBookingCategory
            tableMappings.Add(new DataTableMapping("Table1", "lnkPreblockBookingCategory"));
            tableMapArray = tableMappings;
        }

        /// <summary>
        /// Builds mappings that match the flag-dependent batches. Each source name is "Table" plus
        /// the current count, so names stay consecutive whatever flags are set.
        /// </summary>
        protected virtual void SetTableMapArray(PreblockDataSelection DS)
        {
            //Default Table
            tableMapArray = new ArrayList();
            //One table mapping included by default
            tableMapArray.Add(new DataTableMapping("Table", "Preblock"));
 
            if ((PreblockDataSelection.GET_RESOURCE & DS) == PreblockDataSelection.GET_RESOURCE)
            {
                // With both flags set, the result is Table→Preblock, Table1→Resource,
                // Table2→lnkPreblockItemCodeGroup and Table3→lnkPreblockBookingCategory. With only
                // GET_ITEMCODEGROUP set, the link tables shift to Table1 and Table2.
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Resource"));
            }
     
            if ((PreblockDataSelection.GET_ITEMCODEGROUP & DS) == PreblockDataSelection.GET_ITEMCODEGROUP)
            {
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkPreblockItemCodeGroup"));
                // Booking categories are mapped under the item code group flag. The queries emit
                // that result set under the same flag, right after the item code group links, so
                // the positions line up.
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkPreblockBookingCategory"));
            }
        }

        /// <summary>
        /// Keys and relations for the two-table result of SetTableMapArray(). It assumes GetData
        /// has already created both tables, since it indexes DataSetToUse.Tables by name.
        /// </summary>
        protected virtual void SetDataSetRelations()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "Preblock", "PreblockID");
            // Composite key, so a preblock may link to several booking categories but only once to
            // each.
            SetPrimaryKeyConstraint(DataSetToUse, "lnkPreblockBookingCategory", new string[] { "Preblock_ID", "BookingCategory_GUID" });

            SetForeignKeyConstraint(DataSetToUse, "Preblock", "lnkPreblockBookingCategory", "PreblockID", "Preblock_ID");
            // The relation is named after the child table. This lets
            // DataRow.GetChildRows("lnkPreblockBookingCategory") walk from a preblock to its
            // links.
            DataSetToUse.Tables["Preblock"].ChildRelations.Add("lnkPreblockBookingCategory",
                                                              DataSetToUse.Tables["Preblock"].Columns["PreblockID"],
                                                              DataSetToUse.Tables["lnkPreblockBookingCategory"].Columns["Preblock_ID"]);
            // With EnforceConstraints false, the DataSet does not check the keys and foreign keys
            // defined above against the loaded rows. Duplicate keys or links without a parent
            // preblock therefore raise no ConstraintException.
            DataSetToUse.EnforceConstraints = false;

        }

        /// <summary>
        /// Flag-driven counterpart of SetDataSetRelations(). It must get the same DS as
        /// SetTableMapArray(DS) and the query, because it only touches tables that the flags caused
        /// to be loaded.
        /// </summary>
        protected virtual void SetDataSetRelations(PreblockDataSelection DS)
        {
            SetPrimaryKeyConstraint(DataSetToUse, "Preblock", "PreblockID");

            if ((PreblockDataSelection.GET_RESOURCE & DS) == PreblockDataSelection.GET_RESOURCE)
            {
                // A resource row is identified by the pair of preblock and resource, because the
                // query joins Resource through Preblock.
                SetPrimaryKeyConstraint(DataSetToUse, "Resource", new string[] { "PreblockID", "ResourceID" });

                SetForeignKeyConstraint(DataSetToUse, "Preblock", "Resource", "PreblockID", "PreblockID");
                DataSetToUse.Tables["Preblock"].ChildRelations.Add("Resource",
                                                                  DataSetToUse.Tables["Preblock"].Columns["PreblockID"],
                                                                  DataSetToUse.Tables["Resource"].Columns["PreblockID"]);
            }

            if ((PreblockDataSelection.GET_ITEMCODEGROUP & DS) == PreblockDataSelection.GET_ITEMCODEGROUP)
            {
                SetPrimaryKeyConstraint(DataSetToUse, "lnkPreblockItemCodeGroup", new string[] { "Preblock_ID", "ItemcodeGroup_ID" });

                SetForeignKeyConstraint(DataSetToUse, "Preblock", "lnkPreblockItemCodeGroup", "PreblockID", "Preblock_ID");
                DataSetToUse.Tables["Preblock"].ChildRelations.Add("lnkPreblockItemCodeGroup",
                                                                  DataSetToUse.Tables["Preblock"].Columns["PreblockID"],
                                                                  DataSetToUse.Tables["lnkPreblockItemCodeGroup"].Columns["Preblock_ID"]);

                // Booking category keys and relation live under the item code group flag, matching
                // where that table is mapped and queried.
                SetPrimaryKeyConstraint(DataSetToUse, "lnkPreblockBookingCategory", new string[] { "Preblock_ID", "BookingCategory_GUID" });

                SetForeignKeyConstraint(DataSetToUse, "Preblock", "lnkPreblockBookingCategory", "PreblockID", "Preblock_ID");
                DataSetToUse.Tables["Preblock"].ChildRelations.Add("lnkPreblockBookingCategory",
                                                                  DataSetToUse.Tables["Preblock"].Columns["PreblockID"],
                                                                  DataSetToUse.Tables["lnkPreblockBookingCategory"].Columns["Preblock_ID"]);
            }

            //Disable constraints to speedup loading!
            DataSetToUse.EnforceConstraints = false;
        }

        #endregion

        #region "Public Methods"

        /// <summary>
        /// Loads one preblock, unless it is deleted, plus the related tables chosen by DS. The
        /// batch text always holds all three optional SELECTs. The server runs each one only when
        /// its flag parameter is 1, so the number of returned result sets matches
        /// SetTableMapArray(DS).
        /// </summary>
        public virtual DataSet GetPreblockDynamicByID(PreblockDataSelection DS, long preblockID)
        {
            //Create Instance of DataSet
            DataSetToUse = new DataSet();

            SelectString = "";
            SelectString += "SELECT * FROM Preblock WHERE Deleted_ID IS NULL AND PreblockID = @PreblockID\n";
            SelectString += "\n";

            // The tab and newline are whitespace in the T-SQL text. The IF reads the @Resource bit
            // set from DS below.
            SelectString += "if (@Resource  = 1)\t\n";
            SelectString += "begin\n";
            SelectString += "SELECT PreblockID, ResourceID, ResourceName, Resource.Description FROM Resource INNER JOIN Preblock ON ResourceID = Resource_ID WHERE PreblockID = @PreblockID\n";
            SelectString += "end\n";
            SelectString += "\n";

            SelectString += "if (@lnkPreblockItemCodeGroup  = 1)\t\n";
            SelectString += "begin\n";
            SelectString += "select lnkPreblockItemCodeGroup.*, ItemCodeGroup.FullName, ItemCodeGroup.shortName, ItemCodeGroup.ColourInScheduler from lnkPreblockItemCodeGroup \n";
            SelectString += "LEFT JOIN ItemCodeGroup ON lnkPreblockItemCodeGroup.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID\n";
            SelectString += "INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockItemCodeGroup.Preblock_ID\n" ;
            SelectString += "WHERE PreblockID = @PreblockID\n";
            SelectString += "end \n";
            SelectString += "\n";

            // Reuses the item code group flag, so booking category links come back only together
            // with item code group links, in third or fourth position.
            SelectString += "if (@lnkPreblockItemCodeGroup  = 1)\t\n";
            SelectString += "begin\n";
            SelectString += "select lnkPreblockBookingCategory.* from lnkPreblockBookingCategory \n";
            SelectString += "INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockBookingCategory.Preblock_ID\n";
            SelectString += "WHERE PreblockID = @PreblockID\n";
            SelectString += "end \n";

            //resource
            selectParamsArrList = new ArrayList();
            // Each flag becomes a 1 or 0 parameter, which the IF blocks in the batch test.
            if ((PreblockDataSelection.GET_RESOURCE & DS) == PreblockDataSelection.GET_RESOURCE)
            {
                selectParamsArrList.Add(new SqlParameter("@Resource", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@Resource", (object)0));
            }
            //itemcodeGroup
            if ((PreblockDataSelection.GET_ITEMCODEGROUP & DS) == PreblockDataSelection.GET_ITEMCODEGROUP)
            {

                selectParamsArrList.Add(new SqlParameter("@lnkPreblockItemCodeGroup", 1));
            }
            else
            {

                selectParamsArrList.Add(new SqlParameter("@lnkPreblockItemCodeGroup", (object)0));
            }
            // Only this ID parameter differs from SetSelectParams; the batch has no date or
            // employee filter.
            selectParamsArrList.Add(new SqlParameter("@PreblockID", preblockID));

            //Set Table Names
            SetTableMapArray(DS);

            //Set update row source
            UpdRowSource = UpdateRowSource.Both;

            //Set Type of Qry Text
            CmdType = CommandType.Text;

            //Get Data
            GetData();

            //Set Parent-Child Releatioship on the client
            SetDataSetRelations(DS);

            // The returned DataSet is the shared DataSetToUse field, which the next call on this
            // fetcher replaces.
            return DataSetToUse;
        }

        /// <summary>
        /// Returns the distinct preblock names whose Start is on or after getFromDate, sorted by
        /// name. No keys or relations are added afterwards.
        /// </summary>
        public virtual DataSet GetPreblockNameDistinct(DateTime getFromDate)
        {
            //Create Instance of DataSet
            DataSetToUse = new DataSet();

            // The two string pieces are concatenated with a space between them, so the text reads
            // "... @FromDate ORDER BY Name".
            SelectString = "SELECT DISTINCT Name FROM Preblock WHERE Start >= @FromDate " + "ORDER BY Name";

            //Set Params passed to SP
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@FromDate", getFromDate));

            //Set Table Names
            SetTableMapArray();

            //Set update row source
            UpdRowSource = UpdateRowSource.Both;

            //Set Type of Qry Text
            CmdType = CommandType.Text;

            //Get Data
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Loads preblocks with an exact name starting on or after getFromDate, with resource name
        /// and employee display name joined in. A second result set holds their booking category
        /// links. An employeeId of -1 means any employee.
        /// </summary>
        public virtual DataSet GetPreblockDynamic(DateTime getFromDate, string preblockName, int employeeId)
        {
            //Create Instance of DataSet
            DataSetToUse = new DataSet();

            string parameters = "WHERE Start >= @FromDate AND Name = @Name ";
            // The @EmployeeID parameter is still added below when the filter is left out; the
            // query text then simply does not reference it.
            if (employeeId != -1)
            {
                parameters += "AND Employee_ID = @EmployeeID ";
                
            }

            string filterString = 
@"ORDER BY Start";


            // Both SELECTs share the same WHERE and ORDER BY. The links therefore belong to
            // exactly the preblocks in the first result set, and they map to "Table" and "Table1"
            // of SetTableMapArray().
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("SELECT Preblock.*, Resource.ResourceName, EmployeeSimple.DisplayedName  FROM Preblock ");
            sb.AppendLine("  LEFT JOIN Resource ON Preblock.Resource_ID = Resource.ResourceID ");
            sb.AppendLine("  LEFT JOIN EmployeeSimple ON Preblock.Employee_ID = EmployeeSimple.ActorID ");
            sb.AppendLine(parameters);
            sb.AppendLine(filterString);

            // lnkPreblockBookingCategory
            sb.AppendLine("");
            sb.AppendLine("SELECT lnkPreblockBookingCategory.* ");
            sb.AppendLine("FROM lnkPreblockBookingCategory ");
            sb.AppendLine("  INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockBookingCategory.Preblock_ID ");
            sb.AppendLine(parameters);
            sb.AppendLine(filterString);

            SelectString = sb.ToString();

            //Set Params passed to SP
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@FromDate", getFromDate));
            selectParamsArrList.Add(new SqlParameter("@Name", preblockName));
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeId));

            //Set Table Names
            SetTableMapArray();

            //Set update row source
            UpdRowSource = UpdateRowSource.Both;

            //Set Type of Qry Text
            CmdType = CommandType.Text;

            //Get Data
            GetData();

            // Uses the parameterless relation setup because this batch always returns exactly the
            // two mapped tables.
            SetDataSetRelations();

            return DataSetToUse;
        }

        private string GetParameterString(string parameterName, int number)
        {
            return "@" + parameterName + number.ToString();
        }

        private void BuildParameterList(string resources, string parameterName, out string parameterString, out List<int> parameterList)
        {
            int parameterId = 1;
            List<string> parameterStringList = new List<string>();
            parameterList = new List<int>();

            foreach (string id in resources.Split(',')) // example resource parameter @Res1, @Res2, @Res3
            {
                parameterStringList.Add(GetParameterString(parameterName, parameterId));
                // Trim tolerates spaces around IDs. Any entry that is not an integer, including
                // the empty entry left by "5,,7" or a trailing comma, makes int.Parse throw
                // FormatException.
                parameterList.Add(int.Parse(id.Trim()));
                parameterId++;
            }
            parameterString = string.Join(", ", parameterStringList.ToArray());
        }

        /// <summary>
        /// Loads non-deleted preblocks for a date range, filtered by resources and employee, plus
        /// the related tables chosen by DS. A null resources passes the != "" test and then fails
        /// in Split with a NullReferenceException.
        /// </summary>
        public virtual DataSet GetPreblockDynamic(PreblockDataSelection DS, DateTime getFromDate, DateTime getToDate, int employeeID, string resources)
        {
            //Create Instance of DataSet
            DataSetToUse = new DataSet();
            string resourceN = "Res";
            List<int> idList = new List<int>();

            string sSelect;
            string filterString = "";
            // An empty string skips the resource filter, and only preblocks of the given employee
            // are returned.
            if (resources != "")
            {
                string parameterString = "";
                BuildParameterList(resources, resourceN, out parameterString, out idList);

                // The same placeholder list is written twice. Preblocks match if their resource is
                // listed, or if they have no resource and belong to the employee.
                filterString  = "WHERE Deleted_ID IS NULL AND (Preblock.Resource_ID IN (" + parameterString + ")  \n";
                filterString += "OR (Preblock.Resource_ID IS NULL AND Preblock.Employee_ID = @EmployeeID) \n";
                filterString += "OR (Preblock.Resource_ID IN (" + parameterString + ") AND Preblock.Employee_ID IS NULL)) \n";
            }
            else
            {
                filterString = "WHERE Preblock.Deleted_ID IS NULL AND Preblock.Employee_ID = @EmployeeID \n"; 
            }
 
            // Together these keep only preblocks that start on or after @DateFrom and end on or
            // before @DateTo. A preblock that crosses either boundary is excluded.
            filterString += " AND Preblock.Start BETWEEN @DateFrom AND @DateTo \n";
            filterString += " AND Preblock.Start >= @DateFrom \n";
            filterString += " AND Preblock.[End] <=  @DateTo \n";
         

            // The same filterString is appended after every SELECT, so all result sets are limited
            // to the same set of preblocks.
            sSelect = "SELECT * FROM Preblock " + filterString;

            //table resource
            if ((PreblockDataSelection.GET_RESOURCE & DS) == PreblockDataSelection.GET_RESOURCE)
            {
                // Because of the INNER JOIN, only preblocks that have a resource produce a row in
                // the Resource result set.
                sSelect += "SELECT PreblockID, ResourceID, ResourceName, Resource.Description FROM Resource INNER JOIN Preblock ON ResourceID = Resource_ID \n";
                sSelect += filterString;
            }

            //tabble itemcodegroup
            if ((PreblockDataSelection.GET_ITEMCODEGROUP & DS) == PreblockDataSelection.GET_ITEMCODEGROUP)
            {
                sSelect += " SELECT lnkPreblockItemCodeGroup.*, ItemCodeGroup.FullName, ItemCodeGroup.shortName, ItemCodeGroup.ColourInScheduler FROM lnkPreblockItemCodeGroup \n";
                sSelect += " LEFT JOIN ItemCodeGroup ON lnkPreblockItemCodeGroup.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
                sSelect += " INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockItemCodeGroup.Preblock_ID \n";
                sSelect += filterString;

                // lnkPreblockBookingCategory
                sSelect += " SELECT lnkPreblockBookingCategory.* FROM lnkPreblockBookingCategory \n";
                sSelect += " INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockBookingCategory.Preblock_ID \n";
                sSelect += filterString;
            }
            
            SelectString = sSelect;

            //Date Time hae to be converted,passed to else sql server fails
            getToDate = getToDate.Date; // ex 17 mai 2010 00:00:00
            getToDate = getToDate.AddDays(1); //ex 18 mai 2010 00:00:00
            // Making @DateTo the last second of the to-day means a preblock ending at, for
            // example, 17:30 on that day still passes "[End] <= @DateTo".
            DateTime getToDateNew = getToDate.AddSeconds(-1); //ex 17 mai 2010 23:59:59

            //Set Params passed to SP
            selectParamsArrList = new ArrayList();
            // Only the date part is kept, so the range starts at midnight of the from-day whatever
            // time was passed in.
            selectParamsArrList.Add(new SqlParameter("@DateFrom", getFromDate.Date));
            selectParamsArrList.Add(new SqlParameter("@DateTo", getToDateNew));
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));

            // Numbering restarts at 1 so each value gets the same @ResN name BuildParameterList
            // wrote into the query text.
            int parameterId = 1;
            foreach (int id in idList)
            {
                selectParamsArrList.Add(new SqlParameter(GetParameterString(resourceN, parameterId), id));
                parameterId++;
            }

            //Set Table Names
            SetTableMapArray(DS);

            //Set update row source
            UpdRowSource = UpdateRowSource.Both;

            //Set Type of Qry Text
            CmdType = CommandType.Text;

            //Get Data
            GetData();

            // This must use the same DS as the query and mapping, so relations are only built for
            // tables that were actually loaded.
            SetDataSetRelations(DS);

            return DataSetToUse;
        }

        /// <summary>
        /// Same shape as the employee version, but with no employee filter. With an empty resources
        /// string, the filter is only the date range. With resources given, it also excludes
        /// deleted preblocks and limits them to the listed resources.
        /// </summary>
        public virtual DataSet GetPreblockDynamicCallcenter(PreblockDataSelection DS, DateTime getFromDate, DateTime getToDate, string resources)
        {
            //Create Instance of DataSet
            DataSetToUse = new DataSet();
            string resourceN = "Res";
            List<int> idList = new List<int>();

            string filterString = "WHERE Preblock.Start BETWEEN @DateFrom AND @DateTo \n";
            filterString +=       " AND Preblock.Start >= @DateFrom \n";
            filterString +=       " AND Preblock.[End] <= @DateTo \n";

            if (resources != "")
            {
                string parameterString = "";
                BuildParameterList(resources, resourceN, out parameterString, out idList);

                // This clause is appended after the date conditions; the earlier filter already
                // begins with WHERE, so the clause starts with AND.
                filterString += "AND Deleted_ID IS NULL AND Preblock.Resource_ID IN (" + parameterString + ")  \n";
            }

            string sSelect = "SELECT * FROM Preblock " + filterString;

            //table resource
            if ((PreblockDataSelection.GET_RESOURCE & DS) == PreblockDataSelection.GET_RESOURCE)
            {
                sSelect += "SELECT PreblockID, ResourceID, ResourceName, Resource.Description FROM Resource INNER JOIN Preblock ON ResourceID = Resource_ID \n";
                sSelect += filterString;
            }

            //tabble itemcodegroup
            if ((PreblockDataSelection.GET_ITEMCODEGROUP & DS) == PreblockDataSelection.GET_ITEMCODEGROUP)
            {
                sSelect += " SELECT lnkPreblockItemCodeGroup.*, ItemCodeGroup.FullName, ItemCodeGroup.shortName, ItemCodeGroup.ColourInScheduler FROM lnkPreblockItemCodeGroup \n";
                sSelect += " LEFT JOIN ItemCodeGroup ON lnkPreblockItemCodeGroup.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
                sSelect += " INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockItemCodeGroup.Preblock_ID \n";
                sSelect += filterString;

                // lnkPreblockBookingCategory
                sSelect += " SELECT lnkPreblockBookingCategory.* FROM lnkPreblockBookingCategory \n";
                sSelect += " INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockBookingCategory.Preblock_ID \n";
                sSelect += filterString;
            }
            
            SelectString = sSelect;

            //Date Time hae to be converted,passed to else sql server fails
            getToDate = getToDate.Date; // ex 17 mai 2010 00:00:00
            getToDate = getToDate.AddDays(1); //ex 18 mai 2010 00:00:00
            DateTime getToDateNew = getToDate.AddSeconds(-1); //ex 17 mai 2010 23:59:59

            //Set Params passed to SP
            selectParamsArrList = new ArrayList();
            // There is no @EmployeeID parameter here, because this filter never references one.
            selectParamsArrList.Add(new SqlParameter("@DateFrom", getFromDate.Date));
            selectParamsArrList.Add(new SqlParameter("@DateTo", getToDateNew));

            // Parameter numbering starts at 1 to match the names BuildParameterList put into
            // filterString.
            int parameterId = 1;
            foreach (int id in idList)
            {
                selectParamsArrList.Add(new SqlParameter(GetParameterString(resourceN, parameterId), id));
                parameterId++;
            }

            //Set Table Names
            SetTableMapArray(DS);

            //Set update row source
            UpdRowSource = UpdateRowSource.Both;

            //Set Type of Qry Text
            CmdType = CommandType.Text;

            //Get Data
            GetData();

            // Run after GetData, because it indexes the loaded tables by their mapped names.
            SetDataSetRelations(DS);

            return DataSetToUse;
        }
        #endregion

    }
}
