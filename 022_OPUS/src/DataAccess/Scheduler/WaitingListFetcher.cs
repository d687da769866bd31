/*
 * Reads waiting-list (ghost booking) data and booking-history reports into DataSets for the
 * scheduler. The dynamic and by-ID loaders follow one sequence: build the SqlParameter list, build
 * the DataTableMapping list that renames the procedure's result sets, set the command type, call
 * GetData, then add keys and relations and decrypt Description columns. A WaitingListDataSelection
 * flags value drives the dynamic path, and the parameter, mapping and relation builders test the
 * same flags in the same order so each result set lands under the right table name. The report
 * methods instead build SQL text and map their single result set to BookingHistory.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using OPUS.Data.Scheduler;

namespace OPUS.DataAccess.Scheduler
{
	public class WaitingListFetcher : OPUS.DataAccess.General.OPUSFetcher
	{
        public WaitingListFetcher() {}

        ////////////////////////////////////////////////////////////////////

        protected virtual void SetSelectParams(WaitingListDataSelection DS)
        {
            // Each of the six flags is tested with (DS & flag) == flag, which holds only when
            // every bit of that flag is set in DS. A selected flag sends the value 1; an
            // unselected one still adds its parameter, so all six names are present on every call.
            selectParamsArrList = new ArrayList();

            if ((((int)DS) & (int)WaitingListDataSelection.Period) == 
                (int)WaitingListDataSelection.Period)
            {
                selectParamsArrList.Add(new SqlParameter("@Period", 1));
            }
            else
            {
                // Declares the parameter as BigInt without assigning a value, which is how an
                // unselected flag differs from the 1 sent above.
                selectParamsArrList.Add(new SqlParameter("@Period", SqlDbType.BigInt));
            }


            if ((((int)DS) & (int)WaitingListDataSelection.Appointments) == 
                (int)WaitingListDataSelection.Appointments)
            {
                selectParamsArrList.Add(new SqlParameter("@Appointments", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@Appointments", SqlDbType.BigInt));
            }

            if ((((int)DS) & (int)WaitingListDataSelection.Treatment) == 
                (int)WaitingListDataSelection.Treatment)
            {
                selectParamsArrList.Add(new SqlParameter("@Treatment", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@Treatment", SqlDbType.BigInt));
            }
            
            
            if ((((int)DS) & (int)WaitingListDataSelection.DentalRecord) == 
                (int)WaitingListDataSelection.DentalRecord)
            {
                selectParamsArrList.Add(new SqlParameter("@DentalRecord", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@DentalRecord", SqlDbType.BigInt));
            }

            if ((((int)DS) & (int)WaitingListDataSelection.BookingHistory) == 
                (int)WaitingListDataSelection.BookingHistory)
            {
                selectParamsArrList.Add(new SqlParameter("@BookingHistory", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@BookingHistory", SqlDbType.BigInt));
            }

            if ((((int)DS) & (int)WaitingListDataSelection.ExecuteOrder) ==  
                (int)WaitingListDataSelection.ExecuteOrder)
            {
                selectParamsArrList.Add(new SqlParameter("@ExecuteOrder", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@ExecuteOrder", SqlDbType.BigInt));
            }
        }

        /// <summary>
        /// Starts from the six flag parameters, which reset the list, and appends the business,
        /// employee and patient filters, the active-patient switch and the execute-order GUID.
        /// </summary>
        protected virtual void SetSelectParams(WaitingListDataSelection DS,
            int business_ID, int employee_ID, int patient_ID, bool onlyActivePatients, Guid executeOrder_GUID)
        {
            SetSelectParams(DS);
            
            selectParamsArrList.Add(new SqlParameter("@Business_ID", business_ID));
            selectParamsArrList.Add(new SqlParameter("@Employee_ID", employee_ID));
            selectParamsArrList.Add(new SqlParameter("@Patient_ID", patient_ID));
            selectParamsArrList.Add(new SqlParameter("@OnlyActivePatients", onlyActivePatients));
            selectParamsArrList.Add(new SqlParameter("@ExecuteOrderGUID", executeOrder_GUID));
        }

        /// <summary>
        /// Same as the overload above plus the registration date range, for the WithinDates
        /// procedure.
        /// </summary>
        protected virtual void SetSelectParams(WaitingListDataSelection DS,
            int business_ID, int employee_ID, int patient_ID, bool onlyActivePatients, Guid executeOrder_GUID,
            DateTime regDateFrom, DateTime regDateTo)
        {
            SetSelectParams(DS);

            selectParamsArrList.Add(new SqlParameter("@Business_ID", business_ID));
            selectParamsArrList.Add(new SqlParameter("@Employee_ID", employee_ID));
            selectParamsArrList.Add(new SqlParameter("@Patient_ID", patient_ID));
            selectParamsArrList.Add(new SqlParameter("@OnlyActivePatients", onlyActivePatients));
            selectParamsArrList.Add(new SqlParameter("@ExecuteOrderGUID", executeOrder_GUID));
            selectParamsArrList.Add(new SqlParameter("@RegDateFrom", regDateFrom));
            selectParamsArrList.Add(new SqlParameter("@RegDateTo", regDateTo));            
        }


        /// <summary>
        /// Replaces any earlier list with the single ghost booking ID used by
        /// SelectGhostBookingByID.
        /// </summary>
        protected virtual void SetSelectParams2(int ghostBookingID)
        {
            selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@GhostBookingID", ghostBookingID));
            
        }


        //////////////////////////////////////////////////////////////////////////////////////

        protected virtual void SetTableMapArray()
        {
            // Maps the first result set to GhostBooking and the second to Booking; Count is 1
            // after the first Add, so the second name is Table1.
            tableMapArray = new ArrayList();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "GhostBooking"));

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Booking"));

        }


        protected virtual void SetTableMapArray2()
        {
            tableMapArray = new ArrayList();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "GhostBooking"));

            // Count grows with each Add, so these names come out as Table1 and then Table2; the
            // procedure must return ghost bookings, periods and treatment links in that order.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Period"));

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkBookingTreatment"));

        }


        /// <summary>
        /// Only selected flags add a mapping, and each name is built from the current Count, so the
        /// numbering has no gaps. For DS = Period | Treatment: Table goes to GhostBooking, Table1
        /// to Period, Table2 to lnkBookingTreatment. The procedure has to return one set per
        /// selected flag in this same order, or tables get the wrong names.
        /// </summary>
        protected virtual void SetTableMapArray(WaitingListDataSelection DS)
        {
            tableMapArray = new ArrayList();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "GhostBooking"));

            if ((((int)DS) & (int)WaitingListDataSelection.Period) ==
                (int)WaitingListDataSelection.Period)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Period"));
            }            

            if ((((int)DS) & (int)WaitingListDataSelection.Appointments) == 
                (int)WaitingListDataSelection.Appointments)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Booking"));
            }

            if ((((int)DS) & (int)WaitingListDataSelection.Treatment) == 
                (int)WaitingListDataSelection.Treatment)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkBookingTreatment"));
            }
            
            
            if ((((int)DS) & (int)WaitingListDataSelection.DentalRecord) == 
                (int)WaitingListDataSelection.DentalRecord)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Record"));
            }

            if ((((int)DS) & (int)WaitingListDataSelection.BookingHistory) == 
                (int)WaitingListDataSelection.BookingHistory)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "BookingHistory"));
            }

            if ((((int)DS) & (int)WaitingListDataSelection.ExecuteOrder) == 
                (int)WaitingListDataSelection.ExecuteOrder)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "ExecuteOrder"));
            }
        }

        /// <summary>
        /// Links GhostBooking to Booking on GhostBookingID; DataRelationCollection.Add with these
        /// arguments also creates a unique constraint on the parent column and a foreign key on the
        /// child.
        /// </summary>
        protected virtual void SetDataSetRelations()
        {
            DataSetToUse.Tables["GhostBooking"].ChildRelations.Add("Booking",
                DataSetToUse.Tables["GhostBooking"].Columns["GhostBookingID"],
                DataSetToUse.Tables["Booking"].Columns["GhostBookingID"]);

            // Turning enforcement off keeps the constraints in the schema but stops the DataSet
            // from checking rows against them.
            DataSetToUse.EnforceConstraints = false;

        }


        /// <summary>
        /// Used for the by-ID load: only Period is related to GhostBooking, through
        /// Period.Booking_ID; the lnkBookingTreatment table gets no relation.
        /// </summary>
        protected virtual void SetDataSetRelations2()
        {
            DataSetToUse.Tables["GhostBooking"].ChildRelations.Add("Period",
                DataSetToUse.Tables["GhostBooking"].Columns["GhostBookingID"],
                DataSetToUse.Tables["Period"].Columns["Booking_ID"]);

            DataSetToUse.EnforceConstraints = false;

        }

        /// <summary>
        /// Must run after GetData, since it looks tables up by the names SetTableMapArray(DS) gave
        /// them, and with the same DS, as each branch touches only the tables its flag mapped.
        /// GhostBooking always gets a primary key; each other selected table gets a key and, except
        /// ExecuteOrder, a foreign key and a named relation to its parent.
        /// </summary>
        protected virtual void SetDataSetRelations(WaitingListDataSelection DS)
        {
            SetPrimaryKeyConstraint(DataSetToUse, "GhostBooking", "GhostBookingID", true, -1, -1); 

            if ((((int)DS) & (int)WaitingListDataSelection.Period) == 
                (int)WaitingListDataSelection.Period)
            {
                SetPrimaryKeyConstraint(DataSetToUse, "Period", "PeriodID", true, -1, -1); 

                SetForeignKeyConstraint(DataSetToUse, "GhostBooking", "Period", "GhostBookingID", "Booking_ID");

                DataSetToUse.Tables["GhostBooking"].ChildRelations.Add("Period",
                    DataSetToUse.Tables["GhostBooking"].Columns["GhostBookingID"],
                    DataSetToUse.Tables["Period"].Columns["Booking_ID"]);
            }

            if ((((int)DS) & (int)WaitingListDataSelection.Appointments) ==
                (int)WaitingListDataSelection.Appointments)
            {
                // Booking's key is the pair GhostBookingID, BookingID, so the same BookingID may
                // appear under more than one ghost booking.
                string [] bookingTablePrimaryKeyColumnsNames = new string[2];
                bookingTablePrimaryKeyColumnsNames[0] = "GhostBookingID";
                bookingTablePrimaryKeyColumnsNames[1] = "BookingID";

                SetPrimaryKeyConstraint(DataSetToUse, "Booking", bookingTablePrimaryKeyColumnsNames);

                SetForeignKeyConstraint(DataSetToUse, "GhostBooking", "Booking", "GhostBookingID", "GhostBookingID");

                DataSetToUse.Tables["GhostBooking"].ChildRelations.Add("Booking",
                    DataSetToUse.Tables["GhostBooking"].Columns["GhostBookingID"],
                    DataSetToUse.Tables["Booking"].Columns["GhostBookingID"]);
            }

            if ((((int)DS) & (int)WaitingListDataSelection.Treatment) ==
                (int)WaitingListDataSelection.Treatment)
            {
                SetPrimaryKeyConstraint(DataSetToUse, "lnkBookingTreatment", "lnkBookingTreatmentID", true, -1, -1); 

                SetForeignKeyConstraint(DataSetToUse, "GhostBooking", "lnkBookingTreatment", "GhostBookingID", "Booking_ID");

                DataSetToUse.Tables["GhostBooking"].ChildRelations.Add("lnkBookingTreatment",
                    DataSetToUse.Tables["GhostBooking"].Columns["GhostBookingID"],
                    DataSetToUse.Tables["lnkBookingTreatment"].Columns["Booking_ID"]);

            }
            
            
            if ((((int)DS) & (int)WaitingListDataSelection.DentalRecord) ==
                (int)WaitingListDataSelection.DentalRecord)
            {
                // The Record relation's parent is lnkBookingTreatment, so DentalRecord needs
                // Treatment selected too; otherwise that table was never mapped and the lookup
                // finds no table.
                SetPrimaryKeyConstraint(DataSetToUse, "Record", "RecordID", true, -1, -1); 

                SetForeignKeyConstraint(DataSetToUse, "lnkBookingTreatment", "Record", "lnkBookingTreatmentID", "lnkBookingTreatmentID", "FK_lnkBookingTreatmentDentalRecord");

                DataSetToUse.Tables["lnkBookingTreatment"].ChildRelations.Add("RecordlnkBookingTreatment",
                    DataSetToUse.Tables["lnkBookingTreatment"].Columns["lnkBookingTreatmentID"],
                    DataSetToUse.Tables["Record"].Columns["lnkBookingTreatmentID"]);
            }

            if ((((int)DS) & (int)WaitingListDataSelection.BookingHistory) ==
                (int)WaitingListDataSelection.BookingHistory)
            {
                SetPrimaryKeyConstraint(DataSetToUse, "BookingHistory", "BookingHistoryID", true, -1, -1); 

                SetForeignKeyConstraint(DataSetToUse, "GhostBooking", "BookingHistory", "GhostBookingID", "GhostBookingID");

                DataSetToUse.Tables["GhostBooking"].ChildRelations.Add("BookingHistory",
                    DataSetToUse.Tables["GhostBooking"].Columns["GhostBookingID"],
                    DataSetToUse.Tables["BookingHistory"].Columns["GhostBookingID"]);
            }

            if ((((int)DS) & (int)WaitingListDataSelection.ExecuteOrder) == 
                (int)WaitingListDataSelection.ExecuteOrder)
            {
                // ExecuteOrder only gets a key on its GUID column; it is not related to any other
                // table.
                SetPrimaryKeyConstraint(DataSetToUse, "ExecuteOrder", "ExecuteOrderGUID", false); 
            }

            // Set last, after every key and relation has been added, so none of them is checked
            // against the rows.
            DataSetToUse.EnforceConstraints = false;
            
        }


        /// <summary>
        /// Forwards to the full overload with Guid.Empty as the execute-order GUID.
        /// </summary>
        public virtual DataSet GetGhostBookingDynamic(WaitingListDataSelection DS, int business_ID, int employee_ID, int patient_ID, bool onlyActivePatients)
        {
            return GetGhostBookingDynamic(DS, business_ID, employee_ID, patient_ID, onlyActivePatients, Guid.Empty);
        }
        

        public virtual DataSet GetGhostBookingDynamic(WaitingListDataSelection DS, 
            int business_ID, int employee_ID, int patient_ID, bool onlyActivePatients,
            Guid executeOrder_GUID
            ) 
        {
            // Every field below is assigned before GetData runs, and each call starts a new
            // DataSet, so nothing from an earlier load stays in the result.
            DataSetToUse = new DataSet();
            SelectString = "SelectGhostBookingDynamic";
            SetSelectParams(DS, business_ID, employee_ID, patient_ID, onlyActivePatients, executeOrder_GUID);
            SetTableMapArray(DS);
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = System.Data.CommandType.StoredProcedure;
            // This path passes 600 to GetData, while GetGhostBookingByID uses the parameterless
            // GetData.
            GetData(600);
            SetDataSetRelations(DS);


            // Description is decrypted in GhostBooking and Booking only, after the relations are
            // in place.
            this.Decrypt(DataSetToUse, "GhostBooking", "Description", "", true);
            this.Decrypt(DataSetToUse, "Booking", "Description", "", true);


			
            return DataSetToUse;
        }


        /// <summary>
        /// Works like GetGhostBookingDynamic but calls SelectGhostBookingDynamicWithinDates with a
        /// registration date range and Guid.Empty as the execute-order GUID.
        /// </summary>
        public virtual DataSet SelectGhostBookingDynamicWithinDates(WaitingListDataSelection DS,
            int business_ID, int employee_ID, int patient_ID, bool onlyActivePatients,
            DateTime? startDate, DateTime? endDate
            )
        {
            // A missing startDate or endDate is replaced by a fixed early or late bound, so a null
            // end leaves the range open upward and two nulls cover everything between those
            // bounds.
            DateTime fromDate = new DateTime(1900, 1, 1);
            if (startDate.HasValue) fromDate = startDate.Value;

            DateTime toDate = new DateTime(2100, 1, 1);
            if (endDate.HasValue) toDate = endDate.Value;

            DataSetToUse = new DataSet();
            SelectString = "SelectGhostBookingDynamicWithinDates";
            SetSelectParams(DS, business_ID, employee_ID, patient_ID, onlyActivePatients, Guid.Empty, fromDate, toDate);
            SetTableMapArray(DS);
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = System.Data.CommandType.StoredProcedure;
            GetData(600);
            SetDataSetRelations(DS);


            this.Decrypt(DataSetToUse, "GhostBooking", "Description", "", true);
            this.Decrypt(DataSetToUse, "Booking", "Description", "", true);

            return DataSetToUse;
        }
        

        /// <summary>
        /// Loads one ghost booking with its periods and treatment links; the mapping expects
        /// exactly those three result sets in that order.
        /// </summary>
        public virtual DataSet GetGhostBookingByID(int ghostBookingID)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectGhostBookingByID";
            
            SetSelectParams2(ghostBookingID);

            SetTableMapArray2();
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = System.Data.CommandType.StoredProcedure;
            GetData();

            // Only Period is related; no Booking table is mapped on this path, and Description is
            // decrypted only in GhostBooking.
            SetDataSetRelations2();

            this.Decrypt(DataSetToUse, "GhostBooking", "Description", "", true);

            return DataSetToUse;
        }

        #region Retrive BookingHistory Information

        /// <summary>
        /// Lists booking-history rows for bookings whose status matches the absentee and canceled
        /// switches, within a start-date window and a customer birth-date window, optionally
        /// narrowed to one business or provider.
        /// </summary>
        public virtual DataSet GetWaitingList(DateTime from, DateTime to,DateTime birthDateFrom, DateTime birthDateTo,
            int BusinessID, int ProviderID, bool absentee, bool canceled)
        {
            // Builds the IN list: absentee alone gives 2, canceled alone gives 3, both give "2, 3"
            // because andstr becomes a comma after the first, and neither gives 0.
            string conditionStatus="";
            string andstr = "";
            if(absentee)
            {
                conditionStatus = "2";
                andstr = ", ";
            }
            if(canceled)
            {
                conditionStatus += andstr + "3";
                andstr = ", ";
            }

            if(canceled == false && absentee == false)
            {
                conditionStatus = "0";
                andstr = ", ";
            }

            string SQL = "";
            // BookingHistory is matched to a booking through OldBooking_ID; rows whose
            // OldBooking_ID equals NewBooking_ID are not matched, while a NULL NewBooking_ID still
            // matches. Since the WHERE clause tests Booking columns, history rows without a
            // matched booking drop out.
            SQL = "SELECT DISTINCT BookingHistory.[Date], BookingHistory.User_ID, [User].ShortName, Customer.CustomerNo, Customer.DisplayedPersonalNo, Customer.BirthDate, ";
            SQL += "Customer.LastName, Customer.FirstName, Employee.ActorID As EmployeeID, ";
            // EmpDisplayedName pads the employee number to four digits: EmployeeNo 7 becomes
            // "0007" plus a space and the displayed name; RIGHT keeps the last four characters, so
            // 12345 becomes "2345".
            SQL += "RIGHT('0000' + CONVERT(nvarchar, Employee.EmployeeNo), 4) + ' ' + Employee.DisplayedName AS EmpDisplayedName, Booking.Duration, Booking.Status, Booking.Start ";
            SQL += "FROM Customer INNER JOIN ";
            SQL += "Booking ON Customer.ActorID = Booking.Actor_ID INNER JOIN ";
            SQL += "Employee ON Booking.RespEmployee_ID = Employee.ActorID RIGHT OUTER JOIN ";
            SQL += "[User] RIGHT OUTER JOIN ";
            SQL += "BookingHistory ON [User].UserID = BookingHistory.User_ID ON (Booking.BookingID = BookingHistory.OldBooking_ID  AND (BookingHistory.OldBooking_ID <> BookingHistory.NewBooking_ID OR BookingHistory.NewBooking_ID is NULL)) ";
            SQL += "WHERE (Booking.Status IN (" + conditionStatus + ")) AND ";
            // Appending 23:59:59 to the end date makes the window cover the whole last day,
            // whatever time of day `to` carries.
            SQL += "(Booking.Start BETWEEN '" + from.ToString("yyyy-MM-dd") + "' AND '" + to.ToString("yyyy-MM-dd") + " 23:59:59') AND ";
            SQL += "(Customer.BirthDate BETWEEN '" + birthDateFrom.ToString("yyyy-MM-dd") + "' AND '" + birthDateTo.ToString("yyyy-MM-dd") + "') ";
            // A BusinessID or ProviderID of zero or less adds no filter; a positive BusinessID
            // keeps employees linked to that business in lnkEmployeeBusiness.
            if (BusinessID > 0) SQL += "AND (Employee.ActorID in(SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = " + BusinessID.ToString() + ")) ";
            if (ProviderID > 0) SQL += "AND (Employee.ActorID = " + ProviderID.ToString() + ") ";

            
            
            this.SelectString = SQL;

            DataSetToUse = new DataSet();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "BookingHistory"));
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            // Text marks SelectString as a SQL statement rather than a procedure name.
            CmdType = System.Data.CommandType.Text;
            GetData();
            return DataSetToUse;
        }
        #endregion

        #region Retrive Absent Information
        /// <summary>
        /// Same report as GetWaitingList with an added Patient join, PersonalNo in the output, and
        /// optional health group and class filters; the single result set is mapped to
        /// BookingHistory.
        /// </summary>
        public virtual DataSet GetWaitingListByHelthGroup(DateTime from, DateTime to,DateTime birthDateFrom, DateTime birthDateTo,
            string healthGroup, string strClass, int BusinessID, int ProviderID, bool absentee, 
            bool canceled, string adultGroup)
        {
            // Statuses are collected as integers and joined with ", ", so absentee and canceled
            // together give "2, 3" and neither gives 0.
            System.Collections.Generic.List<int> conditionStatus = new System.Collections.Generic.List<int>();
            if (absentee) conditionStatus.Add(2);
            if (canceled) conditionStatus.Add(3);
            if (canceled == false && absentee == false) conditionStatus.Add(0);

            string SQL = "SELECT DISTINCT  BookingHistory.[Date], BookingHistory.User_ID, [User].ShortName, Customer.CustomerNo, Customer.DisplayedPersonalNo, Customer.BirthDate, Customer.PersonalNo, Customer.LastName, Customer.FirstName, ";
            SQL += "Employee.ActorID As EmployeeID, RIGHT('0000' + CONVERT(nvarchar, Employee.EmployeeNo), 4) + ' ' + Employee.DisplayedName AS EmpDisplayedName, Booking.Duration, Booking.Status, Booking.Start ";
            SQL += "FROM Customer ";
            SQL += "INNER JOIN Booking ON Customer.ActorID = Booking.Actor_ID ";
            SQL += "INNER JOIN Employee ON Booking.RespEmployee_ID = Employee.ActorID ";
            SQL += "INNER JOIN Patient ON Customer.ActorID = Patient.ActorID ";
            SQL += "RIGHT OUTER JOIN [User] ";
            SQL += "RIGHT OUTER JOIN BookingHistory ON [User].UserID = BookingHistory.User_ID ON (Booking.BookingID = BookingHistory.OldBooking_ID ";
            SQL += "AND (BookingHistory.OldBooking_ID <> BookingHistory.NewBooking_ID OR BookingHistory.NewBooking_ID is NULL)) ";
            // Unlike GetWaitingList, the upper bound keeps the time carried by `to`, so a `to` at
            // midnight leaves out later bookings on that day.
            SQL += "WHERE  (Booking.Start BETWEEN '" + from.ToString("yyyy-MM-dd") + "' AND '" + to.ToString("yyyy-MM-dd HH:mm:ss") + "'";
            SQL += "AND Customer.BirthDate BETWEEN '"+ birthDateFrom.ToString("yyyy-MM-dd") + "' AND '" + birthDateTo.ToString("yyyy-MM-dd") + "')";
            SQL += "AND Booking.Status IN (" + string.Join(", ", conditionStatus) + ")";
            if (BusinessID > 0) SQL += "AND (Employee.ActorID in(SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = " + BusinessID.ToString() + ")) ";
            if (ProviderID > 0) SQL += "AND (Employee.ActorID = " + ProviderID.ToString() + ") ";
            // An empty healthGroup or strClass adds no filter. The group is compared with LIKE, so
            // % and _ in it act as wildcards; a patient with no HealthGroup also matches when the
            // requested group is A, A1, A2, D or adultGroup.
            if (healthGroup != "")
                SQL += "AND (Patient.HealthGroup Like  '" + EscapeSqlLiteral(healthGroup) + "' OR (Patient.HealthGroup IS NULL AND '" + EscapeSqlLiteral(healthGroup) + "' IN ('A', 'A1', 'A2', 'D', '" + EscapeSqlLiteral(adultGroup) + "'))) ";
            if (strClass != "")
                SQL += "  AND Patient.Class = '" + EscapeSqlLiteral(strClass) + "'";

            


            this.SelectString = SQL;

            DataSetToUse = new DataSet();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "BookingHistory"));
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = System.Data.CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Doubles each single quote so the value stays inside its SQL literal: it's becomes it''s.
        /// Null is returned as null.
        /// </summary>
        private static string EscapeSqlLiteral(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }

        /// <summary>
        /// get waiting list statistics
        /// </summary>
        public virtual DataSet GetWaitingListStatisticDynamic()
        {
            // Takes no filters and returns every booking with status 2 or 3; LEFT JOINs keep
            // bookings without history, customer, employee or user rows, with nulls in those
            // columns, and history is matched through OriginalBooking_ID rather than
            // OldBooking_ID.
            string SQL = "";
            SQL += "SELECT BookingHistory.Date, BookingHistory.User_ID, Booking.Status, [User].ShortName, [User].FullName,\n";
            SQL += "Customer.CustomerNo, Customer.PersonalNo, Customer.LastName, Customer.FirstName, \n";
            SQL += "Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
            SQL += "RIGHT('0000' + Convert(nvarchar, Employee.EmployeeNo), 4)  + ' ' + Employee.DisplayedName AS EmpDisplayedName\n";
            SQL += "FROM Booking\n";
            SQL += "LEFT JOIN BookingHistory ON Booking.BookingID = BookingHistory.OriginalBooking_ID\n";
            SQL += "LEFT JOIN Customer ON Booking.Actor_ID = Customer.ActorID\n";
            SQL += "LEFT JOIN Employee ON Booking.RespEmployee_ID = Employee.ActorID\n";
            SQL += "LEFT JOIN [User] ON BookingHistory.User_ID = [User].UserID\n";
            SQL += "WHERE Booking.Status IN (2,3)\n";

            this.SelectString = SQL;

            DataSetToUse = new DataSet();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "BookingHistory"));
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = System.Data.CommandType.Text;
            GetData();
            return DataSetToUse;
        }
        #endregion

    }
}
