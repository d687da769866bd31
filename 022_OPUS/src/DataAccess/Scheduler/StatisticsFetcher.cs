/*
 * Builds T-SQL batches for scheduler statistics and fills a new DataSet for each report. Each
 * public method follows the same path. It formats the period bounds as text and picks the employee
 * scope from an ActorSelection. It then concatenates one or more SELECT statements and hands them
 * to the inherited fetcher members: SelectString, DataSetToUse, tableMapArray, UpdRowSource and
 * CmdType. Finally it calls GetData and returns DataSetToUse. Every call replaces those inherited
 * members, so state from an earlier report on the same instance does not carry over. The private
 * helpers return filter fragments that start with AND, or an empty string when nothing is
 * selected.
 */
namespace OPUS.DataAccess.Scheduler
{
    using OPUS.BusinessLogic.Enums;
    using OPUS.Data.Scheduler;
    using OPUS.DataAccess.General;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.Common;

    /// <summary>
    /// Report queries over work periods, bookings and journal entries, grouped per employee, built
    /// on the shared OPUSFetcher plumbing.
    /// </summary>
    public class StatisticsFetcher : OPUSFetcher
    {
        public StatisticsFetcher()
        {
            // Sets the inherited _timeout to zero once per instance; every report this instance
            // runs shares that value.
            this._timeout = 0;
        }

