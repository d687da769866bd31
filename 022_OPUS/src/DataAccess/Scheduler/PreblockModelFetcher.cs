/*
 * Reads preblock models and preblock model lists from the database into DataSets.
 * GetPreblockModelDynamic runs a fixed sequence on shared base-class state. It creates
 * DataSetToUse, names the stored procedure, builds parameters and table mappings from the same
 * PreblockModelDataSelection flags, calls GetData, and only then adds keys and relations to the
 * filled tables. The parameter, mapping and relation steps all test the flags the same way, so the
 * tables the relations look up are mapped exactly when they were requested. GetPreblockmodelLists
 * instead builds a text query whose WHERE clause depends on the selection kind and the actor IDs.
 */
using System;
using System.Collections;
using System.Data.Common;
using System.Data;
using System.Data.SqlClient;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
	public class PreblockModelFetcher : OPUSFetcher
	{
		public PreblockModelFetcher(){}
		
        /// <summary>
        /// Replaces selectParamsArrList on every call, so nothing from an earlier selection is
        /// carried over. Each flag always adds exactly one parameter. When the flag is set, the
        /// parameter has the value 1. Otherwise it is a BigInt parameter created with a type but no
        /// value. Either way, both parameter names are always in the list.
        /// </summary>
        protected virtual void SetSelectParams(PreblockModelDataSelection DS)
        {
		    selectParamsArrList = new ArrayList();

            if ( ( PreblockModelDataSelection.lnkPreblockBasicsItemCodeGroup & DS ) == PreblockModelDataSelection.lnkPreblockBasicsItemCodeGroup )
            {
                selectParamsArrList.Add( new SqlParameter( "@lnkPreblockModelItemCodeGroup", 1 ) );
            }
            else
            {
                selectParamsArrList.Add( new SqlParameter( "@lnkPreblockModelItemCodeGroup", SqlDbType.BigInt ) );
            }
            if ( ( PreblockModelDataSelection.ItemCodeGroupList & DS ) == PreblockModelDataSelection.ItemCodeGroupList )
            {
                selectParamsArrList.Add( new SqlParameter( "@ItemCodeGroupList", 1  ) );
            }
            else
            {
                selectParamsArrList.Add( new SqlParameter( "@ItemCodeGroupList", SqlDbType.BigInt ) );
            }
        }
		
        /// <summary>
        /// Maps only the first result set, to PreblockModel. GetPreblockModelDynamic uses the
        /// flag-based overload below instead.
        /// </summary>
        protected virtual void SetTableMapArray()
        {
		    tableMapArray = new ArrayList();
            tableMapArray.Add( new DataTableMapping("Table", "PreblockModel") );
        }
        /// <summary>
        /// The first three result sets are always mapped. Each optional set takes the next free
        /// index from the current count, so its source name depends on which flags are set. With
        /// both flags set: Table3 is lnkPreblockModelItemCodeGroup, Table4 is ItemCodeGroupList and
        /// Table5 is lnkPreblockModelBookingCategory. With only lnkPreblockBasicsItemCodeGroup set:
        /// Table3 holds the item-code links and Table4 the booking-category links. The order of
        /// these checks has to match the order in which the procedure returns its result sets.
        /// </summary>
        protected virtual void SetTableMapArray( PreblockModelDataSelection DS )
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add( new DataTableMapping("Table", "PreblockModel") );
            tableMapArray.Add( new DataTableMapping("Table1", "PreblockModellist") );
            tableMapArray.Add(new DataTableMapping("Table2", "lnkPreblockModellist"));
            if ( ( PreblockModelDataSelection.lnkPreblockBasicsItemCodeGroup & DS ) == PreblockModelDataSelection.lnkPreblockBasicsItemCodeGroup )
            {
                tableMapArray.Add( new DataTableMapping( "Table" + tableMapArray.Count.ToString(), "lnkPreblockModelItemCodeGroup" ) );
            }
            if ( ( PreblockModelDataSelection.ItemCodeGroupList & DS ) == PreblockModelDataSelection.ItemCodeGroupList )
            {
                tableMapArray.Add( new DataTableMapping( "Table" + tableMapArray.Count.ToString(), "ItemCodeGroupList" ) );
            }
            // Second test of the same flag. It sits after the ItemCodeGroupList check so that the
            // booking-category link set always takes the last index.
            if ((PreblockModelDataSelection.lnkPreblockBasicsItemCodeGroup & DS) == PreblockModelDataSelection.lnkPreblockBasicsItemCodeGroup)
            {
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkPreblockModelBookingCategory"));
            }
        }

        /// <summary>
        /// Keys PreblockModel on PreblockModelID, then switches off constraint checking for the
        /// whole DataSet.
        /// </summary>
        protected virtual void SetDataSetRelations()
        {
            SetPrimaryKeyConstraint( DataSetToUse, "PreblockModel", "PreblockModelID", true, -1, -1 );
            DataSetToUse.EnforceConstraints = false;
        }
        /// <summary>
        /// Must run after GetData, because the tables it keys and relates exist only once they are
        /// filled. Link-table keys, foreign keys and child relations are added only under the same
        /// flag that mapped those tables. Without that flag, the link tables are not mapped, so
        /// there is nothing to relate.
        /// </summary>
        protected virtual void SetDataSetRelations(PreblockModelDataSelection DS)
        {
            SetPrimaryKeyConstraint(DataSetToUse, "PreblockModel", "PreblockModelID", true, -1, -1);
            if ((PreblockModelDataSelection.lnkPreblockBasicsItemCodeGroup & DS) == PreblockModelDataSelection.lnkPreblockBasicsItemCodeGroup)
            {
                SetPrimaryKeyConstraint( DataSetToUse, "lnkPreblockModelItemCodeGroup", "PreblockModel_ID", "ItemcodeGroup_ID" );
                SetForeignKeyConstraint( DataSetToUse, "PreblockModel", "lnkPreblockModelItemCodeGroup", "PreblockModelID", "PreblockModel_ID" );
                // The named relation lets a caller reach a model's item-code-group links from its
                // PreblockModel row with DataRow.GetChildRows.
                DataSetToUse.Tables["PreblockModel"].ChildRelations.Add("lnkPreblockModelItemCodeGroup", DataSetToUse.Tables["PreblockModel"].Columns["PreblockModelID"], DataSetToUse.Tables["lnkPreblockModelItemCodeGroup"].Columns["PreblockModel_ID"]);

                SetPrimaryKeyConstraint(DataSetToUse, "lnkPreblockModelBookingCategory", "PreblockModel_ID", "BookingCategory_GUID");
                SetForeignKeyConstraint(DataSetToUse, "PreblockModel", "lnkPreblockModelBookingCategory", "PreblockModelID", "PreblockModel_ID");
                DataSetToUse.Tables["PreblockModel"].ChildRelations.Add("lnkPreblockModelBookingCategory", DataSetToUse.Tables["PreblockModel"].Columns["PreblockModelID"], DataSetToUse.Tables["lnkPreblockModelBookingCategory"].Columns["PreblockModel_ID"]);
            }
            // Set last, after every key and relation exists, so edits made to the returned DataSet
            // are not checked against them.
            DataSetToUse.EnforceConstraints = false;

        }

        public virtual DataSet GetPreblockModelDynamic(PreblockModelDataSelection DS)
        {
            // A new DataSet on each call, so results from earlier calls on the same fetcher are
            // not mixed in.
            DataSetToUse = new DataSet();

            SelectString = "SelectPreblockModelDynamic";
            SetSelectParams(DS);
            SetTableMapArray(DS);

            UpdRowSource = UpdateRowSource.OutputParameters | UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.StoredProcedure;
            // GetData reads the shared fields assigned above, so all of them must be set before
            // this call.
            GetData();
            SetDataSetRelations(DS);
            return DataSetToUse;
        }

        /// <summary>
        /// Returns the lists owned by the given actors plus the lists with no owner at all, as a
        /// single PreblockModelList table.
        /// </summary>
        public virtual DataSet GetPreblockmodelLists(PreblockmodelListSelection preblockListSelection, System.Collections.Generic.List<int> actors)
        {
            try
            {
                string SelectwhereString = "";
                string SelectId = "";
                string SetDelimiter = "";
                string OrDelimiter = "";
                // No parameters are used: actor IDs are written straight into the SQL text as
                // integers.
                selectParamsArrList = null;
                SelectString = "";

                DataSetToUse = new DataSet("PreblockmodelListDataSet");
                SelectString = "SELECT PreblockModelListID, ListName FROM PreblockModelList ";

                #region CreateSelectString
                SelectwhereString += "WHERE (";
                selectParamsArrList = null;
                // Example: Employee with actors 5 and 7 gives "Employee_ID in (5,7) or Business_ID
                // in (5,7) or Enterprise_ID in (SELECT Enterprise_ID FROM Business WHERE
                // Business_ID in (5,7))". The same ID values are tested against all three columns.
                if (preblockListSelection == PreblockmodelListSelection.Employee)
                {
                    if (actors.Count != 0)
                    {
                        foreach (int emp in actors)
                        {
                            SelectId += SetDelimiter + emp.ToString();
                            SetDelimiter = ",";
                        }
                        SelectwhereString += string.Format("Employee_ID in ({0}) ", SelectId);
                        SelectwhereString += string.Format("or Business_ID in ({0}) ", SelectId);
                        SelectwhereString += string.Format("or Enterprise_ID in (SELECT Enterprise_ID FROM Business WHERE Business_ID in ({0}))", SelectId);
                        OrDelimiter = " or ";
                    }
                }
                else if (preblockListSelection == PreblockmodelListSelection.Business)
                {
                    // Example: Business with actor 4 matches lists of business 4 and of the
                    // enterprise that business 4 belongs to.
                    if (actors.Count != 0)
                    {
                        foreach (int bus in actors)
                        {
                            SelectId += SetDelimiter + bus.ToString();
                            SetDelimiter = ",";
                        }
                        SelectwhereString += string.Format("Business_ID in ({0}) ", SelectId);
                        SelectwhereString += string.Format("or Enterprise_ID in (SELECT Enterprise_ID FROM Business WHERE Business_ID in ({0}))", SelectId);
                        OrDelimiter = " or ";
                    }
                }
                else if (preblockListSelection == PreblockmodelListSelection.Enterprise)
                {
                    // Only the first actor is used; any further IDs in the list are ignored.
                    if (actors.Count != 0)
                    {
                        SelectwhereString += "Enterprise_ID = " + actors[0].ToString();
                        OrDelimiter = " or ";
                    }
                }
                // Always appended, so unowned lists are included in every case. With no actors, or
                // a selection that matches no branch, OrDelimiter stays empty. The clause is then
                // "WHERE ((Business_ID is null and Enterprise_ID is null and Employee_ID is
                // null))".
                SelectwhereString += OrDelimiter + "(Business_ID is null and Enterprise_ID is null and Employee_ID is null))";

                SelectString += SelectwhereString;

                #endregion

                tableMapArray = new ArrayList();
                // The single result set of the text query is mapped to PreblockModelList, the
                // table name the primary key step below expects.
                tableMapArray.Add(new DataTableMapping("Table", "PreblockModelList"));

                CmdType = CommandType.Text;
                GetData();
                SetPrimaryKeyConstraint(DataSetToUse, "PreblockModelList", "PreblockModelListID", false);

            }
            catch (SqlException expc)
            {
                throw expc;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return DataSetToUse;
        }    
	}
}
