/*
 * Reads booking models and booking model lists. The two dynamic getters call a stored procedure
 * with flag parameters built from a BookingModelDataSelection and register a table mapping for
 * each result set the flags imply. They then run GetData, add keys and parent–child relations, and
 * decrypt Description. The same flags must reach the parameter, mapping and relation steps,
 * because each step tests Period and Treatment the same way and the relation step names tables
 * that only the mapping creates. GetBookingmodelLists instead builds a text query whose WHERE
 * clause depends on a selection kind and a list of ids.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class BookingModelFetcher : OPUS.DataAccess.General.OPUSFetcher
    {
        protected virtual void SetSelectParams(BookingModelDataSelection DS, int bookingModelID)
        {
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@BookingModelID", bookingModelID));
            // The mask keeps only the Period bit of DS, so other bits set alongside it do not
            // affect this choice.
            if (((int)BookingModelDataSelection.Period & (int)DS) == (int)BookingModelDataSelection.Period)
            {
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Period", 1));
            }
            else
            {
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Period", SqlDbType.BigInt));
            }
            if (((int)BookingModelDataSelection.Treatment & (int)DS) == (int)BookingModelDataSelection.Treatment)
            {
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Treatment", 1));
            }
            else
            {
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Treatment", SqlDbType.BigInt));
            }
        }
        
        /// <summary>
        /// Builds the same flag parameters as the overload above, but without a model id, for
        /// SelectBookingModelDynamic.
        /// </summary>
        protected virtual void SetSelectParams(BookingModelDataSelection DS)
        {
            selectParamsArrList = new System.Collections.ArrayList();

            if (((int)BookingModelDataSelection.Period & (int)DS) == (int)BookingModelDataSelection.Period)
            {
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Period", 1));
            }
            else
            {
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Period", SqlDbType.BigInt));
            }
            if (((int)BookingModelDataSelection.Treatment & (int)DS) == (int)BookingModelDataSelection.Treatment)
            {
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Treatment", 1));
            }
            else
            {
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Treatment", SqlDbType.BigInt));
            }
        }

        /// <summary>
        /// Result sets arrive named Table, Table1, Table2 and so on. Each optional name is built
        /// from the list's current Count, so the names line up only if the procedure returns its
        /// sets in this order.
        /// </summary>
        protected virtual void SetTableMapArray_BookingModelDynamic(BookingModelDataSelection ds)
        {
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "BookingModel"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "BookingModelList"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "lnkBookingModelList"));

            if (((int)BookingModelDataSelection.Period & (int)ds) == (int)BookingModelDataSelection.Period)
            {
                // With Period and Treatment both set, Period becomes Table3, lnkBookingTreatment
                // Table4 and Record Table5; with Treatment alone, lnkBookingTreatment is Table3
                // and Record Table4.
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Period"));
            }
            if (((int)BookingModelDataSelection.Treatment & (int)ds) == (int)BookingModelDataSelection.Treatment)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkBookingTreatment"));
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Record"));
            }
        }

        /// <summary>
        /// The by-id procedure has no list tables, so the optional sets start right after
        /// BookingModel: with both flags, Period is Table1, lnkBookingTreatment Table2 and Record
        /// Table3.
        /// </summary>
        protected virtual void SetTableMapArray_BookingModelDynamicByID(BookingModelDataSelection ds)
        {
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "BookingModel"));
            if (((int)BookingModelDataSelection.Period & (int)ds) == (int)BookingModelDataSelection.Period)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Period"));
            }
            if (((int)BookingModelDataSelection.Treatment & (int)ds) == (int)BookingModelDataSelection.Treatment)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkBookingTreatment"));
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Record"));
            }
        }

        /// <summary>
        /// Runs after GetData and expects the tables that the matching SetTableMapArray method
        /// mapped for the same flags; a table absent from DataSetToUse would make the Tables
        /// lookups below return null.
        /// </summary>
        protected virtual void SetDataSetRelations(BookingModelDataSelection DS)
        {
            SetPrimaryKeyConstraint(DataSetToUse, "BookingModel", "BookingModelID", true, -1, -1);
            if (((int)BookingModelDataSelection.Period & (int)DS) == (int)BookingModelDataSelection.Period)
            {
                // Period rows hang off BookingModel through Booking_ID, both as a foreign key and
                // as a relation named Period that callers can use to reach a model's periods.
                SetPrimaryKeyConstraint(DataSetToUse, "Period", "PeriodID", true, -1, -1);
                SetForeignKeyConstraint(DataSetToUse, "BookingModel", "Period", "BookingModelID", "Booking_ID");
                DataSetToUse.Tables["BookingModel"].ChildRelations.Add("Period", DataSetToUse.Tables["BookingModel"].Columns["BookingModelID"], DataSetToUse.Tables["Period"].Columns["Booking_ID"]);
            }
            if (((int)BookingModelDataSelection.Treatment & (int)DS) == (int)BookingModelDataSelection.Treatment)
            {
                SetPrimaryKeyConstraint(DataSetToUse, "lnkBookingTreatment", "lnkBookingTreatmentID", true, -1, -1);
                SetForeignKeyConstraint(DataSetToUse, "BookingModel", "lnkBookingTreatment", "BookingModelID", "Booking_ID");
                DataSetToUse.Tables["BookingModel"].ChildRelations.Add("lnkBookingTreatment", DataSetToUse.Tables["BookingModel"].Columns["BookingModelID"], DataSetToUse.Tables["lnkBookingTreatment"].Columns["Booking_ID"]);
                // Record is keyed on lnkBookingTreatmentID, the same column that links it to
                // lnkBookingTreatment, so there is at most one Record row per treatment link.
                SetPrimaryKeyConstraint(DataSetToUse, "Record", "lnkBookingTreatmentID", true, -1, -1);
                SetForeignKeyConstraint(DataSetToUse, "lnkBookingTreatment", "Record", "lnkBookingTreatmentID", "lnkBookingTreatmentID");
                DataSetToUse.Tables["lnkBookingTreatment"].ChildRelations.Add("Record", DataSetToUse.Tables["lnkBookingTreatment"].Columns["lnkBookingTreatmentID"], DataSetToUse.Tables["Record"].Columns["lnkBookingTreatmentID"]);
            }
            // The keys and relations stay in place for navigation, but with EnforceConstraints
            // false the DataSet no longer checks them on later changes.
            DataSetToUse.EnforceConstraints = false;
        }

        public virtual DataSet GetBookingModelDynamic(BookingModelDataSelection ds)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectBookingModelDynamic";
            // Parameters, table map, row source and command type are all set before GetData, which
            // runs the procedure named in SelectString.
            SetSelectParams(ds);
            SetTableMapArray_BookingModelDynamic(ds);
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            // Keys and relations are added only after GetData, so they apply to tables that
            // already hold the loaded rows.
            SetDataSetRelations(ds);
            // Description is stored encrypted and is decrypted before the DataSet is returned.
            Decrypt(DataSetToUse, "BookingModel", "Description", "", true);
            return DataSetToUse;
        }

        /// <summary>
        /// Follows the same flow as GetBookingModelDynamic for one model, passing bookingModelID to
        /// the procedure and using the smaller table map.
        /// </summary>
        public virtual DataSet GetBookingModelDynamicByID(BookingModelDataSelection ds, int bookingModelID)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectBookingModelDynamicByID";
            SetSelectParams(ds, bookingModelID);
            SetTableMapArray_BookingModelDynamicByID(ds);
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            SetDataSetRelations(ds);
            Decrypt(DataSetToUse, "BookingModel", "Description", "", true);
            return DataSetToUse;
        }
        
        /// <summary>
        /// Builds a text query for BookingmodelList ids and names whose clause depends on the
        /// selection kind; lists with no business, enterprise or employee are included in every
        /// case.
        /// </summary>
        public virtual DataSet GetBookingmodelLists(BookingmodelListSelection bookingmodelListSelection, List<int> actors)
        {
            try
            {
                string selecttext = "";
                string inselecttext = "";
                selectParamsArrList = null;
                string settext = "";
                string delimiter = "";

                SelectString = "";

                DataSetToUse = new DataSet("BookingmodelListDataSet");

                SelectString = "SELECT BookingmodelListID, ListName FROM BookingmodelList ";
                selecttext += "WHERE (";

                selectParamsArrList = null;

                // For Employee with actors [5, 7], the ids join to "5,7". The clause becomes
                // Employee_ID in (5,7) or Business_ID in (5,7) or Enterprise_ID among the
                // enterprises of businesses 5 and 7, followed by the unassigned-list test.
                if (bookingmodelListSelection == BookingmodelListSelection.Employee )
                {
                    // actors must not be null for the three named kinds, since Count is read; an
                    // empty list adds no condition and leaves settext empty.
                    if (actors.Count > 0)
                    {

                        foreach(int i in actors)
                        {
                            inselecttext = inselecttext + delimiter + i.ToString();
                            delimiter = ",";
                        }

                        selecttext += string.Format("Employee_ID in ({0}) ", inselecttext);
                        selecttext += string.Format("or Business_ID in ({0}) ", inselecttext);
                        selecttext += string.Format("or Enterprise_ID in (SELECT Enterprise_ID FROM Business WHERE Business_ID in ({0}))", inselecttext);
                        settext = " or ";
                    }
                }
                else if (bookingmodelListSelection == BookingmodelListSelection.Business)
                {
                    if (actors.Count > 0)
                    {

                        foreach (int i in actors)
                        {
                            inselecttext = inselecttext + delimiter + i.ToString();
                            delimiter = ",";
                        }

                        selecttext += string.Format("Business_ID in ({0}) ", inselecttext);
                        selecttext += string.Format("or Enterprise_ID in (SELECT Enterprise_ID FROM Business WHERE Business_ID in ({0}))", inselecttext);
                        settext = " or ";
                    }
                }
                else if (bookingmodelListSelection == BookingmodelListSelection.Enterprise)
                {
                    if (actors.Count > 0)
                    {
                        // Only the first id in actors is used for an Enterprise selection; any
                        // further ids are ignored.
                        selecttext += "Enterprise_ID = " + actors[0].ToString();
                        settext = " or ";
                    }
                }

                // settext joins the optional condition to the unassigned test with or; for an
                // empty list or any other selection kind, the WHERE holds only that test.
                selecttext = selecttext + settext + "(Business_ID is null and Enterprise_ID is null and Employee_ID is null))";

                SelectString += selecttext;

                this.tableMapArray = new ArrayList();
                this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "BookingmodelList"));

                this.CmdType = CommandType.Text;
                this.GetData();
                this.SetPrimaryKeyConstraint(this.DataSetToUse, "BookingmodelList", "BookingmodelListID", false);
            }
            catch (SqlException ex)
            {
                throw (ex);
            }
            catch (Exception ex)
            {
                throw (ex);
            }
            return DataSetToUse;
        }        
    }
}