        /// <summary>
        /// Returns six result sets in a fixed order. They are: the scoped employees' display names,
        /// the summed minutes of resourced work periods per employee, and four period listings that
        /// differ in whether Resource_ID must be set and whether they are ordered by start or by
        /// end.
        /// </summary>
        public virtual DataSet getTotalHours(int entID, int busID, int empID, ActorSelection sel, DateTime from, DateTime to)
        {
            // The date is written as year-month-day with two-digit month and day, so month 3, day
            // 7 of year Y becomes "Y-03-07"; the time of day in the DateTime is dropped.
            string fromText = from.Year.ToString() + "-" + from.Month.ToString("00") + "-" + from.Day.ToString("00");
            // Appending 23:59:59 makes the upper bound cover the whole last day, so a period
            // starting late on the final day is still inside the range.
            string toText = to.Year.ToString() + "-" + to.Month.ToString("00") + "-" + to.Day.ToString("00") + " 23:59:59";
            string employeeIds = "";
            string sql = "";

            // employeeIds ends up either as a subquery or as a single numeric ID. It is always
            // placed inside IN(...), so both forms produce a valid membership test.
            switch (sel)
            {
                case ActorSelection.All:
                    employeeIds = "SELECT ActorID FROM Employee";
                    break;

                case ActorSelection.Enterprise:
                    // Employees are found through their business links, keeping those whose
                    // business row has the given Enterprise_ID.
                    employeeIds = employeeIds + "SELECT dbo.EmployeeActor.ActorID ";
                    employeeIds = employeeIds + "FROM  dbo.BusinessActor ";
                    employeeIds = employeeIds + "INNER JOIN dbo.lnkEmployeeBusiness ON dbo.BusinessActor.ActorID = dbo.lnkEmployeeBusiness.Business_ID ";
                    employeeIds = employeeIds + "RIGHT OUTER JOIN dbo.EmployeeActor ON dbo.lnkEmployeeBusiness.Employee_ID = dbo.EmployeeActor.ActorID ";
                    employeeIds = employeeIds + "WHERE Enterprise_ID = " + entID.ToString();
                    break;

                case ActorSelection.Business:
                    // Only the link table is read, so any employee linked to busID is in scope.
                    employeeIds = "SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = " + busID.ToString();
                    break;

                case ActorSelection.Employee:
                case ActorSelection.EmployeeBusiness:
                    // Both single-employee selections use just empID here; EmployeeBusiness
                    // differs from Employee only by the business filter added further down.
                    employeeIds = empID.ToString();
                    break;
            }
            // First result set (mapped to Employee): the names of every actor in scope, so the
            // caller can label the per-employee rows that follow.
            sql = sql + "SELECT ActorID, DisplayedName ";
            sql = sql + "FROM MainActor ";
            sql = sql + "WHERE ActorID in(" + employeeIds + ") ";
            sql = sql + "\n";
            // Second result set (ResourceTotal): total Duration per employee. Only periods with a
            // resource, not deleted, with Status equal to 1 and starting strictly inside the text
            // bounds are counted.
            sql = sql + "SELECT SUM(Duration) as minutes, Employee_ID FROM WorkPeriod ";
            sql = sql + "WHERE Resource_ID is not null and Deleted_ID is null and Employee_ID in(" + employeeIds + ") AND PeriodStart > '" + fromText + "' AND PeriodStart < '" + toText + "' ";
            sql = sql + "AND WorkPeriod.Status = 1 ";
            // The business restriction applies only to the two selections that name a business.
            // All, Enterprise and Employee see periods from every business.
            if ((sel == ActorSelection.Business) || (sel == ActorSelection.EmployeeBusiness))
            {
                // ISNULL keeps periods that have no Business_ID along with those that match. With
                // busID 7, a period whose Business_ID is NULL becomes 7 and is kept, while a
                // Business_ID of 9 is dropped.
                sql = sql + "AND ISNULL(WorkPeriod.Business_ID, " + busID.ToString() + ") = " + busID.ToString() + " ";
            }
            sql = sql + "GROUP BY Employee_ID ";
            // The statements of the batch are separated only by newlines, so every statement must
            // be complete on its own and must not end mid-clause.
            sql = sql + "\n";
            // Third result set (ResourceSingle1): individual resourced periods ordered by employee
            // and start. This uses the same filters as the total, so the total can be checked
            // against these rows.
            sql = sql + "SELECT PeriodStart, PeriodEnd, Employee_ID, Resource_ID ";
            sql = sql + "FROM WorkPeriod ";
            sql = sql + "WHERE Employee_ID in(" + employeeIds + ") ";
            sql = sql + "AND WorkPeriod.Status = 1 ";
            if ((sel == ActorSelection.Business) || (sel == ActorSelection.EmployeeBusiness))
            {
                sql = sql + "AND ISNULL(WorkPeriod.Business_ID, " + busID.ToString() + ") = " + busID.ToString() + " ";
            }
            sql = sql + "AND PeriodStart > '" + fromText + "' AND PeriodStart < '" + toText + "' ";
            sql = sql + "and not Resource_ID is null ";
            sql = sql + "and Deleted_ID is null ";
            sql = sql + "Order By Employee_ID, PeriodStart ";
            sql = sql + "\n";
            // Fourth result set (Workhours1): the same listing without the Resource_ID condition,
            // so periods without a resource appear as well.
            sql = sql + "SELECT PeriodStart, PeriodEnd, Employee_ID, Resource_ID ";
            sql = sql + "FROM WorkPeriod ";
            sql = sql + "WHERE Employee_ID in(" + employeeIds + ") ";
            sql = sql + "AND WorkPeriod.Status = 1 ";
            if ((sel == ActorSelection.Business) || (sel == ActorSelection.EmployeeBusiness))
            {
                sql = sql + "AND ISNULL(WorkPeriod.Business_ID, " + busID.ToString() + ") = " + busID.ToString() + " ";
            }
            sql = sql + "AND PeriodStart > '" + fromText + "' AND PeriodStart < '" + toText + "' ";
            sql = sql + "and Deleted_ID is null ";
            sql = sql + "Order By Employee_ID, PeriodStart ";
            sql = sql + "\n";
            // Fifth result set (ResourceSingle2): resourced periods again, returning only
            // PeriodEnd and ordered by employee and end time.
            sql = sql + "SELECT PeriodEnd, Employee_ID, Resource_ID ";
            sql = sql + "FROM WorkPeriod ";
            sql = sql + "WHERE Employee_ID in(" + employeeIds + ") ";
            sql = sql + "AND WorkPeriod.Status = 1 ";
            if ((sel == ActorSelection.Business) || (sel == ActorSelection.EmployeeBusiness))
            {
                sql = sql + "AND ISNULL(WorkPeriod.Business_ID, " + busID.ToString() + ") = " + busID.ToString() + " ";
            }
            sql = sql + "AND PeriodStart > '" + fromText + "' AND PeriodStart < '" + toText + "' ";
            sql = sql + "and not Resource_ID is null ";
            sql = sql + "and Deleted_ID is null ";
            sql = sql + "Order By Employee_ID, PeriodEnd ";
            sql = sql + "\n";
            // Sixth result set (WorkHours2): all non-deleted periods by end time, with or without
            // a resource.
            sql = sql + "SELECT PeriodEnd, Employee_ID, Resource_ID ";
            sql = sql + "FROM WorkPeriod ";
            sql = sql + "WHERE Employee_ID in(" + employeeIds + ") ";
            sql = sql + "AND WorkPeriod.Status = 1 ";
            if ((sel == ActorSelection.Business) || (sel == ActorSelection.EmployeeBusiness))
            {
                sql = sql + "AND ISNULL(WorkPeriod.Business_ID, " + busID.ToString() + ") = " + busID.ToString() + " ";
            }
            sql = sql + "AND PeriodStart > '" + fromText + "' AND PeriodStart < '" + toText + "' ";
            sql = sql + "and Deleted_ID is null ";
            sql = sql + "Order By Employee_ID, PeriodEnd ";
            // The command text is set before the mappings and GetData, so the batch and the table
            // names must be changed together.
            this.SelectString = sql;
            this.DataSetToUse = new DataSet();
            this.tableMapArray = new System.Collections.ArrayList();
            // Each mapping renames ADO.NET's default result names (Table, Table1, …) in order.
            // Reordering or inserting a SELECT above shifts every later table to the wrong name.
            // The casing of names such as Workhours1 versus WorkHours2 must match what readers
            // look up.
            this.tableMapArray.Add(new DataTableMapping("Table", "Employee"));
            this.tableMapArray.Add(new DataTableMapping("Table1", "ResourceTotal"));
            this.tableMapArray.Add(new DataTableMapping("Table2", "ResourceSingle1"));
            this.tableMapArray.Add(new DataTableMapping("Table3", "Workhours1"));
            this.tableMapArray.Add(new DataTableMapping("Table4", "ResourceSingle2"));
            this.tableMapArray.Add(new DataTableMapping("Table5", "WorkHours2"));
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            // GetData fills the DataSet assigned just above, so the freshly created DataSetToUse
            // is what gets returned.
            this.GetData();

            return this.DataSetToUse;
        }

