/*
 * Loads price data into ADO.NET DataSets through the shared state of the OPUSFetcher base class.
 * Each public method first replaces DataSetToUse, then sets SelectString, CmdType, tableMapArray
 * and sometimes selectParamsArrList and UpdRowSource, then calls GetData and reads the filled
 * tables back from DataSetToUse. Primary keys and relations are added only after GetData, because
 * the named tables exist only once the fetch has filled them. The price list lookups chain
 * together: GetSelectedListOfPriceLists picks a user-defined list of price lists and falls back to
 * the plain GetPriceLists query when that list or its filtered contents come back empty.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using OPUS.Data.Main;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Every method writes to the same inherited fields, so two fetches on one instance must not
    /// overlap; each call overwrites the configuration and the DataSet of the one before it.
    /// </summary>
    public class PriceFetcher : OPUSFetcher
    {
        public PriceFetcher()
        {
        }

        protected virtual void SetPriceListViewTableMapArray()
        {
            // A new list is built on each call, so no mapping from an earlier fetch carries over
            // into this one.
            tableMapArray = new ArrayList();
            // The adapter names its first result set "Table", and this mapping turns that result
            // set into a DataTable named MyPricesView.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "MyPricesView"));
        }

        protected void SetPriceListViewConstraint()
        {
            // The key is also assigned by hand below, so MyPricesView ends up with the single
            // column PriceGUID as its primary key either way.
            SetPrimaryKeyConstraint(DataSetToUse, "MyPricesView", "PriceGUID", false);
            DataColumn[] keys = new DataColumn[1];
            // This lookup needs GetData to have filled MyPricesView already; called before that,
            // Tables["MyPricesView"] is null and the Columns access throws NullReferenceException.
            DataColumn cPriceGUID = DataSetToUse.Tables["MyPricesView"].Columns["PriceGUID"];
            keys[0] = cPriceGUID;
            DataSetToUse.Tables["MyPricesView"].PrimaryKey = keys;
        }

        protected void SetPriceTableMapArray()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Price"));
        }

        /// <summary>
        /// The stored procedure's result sets arrive as Table, Table1, Table2 and so on, and each
        /// mapping renames one of them to its DataSet table.
        /// </summary>
        protected virtual void SetPriceListTablesTableMapArray()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "TreatmentCode"));
            // Count is read before each Add, so the names come out as Table1 for VAT, Table2 for
            // PriceGroup and Table3 for lnkPriceTreatmentCode.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(),
                "VAT"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" +
                tableMapArray.Count.ToString(), "PriceGroup"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" +
                tableMapArray.Count.ToString(), "lnkPriceTreatmentCode"));
            // This name is fixed rather than counted, so the seventh result set maps to PriceList,
            // and result sets named Table4 and Table5 get no mapping in this list.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table6", "PriceList"));
        }

        protected virtual void SetSelectParams(Guid priceGUID)
        {
            selectParamsArrList = new ArrayList();

            Guid id = Guid.Empty;
            // Whatever the branch, id ends up equal to priceGUID, so an Empty input is sent as an
            // Empty parameter value.
            if(priceGUID != System.Guid.Empty)
                id = priceGUID;

            // The value always goes out as @PriceGUID, whichever kind of GUID the caller passes
            // in.
            selectParamsArrList.Add(new SqlParameter("@PriceGUID", id));
        }

        protected virtual void SetPriceListTablesRelations()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "TreatmentCode", "TreatmentCodeID", true);  //identity table, not a long table
            SetPrimaryKeyConstraint(DataSetToUse, "VAT", "VATID", true);  //identity table, not a long table
            SetPrimaryKeyConstraint(DataSetToUse, "PriceGroup", "PriceGroupID", true);  //identity table, not a long table
            SetPrimaryKeyConstraint(DataSetToUse, "PriceList", "PriceListGUID", false);
            // The link table gets a composite key of (TreatmentCode_ID, Price_GUID), so a price
            // can carry many treatment codes but each pair may appear only once.
            DataColumn[] keys = new DataColumn[2];
            DataColumn c1 = DataSetToUse.Tables["TreatmentCode"].Columns["TreatmentCodeID"];
            DataColumn c2 = DataSetToUse.Tables["lnkPriceTreatmentCode"].Columns["TreatmentCode_ID"];
            DataColumn c3 = DataSetToUse.Tables["lnkPriceTreatmentCode"].Columns["Price_GUID"];
            keys[0] = c2;
            keys[1] = c3;
            // Parent is TreatmentCode.TreatmentCodeID and child is
            // lnkPriceTreatmentCode.TreatmentCode_ID; adding the relation also creates the
            // matching unique and foreign key constraints.
            DataRelation relation = new DataRelation("TCodeTolnkP", c1, c2);
            DataSetToUse.Tables["lnkPriceTreatmentCode"].PrimaryKey = keys;
            DataSetToUse.Relations.Add(relation);
            // With enforcement on, link rows whose TreatmentCode_ID has no parent row, or
            // duplicate key pairs, raise an exception instead of loading quietly.
            DataSetToUse.EnforceConstraints = true;
        }

        public virtual DataSet GetPrice()
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectPrice";
            SetPriceTableMapArray();
            // UpdRowSource is set here although this method only reads; the setting stays in the
            // shared fields for whatever uses them next.
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = System.Data.CommandType.StoredProcedure;
            try
            {
                GetData();
                return DataSetToUse;
            }
            catch (SqlException ex)
            {
                // SQL errors reach the caller; any other exception type is not caught here at all.
                throw ex;
            }
        }

        public virtual DataSet GetPriceByType(List<int> type)
        {
            try
            {
                System.Text.StringBuilder sb = new System.Text.StringBuilder();

                DataSetToUse = new DataSet();

                // The integer types are joined with ", " between them; for example, [1, 3] gives
                // "1, 3", which becomes "WHERE Type in(1, 3)".
                for (int index = 0; index < type.Count; index++)
                {
                    if (sb.Length > 0)
                    {
                        sb.Append(", " + type[index].ToString());
                    }
                    else
                    {
                        sb.Append(type[index].ToString());
                    }
                }

                SelectString = "";

                SelectString = " SELECT * " + "\n";
                SelectString += " FROM   TreatmentCode" + "\n";

                // An empty list adds no WHERE clause, so every TreatmentCode row is returned. A
                // null list throws at type.Count, and the exception is rethrown.
                if (sb.Length > 0)
                {
                    SelectString += " WHERE Type in(" + sb + ")";
                }

                SelectString += "\n";

                // The RIGHT OUTER JOIN keeps every Price row. A price with no link rows comes back
                // once with a null TreatmentCode_ID, and a price linked to n codes comes back n
                // times.
                SelectString += " SELECT Price.PriceGUID, Price.TS_Price, Price.PriceName, Price.PriceCode, Price.Description, Price.ValidSurfaces, lnkPriceTreatmentCode.TreatmentCode_ID " + "\n";
                SelectString += " FROM lnkPriceTreatmentCode RIGHT OUTER JOIN " + "\n";
                SelectString += " Price ON lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID " + "\n";

                SelectString += "\n";
                SelectString += "SELECT * FROM VAT ";

                // The batch holds three statements, so the three result sets map in order to
                // TreatmentCode, Price and VAT.
                tableMapArray = new ArrayList();
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "TreatmentCode"));
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "Price"));
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "VAT"));

                CmdType = System.Data.CommandType.Text;
                GetData();

                return DataSetToUse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public virtual DataSet GetlnkPriceTreatmentCode(Guid priceGuid, int treatmentCode)
        {
            try
            {
                System.Text.StringBuilder sb = new System.Text.StringBuilder();

                DataSetToUse = new DataSet();
                selectParamsArrList = new ArrayList();

                // Both filters are optional. An Empty GUID skips the price filter, and a
                // treatmentCode of zero or less skips the code filter; with neither, every link
                // row is returned.
                if(priceGuid != Guid.Empty)
                {
                    // The trailing space lets a following "AND" clause join correctly; for
                    // example, a GUID and code 5 give "WHERE Price_GUID = @Price_GUID AND
                    // TreatmentCode_ID = @TreatmentCode".
                    sb.Append("WHERE Price_GUID = @Price_GUID ");
                    selectParamsArrList.Add(new SqlParameter("@Price_GUID", priceGuid));
                }
                if(treatmentCode > 0)
                {
                    if(sb.Length > 0)
                    {
                        sb.Append("AND TreatmentCode_ID = @TreatmentCode");
                    }
                    else
                    {
                        sb.Append("WHERE TreatmentCode_ID = @TreatmentCode");
                    }
                    selectParamsArrList.Add(new SqlParameter("@TreatmentCode", treatmentCode));
                }

                SelectString = "";

                SelectString = " SELECT * " + "\n";
                SelectString += " FROM lnkPriceTreatmentCode " + "\n";
                SelectString += sb.ToString();


                tableMapArray = new ArrayList();
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "lnkPriceTreatmentCode"));

                CmdType = System.Data.CommandType.Text;
                GetData();

                return DataSetToUse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public virtual Guid GetDefaultPriceListGUID(int type)
        {
            try
            {
                // Among the default lists of the given type, the one with the earliest StartDate
                // is returned, because ORDER BY runs ascending.
                object priceGuid = ExecuteSQLScalar("SELECT TOP 1 PriceListGUID FROM PriceList WHERE (Type = " + type.ToString() +
                    ") And (DefaultList = 1) ORDER BY StartDate ");

                // A missing row and a NULL value both come back as Guid.Empty, so callers test for
                // Empty rather than for null.
                if(priceGuid == null)
                {
                    return Guid.Empty;
                }
                else if(priceGuid.GetType() == typeof(DBNull))
                {
                    return Guid.Empty;
                }
                else
                {
                    // The unboxing cast needs the column to arrive as a Guid; any other type
                    // throws InvalidCastException.
                    return (Guid)priceGuid;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public virtual Guid GetLatestPriceListByDate(int type)
        {
            try
            {
                object priceGuid = null;

                // This picks the list of the type with the latest StartDate that is not later than
                // the database server's current time, so lists dated in the future are skipped.
                priceGuid = ExecuteSQLScalar("SELECT TOP 1 PriceListGUID FROM PriceList WHERE (Type = " + type.ToString() +
                    "  AND StartDate <= GetDate()) ORDER BY StartDate DESC");

                if(priceGuid == null)
                {
                    return Guid.Empty;
                }
                else if(priceGuid.GetType() == typeof(DBNull))
                {
                    return Guid.Empty;
                }
                else
                {
                    return (Guid)priceGuid;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public virtual DataSet GetPriceGroups()
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectPriceGroups";
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PriceGroup"));
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = System.Data.CommandType.StoredProcedure;

            try
            {
                GetData();
                return DataSetToUse;
            }
            catch (SqlException ex)
            {
                throw ex;
            }
        }

        public virtual DataSet GetPriceListView()
        {
            try
            {
                DataSetToUse = new DataSet();
                // The brackets quote the procedure name as a SQL identifier.
                SelectString = "[SelectPriceListView]";
                SetPriceListViewTableMapArray();
                UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
                CmdType = System.Data.CommandType.StoredProcedure;
                GetData();
                // The key is set after GetData because MyPricesView exists only once the fetch has
                // filled it.
                SetPriceListViewConstraint();
                return DataSetToUse;
            }
            catch (SqlException ex)
            {
                throw ex;
            }
        }

        public DataSet GetPriceListViewByPriceListId(Guid priceListGUID)
        {
            try
            {
                DataSetToUse = new DataSet();
                SelectString = "[SelectPriceListViewByPriceListID]";
                // The price list GUID goes through SetSelectParams and is therefore sent under the
                // parameter name @PriceGUID.
                SetSelectParams(priceListGUID);
                SetPriceListViewTableMapArray();
                UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
                CmdType = System.Data.CommandType.StoredProcedure;
                GetData();
                SetPriceListViewConstraint();
                return DataSetToUse;
            }
            catch (SqlException ex)
            {
                throw ex;
            }
        }

        public DataSet GetPriceListViewByPriceGUID(Guid priceGUID)
        {

            try
            {
                DataSetToUse = new DataSet();

                DataColumn[] keys = new DataColumn[2];

                selectParamsArrList = new ArrayList();
                // One parameter serves both statements in the batch, so the view rows and the link
                // rows refer to the same price.
                selectParamsArrList.Add(new SqlParameter("@PriceGUID", priceGUID));

                SelectString = "";

                SelectString = " SELECT * " + "\n";
                SelectString += " FROM   ViewPrices" + "\n";
                // Only active rows come from ViewPrices, while the link rows below carry no Active
                // filter.
                SelectString += " WHERE PriceGUID = @PriceGUID AND Active = 1 ";
                SelectString += "\n";
                SelectString += " SELECT * " + "\n";
                SelectString += " FROM   lnkPriceTreatmentCode" + "\n";
                SelectString += " WHERE Price_GUID = @PriceGUID";

                tableMapArray = new ArrayList();
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "MyPricesView"));
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "lnkPriceTreatmentCode"));

                CmdType = System.Data.CommandType.Text;
                GetData();

                DataColumn c1 = DataSetToUse.Tables["MyPricesView"].Columns["PriceGUID"];
                DataColumn c2 = DataSetToUse.Tables["MyPricesView"].Columns["PricesGUID"];
                DataColumn c3 = DataSetToUse.Tables["MyPricesView"].Columns["PriceListGUID"];
                // The primary key is the pair (PriceGUID, PriceListGUID), so a price may appear
                // once for each price list; a duplicate pair makes the PrimaryKey assignment
                // throw.
                keys[0] = c1;
                keys[1] = c3;
                DataSetToUse.Tables["MyPricesView"].PrimaryKey = keys;

                return DataSetToUse;
            }
            catch (SqlException ex)
            {
                throw ex;
            }
        }

        public DataSet GetSelectedListOfPriceLists(PriceListSelection priceListSelection, List<int> actors, int employeeId, 
            int businessId, int enterpriseId)
        {
            this.DataSetToUse = new DataSet("ListOfPriceLists");

            this.selectParamsArrList = new ArrayList();
            
            this.selectParamsArrList.Add(new SqlParameter("@Employee_ID", employeeId));
            this.selectParamsArrList.Add(new SqlParameter("@Business_ID", businessId));
            this.selectParamsArrList.Add(new SqlParameter("@Enterprise_ID", enterpriseId));

            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            // Each branch keeps at most one row, the first by ListName, so up to four candidates
            // return: the employee's list, the business's list, the enterprise's list, then a list
            // with no owner, in that order within the statement.
            sb.AppendLine("SELECT * FROM (SELECT TOP 1 * FROM ListOfPriceLists WHERE Employee_ID = @Employee_ID ORDER BY ListName) AS table1");
            sb.AppendLine("UNION ALL");
            sb.AppendLine("SELECT * FROM (SELECT TOP 1 * FROM ListOfPriceLists WHERE Business_ID = @Business_ID ORDER BY ListName) AS table2");
            sb.AppendLine("UNION ALL");
            sb.AppendLine("SELECT * FROM (SELECT TOP 1 * FROM ListOfPriceLists WHERE Enterprise_ID = @Enterprise_ID ORDER BY ListName) AS table3");
            sb.AppendLine("UNION ALL");
            sb.AppendLine("SELECT * FROM (SELECT TOP 1 * FROM ListOfPriceLists WHERE (Enterprise_ID IS NULL AND Business_ID IS NULL AND Employee_ID IS NULL) ORDER BY ListName) AS table4");

            this.SelectString = sb.ToString();

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "ListOfPriceLists"));

            this.CmdType = System.Data.CommandType.Text;
            GetData();

            // With no candidate at all, the method falls back to the price lists chosen by the
            // owner filter alone.
            if(this.DataSetToUse.Tables[0].Rows.Count == 0)
                return this.GetPriceLists(priceListSelection, actors);

            // The first returned row is taken as the chosen list; the cast needs
            // ListOfPriceListsID to be an int.
            int listOfPriceListsId = (int)this.DataSetToUse.Tables[0].Rows[0]["ListOfPriceListsID"];

            // This call replaces DataSetToUse, so the ListOfPriceLists data loaded above is not
            // part of the result.
            DataSet priceLists = this.GetPriceLists(priceListSelection, actors, listOfPriceListsId);

            // When the chosen list holds no price list that passes the filter, the plain
            // owner-based query is used instead.
            if (priceLists.Tables[0].Rows.Count == 0)
                return this.GetPriceLists(priceListSelection, actors);

            return priceLists;
        }

        public DataSet GetPriceLists(PriceListSelection priceListSelection, List<int> actors)
        {
            this.SelectString = "";
            this.DataSetToUse = new DataSet("PriceListDataSet");
            // Setting the list to null means this query sends no parameters; the filter values are
            // written straight into the SQL text.
            this.selectParamsArrList = null;

            this.SelectString = "SELECT PriceListGUID, Name, DefaultList FROM PriceList WHERE ";

            this.SelectString += this.GetPriceListsWhereCondition(priceListSelection, actors);

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PriceList"));

            this.CmdType = System.Data.CommandType.Text;
            GetData();

            // PriceListGUID becomes the key of the result, so each price list can appear only once
            // in it.
            SetPrimaryKeyConstraint(this.DataSetToUse, "PriceList", "PriceListGUID", false);

            return this.DataSetToUse;
        }

        public DataSet GetPriceLists(PriceListSelection priceListSelection, List<int> actors, int listOfPriceListsId)
        {
            this.SelectString = "";
            this.DataSetToUse = new DataSet("PriceListDataSet");
            
            this.selectParamsArrList = new ArrayList();
            // Only the list id travels as a parameter; the actor ids are written into the text by
            // the where-condition helper.
            this.selectParamsArrList.Add(new SqlParameter("@ListOfPriceLists_ID", listOfPriceListsId));

            StringBuilder sb = new StringBuilder();
            sb.AppendLine("SELECT PriceListGUID, Name, DefaultList FROM lnkListOfPriceLists L");
            sb.AppendLine("INNER JOIN PriceList P ON P.PriceListGUID = L.PriceList_GUID");
            sb.AppendLine("WHERE ListOfPriceLists_ID = @ListOfPriceLists_ID AND ");

            // Passing true drops the Active filter, so a user-defined list also returns inactive
            // price lists of type 1.
            sb.AppendLine(this.GetPriceListsWhereCondition(priceListSelection, actors, true));
            // Rows follow the Priority stored on each link row, which matters because callers that
            // read the first row get the highest-priority list.
            sb.AppendLine("ORDER BY L.Priority");

            this.SelectString = sb.ToString();

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PriceList"));

            this.CmdType = System.Data.CommandType.Text;
            GetData();

            SetPrimaryKeyConstraint(this.DataSetToUse, "PriceList", "PriceListGUID", false);

            return this.DataSetToUse;
        }

        /// <summary>
        /// Builds a parenthesised owner filter, always followed by "AND [Type] = 1". For Business
        /// with actors [4, 7] it yields " (Business_ID IN (4,7) OR Enterprise_ID IN (SELECT
        /// Enterprise_ID FROM Business WHERE Business_ID IN (4,7)) OR (Business_ID IS NULL AND
        /// Enterprise_ID IS NULL)) AND [Active] = 1 AND [Type] = 1 ".
        /// </summary>
        private string GetPriceListsWhereCondition(PriceListSelection priceListSelection, List<int> actors, 
            bool isUserDefinedList = false)
        {
            string strSQL = " (";
            string delimList = "";
            string orderby = "";
            string strDelim = "";
            string additionalFilter = "";

            if(priceListSelection == PriceListSelection.Business)
            {
                // With an empty actor list the owner clauses and " OR " are left out, giving "
                // ((Business_ID IS NULL AND Enterprise_ID IS NULL)) ", so only unowned lists
                // match.
                if(actors.Count != 0)
                {

                    // strDelim starts empty and becomes "," after the first item, so no leading
                    // comma appears; for example, [4, 7] gives "4,7".
                    foreach(int item in actors)
                    {
                        delimList = delimList + strDelim + item.ToString();
                        strDelim = ",";
                    }

                    strSQL += string.Format("Business_ID IN ({0}) ", delimList);
                    strSQL += string.Format("OR Enterprise_ID IN (SELECT Enterprise_ID FROM Business WHERE Business_ID IN ({0}))", delimList);

                    orderby = " OR ";
                }
            }
            else if(priceListSelection == PriceListSelection.Enterprise)
            {
                if(actors.Count != 0)
                {
                    // Only the first actor is used for the enterprise filter; any further entries
                    // in the list are ignored.
                    strSQL = strSQL + "Enterprise_ID = " + actors[0].ToString();
                    orderby = " OR ";
                }
            }

            if(!isUserDefinedList)
                additionalFilter = "AND [Active] = 1 ";

            // Selection values other than Business and Enterprise leave orderby empty, so they
            // match unowned lists only. The condition ends with a trailing space so that the text
            // after it joins correctly.
            strSQL = strSQL + orderby + "(Business_ID IS NULL AND Enterprise_ID IS NULL)) " + additionalFilter + "AND [Type] = 1 ";

            return strSQL;
        }

        public virtual DataSet GetInsuranceLists(InsuranceListSelection insuranceListSelection, List<int> actors)
        {
            try
            {
                string delimList = "";
                string strDelim = "";
                string orderby = "";
                string strSQL = "";

                selectParamsArrList = null;
                SelectString = "";
                DataSetToUse = new DataSet("PriceListDataSet");

                SelectString = "SELECT PriceListGUID, Name, DefaultList, InsuranceSystem FROM PriceList ";
                strSQL += "WHERE (";
                selectParamsArrList = null;

                // The filter matches the one built in GetPriceListsWhereCondition, but it selects
                // Type = 2 lists, always requires Active = 1, sorts by Name and also returns
                // InsuranceSystem.
                if (insuranceListSelection == InsuranceListSelection.Business)
                {
                    for (int index = 0; index < actors.Count; index++)
                    {
                        delimList = delimList + strDelim + actors[index].ToString();
                        strDelim = ",";
                    }

                    // With an empty actors list the owner filter is skipped, so only unowned
                    // lists are matched.
                    if (actors.Count != 0)
                    {
                        strSQL = strSQL + "Business_ID in(" + delimList + ") ";
                        strSQL = strSQL + "or Enterprise_ID in(SELECT Enterprise_ID FROM Business WHERE Business_ID in(" + delimList + "))";
                        orderby = " or ";
                    }
                }

                if (insuranceListSelection == InsuranceListSelection.Enterprise)
                {
                    // This branch reads actors[0] without checking Count, so the Enterprise
                    // selection needs at least one actor or it throws ArgumentOutOfRangeException.
                    strSQL = strSQL + "Enterprise_ID = " + actors[0].ToString();
                    orderby = " or ";
                }

                // For example, Business with actors [4] gives "WHERE (Business_ID in(4) or
                // Enterprise_ID in(SELECT Enterprise_ID FROM Business WHERE Business_ID in(4)) or
                // (Business_ID is null and Enterprise_ID is null)) and Active = 1 and Type = 2
                // Order By Name".
                strSQL = strSQL + orderby + "(Business_ID is null and Enterprise_ID is null)) and Active = 1 and Type = 2 Order By Name";
                SelectString += strSQL;

                tableMapArray = new ArrayList();
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "InsuranceList"));
                CmdType = System.Data.CommandType.Text;

                GetData();

                // The key is set on InsuranceList, the table name given by the mapping above, not
                // on PriceList.
                SetPrimaryKeyConstraint(DataSetToUse, "InsuranceList", "PriceListGUID", false);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return DataSetToUse;
        }

        public virtual DataSet GetPriceListTables()
        {
            DataSetToUse = new DataSet();
            SelectString = "[SelectPriceListTables]";
            // The mappings must be in place before GetData so that each result set lands under the
            // table name the relation code below looks up.
            SetPriceListTablesTableMapArray();
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = System.Data.CommandType.StoredProcedure;
            try
            {
                GetData();
                // Relations and enforced constraints are added after the fill, so rows that break
                // them make this call throw, and the exception reaches the caller.
                SetPriceListTablesRelations();
                return DataSetToUse;
            }
            catch (SqlException ex)
            {
                throw ex;
            }
        }

    }
}