        /// <summary>
        /// Sums booking minutes per booking status (1 or 2), responsible employee and health group
        /// in a single PatientHours table. The health group is the stored one when present;
        /// otherwise it is derived from the birth year versus the booking's start year. schoolID
        /// and schoolDistrictArea must be non-null because their Count is read directly, while the
        /// home, section and group lists may be null.
        /// </summary>
        public virtual DataSet getAbsenteeTreatmentHours(int entID, int busID, int empID, ActorSelection sel, List<int> schoolID, List<string> schoolDistrictArea, DateTime from, DateTime to, bool isNorwayPublicSector, List<int> homeID, List<int> sectionID, List<int> patientGroupID)
        {
            string fromText = from.Year.ToString() + "-" + from.Month.ToString("00") + "-" + from.Day.ToString("00");
            string toText = to.Year.ToString() + "-" + to.Month.ToString("00") + "-" + to.Day.ToString("00") + " 23:59:59";
            string employeeIds = "";
            string sql = "";

            switch (sel)
            {
                case ActorSelection.All:
                    employeeIds = "SELECT ActorID FROM Employee";
                    break;

                case ActorSelection.Enterprise:
                    employeeIds = employeeIds + "SELECT dbo.EmployeeActor.ActorID ";
                    employeeIds = employeeIds + "FROM  dbo.BusinessActor ";
                    employeeIds = employeeIds + "INNER JOIN dbo.lnkEmployeeBusiness ON dbo.BusinessActor.ActorID = dbo.lnkEmployeeBusiness.Business_ID ";
                    employeeIds = employeeIds + "RIGHT OUTER JOIN dbo.EmployeeActor ON dbo.lnkEmployeeBusiness.Employee_ID = dbo.EmployeeActor.ActorID ";
                    employeeIds = employeeIds + "WHERE Enterprise_ID = " + entID.ToString();
                    break;

                case ActorSelection.Business:
                    employeeIds = "SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = " + busID.ToString();
                    break;

                case ActorSelection.Employee:
                case ActorSelection.EmployeeBusiness:
                    employeeIds = empID.ToString();
                    break;
            }

            // Read once so that the SELECT CASE and the GROUP BY CASE use the same upper age bound
            // (26 or 28 depending on the current clock year).
            string childLimitD3 = this.GetMaxAgeD3().ToString();
            // Booking.RespEmployee_ID is aliased to Employee_ID so that this table's employee
            // column has the same name as the other reports.
            sql = sql + " SELECT  SUM(Duration) as Duration ,Booking.Status, Booking.RespEmployee_ID AS Employee_ID, ";

            // WHEN branches are tested in order and the first match wins. With start year Y, a
            // birth year of Y-1 gives A1, Y-10 gives A2, and Y-19 or Y-20 gives D1 (or D outside
            // the public-sector variant). A NULL BirthDate with no stored group matches nothing,
            // so HealthGroup is NULL.
            sql = sql + " CASE ";
            sql = sql + " WHEN Patient.HealthGroup is not null THEN Patient.HealthGroup ";
            sql = sql + " WHEN DATEPART(yyyy, BirthDate) >= DATEPART(yyyy, Start) - 2 THEN 'A1' ";
            sql = sql + " WHEN DATEPART(yyyy, BirthDate) BETWEEN DATEPART(yyyy, Start) - 18 AND DATEPART(yyyy, Start) - 3 THEN 'A2' ";

            // Public-sector grouping splits adults into D1 (Y-20..Y-19), D2 (Y-24..Y-21) and D3
            // (from Y-childLimitD3 up to Y-25), with V for anyone older. With a limit of 26, birth
            // years Y-26 and Y-25 fall in D3 and Y-27 falls in V.
            if (isNorwayPublicSector)
            {
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) BETWEEN DATEPART(yyyy, Start) - 20 AND DATEPART(yyyy, Start) - 19 THEN 'D1' ";
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) BETWEEN DATEPART(yyyy, Start) - 24 AND DATEPART(yyyy, Start) - 21 THEN 'D2' ";
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) BETWEEN DATEPART(yyyy, Start) - " + childLimitD3 + " AND DATEPART(yyyy, Start) - 25 THEN 'D3' ";
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) < DATEPART(yyyy, Start) - " + childLimitD3 + " THEN 'V' ";
            }
            else
            {
                // Outside the public sector, only two adult bands exist: D for ages 19–20 by birth
                // year and F for anyone born before Y-20.
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) BETWEEN DATEPART(yyyy, Start) - 20 AND DATEPART(yyyy, Start) - 19 THEN 'D' ";
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) < DATEPART(yyyy, Start) - 20 THEN 'F' ";
            }

            sql = sql + " END ";
            sql = sql + " AS HealthGroup ";

            sql = sql + " FROM Patient ";
            sql = sql + " INNER JOIN Booking ON Patient.ActorID = Booking.Actor_ID ";
            // LEFT JOIN keeps patients that have no NoPatientActor row. When a school filter is
            // appended, its conditions on NULL columns fail, so those patients drop out only in
            // that case.
            sql = sql + " LEFT JOIN NoPatientActor On Patient.ActorID = NoPatientActor.ActorID ";
            // BETWEEN is inclusive on both ends, unlike the strict comparisons used in
            // getTotalHours.
            sql = sql + " WHERE (Start Between '" + fromText + "' AND '" + toText + "') ";
            sql = sql + " AND (Booking.Status = 1 OR Booking.Status = 2) ";
            sql = sql + " AND Booking.RespEmployee_ID in(" + employeeIds + ") ";
            if ((sel == ActorSelection.Business) || (sel == ActorSelection.EmployeeBusiness))
            {
                sql = sql + " AND ISNULL(Booking.Business_ID, " + busID.ToString() + ") = " + busID.ToString() + " ";
            }

            // Each helper returns either an empty string or a fragment starting with AND, so both
            // can be appended directly after the WHERE conditions.
            sql += this.GetSchoolQuery(schoolID, schoolDistrictArea);
            // Passing "Patient" makes the patient-group subquery test Patient.ActorID; the home
            // and section conditions are emitted without a table prefix.
            sql += this.GetHomeSectionPatientCategoryQuery("Patient", homeID, sectionID, patientGroupID);

            // SQL Server cannot group by the HealthGroup alias, so the CASE expression is repeated
            // verbatim. Any change to the CASE above must be mirrored here or the query fails.
            sql = sql + " GROUP BY ";
            sql = sql + " Booking.Status, Booking.RespEmployee_ID , ";

            sql = sql + " CASE ";
            sql = sql + " WHEN Patient.HealthGroup is not null THEN Patient.HealthGroup ";
            sql = sql + " WHEN DATEPART(yyyy, BirthDate) >= DATEPART(yyyy, Start) - 2 THEN 'A1' ";
            sql = sql + " WHEN DATEPART(yyyy, BirthDate) BETWEEN DATEPART(yyyy, Start) - 18 AND DATEPART(yyyy, Start) - 3 THEN 'A2' ";

            if (isNorwayPublicSector)
            {
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) BETWEEN DATEPART(yyyy, Start) - 20 AND DATEPART(yyyy, Start) - 19 THEN 'D1' ";
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) BETWEEN DATEPART(yyyy, Start) - 24 AND DATEPART(yyyy, Start) - 21 THEN 'D2' ";
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) BETWEEN DATEPART(yyyy, Start) - " + childLimitD3 + " AND DATEPART(yyyy, Start) - 25 THEN 'D3' ";
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) < DATEPART(yyyy, Start) - " + childLimitD3 + " THEN 'V' ";
            }
            else
            {
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) BETWEEN DATEPART(yyyy, Start) - 20 AND DATEPART(yyyy, Start) - 19 THEN 'D' ";
                sql = sql + " WHEN DATEPART(yyyy, BirthDate) < DATEPART(yyyy, Start) - 20 THEN 'F' ";
            }

            sql = sql + " END ";

            // Only one result set is produced, so a single mapping names it PatientHours.
            this.SelectString = sql;
            this.DataSetToUse = new DataSet();
            this.tableMapArray = new System.Collections.ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "PatientHours"));

            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            this.GetData();

            return this.DataSetToUse;
        }

        /// <summary>
        /// Sums minutes of Status 1 bookings that have no actor attached, per responsible employee
        /// and booking category, in a single CategoryHours table. The employee scope and business
        /// filter follow the same rules as the other reports.
        /// </summary>
        public virtual DataSet getHoursPerBookingCategory(int entID, int busID, int empID, ActorSelection sel, DateTime from, DateTime to)
        {
            string fromText = from.Year.ToString() + "-" + from.Month.ToString("00") + "-" + from.Day.ToString("00");
            string toText = to.Year.ToString() + "-" + to.Month.ToString("00") + "-" + to.Day.ToString("00") + " 23:59:59";
            string employeeIds = "";
            string sql = "";

            switch (sel)
            {
                case ActorSelection.All:
                    employeeIds = "SELECT ActorID FROM Employee";
                    break;

                case ActorSelection.Enterprise:
                    employeeIds = employeeIds + "SELECT dbo.EmployeeActor.ActorID ";
                    employeeIds = employeeIds + "FROM  dbo.BusinessActor ";
                    employeeIds = employeeIds + "INNER JOIN dbo.lnkEmployeeBusiness ON dbo.BusinessActor.ActorID = dbo.lnkEmployeeBusiness.Business_ID ";
                    employeeIds = employeeIds + "RIGHT OUTER JOIN dbo.EmployeeActor ON dbo.lnkEmployeeBusiness.Employee_ID = dbo.EmployeeActor.ActorID ";
                    employeeIds = employeeIds + "WHERE Enterprise_ID = " + entID.ToString();
                    break;

                case ActorSelection.Business:
                    employeeIds = "SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = " + busID.ToString();
                    break;

                case ActorSelection.Employee:
                case ActorSelection.EmployeeBusiness:
                    employeeIds = empID.ToString();
                    break;
            }
            // Category name, description and sort order are selected so callers can label and
            // order the rows without a second lookup; this is why they also appear in the GROUP
            // BY.
            sql = sql + "SELECT SUM (BOOKING.DURATION) as minutes, BOOKING.RespEmployee_ID, BOOKING.BookingCategory_GUID, BookingCategory.BookingCategoryName, BookingCategory.Description, BookingCategory.SortOrder ";
            // The inner join drops bookings whose BookingCategory_GUID has no matching category
            // row.
            sql = sql + "FROM BOOKING inner join BookingCategory on BookingCategory_GUID = BookingCategoryGUID ";
            // Actor_ID is null selects bookings without a patient or other actor, which separates
            // these hours from the patient hours summed by getAbsenteeTreatmentHours.
            sql = sql + "WHERE Status = 1 AND Actor_ID is null ";
            sql = sql + "and Start Between '" + fromText + "' and '" + toText + "' ";
            sql = sql + "and RespEmployee_ID in(" + employeeIds + ") ";
            if ((sel == ActorSelection.Business) || (sel == ActorSelection.EmployeeBusiness))
            {
                sql = sql + "AND ISNULL(Business_ID, " + busID.ToString() + ") = " + busID.ToString() + " ";
            }
            // Every non-aggregated column in the SELECT list must appear here; adding a selected
            // column means adding it to this list too.
            sql = sql + "GROUP BY BOOKING.RespEmployee_ID, BOOKING.BookingCategory_GUID, BookingCategory.BookingCategoryName, BookingCategory.Description, BookingCategory.SortOrder ";

            this.SelectString = sql;
            this.DataSetToUse = new DataSet();
            this.tableMapArray = new System.Collections.ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "CategoryHours"));

            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            this.GetData();

            return this.DataSetToUse;
        }

        /// <summary>
        /// Builds an extra condition that starts with AND. It returns "" when both lists are empty,
        /// which means no school filter. When both lists are given, a patient matches either the
        /// school IDs or the district areas, which are ORed together. The area match also requires
        /// ImportedFromPRIVILIX = 1.
        /// </summary>
        private string GetSchoolQuery(List<int> schoolId, List<string> schoolDistrictArea)
        {
            // Both lists must be non-null, because Count is read without a check, unlike the
            // null-tolerant home and section helper.
            if (schoolId.Count == 0 && schoolDistrictArea.Count == 0)
            {
                return "";
            }

            List<string> conditions = new List<string>();

            if (schoolId.Count > 0)
            {
                // Integer IDs are joined without quotes, so [4, 9] becomes
                // "NoPatientActor.School_ID IN (4, 9)".
                conditions.Add("NoPatientActor.School_ID IN (" + string.Join(", ", schoolId) + ")");
            }

            if (schoolDistrictArea.Count > 0)
            {
                List<string> areaLiterals = new List<string>();
                foreach (string area in schoolDistrictArea)
                {
                    // District areas are text, so each one is turned into a quoted literal before
                    // it is joined into the IN list.
                    areaLiterals.Add(ToSqlStringLiteral(area));
                }
                conditions.Add("(NoPatientActor.SchoolDistrictArea IN (" + string.Join(", ", areaLiterals) + ") AND NoPatientActor.ImportedFromPRIVILIX = 1)");
            }

            // The outer parentheses keep the OR inside this fragment. Without them, the OR would
            // bind against the AND conditions before it and widen the whole WHERE clause.
            return " AND (" + string.Join(" OR ", conditions) + ") ";
        }

        /// <summary>
        /// Produces a Unicode T-SQL string literal by doubling embedded single quotes; for example,
        /// O'Neill becomes N'O''Neill'. A null value becomes the bare keyword NULL, which in an IN
        /// list never equals any row.
        /// </summary>
        private static string ToSqlStringLiteral(string value)
        {
            if (value == null)
            {
                return "NULL";
            }
            return "N'" + value.Replace("'", "''") + "'";
        }

        /// <summary>
        /// Returns up to three AND conditions joined together, or an empty string when every list
        /// is null or empty. With homeID [3, 5], no sections, patientGroupID [8] and table
        /// "Patient", the result is " AND Home_ID IN (3, 5) AND Patient.ActorID IN (SELECT Actor_ID
        /// FROM lnkActorGroup WHERE ActorGroup_ID IN (8))".
        /// </summary>
        private string GetHomeSectionPatientCategoryQuery(string table, List<int> homeID, List<int> sectionID, List<int> patientGroupID)
        {
            string homeSql = "";
            if (homeID != null && homeID.Count > 0)
            {
                // Home_ID and Section_ID are not prefixed, so they resolve against whatever tables
                // the caller's FROM clause has joined.
                homeSql = " AND Home_ID IN (" + string.Join(", ", homeID) + ")";
            }
            string sectionSql = "";
            if (sectionID != null && sectionID.Count > 0)
            {
                sectionSql = " AND Section_ID IN (" + string.Join(", ", sectionID) + ")";
            }

            string groupSql = "";
            if (patientGroupID != null && patientGroupID.Count > 0)
            {
                // Only the group filter uses the table argument: an actor matches if it belongs to
                // any of the listed groups.
                groupSql = " AND " + table + ".ActorID IN (SELECT Actor_ID FROM lnkActorGroup WHERE ActorGroup_ID IN (" + string.Join(", ", patientGroupID) + "))";
            }

            return homeSql + sectionSql + groupSql;
        }

        /// <summary>
        /// Counts journal entries with Kode 4000 and a positive BID per employee, matching BID to
        /// EmployeeLicenseID, with one result set for each health group. The Norway public-sector
        /// variant returns 28 tables and the other returns 8. Stored-group-only groups use the SQL
        /// template, while groups that also fall back to a birth-year rule use SQL2, which joins
        /// MainActor. Age fallbacks are measured against the year of the period's end date.
        /// </summary>
        public virtual DataSet getHoursPerFinishedCategory(int entID, int busID, int empID, int businessLicenseID, ActorSelection sel, List<int> schoolID, List<string> schoolDistrictArea, DateTime from, DateTime to, bool isNorwayPublicSector, List<int> homeID, List<int> sectionID, List<int> patientGroupID)
        {
            string fromText = from.Year.ToString() + "-" + from.Month.ToString("00") + "-" + from.Day.ToString("00");
            string toText = to.Year.ToString() + "-" + to.Month.ToString("00") + "-" + to.Day.ToString("00") + " 23:59:59";
            System.Text.StringBuilder all = new System.Text.StringBuilder();
            System.Text.StringBuilder SQL = new System.Text.StringBuilder();
            System.Text.StringBuilder SQL2 = new System.Text.StringBuilder();
            System.Text.StringBuilder subAll = new System.Text.StringBuilder();
            string generic = "SePatientActor";
            generic = "NoPatientActor";
            // Computed once and appended after every template, so the school, home, section and
            // patient-group filters apply equally to every health-group count.
            string schoolSql = GetSchoolQuery(schoolID, schoolDistrictArea);
            string homeSectionSql = GetHomeSectionPatientCategoryQuery("MainActor", homeID, sectionID, patientGroupID);
            // Home_ID and Section_ID are columns of PatientActor only, none of the tables joined
            // below, so the filter runs in a subquery on PatientActor.
            string patientFilterSql = GetHomeSectionPatientCategoryQuery("PatientActor", homeID, sectionID, patientGroupID);
            // "WHERE 1 = 1" gives the subquery a condition to which every fragment, each starting
            // with AND, can be attached.
            if (patientFilterSql != "")
                schoolSql += " AND " + generic + ".ActorID IN (SELECT PatientActor.ActorID FROM PatientActor WHERE 1 = 1" + patientFilterSql + ") ";

            subAll.Append("SELECT COUNT(*) as [count], EmployeeActor.ActorID AS Employee_ID ");
            subAll.Append("FROM EmployeeActor INNER JOIN Journal ON ");
            subAll.Append("EmployeeActor.EmployeeLicenseID = Journal.BID INNER JOIN ");
            subAll.Append("MainActor ON Journal.PID = MainActor.ActorID ");
            subAll.Append("WHERE (Journal.BID > 0) ");
            subAll.Append("AND (Journal.Kode = 4000) ");
            subAll.Append("AND (Dato Between '" + fromText + "' AND '" + toText + "') ");
            subAll.Append(homeSectionSql);

            // Template for groups identified only by the stored HealthGroup on NoPatientActor; it
            // does not join MainActor.
            SQL.Append("SELECT COUNT(*) as [count], EmployeeActor.ActorID AS Employee_ID ");
            SQL.Append("FROM " + generic + " INNER JOIN ");
            SQL.Append("Journal ON " + generic + ".ActorID = Journal.PID INNER JOIN ");
            SQL.Append("EmployeeActor ON Journal.BID = EmployeeActor.EmployeeLicenseID ");
            SQL.Append("WHERE (Journal.BID > 0) ");
            SQL.Append("AND (Journal.Kode = 4000) ");
            SQL.Append("AND (Dato Between '" + fromText + "' AND '" + toText + "') ");

            // Template that also joins MainActor, used by groups whose condition falls back to the
            // birth year when HealthGroup is null.
            SQL2.Append("SELECT COUNT(*) as [count], EmployeeActor.ActorID AS Employee_ID ");
            SQL2.Append("FROM " + generic + " INNER JOIN ");
            SQL2.Append("MainActor ON MainActor.ActorID = " + generic + ".ActorID INNER JOIN ");
            SQL2.Append("Journal ON " + generic + ".ActorID = Journal.PID INNER JOIN ");
            SQL2.Append("EmployeeActor ON Journal.BID = EmployeeActor.EmployeeLicenseID ");
            SQL2.Append("WHERE (Journal.BID > 0) ");
            SQL2.Append("AND (Journal.Kode = 4000) ");
            SQL2.Append("AND (Dato Between '" + fromText + "' AND '" + toText + "') ");

            all.Append(SQL2.ToString());
            all.Append(schoolSql);
            // A1 with end year Y means a stored A1, or no stored group and a birth year of Y-2 or
            // later.
            all.Append("AND ((" + generic + ".HealthGroup = 'A1') OR (HealthGroup is null and DATEPART(yyyy, BirthDate) >= DATEPART(yyyy, DATEADD(year, -2, '" + toText + "')))) ");
            // A businessLicenseID of zero or less adds no Journal.RID filter; any positive value
            // limits the counts to that RID.
            if (businessLicenseID > 0)
            {
                all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
            }
            all.Append("GROUP BY EmployeeActor.ActorID ");
            all.Append("\n");

            all.Append(SQL2.ToString());
            all.Append(schoolSql);
            // A2 fallback covers birth years from Y-18 to Y-3 inclusive, using the same end-year
            // reference as A1.
            all.Append("AND ((" + generic + ".HealthGroup = 'A2') OR (HealthGroup is null and DATEPART(yyyy, BirthDate) between DATEPART(yyyy, DATEADD(year, -18, '" + toText + "')) and DATEPART(yyyy, DATEADD(year, -3, '" + toText + "')))) ");
            if (businessLicenseID > 0)
            {
                all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
            }
            all.Append("GROUP BY EmployeeActor.ActorID ");
            all.Append("\n");

            all.Append(SQL.ToString());
            all.Append(schoolSql);
            // B, C1, C2 and C3 have no age fallback, so only rows whose stored HealthGroup matches
            // exactly are counted.
            all.Append("AND (" + generic + ".HealthGroup = 'B') ");
            if (businessLicenseID > 0)
            {
                all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
            }
            all.Append("GROUP BY EmployeeActor.ActorID ");
            all.Append("\n");

            all.Append(SQL.ToString());
            all.Append(schoolSql);
            all.Append("AND (" + generic + ".HealthGroup = 'C1') ");
            if (businessLicenseID > 0)
            {
                all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
            }
            all.Append("GROUP BY EmployeeActor.ActorID ");
            all.Append("\n");

            all.Append(SQL.ToString());
            all.Append(schoolSql);
            all.Append("AND (" + generic + ".HealthGroup = 'C2') ");
            if (businessLicenseID > 0)
            {
                all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
            }
            all.Append("GROUP BY EmployeeActor.ActorID ");
            all.Append("\n");

            // C3 exists only in the public-sector variant; its statement must stay between C2 and
            // D1 to line up with the Table5 mapping.
            if (isNorwayPublicSector)
            {
                all.Append(SQL.ToString());
                all.Append(schoolSql);
                all.Append("AND (" + generic + ".HealthGroup = 'C3') ");
                if (businessLicenseID > 0)
                {
                    all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                }
                all.Append("GROUP BY EmployeeActor.ActorID ");
                all.Append("\n");
            }

            // Shared by the D3 and V statements, so the D3 lower bound and the V boundary meet
            // without a gap.
            string childLimitD3 = this.GetMaxAgeD3().ToString();
            if (isNorwayPublicSector)
            {
                all.Append(SQL2.ToString());
                all.Append(schoolSql);
                // The D1, D2 and D3 fallback bands are Y-20..Y-19, Y-24..Y-21 and
                // Y-childLimitD3..Y-25. With a limit of 28, D3 covers birth years Y-28 through
                // Y-25.
                all.Append("AND ((" + generic + ".HealthGroup = 'D1') OR (HealthGroup is null and DATEPART(yyyy, BirthDate) between DATEPART(yyyy, DATEADD(year, -20, '" + toText + "')) and DATEPART(yyyy, DATEADD(year, -19, '" + toText + "')))) ");
                if (businessLicenseID > 0)
                {
                    all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                }
                all.Append("GROUP BY EmployeeActor.ActorID ");
                all.Append("\n");

                all.Append(SQL2.ToString());
                all.Append(schoolSql);
                all.Append("AND ((" + generic + ".HealthGroup = 'D2') OR (HealthGroup is null and DATEPART(yyyy, BirthDate) between DATEPART(yyyy, DATEADD(year, -24, '" + toText + "')) and DATEPART(yyyy, DATEADD(year, -21, '" + toText + "')))) ");
                if (businessLicenseID > 0)
                {
                    all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                }
                all.Append("GROUP BY EmployeeActor.ActorID ");
                all.Append("\n");

                all.Append(SQL2.ToString());
                all.Append(schoolSql);
                all.Append("AND ((" + generic + ".HealthGroup = 'D3') OR (HealthGroup is null and DATEPART(yyyy, BirthDate) between DATEPART(yyyy, DATEADD(year, -" + childLimitD3 + ", '" + toText + "')) and DATEPART(yyyy, DATEADD(year, -25, '" + toText + "')))) ");
                if (businessLicenseID > 0)
                {
                    all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                }
                all.Append("GROUP BY EmployeeActor.ActorID ");
                all.Append("\n");
            }
            else
            {
                // In the non-public variant, a single D band replaces D1–D3 with the same ages as
                // D1.
                all.Append(SQL2.ToString());
                all.Append(schoolSql);
                all.Append("AND ((" + generic + ".HealthGroup = 'D') OR (HealthGroup is null and DATEPART(yyyy, BirthDate) between DATEPART(yyyy, DATEADD(year, -20, '" + toText + "')) and DATEPART(yyyy, DATEADD(year, -19, '" + toText + "')))) ");
                if (businessLicenseID > 0)
                {
                    all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                }
                all.Append("GROUP BY EmployeeActor.ActorID ");
                all.Append("\n");
            }

            if (isNorwayPublicSector)
            {
                // The loop runs for i = 1 to 9 and emits E1 through E9 in order, which lines up
                // with the mappings Table9 to Table17.
                for (int i = 1; i < 10; i++)
                {
                    all.Append(SQL.ToString());
                    all.Append(schoolSql);
                    all.Append("AND (" + generic + ".HealthGroup = 'E" + i.ToString() + "')");
                    if (businessLicenseID > 0)
                    {
                        all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                    }
                    all.Append("GROUP BY EmployeeActor.ActorID ");
                    all.Append("\n");
                }
            }
            else
            {
                all.Append(SQL.ToString());
                all.Append(schoolSql);
                all.Append("AND (" + generic + ".HealthGroup = 'E') ");
                if (businessLicenseID > 0)
                {
                    all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                }
                all.Append("GROUP BY EmployeeActor.ActorID ");
                all.Append("\n");
            }

            // F is counted from SQL2 in both variants. Only the non-public variant adds the
            // birth-year fallback; in the public variant, adults without a stored group fall into
            // the D bands or V instead.
            all.Append(SQL2.ToString());
            all.Append(schoolSql);
            if (isNorwayPublicSector)
            {
                all.Append("AND (" + generic + ".HealthGroup = 'F') ");
            }
            else
            {
                all.Append("AND ((" + generic + ".HealthGroup = 'F') OR (HealthGroup is null and DATEPART(yyyy, BirthDate) < DATEPART(yyyy, DATEADD(year, -20, '" + toText + "')))) ");
            }
            if (businessLicenseID > 0)
            {
                all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
            }
            // No newline follows here, because in the non-public variant F is the final statement.
            // The public-sector branch adds the separator itself before appending more statements.
            all.Append("GROUP BY EmployeeActor.ActorID ");

            if (isNorwayPublicSector)
            {
                all.Append("\n");
                // G1 to G5 and then T1 to T2 follow F, matching the mappings Table19 to Table25.
                for (int i = 1; i < 6; i++)
                {
                    all.Append(SQL.ToString());
                    all.Append(schoolSql);
                    all.Append("AND (" + generic + ".HealthGroup = 'G" + i.ToString() + "')");
                    if (businessLicenseID > 0)
                    {
                        all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                    }
                    all.Append("GROUP BY EmployeeActor.ActorID ");
                    all.Append("\n");
                }

                for (int i = 1; i < 3; i++)
                {
                    all.Append(SQL.ToString());
                    all.Append(schoolSql);
                    all.Append("AND (" + generic + ".HealthGroup = 'T" + i.ToString() + "')");
                    if (businessLicenseID > 0)
                    {
                        all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                    }
                    all.Append("GROUP BY EmployeeActor.ActorID ");
                    all.Append("\n");
                }

                all.Append(SQL2.ToString());
                all.Append(schoolSql);
                if (isNorwayPublicSector)
                {
                    // V counts a stored V, or no stored group and a birth year earlier than
                    // Y-childLimitD3, the band just above D3.
                    all.Append("AND ((" + generic + ".HealthGroup = 'V') OR (HealthGroup IS NULL AND DATEPART(yyyy, BirthDate) < DATEPART(yyyy, DATEADD(year, -" + childLimitD3 + ", '" + toText + "')))) ");
                }
                if (businessLicenseID > 0)
                {
                    all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                }
                all.Append("GROUP BY EmployeeActor.ActorID ");
                all.Append("\n");

                // V2 is the last statement in the public variant and uses only the stored group.
                all.Append(SQL2.ToString());
                all.Append(schoolSql);
                if (isNorwayPublicSector)
                {
                    all.Append("AND (" + generic + ".HealthGroup = 'V2')");
                }
                if (businessLicenseID > 0)
                {
                    all.Append(" AND Journal.RID = " + businessLicenseID.ToString() + " ");
                }
                all.Append("GROUP BY EmployeeActor.ActorID ");
            }

            // The number and order of the statements appended above must equal the mappings below;
            // each statement's result is named by position.
            this.SelectString = all.ToString();
            this.DataSetToUse = new DataSet();
            this.tableMapArray = new System.Collections.ArrayList();
            // Mapping counts are 28 (Table to Table27) and 8 (Table to Table7), one for each
            // statement the matching branch emitted.
            if (isNorwayPublicSector)
            {
                this.tableMapArray.Add(new DataTableMapping("Table", "FinishedA1"));
                this.tableMapArray.Add(new DataTableMapping("Table1", "FinishedA2"));
                this.tableMapArray.Add(new DataTableMapping("Table2", "FinishedB"));
                this.tableMapArray.Add(new DataTableMapping("Table3", "FinishedC1"));
                this.tableMapArray.Add(new DataTableMapping("Table4", "FinishedC2"));
                this.tableMapArray.Add(new DataTableMapping("Table5", "FinishedC3"));
                this.tableMapArray.Add(new DataTableMapping("Table6", "FinishedD1"));
                this.tableMapArray.Add(new DataTableMapping("Table7", "FinishedD2"));
                this.tableMapArray.Add(new DataTableMapping("Table8", "FinishedD3"));
                this.tableMapArray.Add(new DataTableMapping("Table9", "FinishedE1"));
                this.tableMapArray.Add(new DataTableMapping("Table10", "FinishedE2"));
                this.tableMapArray.Add(new DataTableMapping("Table11", "FinishedE3"));
                this.tableMapArray.Add(new DataTableMapping("Table12", "FinishedE4"));
                this.tableMapArray.Add(new DataTableMapping("Table13", "FinishedE5"));
                this.tableMapArray.Add(new DataTableMapping("Table14", "FinishedE6"));
                this.tableMapArray.Add(new DataTableMapping("Table15", "FinishedE7"));
                this.tableMapArray.Add(new DataTableMapping("Table16", "FinishedE8"));
                this.tableMapArray.Add(new DataTableMapping("Table17", "FinishedE9"));
                this.tableMapArray.Add(new DataTableMapping("Table18", "FinishedF"));
                this.tableMapArray.Add(new DataTableMapping("Table19", "FinishedG1"));
                this.tableMapArray.Add(new DataTableMapping("Table20", "FinishedG2"));
                this.tableMapArray.Add(new DataTableMapping("Table21", "FinishedG3"));
                this.tableMapArray.Add(new DataTableMapping("Table22", "FinishedG4"));
                this.tableMapArray.Add(new DataTableMapping("Table23", "FinishedG5"));
                this.tableMapArray.Add(new DataTableMapping("Table24", "FinishedT1"));
                this.tableMapArray.Add(new DataTableMapping("Table25", "FinishedT2"));
                this.tableMapArray.Add(new DataTableMapping("Table26", "FinishedV"));
                this.tableMapArray.Add(new DataTableMapping("Table27", "FinishedV2"));
            }
            else
            {
                this.tableMapArray.Add(new DataTableMapping("Table", "FinishedA1"));
                this.tableMapArray.Add(new DataTableMapping("Table1", "FinishedA2"));
                this.tableMapArray.Add(new DataTableMapping("Table2", "FinishedB"));
                this.tableMapArray.Add(new DataTableMapping("Table3", "FinishedC1"));
                this.tableMapArray.Add(new DataTableMapping("Table4", "FinishedC2"));
                this.tableMapArray.Add(new DataTableMapping("Table5", "FinishedD"));
                this.tableMapArray.Add(new DataTableMapping("Table6", "FinishedE"));
                this.tableMapArray.Add(new DataTableMapping("Table7", "FinishedF"));
            }
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            this.GetData();

            return this.DataSetToUse;
        }

        /// <summary>
        /// Returns 19 by default. Year thresholds on the given date move it to 21, 22 or 23 for a
        /// middle span of years, while the newest range returns 19 again.
        /// </summary>
        private static int GetChildLimitSE(DateTime toDate)
        {
            int CHILD_LIMIT_SE = 19;
            if (toDate.Year >= 2025)
            {
                CHILD_LIMIT_SE = 19;
            }
            else if (toDate.Year >= 2019)
            {
                CHILD_LIMIT_SE = 23;
            }
            else if (toDate.Year >= 2018)
            {
                CHILD_LIMIT_SE = 22;
            }
            else if (toDate.Year >= 2017)
            {
                CHILD_LIMIT_SE = 21;
            }
            return CHILD_LIMIT_SE;
        }

        /// <summary>
        /// Upper age used for D3 and the lower edge of V. It depends on the machine's current year,
        /// not on the report's from/to dates, so the same period can be grouped differently
        /// depending on when the report runs.
        /// </summary>
        private short GetMaxAgeD3()
        {
            if (DateTime.Now.Year < 2025)
            {
                return 26;   
            }
            else
            {
                return 28;
            }
        }
    }
}
