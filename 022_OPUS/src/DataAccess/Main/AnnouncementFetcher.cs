/*
 * Reads, matches and applies registry notices stored in Announcement and the patient, guardian,
 * history and setting rows they touch. Read methods fill the inherited SelectString, parameter
 * list and table mappings, call GetData and return DataSetToUse. The internal write helpers open
 * Conn only when it is closed, run a SqlCommand or SqlDataAdapter batch, and close only what they
 * opened. UpdateAutoAnnouncements drives the write path: for each notice it loads the patient with
 * GetPatient, changes it by Reason1 and saves it with UpdatePatient or UpdateGuardian. Afterwards
 * UpdateAnnouncement stores notice status, and InsertPatient and UpdateCustomerID add new
 * patients. Every call rewrites the same shared fields, so one instance cannot run two calls at
 * once.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.Linq;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Reads, matches and applies registry notices. Each method sets the shared SelectString and
    /// parameter fields before calling GetData or ExecuteSQL, so these fields always belong to the
    /// last call.
    /// </summary>
    public class AnnouncementFetcher : OPUS.DataAccess.General.OPUSFetcher
    {
        /// <summary>
        /// Set by UpdateAutoAnnouncements and read by InsertPatient.
        /// </summary>
        OPUS.Main.AnnouncementRequest _announcementRequest;
        /// <summary>
        /// The constructor sets nothing. _announcementRequest keeps its default until
        /// UpdateAutoAnnouncements assigns it, so InsertPatient called on its own builds its batch
        /// for that default request value.
        /// </summary>
        public AnnouncementFetcher()
        {
        }

        /// <summary>
        /// Builds the shared notice SELECT by appending the caller's text after the joins. The FROM
        /// part already ends with a newline, so the argument should be empty or start with WHERE;
        /// GetAnnouncements passes an empty string and appends its own WHERE afterwards.
        /// </summary>
        private string AnnouncemetSqlQuery(string where)
        {
            // Both joins are LEFT JOINs, so a notice with no linked customer or no import user is
            // still returned, with ActorID, Username and AddressProtection coming back NULL.
            // ImportUserName is the alias under which the user's Username reaches the DataSet.
            string query = "SELECT ProcessDate, CustomerNo, BirthDate, PersonalNo, LastName, FirstName, Reason1, ProcessResult, Note, " +
            "CustomerActor.ActorID, AnnouncementID, Address1, Address2, PostalCode, City, Mobile, Announcement.Email, Announcement.ParentalResponsibilityType, ImportUser_Id, [User].Username AS ImportUserName, AddressProtection \n" +
            "FROM Announcement \n" +
            "  LEFT JOIN CustomerActor ON Announcement.Customer_ID = CustomerActor.ActorID \n" +
            "  LEFT JOIN [User] ON Announcement.ImportUser_Id = [User].UserID \n" +
            where;

            return query;
        }

        /// <summary>
        /// Reads every row and column of PRIVILIXService into one table named PRIVILIXService. No
        /// parameters are added, and there is no filter or ordering, so row order is whatever the
        /// server returns.
        /// </summary>
        public virtual DataSet GetPRIVILIXService()
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * FROM PRIVILIXService";

            DataSetToUse = new DataSet();
            System.Collections.ArrayList mapper = new System.Collections.ArrayList();
            // A SqlDataAdapter names its first result set "Table" by default. This mapping renames
            // it, so callers can read Tables["PRIVILIXService"] instead of Tables[0]. The same
            // pattern is used in every GetData caller below.
            mapper.Add(new System.Data.Common.DataTableMapping("Table", "PRIVILIXService"));
            tableMapArray = mapper;

            // UpdRowSource and CmdType are set to the same pair in most GetData callers in this
            // class. CmdType Text means SelectString is plain SQL, not a stored procedure name.
            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }



        /// <summary>
        /// Counts notices stored either with or without the dash in the personal number.
        /// </summary>
        public virtual DataSet CheckCustomerAnnouncement(string ssn)
        {
            DataSetToUse = new DataSet();

            // COUNT(*) always yields exactly one row, so the caller can read NumPersons from row 0
            // without checking the row count; it is 0 when nothing matches.
            SelectString = "SELECT COUNT(*) AS NumPersons FROM Announcement WHERE personalNo = @PersonalNo or personalNo = @PersonalNoNoDash";

            this.selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PersonalNo", ssn));
            // For "050312-12345" the two parameters are "050312-12345" and "05031212345". A number
            // without any dash gives the same value twice, which still counts each row once. A
            // null ssn throws NullReferenceException at Replace, before any query runs.
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PersonalNoNoDash", ssn.Replace("-", "")));

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Announcement"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;

            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Expects the full number as six date digits, one separator character and five digits.
        /// Anything shorter than 12 characters makes Substring throw ArgumentOutOfRangeException,
        /// and non-digit date parts make Convert.ToInt16 or int.Parse throw FormatException, in
        /// each case before a query is sent.
        /// </summary>
        public virtual DataSet GetCustomerAnnouncement(string ssn)
        {
            string whereClause = "";
            // The first two digits are the day. Values over 40 are reduced by 40, so day 45 gives
            // the 5th. Month is taken from characters 3-4 and a two-digit year from 5-6.
            short dag = Convert.ToInt16(ssn.Substring(0, 2));
            // Only the day is adjusted. The month and year characters are used as they are, so a
            // value such as "451312" still fails on month 13 below.
            if (dag > 40)
                dag = Convert.ToInt16(dag - 40);
            int year = int.Parse(ssn.Substring(4, 2));
            // A two-digit year below the current one goes to the 2000s; any other value goes to
            // the 1900s. In 2025, "12" gives 2012, while "25" and "30" give 1925 and 1930.
            if (year < DateTime.Now.Year - 2000)
                year += 2000;
            else
                year += 1900;
            // The month comes from characters 3-4. An impossible day or month, such as 31
            // February, makes the DateTime constructor throw ArgumentOutOfRangeException. For
            // "450312-12345", day 45 becomes 5 and, in any year after 2012, the date is
            // 2012-03-05.
            DateTime bDate = new DateTime(year, int.Parse(ssn.Substring(2, 2)), dag);

           // Matches either the five-digit number on the derived birth date or the full number as
           // given. For "050312-12345", characters 8-12 give "12345".
           whereClause = "WHERE (personalNo = @PersonalNo and birthdate = '" + bDate.ToString("yyyy-MM-dd") + "') OR PersonalNo = @Ssn";

            // The derived birth date is written into the SQL text in ISO form. The five-digit part
            // and the full number are passed as parameters.
            SelectString = AnnouncemetSqlQuery(whereClause);

            this.selectParamsArrList = new System.Collections.ArrayList();
            // @PersonalNo feeds only the first bracket and @Ssn only the second. A notice that
            // matches either one is returned, so the same number stored in both forms yields both
            // rows.
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PersonalNo", ssn.Substring(7, 5)));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Ssn", ssn));

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Announcement"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;

            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Only patients of ActorType 1 without FH or H numbers are considered. The name match is
        /// tried first. The address match, on birth date, Address1 and postal code, runs only when
        /// the name match finds nothing. Several rows can come back.
        /// </summary>
        public virtual DataSet GetCustomerPossibleMatch(DateTime birthDate, string firstName, string lastName, string address1, string postalCode)
        {
            // Both queries select only ActorType 1 actors without FH or H numbers and return the
            // same columns. Callers therefore read one row layout whichever query produced the
            // result.
            string sql = "SELECT " +
                        "ActorID, " +
                        "BirthDate, " +
                        "FirstName, " +
                        "LastName, " +
                        "Address1, " +
                        "PostalCode, " +
                        "City, " +
                        "Mobile, " +
                        "Email, " +
                        "ParentalResponsibilityType " +
                        "FROM Patient " +
                        "WHERE ActorType = 1 AND HasFHNumber = 0 AND HasHNumber = 0 " +
                        "AND BirthDate = @BirthDate AND FirstName = @FirstName AND LastName = @LastName";

            SelectString = sql;
            DataSetToUse = new DataSet();
            System.Collections.ArrayList mapper = new System.Collections.ArrayList();
            mapper.Add(new System.Data.Common.DataTableMapping("Table", "Patient"));
            tableMapArray = mapper;
            
            this.selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@BirthDate", birthDate));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@FirstName", firstName));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@LastName", lastName));
            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            // The Patient table exists even when the first query returns no rows, because Fill
            // still builds the mapped table from the result schema. A count of 0 therefore moves
            // on to the address query instead of throwing.
            if (DataSetToUse.Tables["Patient"].Rows.Count != 0)
                return DataSetToUse;


            // If no match try with birthdate, address1, postal code

            sql = "SELECT " +
                        "ActorID, " +
                        "BirthDate, " +
                        "FirstName, " +
                        "LastName, " +
                        "Address1, " +
                        "PostalCode, " +
                        "City, " +
                        "Mobile, " +
                        "Email, " +
                        "ParentalResponsibilityType " +
                        "FROM Patient " +
                        "WHERE ActorType = 1 AND HasFHNumber = 0 AND HasHNumber = 0 " +
                        "AND BirthDate = @BirthDate AND Address1 = @Address1 AND PostalCode = @PostalCode";

            SelectString = sql;
            // A fresh DataSet replaces the empty one from the name query, so the caller receives
            // only the address-match rows, in a table still called Patient.
            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Patient"));
            // The parameter list is rebuilt rather than extended, because @FirstName and @LastName
            // do not occur in the second query and @Address1 and @PostalCode must be bound.
            this.selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@BirthDate", birthDate));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Address1", address1));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PostalCode", postalCode));
            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Builds the notice list for either mode. With treated, it returns notices processed
        /// between the two dates. Otherwise it returns notices still waiting. The filter means
        /// different things in the two modes: a bit set of reason groups when treated, and an age
        /// choice from 0 to 2 when not.
        /// </summary>
        public virtual DataSet GetAnnouncements(bool treated, int filter, DateTime dateFrom, DateTime dateTo)
        {
            DataSetToUse = new DataSet();

            // The base query ends in a newline, so each branch below can append its WHERE clause
            // directly.
            SelectString = AnnouncemetSqlQuery("");
            string orderBy = " ORDER BY Reason1, BirthDate";

            if (treated)
            {
                // The range covers whole days. dateFrom starts at 00:00:00 and dateTo ends at
                // 23:59:59, both written as literal text, so any time part of the two arguments is
                // ignored. For 2025-03-01 to 2025-03-01 the list holds every notice processed on
                // that day.
                SelectString = SelectString + "WHERE (ProcessDate BETWEEN '" + dateFrom.ToString("yyyy-MM-dd") + " 00:00:00' AND '" + dateTo.ToString("yyyy-MM-dd") + " 23:59:59')";
              
                // A filter of 0 adds no reason condition, so every reason in the date range is
                // listed.
                if (filter != 0)
                {
                    // The opening bracket groups all OR terms, so they combine as one condition
                    // with the date range instead of each OR escaping it.
                    string reasons = " AND (";
                    string term = "";
                    // The filter is a bit set. 8 selects automatic notices (ProcessType 1), 4
                    // selects reasons 1, 2, 4, 8 and 256, 2 selects 32, and 1 selects 16. For
                    // example 6 gives "Reason1 = 1 … OR Reason1 = 256 OR Reason1 = 32" inside one
                    // bracket. Each test subtracts its bit, so values above 15 repeat the
                    // ProcessType term.
                    while (filter > 0)
                    {
                        if (filter >= 8)
                        {
                            reasons += term + " ProcessType = 1 ";
                            filter -= 8;
                        }
                        else if (filter >= 4)
                        {
                            reasons +=  term + " Reason1 = 1 OR Reason1 = 2 OR Reason1 = 4 OR Reason1 = 8 OR Reason1 = 256 ";
                            filter -= 4;
                        }
                        else if (filter >= 2)
                        {
                            reasons +=  term + " Reason1 = 32 ";
                            filter -= 2;
                        }
                        else if (filter >= 1)
                        {
                            reasons +=  term + " Reason1 = 16 ";
                            filter--;
                        }
                        // term is empty for the first match and "OR" afterwards, so the group
                        // never starts with OR. For filter 9, the first pass adds " ProcessType =
                        // 1 " and leaves 1, and the second adds "OR Reason1 = 16 ", giving " AND (
                        // ProcessType = 1 OR Reason1 = 16 )".
                        term = "OR";
                    }
                    // The closing bracket ends the group opened before the loop.
                    SelectString = SelectString + reasons + ")";
                }
                // Treated lists always leave out notices reset to ProcessResult 0. Those appear in
                // the untreated list instead.
                SelectString += " AND ProcessResult <> 0";
            }
            else
            {

                // The cut-off is 31 December of the year twenty years back. Filter 1 keeps people
                // born after it and filter 2 keeps people born on or before it.
                var dateConst12Months = new DateTime(DateTime.Now.Year - 20, 12, 31);
                // In 2025 the cut-off is 2005-12-31, so filter 1 keeps birth dates from 2006-01-01
                // on and filter 2 keeps 2005-12-31 and earlier. Filter 0 adds no birth-date test.
                // Any other filter value returns the new, empty DataSetToUse without running a
                // query.
                if (filter == 0)
                    SelectString = SelectString + "WHERE (ProcessDate IS NULL OR ProcessResult = 0)";
                else if (filter == 1)
                    SelectString = SelectString + "WHERE (ProcessDate IS NULL OR ProcessResult = 0) AND BirthDate > '" + dateConst12Months.ToString("yyyy-MM-dd") + "'";
                else if (filter == 2)
                    SelectString = SelectString + "WHERE (ProcessDate IS NULL OR ProcessResult = 0) AND BirthDate <= '" + dateConst12Months.ToString("yyyy-MM-dd") + "'";
                else
                    return DataSetToUse;

                // The untreated list is ordered by name and registration date; the treated list
                // keeps the order by reason and birth date.
                orderBy = " ORDER BY LastName, FirstName, Announcement.RegDate";
            }
            // The ORDER BY is appended last, after every WHERE term from either branch, so it
            // stays valid SQL whichever branch ran.
            SelectString += orderBy;

            // The result is mapped to a table named Announcement in both modes.
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Announcement"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;

            GetData();
            return DataSetToUse;
        }

        public virtual bool SaveAnnouncementNote(int ID, string Note)
        {
            DataSetToUse = new DataSet();

            SelectString = "Update Announcement set Note = @Note where announcementID = " + ID.ToString();

            this.selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Note", Note ?? ""));

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Announcement"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;

            GetData();
            return true;
        }

        /// <summary>
        /// Records a manual decision on one notice. Every result except Manuell stores EmpID,
        /// UserID, the local time formatted as yyyy-MM-dd HH:mm:ss, and the integer value of the
        /// AnnouncementResult in ProcessResult. The Manuell branch uses the server's GETDATE() and
        /// keeps only UserID, stored as ImportUser_Id. The method returns true whenever GetData
        /// completes.
        /// </summary>
        public virtual bool UpdateAnnouncement(int AnnID, OPUS.Data.Main.AnnouncementResult value, int EmpID, int UserID)
        {
            DataSetToUse = new DataSet();
            // Manual handling clears the processing employee and user and resets ProcessResult to
            // 0. The notice therefore shows again as untreated, even though ProcessDate is set.
            if (value == Data.Main.AnnouncementResult.Manuell)
                SelectString = "UPDATE Announcement SET ProcessEmployee_ID = null, ProcessUser_ID = null, ProcessDate = GETDATE(), ProcessResult = 0, ImportUser_Id = "+UserID.ToString()+"  WHERE announcementID = " + AnnID.ToString();
            else
                SelectString = "UPDATE Announcement SET ProcessEmployee_ID = " + EmpID.ToString() + ", ProcessUser_ID = " + UserID.ToString() + ", ProcessDate = '" + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "', ProcessResult = " + ((int)value).ToString() + " WHERE announcementID = " + AnnID.ToString();

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Announcement"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;

            GetData();
            return true;
        }

        /// <summary>
        /// Returns the CustomerHistory rows that carry this Announcement_ID, such as those
        /// InsertCustomerHistory writes. They are mapped to a table named Announcement rather than
        /// CustomerHistory, so callers read them under that name.
        /// </summary>
        public virtual DataSet GetCustomerHistory(int AnnouncementID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT PersonalNo, FirstName, LastName, Address1, Address2, PostalCode, City, Deceased, PhoneMobile, Email FROM CustomerHistory WHERE Announcement_ID = @AnnouncementID";

            this.selectParamsArrList = new System.Collections.ArrayList();
            this.selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@AnnouncementID", AnnouncementID));

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Announcement"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Lists every history row of one customer together with the FullName of the user who wrote
        /// it, newest RegDate first. When two rows share a RegDate, the higher CustomerHistoryID
        /// comes first. The LEFT JOIN keeps rows whose User_ID has no user, and FullName is then
        /// NULL.
        /// </summary>
        public virtual DataSet GetCustomerHistoryByActorID(int actorID)
        {
            DataSetToUse = new DataSet();
            SelectString = "select [User].FullName, CustomerHistory.* from CustomerHistory left join [User] on CustomerHistory.User_ID = [User].UserID where Customer_ID = " + actorID.ToString() + " ORDER BY Regdate DESC, CustomerHistoryID DESC";

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "CustomerHistory"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Deletes every history row linked to one notice, running the DELETE through GetData. It
        /// returns true whether or not any row existed.
        /// </summary>
        public virtual bool RemoveCustomerHistory(int AnnouncementID)
        {
            DataSetToUse = new DataSet();

            SelectString = "DELETE FROM CustomerHistory WHERE [Announcement_ID] = " + AnnouncementID.ToString();

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Announcement"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;

            GetData();
            return true;
        }

        /// <summary>
        /// Tells whether the same person has a notice processed after the given one. Both the
        /// dashed and the undashed form of the number are compared, as in
        /// CheckCustomerAnnouncement. The given notice never counts itself, because its ProcessDate
        /// is not greater than itself.
        /// </summary>
        public virtual bool ExistNewerAnnouncement(int AnnID, string PersonalNo)
        {
            DataSetToUse = new DataSet();
            SelectString = "SELECT * FROM Announcement WHERE (personalNo = @PersonalNo OR personalNo = @PersonalNoNoDash) AND ";
            // Finds other notices for the same number processed later than this one. If this
            // notice has no ProcessDate, the comparison matches nothing and the result is false.
            SelectString = SelectString + " ProcessDate > (SELECT ProcessDate FROM Announcement WHERE AnnouncementID = " + AnnID.ToString() + ")";

            this.selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PersonalNo", PersonalNo));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PersonalNoNoDash", PersonalNo.Replace("-", "")));

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Announcement"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            // Tables.Count is checked first, so a fill that produced no table gives false instead
            // of an index error.
            if (DataSetToUse.Tables.Count > 0 && DataSetToUse.Tables[0].Rows.Count > 0)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Reads all settings and all areas in one two-statement batch. The results arrive as Table
        /// and Table1 and are renamed AnnouncementSetting and AnnouncementArea, in that order. No
        /// filter or parameter is used.
        /// </summary>
        public virtual DataSet GetPRIVILIXMunicipalitycodes()
        {
            DataSetToUse = new DataSet();
                 SelectString = "  SELECT * FROM AnnouncementSetting";
                SelectString = SelectString + "; SELECT * FROM AnnouncementArea ";

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "AnnouncementSetting"));
               tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "AnnouncementArea")); 


            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }


        /// <summary>
        /// Returns the DisplayedName of one employee and one business as two tables, Employee then
        /// Business. Either table is empty when its ID has no row. Both IDs are written into the
        /// SQL as integers.
        /// </summary>
        public virtual DataSet GetCompanyEmployees(int companyId, int employeeId)
        {
            DataSetToUse = new DataSet();
            SelectString = "  SELECT DisplayedName  FROM Employee WHERE ActorID = " + employeeId.ToString();
            SelectString = SelectString + "; SELECT DisplayedName   FROM Business WHERE ActorID =" + companyId.ToString();

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "Business"));


            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// BusinessID 0 returns every setting, area and school district. Any other ID returns that
        /// company's settings and areas plus every area as AllAnnouncementArea. Callers depend on
        /// the table order.
        /// </summary>
        public virtual DataSet GetAnnouncementSettings(int BusinessID)
        {
            DataSetToUse = new DataSet();

            // An ID of 0 drops the company filter entirely, so every company's settings come back.
            // In that case there is no separate AllAnnouncementArea table, because
            // AnnouncementArea is already unfiltered.
            if (BusinessID == 0)
            {
                SelectString = "  SELECT AnnouncementSettingID, Company_ID, UpdateTypes, NewChildsToEmployee_ID FROM AnnouncementSetting";
                SelectString += "; SELECT * FROM AnnouncementArea ";
                SelectString += "; SELECT * FROM Skolekretser ";

                DataSetToUse = new DataSet();
                tableMapArray = new System.Collections.ArrayList();
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "AnnouncementSetting"));
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "AnnouncementArea"));
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "Skolekretser"));

                UpdRowSource = System.Data.UpdateRowSource.Both;
                CmdType = CommandType.Text;
            }
            else
            {
                // Settings come back ordered by ID, and the company's areas by setting and then
                // Area. The AllAnnouncementArea and Skolekretser results that follow are not
                // ordered.
                SelectString = "  SELECT AnnouncementSettingID, Company_ID, UpdateTypes, NewChildsToEmployee_ID FROM AnnouncementSetting WHERE Company_ID = " + BusinessID.ToString() + " ORDER BY AnnouncementSettingID";
                // The subquery limits areas to those whose setting belongs to this company. A
                // company without settings therefore gets empty AnnouncementSetting and
                // AnnouncementArea tables, while the last two tables are still filled.
                SelectString = SelectString + "; SELECT * FROM AnnouncementArea WHERE AnnouncementSetting_ID IN (SELECT AnnouncementSettingID FROM [AnnouncementSetting] WHERE Company_ID = " + BusinessID.ToString() + ") ORDER BY AnnouncementSetting_ID, Area";

                // The unfiltered area query is added again and mapped to AllAnnouncementArea. This
                // moves Skolekretser from Table2 to Table3, which is why the two branches map
                // different names.
                SelectString += "; SELECT * FROM AnnouncementArea ";
                SelectString += "; SELECT * FROM Skolekretser ";

                DataSetToUse = new DataSet();
                tableMapArray = new System.Collections.ArrayList();
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "AnnouncementSetting"));
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "AnnouncementArea"));
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "AllAnnouncementArea"));
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table3", "Skolekretser"));

                UpdRowSource = System.Data.UpdateRowSource.Both;
                CmdType = CommandType.Text;
            }

            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Returns the patients whose DisplayedPersonalNo equals the argument exactly, with dashes
        /// and all. The result holds a Patient table and an empty Guardian table.
        /// </summary>
        public virtual DataSet GetPatientByPersonalNr(string displayedPersonalNo)
        {
            DataSetToUse = new DataSet();
            // Substring(8) throws ArgumentOutOfRangeException when the argument is shorter than
            // eight characters, so such input fails before any query is sent.
            var personalNo = displayedPersonalNo.Substring(8);

            SelectString = "SELECT ActorID, FirstName, LastName ,BirthDate ,PersonalNo ,Address1 ,Address2 ,City ,PostalCode ,RegDeceased FROM Patient WHERE  replace(DisplayedPersonalNo, '-', '') = '" + displayedPersonalNo + "' AND PersonalNo = '" + personalNo + "'; ";
            SelectString = SelectString + "SELECT ActorID, Patient_ID FROM Guardian WHERE  replace(DisplayedPersonalNo, '-', '') = '" + displayedPersonalNo + "' AND PersonalNo = '" + personalNo + "';";
            // This is the statement that runs. Its second query always returns an empty set, so
            // "Table1" still maps to Guardian and the DataSet keeps both tables.
            SelectString = "SELECT ActorID, FirstName, LastName ,BirthDate ,PersonalNo ,Address1 ,Address2 ,City ,PostalCode ,RegDeceased FROM Patient WHERE DisplayedPersonalNo = @DisplayedPersonalNo; SELECT NULL WHERE 0 = 1";

            this.selectParamsArrList = new System.Collections.ArrayList();
            // The argument is bound as @DisplayedPersonalNo with no change, so the stored text and
            // the argument must match character for character.
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@DisplayedPersonalNo", displayedPersonalNo));

            DataSetToUse = new DataSet();
            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Patient"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "Guardian"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Matches patients on birth date plus the stored PersonalNo part, both passed as
        /// parameters. More than one row comes back if several patients share the pair, and none if
        /// either value differs in any way.
        /// </summary>
        public virtual DataSet GetPatientBySSN(DateTime birthDate, string personalNo)
        {
            SelectString = "SELECT ActorId, CustomerNo, DisplayedName, DisplayedPersonalNo, AddressProtection FROM Patient WHERE BirthDate = @BirthDate AND PersonalNo = @PersonalNo";

            DataSetToUse = new DataSet();
            System.Collections.ArrayList mapper = new System.Collections.ArrayList();
            mapper.Add(new System.Data.Common.DataTableMapping("Table", "Patient"));
            tableMapArray = mapper;
            this.selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@BirthDate", birthDate));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PersonalNo", personalNo));
            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        public virtual List<string> GetActiveChildrenFromDB(int childAge)
        {
            // Only numbers stored as exactly 13 characters are returned, with dashes removed. The
            // cut-off is today minus childAge years.
            SelectString =
                @"
SELECT DisplayedPersonalNo AS Pnr 
FROM Patient 
WHERE PatientClass <> 2 
      AND BirthDate > @CutoffDate
      AND LEN(DisplayedPersonalNo) = 13";
            DataSetToUse = new DataSet();
            this.selectParamsArrList = new System.Collections.ArrayList();
            // The cut-off keeps the current time of day. With childAge 18 at 14:00 on 2025-06-10,
            // only birth dates after 2007-06-10 14:00 are kept. A negative childAge moves the
            // cut-off into the future and returns no one.
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@CutoffDate", DateTime.Now.AddYears(-childAge)));
            System.Collections.ArrayList mapper = new System.Collections.ArrayList();
            mapper.Add(new System.Data.Common.DataTableMapping("Table", "Patient"));
            tableMapArray = mapper;

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            var result = new List<string>();
            // NULL numbers never reach this loop, because LEN(NULL) is NULL and fails the length
            // test, so every row has text to convert.
            foreach (System.Data.DataRow row in DataSetToUse.Tables["Patient"].Rows)
            {
                // Replace removes every dash in the number, not only the first. The list keeps the
                // row order that the server returned.
                result.Add(row["Pnr"].ToString().Replace("-", ""));
            }
            return result;
        }

        /// <summary>
        /// Hämtar patienter och deras vårdnsgivare mellan angiven tidsperiod.
        /// </summary>
        /// <returns>DataSet</returns>
        internal System.Data.DataSet GetPatientsFromDB(System.DateTime start, System.DateTime end)
        {
            // Returns patients born in the given range, with the display names of their guardians
            // in Foresatt1 and Foresatt2.
            DataSetToUse = new DataSet();
            SelectString = "SELECT Patient.ActorID, Patient.BirthDate, Patient.PersonalNo, Patient.FirstName, Patient.LastName, Patient.Address1, Patient.PostalCode, Patient.City, Patient.Active, Patient.RegMoved, G1.DisplayedName AS Foresatt1, G2.DisplayedName AS Foresatt2 "
                + "FROM (Patient LEFT JOIN (SELECT * FROM Guardian WHERE GuardianType = 1 or GuardianType IS NULL) AS G1 ON Patient.ActorID = G1.Patient_ID) LEFT JOIN (SELECT * FROM Guardian WHERE GuardianType = 2 or GuardianType IS NULL) AS G2 ON Patient.ActorID = G2.Patient_ID "
                + "WHERE Patient.BirthDate BETWEEN  @From AND @To ";
            // BETWEEN includes both ends, so patients born exactly on start or end are kept. A
            // guardian with no GuardianType matches both joins and can appear as Foresatt1 and as
            // Foresatt2. A patient with several matching guardians comes back once for each
            // combination.
            SelectString = "SELECT Patient.ActorID, Patient.BirthDate, Patient.PersonalNo, Patient.FirstName, Patient.LastName, Patient.Address1, Patient.PostalCode, Patient.City, Patient.Active, Patient.RegMoved, G1.DisplayedName AS Foresatt1, G2.DisplayedName AS Foresatt2, " +
                " Patient.School_ID, Patient.RegDeceased, Patient.RegQuitted FROM (Patient LEFT JOIN (SELECT * FROM Guardian WHERE GuardianType = 1 or GuardianType IS NULL) AS G1 ON Patient.ActorID = G1.Patient_ID) LEFT JOIN (SELECT * FROM Guardian WHERE GuardianType = 2 or GuardianType IS NULL) AS G2 ON Patient.ActorID = G2.Patient_ID "
                + "WHERE Patient.BirthDate BETWEEN  @From AND @To ";

            // Only the two date parameters are bound. The times in start and end take part in the
            // comparison, so an end at midnight leaves out births later that day.
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@From", start));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@To", end));

            DataSetToUse = new DataSet();
            System.Collections.ArrayList mapper = new System.Collections.ArrayList();
            mapper.Add(new System.Data.Common.DataTableMapping("Table", "Patient"));
            tableMapArray = mapper;

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;

            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Runs any SQL text and returns the first column of the first row, or 0 when no row comes
        /// back. A NULL in that cell is returned as DBNull.Value, not 0, because only a missing row
        /// leaves obj null.
        /// </summary>
        public object GetSingelData(string sqlstring)
        {
            // SelectString is overwritten with the argument, so later calls that rely on the
            // previous text must set it again.
            SelectString = sqlstring;

            object obj = null;
            bool needToClose = false;
            System.Data.SqlClient.SqlCommand myCommand = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataReader myReader = null;

            // Opens the connection only when it is closed and then closes only a connection it
            // opened, so a caller's open connection stays open.
            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            myCommand.Connection = Conn;
            myCommand.CommandText = SelectString;
            myReader = myCommand.ExecuteReader();

            // The loop breaks after reading one value, so it acts as a single Read, and any
            // further rows or result sets are ignored.
            while (myReader.Read())
            {
                obj = myReader.GetValue(0);
                break;
            }
            myReader.Close();
            if (needToClose)
                Conn.Close();

            // Hanterar om inte hittas i tabellen
            return obj ?? 0;
        }

        /// <summary>
        /// Fills a new DataSet, not DataSetToUse, with every Company ID in a table named Company.
        /// It uses its own adapter and leaves SelectString and the parameter fields unchanged.
        /// </summary>
        internal System.Data.DataSet GetCompanyIDs()
        {
            System.Data.DataSet ds = new System.Data.DataSet();
            bool needToClose = false;

            System.Data.SqlClient.SqlDataAdapter myCommand = new System.Data.SqlClient.SqlDataAdapter(
                "Select ID from Company", Conn);

            try
            {

                if (Conn.State == ConnectionState.Closed)
                {
                    Conn.Open();
                    needToClose = true;
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {

                string test = ex.Message;
            }

            // The mapping is added before Fill, so the result is named Company instead of Table.
            myCommand.TableMappings.Add("Table", "Company");
            myCommand.Fill(ds);

            if (needToClose)
                Conn.Close();

            return ds;
        }

        /// <summary>
        /// With auto set, returns all automatic notices not yet processed, in ID order. Otherwise
        /// returns the single notice with the given ID.
        /// </summary>
        internal OPUS.Data.Main.dsAnnouncement GetAnnouncement(bool auto, int ID)
        {
            // Fills the typed dsAnnouncement, so result columns go into its Announcement table by
            // name and the typed row properties can read them.
            OPUS.Data.Main.dsAnnouncement ds = new OPUS.Data.Main.dsAnnouncement();
            string sqlstring = "";
            System.Data.SqlClient.SqlCommand myCommand = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter myDataAdapter = new System.Data.SqlClient.SqlDataAdapter();
            bool needToClose = false;

            myCommand.Connection = Conn;
            myDataAdapter.SelectCommand = myCommand;

            myDataAdapter.TableMappings.Add("Table", "Announcement");

            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            // When auto is true, ID is not used. In the other branch the ID goes into the text as
            // an integer, and an unknown ID gives an empty table.
            if (auto)
                sqlstring = "select * from Announcement where ProcessType = 1 and ProcessDate is null order by AnnouncementID";
            else
                sqlstring = "select * from Announcement where AnnouncementID = " + ID.ToString();

            myCommand.CommandText = sqlstring;
            myDataAdapter.Fill(ds);

            if (needToClose)
                Conn.Close();

            return ds;
        }

        /// <summary>
        /// Loads one patient by ActorID into dsPatient, with the aliases that UpdatePatient binds
        /// to: ActorID as CustomerID, RevDate as UpdateDate and School_ID as SchoolID. Deceased is
        /// 1 when RegDeceased is set and 0 otherwise. An unknown ID yields no row, and
        /// UpdateAutoAnnouncements then fails on Rows[0] and sends that notice to manual handling.
        /// </summary>
        internal OPUS.Data.Main.dsPatient GetPatient(int customer_ID)
        {
            OPUS.Data.Main.dsPatient ds = new OPUS.Data.Main.dsPatient();
            string sqlstring = "";
            System.Data.SqlClient.SqlCommand myCommand = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter myDataAdapter = new System.Data.SqlClient.SqlDataAdapter();
            bool needToClose = false;

            myCommand.Connection = Conn;
            myDataAdapter.SelectCommand = myCommand;

            myDataAdapter.TableMappings.Add("Table", "Patient");

            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            // The guardian IDs are read as ForesattID1 and ForesattID2. The update loop uses them
            // to decide between updating an existing guardian and creating a new one.
            sqlstring = "select Patient.ActorID as CustomerID, Patient.CustomerNo, Patient.LastName, "
                        + "Patient.FirstName, Patient.PersonalNo, Patient.Sex, Patient.CreationType, Patient.Address1, Patient.Address2, Patient.PostalCode, Patient.City, Patient.BirthDate, "
                        + "Patient.RegMoved, Patient.RegDeceased, case when Patient.RegDeceased is null THEN 0 ELSE 1 END as Deceased, Patient.Active, Patient.RegDate, Patient.RevDate as UpdateDate, "
                        + "Patient.HaveNBActor, Patient.AnaesthesiaWanted, Patient.RegQuitted, Patient.SMS, "
                        + "Patient.HealthGroup, Patient.RespEmployee_ID, Patient.RespBusiness_ID, Patient.School_ID AS SchoolID, "
                        + "G1.DisplayedName AS ForesattName1, G1.ActorID as ForesattID1 , G2.DisplayedName AS ForesattName2, G2.ActorID as ForesattID2 "
                        + "FROM (Patient LEFT JOIN (SELECT * FROM Guardian WHERE GuardianType = 1 or GuardianType IS NULL) AS G1 ON Patient.ActorID = G1.Patient_ID) LEFT JOIN (SELECT * FROM Guardian WHERE GuardianType = 2 or GuardianType IS NULL) AS G2 ON Patient.ActorID = G2.Patient_ID "
                        + " where Patient.ActorID = " + customer_ID.ToString();

            // The guardian joins can return more than one row for a patient with several guardians
            // of one type. Callers in this class read only Rows[0].
            myCommand.CommandText = sqlstring;
            try
            {
                myDataAdapter.Fill(ds);
            }
            catch (Exception)
            {
                throw;
            }
            if (needToClose)
                Conn.Close();

            return ds;
        }

        /// <summary>
        /// Returns the responsible employees of patients with CustomerNo 0, and those patients'
        /// IDs, as two tables.
        /// </summary>
        internal System.Data.DataSet GetPatientWith0()
        {
            // Unlike most methods here, this one fills a local DataSet through its own adapter and
            // leaves DataSetToUse unchanged.
            System.Data.DataSet ds = new System.Data.DataSet();
            string sqlstring = "";
            System.Data.SqlClient.SqlCommand myCommand = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter myDataAdapter = new System.Data.SqlClient.SqlDataAdapter();
            bool needToClose = false;

            myCommand.Connection = Conn;
            myDataAdapter.SelectCommand = myCommand;

            myDataAdapter.TableMappings.Add("Table", "Employee");
            myDataAdapter.TableMappings.Add("Table1", "Patient");

            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            // Both statements use the same CustomerNo and RespEmployee_ID condition, so the
            // Patient table holds exactly the patients whose responsible employees fill the
            // Employee table. An employee responsible for several such patients appears once,
            // because IN does not repeat rows.
            sqlstring = "SELECT * FROM Employee WHERE ActorID IN (SELECT RespEmployee_ID FROM Patient WHERE CustomerNo = 0 AND NOT RespEmployee_ID IS NULL) "
                      + ";SELECT ActorID FROM Patient WHERE CustomerNo = 0 AND NOT RespEmployee_ID IS NULL ";


            myCommand.CommandText = sqlstring;
            try
            {
                myDataAdapter.Fill(ds);
            }
            catch (Exception)
            {
                throw;
            }
            if (needToClose)
                Conn.Close();


            return ds;
        }

        /// <summary>
        /// Runs SelectString as a non-query with only the parameters passed in, and returns the
        /// number of rows affected that ExecuteNonQuery reports. selectParamsArrList is not used
        /// here. A call with no arguments passes an empty array, which adds nothing.
        /// </summary>
        internal int ExecuteSQL(params SqlParameter[] parameters)
        {
            bool needToClose = false;

            System.Data.SqlClient.SqlCommand myCommand = new System.Data.SqlClient.SqlCommand();

            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            myCommand.CommandType = CommandType.Text;
            myCommand.Connection = Conn;
            myCommand.CommandText = SelectString;
            // The null check covers an explicit null argument. Parameters are added to the
            // command, so the same SqlParameter objects cannot be passed to a second command while
            // this one holds them.
            if (parameters != null)
                myCommand.Parameters.AddRange(parameters);

            // A SqlException from the statement leaves this method at once, before the close below
            // runs.
            int res = myCommand.ExecuteNonQuery();

            if (needToClose)
                Conn.Close();

            return res;

        }

        /// <summary>
        /// Works like ExecuteSQL but returns the first column of the first row. The result is null
        /// when the batch yields no row or result set, as with the UPDATE and INSERT texts
        /// UpdateAutoAnnouncements sends, and DBNull.Value when that cell is NULL.
        /// </summary>
        internal object ExecuteSQLScalar(params SqlParameter[] parameters)
        {
            bool needToClose = false;

            System.Data.SqlClient.SqlCommand myCommand = new System.Data.SqlClient.SqlCommand();

            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            myCommand.CommandType = CommandType.Text;
            myCommand.Connection = Conn;
            myCommand.CommandText = SelectString;
            if (parameters != null)
                myCommand.Parameters.AddRange(parameters);

            // Callers compare the result with null only. A returned DBNull.Value therefore counts
            // as found, and int.Parse of its empty text throws FormatException.
            object res = myCommand.ExecuteScalar();

            if (needToClose)
                Conn.Close();

            return res;

        }

        /// <summary>
        /// Inserts every Added row of the Announcement table, running the whole batch once per row.
        /// Each run first removes older pending notices of the same number and then inserts only
        /// when no processed duplicate exists. userId becomes ImportUser_Id on every inserted row.
        /// </summary>
        internal void InsertAnnouncement(OPUS.Data.Main.dsAnnouncement ds, int userId)
        {
            bool needToClose = false;

            // The DELETE conditions compare with NOT and =, so a pending row whose stored
            // AnnouncementDate is NULL is never removed, because the comparison is unknown rather
            // than true.
            var sql = new StringBuilder();
            // Before inserting, unprocessed notices for the same number with a different
            // AnnouncementDate are removed, so only the newest pending notice per person is kept.
            sql.Append(@"DELETE FROM [Announcement] 
WHERE  ProcessDate IS NULL 
       AND PersonalNo = @PersonalNo 
       AND NOT AnnouncementDate = @AnnouncementDate");
            // An incoming "new resident" notice (16) replaces any pending 16 notice for the same
            // person, whatever its date.
            sql.Append(@" 
DELETE FROM [Announcement] 
WHERE  ProcessDate IS NULL 
       AND PersonalNo = @PersonalNo 
       AND Reason1 = 16 AND @Reason1 = 16");
            // Skips the insert when a notice with ProcessResult 3 already has exactly the same
            // person and guardian data. COALESCE makes NULL equal to '', and a NULL BirthDate is
            // compared as 1900-01-01.
            sql.Append(@" 
IF NOT EXISTS(SELECT * 
              FROM   Announcement 
              WHERE  ProcessResult = 3 
                     AND COALESCE(BirthDate, '') = COALESCE(@BirthDate, '') 
                     AND COALESCE(FirstName, '') = COALESCE(@FirstName, '') 
                     AND COALESCE(LastName, '') = COALESCE(@LastName, '') 
                     AND COALESCE(Address1, '') = COALESCE(@Address1, '') 
                     AND COALESCE(Address2, '') = COALESCE(@Address2, '') 
                     AND COALESCE(City, '') = COALESCE(@City, '') 
                     AND COALESCE(PostalCode, '') = COALESCE(@PostalCode, '') 
                     AND COALESCE(GuardianName, '') = COALESCE(@GuardianName, '') 
                     AND COALESCE(GuardianPersonalNo, '') = COALESCE(@GuardianPersonalNo, '') 
                     AND COALESCE(GuardianAddress, '') = COALESCE(@GuardianAddress, '') 
                     AND COALESCE(GuardianAddress2, '') = COALESCE(@GuardianAddress2, '') 
                     AND COALESCE(GuardianCity, '') = COALESCE(@GuardianCity, '') 
                     AND COALESCE(GuardianPostalCode, '') = COALESCE(@GuardianPostalCode, '') 
                     AND COALESCE(Guardian2Name, '') = COALESCE(@Guardian2Name, '') 
                     AND COALESCE(Guardian2PersonalNo, '') = COALESCE(@Guardian2PersonalNo, '') 
                     AND COALESCE(Guardian2Address, '') = COALESCE(@Guardian2Address, '') 
                     AND COALESCE(Guardian2Address2, '') = COALESCE(@Guardian2Address2, '') 
                     AND COALESCE(Guardian2City, '') = COALESCE(@Guardian2City, '') 
                     AND COALESCE(Guardian2PostalCode, '') = COALESCE(@Guardian2PostalCode, '')) 
  INSERT INTO [Announcement] 
              ([Company_id], 
               [RegDate], 
               [AnnouncementDate], 
               [Reason1], 
               [Reason2], 
               [ProcessEmployee_ID], 
               [ProcessUser_ID], 
               [ProcessDate], 
               [ProcessType], 
               [ProcessResult], 
               [Customer_ID], 
               [BirthDate], 
               [PersonalNo], 
               [FirstName], 
               [LastName], 
               [Address1], 
               [Address2], 
               [City], 
               [PostalCode], 
               [SearchCriteria1], 
               [SearchCriteria2], 
               [Note], 
               [GuardianName], 
               [GuardianPersonalNo], 
               [GuardianAddress], 
               [GuardianAddress2], 
               [GuardianCity], 
               [GuardianPostalCode], 
               [Guardian2Name], 
               [Guardian2PersonalNo], 
               [Guardian2Address], 
               [Guardian2Address2], 
               [Guardian2City], 
               [Guardian2PostalCode], 
               [ImportUser_Id]) 
  VALUES      (@Company_id, 
               @RegDate, 
               @AnnouncementDate, 
               @Reason1, 
               @Reason2, 
               @ProcessEmployee_ID, 
               @ProcessUser_ID, 
               @ProcessDate, 
               @ProcessType, 
               @ProcessResult, 
               @Customer_ID, 
               @BirthDate, 
               @PersonalNo, 
               @FirstName, 
               @LastName, 
               @Address1, 
               @Address2, 
               @City, 
               @PostalCode, 
               @SearchCriteria1, 
               @SearchCriteria2, 
               @Note, 
               @GuardianName, 
               @GuardianPersonalNo, 
               @GuardianAddress, 
               @GuardianAddress2, 
               @GuardianCity, 
               @GuardianPostalCode, 
               @Guardian2Name, 
               @Guardian2PersonalNo, ");

            // The VALUES list continues in this second Append. Together the two pieces must name
            // the same 35 values, in the same order, as the INSERT column list.
            sql.Append(@"               @Guardian2Address, 
               @Guardian2Address2, 
               @Guardian2City, 
               @Guardian2PostalCode, 
               @ImportUser_Id) ");



            SqlDataAdapter myDataAdapter = new SqlDataAdapter();
            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            myDataAdapter.InsertCommand = new SqlCommand(sql.ToString(), Conn);
            // Each parameter names a source column, so the adapter reads that column from every
            // Added row before running the batch. A string longer than the given size is cut to
            // that size when it is sent.
            myDataAdapter.InsertCommand.Parameters.Add("@Company_id", SqlDbType.Int, 0, "Company_id");
            myDataAdapter.InsertCommand.Parameters.Add("@RegDate", SqlDbType.SmallDateTime, 0, "RegDate");
            myDataAdapter.InsertCommand.Parameters.Add("@AnnouncementDate", SqlDbType.SmallDateTime, 0, "AnnouncementDate");
            myDataAdapter.InsertCommand.Parameters.Add("@Reason1", SqlDbType.SmallInt, 0, "Reason1");
            myDataAdapter.InsertCommand.Parameters.Add("@Reason2", SqlDbType.SmallInt, 0, "Reason2");
            myDataAdapter.InsertCommand.Parameters.Add("@ProcessEmployee_ID", SqlDbType.Int, 0, "ProcessEmployee_ID");
            myDataAdapter.InsertCommand.Parameters.Add("@ProcessUser_ID", SqlDbType.Int, 0, "ProcessUser_ID");
            myDataAdapter.InsertCommand.Parameters.Add("@ProcessDate", SqlDbType.SmallDateTime, 0, "ProcessDate");
            myDataAdapter.InsertCommand.Parameters.Add("@ProcessType", SqlDbType.TinyInt, 0, "ProcessType");
            myDataAdapter.InsertCommand.Parameters.Add("@ProcessResult", SqlDbType.TinyInt, 0, "ProcessResult");
            myDataAdapter.InsertCommand.Parameters.Add("@Customer_ID", SqlDbType.Int, 0, "Customer_ID");
            myDataAdapter.InsertCommand.Parameters.Add("@BirthDate", SqlDbType.SmallDateTime, 0, "BirthDate");
            myDataAdapter.InsertCommand.Parameters.Add("@PersonalNo", SqlDbType.VarChar, 40, "PersonalNo");
            myDataAdapter.InsertCommand.Parameters.Add("@FirstName", SqlDbType.NVarChar, 50, "FirstName");
            myDataAdapter.InsertCommand.Parameters.Add("@LastName", SqlDbType.NVarChar, 50, "LastName");
            myDataAdapter.InsertCommand.Parameters.Add("@Address1", SqlDbType.NVarChar, 50, "Address1");
            myDataAdapter.InsertCommand.Parameters.Add("@Address2", SqlDbType.NVarChar, 50, "Address2");
            myDataAdapter.InsertCommand.Parameters.Add("@City", SqlDbType.NVarChar, 50, "City");
            myDataAdapter.InsertCommand.Parameters.Add("@PostalCode", SqlDbType.NVarChar, 20, "PostalCode");
            myDataAdapter.InsertCommand.Parameters.Add("@SearchCriteria1", SqlDbType.VarChar, 20, "SearchCriteria1");
            myDataAdapter.InsertCommand.Parameters.Add("@SearchCriteria2", SqlDbType.VarChar, 20, "SearchCriteria2");
            myDataAdapter.InsertCommand.Parameters.Add("@Note", SqlDbType.NVarChar, 200, "Note");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianName", SqlDbType.NVarChar, 100, "GuardianName");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianPersonalNo", SqlDbType.NVarChar, 40, "GuardianPersonalNo");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianAddress", SqlDbType.NVarChar, 50, "GuardianAddress");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianAddress2", SqlDbType.NVarChar, 50, "GuardianAddress2");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianCity", SqlDbType.NVarChar, 50, "GuardianCity");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianPostalCode", SqlDbType.NVarChar, 10, "GuardianPostalCode");
            myDataAdapter.InsertCommand.Parameters.Add("@Guardian2Name", SqlDbType.NVarChar, 100, "Guardian2Name");
            myDataAdapter.InsertCommand.Parameters.Add("@Guardian2PersonalNo", SqlDbType.NVarChar, 40, "Guardian2PersonalNo");
            myDataAdapter.InsertCommand.Parameters.Add("@Guardian2Address", SqlDbType.NVarChar, 50, "Guardian2Address");
            myDataAdapter.InsertCommand.Parameters.Add("@Guardian2Address2", SqlDbType.NVarChar, 50, "Guardian2Address2");
            myDataAdapter.InsertCommand.Parameters.Add("@Guardian2City", SqlDbType.NVarChar, 50, "Guardian2City");
            myDataAdapter.InsertCommand.Parameters.Add("@Guardian2PostalCode", SqlDbType.NVarChar, 10, "Guardian2PostalCode");

            // The import user is a fixed value shared by every inserted row, not a value read from
            // a column.
            myDataAdapter.InsertCommand.Parameters.Add(new SqlParameter { ParameterName = "@ImportUser_Id", Value = userId, SqlDbType = SqlDbType.Int, Size = 4 });

            // All parameters are input parameters, so nothing is copied back. The new
            // AnnouncementID values are not written into the DataSet.
            myDataAdapter.InsertCommand.UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters;
            try
            {
                // Only rows in the Added state run the insert command. Rows in other states need
                // commands this adapter does not have.
                myDataAdapter.Update(ds, "Announcement");
            }
            catch (Exception)
            {

                throw;
            }
            if (needToClose)
                Conn.Close();
        }

        /// <summary>
        /// Creates each Added Patient row as a new patient, with one transaction per row. The batch
        /// produces a customer number, the MainActor, CustomerActor, PatientActor and
        /// NoPatientActor rows, an optional address and KI recall, and up to two guardians with
        /// links. Column names come from dsPatient, and the text depends on _announcementRequest at
        /// call time.
        /// </summary>
        internal void InsertPatient(OPUS.Data.Main.dsPatient ds)
        {
            string sqlstring;

            bool needToClose = false;

            // The T-SQL variables are declared before BEGIN TRAN, so they hold values for the
            // whole batch. Each row's run of the command starts with fresh variables.
            sqlstring = "DECLARE @CustomerNo int ";
            sqlstring += "DECLARE @PatientID int  \n";
            sqlstring += "DECLARE @GuardianID int  \n";
            sqlstring += "DECLARE @GuardianID2 int  \n";

            // Everything from here to COMMIT TRAN runs inside one transaction per row.
            sqlstring += "BEGIN TRAN\n";
            sqlstring += "\n";
            // SelectNewCustomerNo produces the customer number inside the same transaction as the
            // actor inserts.
            sqlstring += "\tEXEC SelectNewCustomerNo @CustomerNo output, 1, @RespEmployee_ID\n";
            sqlstring += "\tSet @CustomerNo = @CustomerNo\n";
            sqlstring += "\n";
            // @RegDate and @RevDate are command parameters, and T-SQL lets a batch assign to them
            // like local variables. A null RegDate or UpdateDate in the row therefore becomes the
            // server's current time before the inserts.
            sqlstring += "\tif (@RegDate is null)  set @RegDate = getDate()\n";
            sqlstring += "\tif (@RevDate is null)  set @RevDate = getDate()\n";
            sqlstring += "\n";
            // ActorType 1 is the patient type that GetCustomerPossibleMatch also selects on, so
            // patients created here can be found by that match.
            sqlstring += "INSERT INTO MainActor\n";
            sqlstring += "                      (ActorType, RegDate, RevDate,Active,CreationType, FirstName, LastName, BirthDate, PersonalNo, Sex, Mobile, Email)\n";
            sqlstring += "VALUES     (1, @RegDate, @RevDate,@Active,@CreationType, @FirstName, @LastName, @BirthDate, @PersonalNo, @Sex, @Mobile, @Email);\n";
            sqlstring += "\n";
            // @@Identity returns the last identity created in the session, so @PatientID must be
            // read straight after the MainActor insert and before any other insert.
            sqlstring += "set @PatientID = @@Identity\n";
            // A negative business ID marks the patient with HasDNumber; CustomerActor then stores
            // its absolute value.
            sqlstring += "IF @RespBusiness_ID < 0\n";
            sqlstring += "  BEGIN \n";
            sqlstring += "      UPDATE MainActor\n";
            sqlstring += "      SET    HasDNumber = 1\n";
            sqlstring += "      WHERE  ActorID = @PatientID\n";
            sqlstring += "  END\n";
            sqlstring += "\n";
            sqlstring += "INSERT INTO CustomerActor\n";
            sqlstring += "                      (ActorID, CustomerNo, Protected, RespEmployee_ID, RespBusiness_ID)\n";
            // Example: a @RespBusiness_ID of -7 gives the actor HasDNumber 1 above, and
            // CustomerActor stores 7. A positive ID is stored unchanged and leaves HasDNumber as
            // it was.
            sqlstring += "VALUES     (@PatientID, @CustomerNo, 0, @RespEmployee_ID, ABS(@RespBusiness_ID));\n";
            sqlstring += "\n";
            sqlstring += "INSERT INTO PatientActor\n";
            sqlstring += "                      (ActorID, RegDeceased, RegMoved)\n";
            sqlstring += "VALUES     (@PatientID, @RegDeceased, @RegMoved);\n";
            sqlstring += "\n";
            sqlstring += "INSERT INTO NoPatientActor\n";
            sqlstring += "                      (ActorID, NTH, SpecialDisease, HandleInsurance, NoThanksToTreatment, School_ID, ParentalResponsibilityType)\n";
            // The four flags start at 0 for every new patient, and the school and parental type
            // come from the row.
            sqlstring += "VALUES     (@PatientID, 0,0,0,0, @SchoolID, @ParentalResponsibilityType);\n";
            sqlstring += "\n";

            // An address row is only created when Address1 or PostalCode is given. The
            // municipality code is NULL when the postal code is not in Postadresseregister.
            sqlstring += "if (@Address1 is not null OR @PostalCode is not null ) begin\n";
            sqlstring += "   DECLARE @MunicipalityCode varchar(25)\n";
            // If the postal code occurs more than once in Postadresseregister, this scalar
            // subquery raises an error. A missing code gives NULL.
            sqlstring += "   SET @MunicipalityCode = (SELECT KommuneKode FROM Postadresseregister WHERE Postnr = @PostalCode)\n";
            sqlstring += "   insert into Address(Priority, Name, Address1, Address2, PostalCode, City, Actor_ID, MunicipalityCode) values(1, N'', @Address1, @Address2, @PostalCode, @City, @PatientID, @MunicipalityCode)\n";

            // This C# test runs once, when the text is built, not once per row. The KI recall
            // block is therefore either in every row's batch or in none.
            if (_announcementRequest == OPUS.Main.AnnouncementRequest.KI)
            {
                // Still inside the address block, so a KI recall is added only when there is an
                // address, the postal code is a configured area and the patient was born in one of
                // the last three calendar years.
                sqlstring += "if (@PostalCode in (select Area from AnnouncementArea) AND ( Datepart(YEAR, @BirthDate) > ( Datepart(YEAR, Getdate()) - 4 ))) begin\n";
                // The recall copies the responsible business and employee from the Patient row of
                // the new actor, so it depends on the CustomerActor insert above having run. The
                // interval, booking duration, texts, queue GUID and level are fixed literals.
                sqlstring += "INSERT INTO Recall (Patient_ID, Business_ID, Employee_ID, RecallInterval, NextRecall, Bookingduration, SchedulerText, RecallTag, QueueCategory_GUID, Level)\n";
                sqlstring += "(SELECT ActorID,\n";
                sqlstring += "        RespBusiness_ID,\n";
                sqlstring += "        RespEmployee_ID,\n";
                sqlstring += "        24,\n";
                sqlstring += "        CASE\n";
                // A child under one is recalled on the first birthday; anyone older is recalled in
                // one month.
                sqlstring += "          WHEN GETDATE() < DATEADD(YEAR, 1, birthdate) THEN DATEADD(YEAR, 1, birthdate) --Om du under 1 år, kalla vid födelsedag\n";
                sqlstring += "          ELSE Dateadd(month, 1, Getdate()) --Kalla om en månad\n";
                sqlstring += "        END,\n";
                sqlstring += "        20,\n";
                sqlstring += "        'Revision',\n";
                sqlstring += "        'Nyinflyttad',\n";
                sqlstring += "        '6961DF8F-25DF-4C73-B08F-2D1BF19A16E1',\n";
                sqlstring += "        '2'\n";
                sqlstring += "FROM   Patient\n";
                sqlstring += "WHERE  actorID = @PatientID)\n";
                sqlstring += "end\n";
            }
            sqlstring += "end\n";
            sqlstring += "\n";

            // A guardian is created when either its name or its number is given. With a number but
            // no name, the substring expressions receive NULL, so both name parts are stored as
            // NULL.
            sqlstring += "IF @GuardianName IS NOT NULL OR  @GuardianPersonalNo IS NOT NULL\n";
            sqlstring += "BEGIN\n";
            sqlstring += "\t   INSERT INTO MainActor (LastName, FirstName, RegDate, RevDate, CreationType, ActorType, BirthDate, PersonalNo) \n";
            // Text up to the first space becomes LastName and the rest becomes FirstName. "Hansen
            // Kari" gives LastName "Hansen" and FirstName "Kari". A name without a space gives an
            // empty LastName and the whole name as FirstName.
            sqlstring += "\t   VALUES (rtrim(substring(@GuardianName,1,charindex(' ',@GuardianName))), ltrim(substring(@GuardianName,charindex(' ',@GuardianName), LEN(@GuardianName)-charindex(' ',@GuardianName)+1)), GETDATE(), GETDATE(),0,2, @GuardianBirthDate, @GuardianPersonalNo )\n";
            // @@Identity is read directly after the guardian's MainActor insert, for the same
            // reason as @PatientID. Inserting anything in between would give the wrong ID.
            sqlstring += "\t   set @GuardianID = @@Identity\n";
            sqlstring += "\t   INSERT INTO GuardianActor (ActorID) VALUES (@GuardianID)\n";
            // Guardian 1 is linked with GuardianType 1, which the G1 join in GetPatient and
            // GetPatientsFromDB reads back.
            sqlstring += "\t   INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType) VALUES (@PatientID, @GuardianID, 1)\n";
            sqlstring += "      if (@GuardianAddress is not null OR @GuardianPostalCode is not null ) begin\n";
            sqlstring += "          DECLARE @GuardianMunicipalityCode varchar(25)\n";
            // The guardian's own municipality lookup mirrors the patient's. A guardian postal code
            // that is not in the register gives NULL.
            sqlstring += "          SET @GuardianMunicipalityCode = (SELECT KommuneKode FROM Postadresseregister WHERE Postnr = @GuardianPostalCode)\n";
            sqlstring += "          insert into Address(Priority, Name, Address1, Address2, PostalCode, City, Actor_ID, MunicipalityCode) values(1, N'', @GuardianAddress, @GuardianAddress2, @GuardianPostalCode, @GuardianCity, @GuardianID, @GuardianMunicipalityCode)\n";
            sqlstring += "      end\n";
            sqlstring += "END\n";

            // Guardian 2 is created and linked as type 2 but never gets an address row.
            sqlstring += "IF @Guardian2Name IS NOT NULL OR  @Guardian2PersonalNo IS NOT NULL\n";
            sqlstring += "BEGIN\n";
            sqlstring += "\t   INSERT INTO MainActor (LastName, FirstName, RegDate, RevDate, CreationType, ActorType, BirthDate, PersonalNo) \n";
            sqlstring += "\t   VALUES (rtrim(substring(@Guardian2Name,1,charindex(' ',@Guardian2Name))), ltrim(substring(@Guardian2Name,charindex(' ',@Guardian2Name), LEN(@Guardian2Name)-charindex(' ',@Guardian2Name)+1)), GETDATE(), GETDATE(),0,2,  @Guardian2BirthDate, @Guardian2PersonalNo )\n";
            sqlstring += "\t   set @GuardianID2 = @@Identity\n";
            sqlstring += "\t   INSERT INTO GuardianActor (ActorID) VALUES (@GuardianID2)\n";
            sqlstring += "\t   INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType) VALUES (@PatientID, @GuardianID2, 2)\n";
            sqlstring += "END\n";

            sqlstring += "COMMIT TRAN\n";



            System.Data.SqlClient.SqlDataAdapter myDataAdapter = new System.Data.SqlClient.SqlDataAdapter();

            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            myDataAdapter.InsertCommand = new System.Data.SqlClient.SqlCommand(sqlstring, Conn);
            // Parameters are bound by source column, so ds must be a dsPatient whose Patient table
            // has every named column, including the guardian columns set by
            // UpdateAutoAnnouncements.
            myDataAdapter.InsertCommand.Parameters.Add("@BirthDate", System.Data.SqlDbType.DateTime, 0, "BirthDate");
            myDataAdapter.InsertCommand.Parameters.Add("@PersonalNo", System.Data.SqlDbType.NVarChar, 16, "PersonalNo");
            myDataAdapter.InsertCommand.Parameters.Add("@Sex", System.Data.SqlDbType.TinyInt, 1, "Sex");
            myDataAdapter.InsertCommand.Parameters.Add("@CreationType", System.Data.SqlDbType.TinyInt, 1, "CreationType");
            myDataAdapter.InsertCommand.Parameters.Add("@FirstName", System.Data.SqlDbType.NVarChar, 50, "FirstName");
            myDataAdapter.InsertCommand.Parameters.Add("@LastName", System.Data.SqlDbType.NVarChar, 50, "LastName");
            myDataAdapter.InsertCommand.Parameters.Add("@Address1", System.Data.SqlDbType.NVarChar, 50, "Address1");
            myDataAdapter.InsertCommand.Parameters.Add("@Address2", System.Data.SqlDbType.NVarChar, 50, "Address2");
            myDataAdapter.InsertCommand.Parameters.Add("@PostalCode", System.Data.SqlDbType.NVarChar, 10, "PostalCode");
            myDataAdapter.InsertCommand.Parameters.Add("@City", System.Data.SqlDbType.NVarChar, 50, "City");
            myDataAdapter.InsertCommand.Parameters.Add("@RegDate", System.Data.SqlDbType.DateTime, 0, "RegDate");
            // @RevDate reads the UpdateDate column; when it is null the batch uses the current
            // time.
            myDataAdapter.InsertCommand.Parameters.Add("@RevDate", System.Data.SqlDbType.DateTime, 0, "UpdateDate");
            myDataAdapter.InsertCommand.Parameters.Add("@RegDeceased", System.Data.SqlDbType.DateTime, 0, "RegDeceased");
            myDataAdapter.InsertCommand.Parameters.Add("@RegMoved", System.Data.SqlDbType.DateTime, 0, "RegMoved");
            myDataAdapter.InsertCommand.Parameters.Add("@Active", System.Data.SqlDbType.Bit, 0, "Active");
            myDataAdapter.InsertCommand.Parameters.Add("@PatientClass", System.Data.SqlDbType.TinyInt, 0, "PatientClass");
            myDataAdapter.InsertCommand.Parameters.Add("@RespEmployee_ID", System.Data.SqlDbType.Int, 0, "RespEmployee_ID");
            myDataAdapter.InsertCommand.Parameters.Add("@RespBusiness_ID", System.Data.SqlDbType.Int, 0, "RespBusiness_ID");
            myDataAdapter.InsertCommand.Parameters.Add("@SchoolID", System.Data.SqlDbType.NVarChar, 100, "SchoolID");
            myDataAdapter.InsertCommand.Parameters.Add("@Mobile", System.Data.SqlDbType.NVarChar, 30, "Mobile");
            myDataAdapter.InsertCommand.Parameters.Add("@Email", System.Data.SqlDbType.NVarChar, 300, "Email");
            myDataAdapter.InsertCommand.Parameters.Add("@ParentalResponsibilityType", System.Data.SqlDbType.Int, 0, "ParentalResponsibilityType");

            myDataAdapter.InsertCommand.Parameters.Add("@GuardianName", System.Data.SqlDbType.NVarChar, 100, "GuardianName");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianBirthDate", System.Data.SqlDbType.DateTime, 0, "GuardianBirthDate");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianPersonalNo", System.Data.SqlDbType.NVarChar, 16, "GuardianPersonalNo");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianAddress", System.Data.SqlDbType.NVarChar, 50, "GuardianAddress");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianAddress2", System.Data.SqlDbType.NVarChar, 50, "GuardianAddress2");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianPostalCode", System.Data.SqlDbType.NVarChar, 10, "GuardianPostalCode");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianCity", System.Data.SqlDbType.NVarChar, 50, "GuardianCity");

            myDataAdapter.InsertCommand.Parameters.Add("@Guardian2Name", System.Data.SqlDbType.NVarChar, 100, "Guardian2Name");
            myDataAdapter.InsertCommand.Parameters.Add("@Guardian2PersonalNo", System.Data.SqlDbType.NVarChar, 16, "Guardian2PersonalNo");
            myDataAdapter.InsertCommand.Parameters.Add("@Guardian2BirthDate", System.Data.SqlDbType.DateTime, 0, "Guardian2BirthDate");

            // As in InsertAnnouncement, nothing is copied back to the row. The new patient's
            // ActorID is only found afterwards, through UpdateCustomerID.
            myDataAdapter.InsertCommand.UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters;
            try
            {
                // Only Added rows run this batch. UpdateAutoAnnouncements builds ds_temp with
                // NewRow and Rows.Add, so every row it passes is Added.
                myDataAdapter.Update(ds, "Patient");
            }
            catch (Exception)
            {

                throw;
            }
            if (needToClose)
                Conn.Close();
        }

        internal void InsertCustomerHistory(OPUS.Data.Main.dsCustomerHistory ds)
        {
            string sqlstring;

            bool needToClose = false;

            sqlstring = "INSERT INTO [CustomerHistory]([Announcement_ID], [MainRecord_ID], [Customer_ID], [PersonalNo], [FirstName], [LastName], [Address1], [Address2], [City], [PostalCode], [Deceased], [HaveNBActor], [AnaesthesiaWanted], [RegQuitted], [SMS], [HealthGroup], [Guardian1FirstName], [Guardian2FirstName], RegDate)" +
                        "VALUES(@Announcement_ID, @MainRecord_ID, @Customer_ID, @PersonalNo, @FirstName, @LastName, @Address1, @Address2, @City, @PostalCode, @Deceased, @HaveNBActor, @AnaesthesiaWanted, @RegQuitted, @SMS, @HealthGroup, @Guardian1FirstName, @Guardian2FirstName, GETDATE())";

            System.Data.SqlClient.SqlDataAdapter myDataAdapter = new System.Data.SqlClient.SqlDataAdapter();

            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            myDataAdapter.InsertCommand = new System.Data.SqlClient.SqlCommand(sqlstring, Conn);


            myDataAdapter.InsertCommand.Parameters.Add("@Announcement_ID", System.Data.SqlDbType.Int, 0, "Announcement_ID");
            myDataAdapter.InsertCommand.Parameters.Add("@MainRecord_ID", System.Data.SqlDbType.Int, 0, "MainRecord_ID");
            myDataAdapter.InsertCommand.Parameters.Add("@Customer_ID", System.Data.SqlDbType.Int, 0, "Customer_ID");
            myDataAdapter.InsertCommand.Parameters.Add("@PersonalNo", System.Data.SqlDbType.VarChar, 40, "PersonalNo");
            myDataAdapter.InsertCommand.Parameters.Add("@FirstName", System.Data.SqlDbType.NVarChar, 50, "FirstName");
            myDataAdapter.InsertCommand.Parameters.Add("@LastName", System.Data.SqlDbType.NVarChar, 50, "LastName");
            myDataAdapter.InsertCommand.Parameters.Add("@Address1", System.Data.SqlDbType.NVarChar, 50, "Address1");
            myDataAdapter.InsertCommand.Parameters.Add("@Address2", System.Data.SqlDbType.NVarChar, 50, "Address2");
            myDataAdapter.InsertCommand.Parameters.Add("@City", System.Data.SqlDbType.NVarChar, 50, "City");
            // PostalCode is sent with size 5 here, while other methods use 10 or 20. A longer code
            // is cut to its first five characters in the history row.
            myDataAdapter.InsertCommand.Parameters.Add("@PostalCode", System.Data.SqlDbType.NVarChar, 5, "PostalCode");
            myDataAdapter.InsertCommand.Parameters.Add("@Deceased", System.Data.SqlDbType.Bit, 0, "Deceased");
            myDataAdapter.InsertCommand.Parameters.Add("@HaveNBActor", System.Data.SqlDbType.Bit, 0, "HaveNBActor");
            myDataAdapter.InsertCommand.Parameters.Add("@AnaesthesiaWanted", System.Data.SqlDbType.Bit, 0, "AnaesthesiaWanted");
            myDataAdapter.InsertCommand.Parameters.Add("@RegQuitted", System.Data.SqlDbType.DateTime, 0, "RegQuitted");
            myDataAdapter.InsertCommand.Parameters.Add("@SMS", System.Data.SqlDbType.Bit, 0, "SMS");
            myDataAdapter.InsertCommand.Parameters.Add("@HealthGroup", System.Data.SqlDbType.VarChar, 2, "HealthGroup");
            myDataAdapter.InsertCommand.Parameters.Add("@Guardian1FirstName", System.Data.SqlDbType.VarChar, 50, "GuardianName1");
            myDataAdapter.InsertCommand.Parameters.Add("@Guardian2FirstName", System.Data.SqlDbType.VarChar, 50, "GuardianName2");

            myDataAdapter.InsertCommand.UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters;
            try
            {
                myDataAdapter.Update(ds, "CustomerHistory");
            }
            catch (Exception)
            {
                throw;
            }
            if (needToClose)
                Conn.Close();

        }


        /// <summary>
        /// Writes only ProcessDate and ProcessResult for changed rows, except that personal-number
        /// changes also get their Customer_ID.
        /// </summary>
        private void UpdateAnnouncement(OPUS.Data.Main.dsAnnouncement ds)
        {
            string sqlstring;
            bool needToClose = false;

            // This batch runs once for each Modified Announcement row. Notices the loop never
            // touched stay Unchanged and send nothing. The first statement writes status for every
            // changed notice, whatever its reason.
            sqlstring = "UPDATE [Announcement] Set [ProcessDate] = @ProcessDate, [ProcessResult] = @ProcessResult WHERE [AnnouncementID] = @AnnouncementID; ";
            // Customer_ID is written only for personal-number changes, whose patient is matched
            // during the loop.
            sqlstring += "UPDATE Announcement SET Customer_ID = @CustomerID WHERE AnnouncementID = @AnnouncementID AND Reason1 = 16384"; // only for change Personalno

            System.Data.SqlClient.SqlDataAdapter myDataAdapter = new System.Data.SqlClient.SqlDataAdapter();
            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            myDataAdapter.UpdateCommand = new System.Data.SqlClient.SqlCommand(sqlstring, Conn);
            // @AnnouncementID reads the row's current value. UpdateAutoAnnouncements never assigns
            // AnnouncementID, so this value identifies the stored notice.
            myDataAdapter.UpdateCommand.Parameters.Add("@AnnouncementID", System.Data.SqlDbType.Int, 0, "AnnouncementID");
            myDataAdapter.UpdateCommand.Parameters.Add("@ProcessDate", System.Data.SqlDbType.DateTime, 0, "ProcessDate");
            myDataAdapter.UpdateCommand.Parameters.Add("@ProcessResult", System.Data.SqlDbType.TinyInt, 0, "ProcessResult");
            myDataAdapter.UpdateCommand.Parameters.Add("@CustomerID", System.Data.SqlDbType.Int, 0, "Customer_ID");
            // None means the rows keep the values they have after the update. After a successful
            // Update the rows are accepted and become Unchanged.
            myDataAdapter.UpdateCommand.UpdatedRowSource = System.Data.UpdateRowSource.None;

            try
            {
                myDataAdapter.Update(ds, "Announcement");
            }
            catch (Exception)
            {

                throw;
            }
            if (needToClose)
                Conn.Close();
        }

        /// <summary>
        /// Writes every Modified Patient row back across MainActor, PatientActor, NoPatientActor,
        /// CustomerActor and Address, with one transaction per row, keyed on CustomerID. RevDate is
        /// always set to the server time. When guardian is true, UpdateGuardian runs afterwards on
        /// the same DataSet.
        /// </summary>
        internal void UpdatePatient(OPUS.Data.Main.dsPatient ds, bool guardian)
        {
            String sqlstring;
            bool needToClose = false;

            sqlstring = "";
            sqlstring += "BEGIN TRAN\n";
            sqlstring += "\t\n";
            sqlstring += "\tUPDATE    MainActor\n";
            // Each listed column is overwritten from the row. A null in the row is sent as DBNull
            // and writes NULL, so a loaded row must keep every value that should stay.
            sqlstring += "\t\tSET Active = @Active, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName, PersonalNo = @PersonalNo, Sex = @Sex, BirthDate =  @BirthDate, \n";
            sqlstring += "\t\t\tMobile = @Mobile, Email = @Email \n";
            sqlstring += "\t\tWHERE     ActorID = @CustomerID;\n";
            sqlstring += "\t\t\n";
            sqlstring += "\t\tUPDATE  PatientActor\n";
            sqlstring += "\t\t\tSET RegDeceased = @RegDeceased, RegMoved = @RegMoved \n";
            sqlstring += "\t\t\t, RegQuitted = @RegQuitted\n";
            sqlstring += "\t\tWHERE ActorID = @CustomerID; \t\n";
            sqlstring += "\n";
            sqlstring += "\t\t\n";
            sqlstring += "\t\tUPDATE  NoPatientActor\n";
            sqlstring += "\t\t\tSET School_ID = @SchoolID, ParentalResponsibilityType = @ParentalResponsibilityType \n";
            sqlstring += "\t\tWHERE ActorID = @CustomerID; \t\n";
            sqlstring += "\n";
            sqlstring += "\t\t\n";
            sqlstring += "\t\tUPDATE  CustomerActor\n";
            sqlstring += "\t\t\tSET RespEmployee_ID = @RespEmployee_ID,\n";
            sqlstring += "\t\t\tRespBusiness_ID = @RespBusiness_ID\n";
            sqlstring += "\t\tWHERE ActorID = @CustomerID; \t\n";
            sqlstring += "\n";
            sqlstring += "DECLARE @MunicipalityCode varchar(25)\n";
            // The municipality code is computed once, before the branch, so the update and the
            // insert store the same code. An unknown or null postal code gives NULL.
            sqlstring += "SET @MunicipalityCode = (SELECT KommuneKode FROM Postadresseregister WHERE Postnr = @PostalCode)\n";
            sqlstring += "\n";

            // When the patient has address rows, all of them are overwritten with the same values.
            // A new row is inserted only when at least one of Address1, PostalCode or City is
            // given.
            sqlstring += "              if exists (select Actor_ID from Address where Actor_ID =  @CustomerID) begin\n";
            sqlstring += "\t             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City = @City, MunicipalityCode = @MunicipalityCode where Address.Actor_ID = @CustomerID\n";
            sqlstring += "              end\n";
            sqlstring += "\telse if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            sqlstring += "\t             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City, Actor_ID, MunicipalityCode) values (1, N'', @Address1, @Address2, @PostalCode, @City, @CustomerID, @MunicipalityCode)\n";
            sqlstring += "\t\t\tend\n";
            sqlstring += "\n";

            sqlstring += "\t\n";
            sqlstring += "\tCommit tran\n";

            System.Data.SqlClient.SqlDataAdapter myDataAdapter = new System.Data.SqlClient.SqlDataAdapter();
            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            myDataAdapter.UpdateCommand = new System.Data.SqlClient.SqlCommand(sqlstring, Conn);
            // CustomerID is the alias GetPatient gives to ActorID, so only rows loaded through
            // GetPatient, or rows built with the same column names, can be saved here.
            myDataAdapter.UpdateCommand.Parameters.Add("@CustomerID", System.Data.SqlDbType.Int, 0, "CustomerID");
            myDataAdapter.UpdateCommand.Parameters.Add("@BirthDate", System.Data.SqlDbType.DateTime, 0, "BirthDate");
            myDataAdapter.UpdateCommand.Parameters.Add("@PersonalNo", System.Data.SqlDbType.NVarChar, 16, "PersonalNo");
            myDataAdapter.UpdateCommand.Parameters.Add("@Sex", System.Data.SqlDbType.TinyInt, 1, "Sex");
            myDataAdapter.UpdateCommand.Parameters.Add("@FirstName", System.Data.SqlDbType.NVarChar, 50, "FirstName");
            myDataAdapter.UpdateCommand.Parameters.Add("@LastName", System.Data.SqlDbType.NVarChar, 50, "LastName");
            myDataAdapter.UpdateCommand.Parameters.Add("@Address1", System.Data.SqlDbType.NVarChar, 50, "Address1");
            myDataAdapter.UpdateCommand.Parameters.Add("@Address2", System.Data.SqlDbType.NVarChar, 50, "Address2");
            myDataAdapter.UpdateCommand.Parameters.Add("@PostalCode", System.Data.SqlDbType.NVarChar, 10, "PostalCode");
            myDataAdapter.UpdateCommand.Parameters.Add("@City", System.Data.SqlDbType.NVarChar, 50, "City");
            myDataAdapter.UpdateCommand.Parameters.Add("@RegDeceased", System.Data.SqlDbType.DateTime, 0, "RegDeceased");
            myDataAdapter.UpdateCommand.Parameters.Add("@RegMoved", System.Data.SqlDbType.DateTime, 0, "RegMoved");
            myDataAdapter.UpdateCommand.Parameters.Add("@Active", System.Data.SqlDbType.Bit, 0, "Active");
            myDataAdapter.UpdateCommand.Parameters.Add("@RegDate", System.Data.SqlDbType.DateTime, 0, "RegDate");
            myDataAdapter.UpdateCommand.Parameters.Add("@RevDate", System.Data.SqlDbType.DateTime, 0, "UpdateDate");
            myDataAdapter.UpdateCommand.Parameters.Add("@PatientClass", System.Data.SqlDbType.SmallInt, 0, "PatientClass");
            myDataAdapter.UpdateCommand.Parameters.Add("@RespEmployee_ID", System.Data.SqlDbType.Int, 0, "RespEmployee_ID");
            myDataAdapter.UpdateCommand.Parameters.Add("@SchoolID", System.Data.SqlDbType.NVarChar, 100, "SchoolID");
            myDataAdapter.UpdateCommand.Parameters.Add("@Mobile", System.Data.SqlDbType.NVarChar, 30, "Mobile");
            myDataAdapter.UpdateCommand.Parameters.Add("@Email", System.Data.SqlDbType.NVarChar, 300, "Email");
            myDataAdapter.UpdateCommand.Parameters.Add("@ParentalResponsibilityType", System.Data.SqlDbType.Int, 0, "ParentalResponsibilityType");
            myDataAdapter.UpdateCommand.Parameters.Add("@RespBusiness_ID", System.Data.SqlDbType.Int, 0, "RespBusiness_ID");
            myDataAdapter.UpdateCommand.Parameters.Add("@RegQuitted", System.Data.SqlDbType.DateTime, 0, "RegQuitted");
            myDataAdapter.UpdateCommand.UpdatedRowSource = System.Data.UpdateRowSource.None;



            try
            {
                // Only Modified rows run this batch. A patient the loop loaded but did not change
                // sends nothing.
                myDataAdapter.Update(ds, "Patient");
            }
            catch (Exception)
            {

                throw;
            }
            if (needToClose)
                Conn.Close();

            // Guardians are saved in a separate batch after the patient transaction has committed.
            if (guardian)
                UpdateGuardian(ds);
        }

        /// <summary>
        /// Saves each Added or Modified Guardian row with one batch that either updates an existing
        /// guardian or creates and links a new one, chosen by GuardianActorID. First and last names
        /// are written as given in GuardianFirstName and GuardianLastName. PatientActorID must hold
        /// the patient's ActorID for new links.
        /// </summary>
        public void UpdateGuardian(OPUS.Data.Main.dsPatient ds)
        {
            string sqlstring;
            bool needToClose = false;

            sqlstring = "";
            // A GuardianActorID above 0 updates the existing guardian. Its address is replaced
            // (deleted, then inserted) only when an address or postal code is given, and left
            // unchanged otherwise.
            sqlstring += "IF @GuardianID > 0 \n";
            sqlstring += "BEGIN\n";
            sqlstring += "   UPDATE MainActor SET FirstName = @GuardianFirstName, LastName = @GuardianLastName,\n";
            sqlstring += "   BirthDate = @GuardianBirthDate, PersonalNo = @GuardianPersonalNo\n";
            sqlstring += "   WHERE ActorID = @GuardianID\n";
            sqlstring += "      if (@GuardianAddress is not null OR @GuardianPostalCode is not null ) begin\n";
            sqlstring += "          DECLARE @GuardianMunicipalityCode varchar(25)\n";
            sqlstring += "          SET @GuardianMunicipalityCode = (SELECT KommuneKode FROM Postadresseregister WHERE Postnr = @GuardianPostalCode)\n";
            // The delete runs before the insert, so the guardian ends with exactly one address
            // row, with priority 1.
            sqlstring += "          DELETE FROM Address WHERE Actor_ID = @GuardianID\n";
            sqlstring += "          INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City, Actor_ID, MunicipalityCode) VALUES (1, N'', @GuardianAddress, @GuardianAddress2, @GuardianPostalCode, @GuardianCity, @GuardianID, @GuardianMunicipalityCode)\n";
            sqlstring += "      end\n";
            sqlstring += "END\n";
            // Otherwise a new guardian actor is created and linked to the patient with the row's
            // GuardianType.
            sqlstring += "ELSE\n";
            sqlstring += "BEGIN\n";
            // The new-guardian branch opens its own transaction. @@Identity is read straight after
            // the MainActor insert, as in InsertPatient.
            sqlstring += "   BEGIN TRAN\n";
            sqlstring += "\t   INSERT INTO MainActor (LastName, FirstName, RegDate, RevDate, CreationType, ActorType, BirthDate, PersonalNo) \n";
            sqlstring += "     VALUES (@GuardianLastName, @GuardianFirstName, GETDATE(), GETDATE(), 0, 2, @GuardianBirthDate, @GuardianPersonalNo)\n";
            sqlstring += "\t   set @GuardianID = @@Identity\n";
            sqlstring += "\t   INSERT INTO GuardianActor (ActorID) VALUES (@GuardianID)\n";
            sqlstring += "\t   INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType) VALUES (@PatientID, @GuardianID, @GuardianType)\n";
            sqlstring += "      if (@GuardianAddress is not null OR @GuardianPostalCode is not null ) begin\n";
            // A second variable name is needed because T-SQL does not allow the same variable to
            // be declared twice in one batch, even in separate branches.
            sqlstring += "          DECLARE @GuardianMunicipalityCode2 varchar(25)\n";
            sqlstring += "          SET @GuardianMunicipalityCode2 = (SELECT KommuneKode FROM Postadresseregister WHERE Postnr = @GuardianPostalCode)\n";
            sqlstring += "          INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City, Actor_ID, MunicipalityCode) VALUES (1, N'', @GuardianAddress, @GuardianAddress2, @GuardianPostalCode, @GuardianCity, @GuardianID, @GuardianMunicipalityCode2)\n";
            sqlstring += "      end\n";
            sqlstring += "\tCOMMIT TRAN\n";
            sqlstring += "END\n";

            System.Data.SqlClient.SqlDataAdapter myDataAdapter = new System.Data.SqlClient.SqlDataAdapter();
            if (Conn.State == ConnectionState.Closed)
            {
                Conn.Open();
                needToClose = true;
            }

            myDataAdapter.UpdateCommand = new System.Data.SqlClient.SqlCommand(sqlstring, Conn);
            // GuardianActorID decides the branch. A value of 0, as set by UpdateAutoAnnouncements
            // and NOCheckGuardian when no guardian exists, creates a new guardian.
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianID", System.Data.SqlDbType.Int, 0, "GuardianActorID");
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianType", System.Data.SqlDbType.Int, 0, "GuardianType");
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianName", System.Data.SqlDbType.VarChar, 100, "GuardianName");
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianFirstName", System.Data.SqlDbType.VarChar, 100, "GuardianFirstName");
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianLastName", System.Data.SqlDbType.VarChar, 100, "GuardianLastName");

            myDataAdapter.UpdateCommand.Parameters.Add("@PatientID", System.Data.SqlDbType.Int, 0, "PatientActorID");
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianBirthDate", System.Data.SqlDbType.DateTime, 0, "GuardianBirthDate");
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianPersonalNo", System.Data.SqlDbType.NVarChar, 16, "GuardianPersonalNo");
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianAddress", System.Data.SqlDbType.NVarChar, 50, "GuardianAddress");
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianAddress2", System.Data.SqlDbType.NVarChar, 50, "GuardianAddress2");
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianPostalCode", System.Data.SqlDbType.NVarChar, 10, "GuardianPostalCode");
            myDataAdapter.UpdateCommand.Parameters.Add("@GuardianCity", System.Data.SqlDbType.NVarChar, 50, "GuardianCity");

            myDataAdapter.UpdateCommand.UpdatedRowSource = System.Data.UpdateRowSource.None;

            // The insert and update commands carry the same batch, so added and modified rows both
            // go through the GuardianActorID test.
            myDataAdapter.InsertCommand = new System.Data.SqlClient.SqlCommand(sqlstring, Conn);
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianID", System.Data.SqlDbType.Int, 0, "GuardianActorID");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianType", System.Data.SqlDbType.Int, 0, "GuardianType");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianName", System.Data.SqlDbType.VarChar, 100, "GuardianName");
            myDataAdapter.InsertCommand.Parameters.Add("@PatientID", System.Data.SqlDbType.Int, 0, "PatientActorID");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianBirthDate", System.Data.SqlDbType.DateTime, 0, "GuardianBirthDate");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianPersonalNo", System.Data.SqlDbType.NVarChar, 16, "GuardianPersonalNo");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianAddress", System.Data.SqlDbType.NVarChar, 50, "GuardianAddress");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianAddress2", System.Data.SqlDbType.NVarChar, 50, "GuardianAddress2");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianPostalCode", System.Data.SqlDbType.NVarChar, 10, "GuardianPostalCode");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianCity", System.Data.SqlDbType.NVarChar, 50, "GuardianCity");

            myDataAdapter.InsertCommand.Parameters.Add("@GuardianFirstName", System.Data.SqlDbType.VarChar, 100, "GuardianFirstName");
            myDataAdapter.InsertCommand.Parameters.Add("@GuardianLastName", System.Data.SqlDbType.VarChar, 100, "GuardianLastName");

            myDataAdapter.InsertCommand.UpdatedRowSource = System.Data.UpdateRowSource.None;

            try
            {
                // After Update the written rows are accepted and become Unchanged. A second call
                // on the same DataSet therefore sends only rows added since, which the guardian 2
                // step in UpdateAutoAnnouncements relies on.
                myDataAdapter.Update(ds, "Guardian");
            }
            catch (Exception)
            {

                throw;
            }
            if (needToClose)
                Conn.Close();
        }
        /// <summary>
        /// Removes one guardian actor and everything that points to it in one transaction, run
        /// through GetData. The ID is written into the text as an integer. It returns true whenever
        /// no exception escapes.
        /// </summary>
        private bool DeleteGuardian(int ActorID)
        {
            // Clears references to the guardian from PatientActor before deleting its address,
            // links and actor rows, so the deletes are not blocked by these references.
            SelectString = "   BEGIN TRAN\n";
            // The statements are joined without semicolons. T-SQL still separates them, because
            // each one starts with its own keyword after whitespace.
            SelectString = SelectString + "\t   UPDATE PatientActor SET EconomicResp_ID = NULL WHERE EconomicResp_ID = " + ActorID.ToString();
            SelectString = SelectString + "      UPDATE PatientActor SET ShowPhone_ID = NULL WHERE ShowPhone_ID = " + ActorID.ToString();
            SelectString = SelectString + "\t   DELETE FROM Address WHERE Actor_ID = " + ActorID.ToString();
            SelectString = SelectString + "\t   DELETE FROM lnkPatientGuardian WHERE Guardian_ID = " + ActorID.ToString();
            SelectString = SelectString + "\t   DELETE FROM GuardianActor WHERE ActorID = " + ActorID.ToString();
            SelectString = SelectString + "      DELETE FROM MainActor WHERE ActorID = " + ActorID.ToString();
            SelectString += "\tCOMMIT TRAN\n";
            DataSetToUse = new DataSet();
            System.Collections.ArrayList mapper = new System.Collections.ArrayList();
            mapper.Add(new System.Data.Common.DataTableMapping("Table", "Guardian"));
            tableMapArray = mapper;

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = CommandType.Text;
            // GetData runs the whole transaction text as one command, and the Guardian mapping
            // receives no rows.
            GetData();
            return true;
        }

        /// <summary>
        /// Applies a batch of registry notices in one pass. Each notice is handled on its own: any
        /// exception inside the loop sends only that notice to manual handling and the loop goes
        /// on. Changed patients are written after each notice. Announcement rows are written once,
        /// after the loop. New patients are inserted last, so they exist before UpdateCustomerID
        /// links their notices to them.
        /// </summary>
        internal void UpdateAutoAnnouncements(OPUS.Data.Main.dsAnnouncement ds, System.Windows.Forms.ProgressBar progressBar1, OPUS.Main.AnnouncementRequest req, int EmpID, int UserID)
        {
            // InsertPatient reads this field to decide whether to add the KI recall block, so it
            // must be set before the insert at the end of this method.
            _announcementRequest = req;

            // ds_temp collects new patients from reason 16 across the whole batch. patient holds
            // only the patient loaded for the current notice and is cleared after each save.
            OPUS.Data.Main.dsPatient ds_temp = new OPUS.Data.Main.dsPatient();
            OPUS.Data.Main.dsPatient patient = new OPUS.Data.Main.dsPatient();
            OPUS.Data.Main.dsPatient.PatientRow row_temp;
            OPUS.Data.Main.dsPatient.PatientRow actPatRow = null;

            int lastCustomer_ID = 0;
            // The bar runs from 0 to the notice count, one step per notice. An empty batch skips
            // the loop and still runs the saves below.
            progressBar1.Maximum = ds.Announcement.Count;
            progressBar1.Value = 0;

            //loop through announcements.
            foreach (OPUS.Data.Main.dsAnnouncement.AnnouncementRow Announcementrow in ds.Announcement)
            {
                // Math.Min keeps Value within Maximum, because setting a ProgressBar value above
                // Maximum throws.
                progressBar1.Value = Math.Min(progressBar1.Maximum, progressBar1.Value + 1);
                // actPatRow is reset, so a notice without a linked patient cannot change the
                // previous notice's patient. Such a notice reaches the switch with null, and any
                // case that reads or writes actPatRow then throws NullReferenceException, which
                // the catch turns into manual handling.
                actPatRow = null;
                // Everything up to the end of this try is per notice. The catch does not undo
                // values the notice row received before the failure, so UpdateAnnouncement(ds)
                // still writes whatever ProcessDate and ProcessResult the case had already set.
                try
                {
                    // A personal-number change that arrives without a linked patient is matched
                    // here by birth date and name, or else by birth date and address. Only the
                    // first match is used. The ID found here is written back by the second
                    // statement in UpdateAnnouncement(ds), which runs only for Reason1 16384.
                    if (Announcementrow.Customer_ID == 0 && Announcementrow.Reason1 == 16384 && Announcementrow.ProcessResult == 0)
                        {
                            // Reading a NULL column through the typed row properties throws
                            // StrongTypingException. A notice with a NULL name or address
                            // therefore goes to manual handling here.
                            var cust = GetCustomerPossibleMatch(Announcementrow.BirthDate, Announcementrow.FirstName, Announcementrow.LastName, Announcementrow.Address1, Announcementrow.PostalCode);

                            if (cust.Tables["Patient"].Rows.Count > 0)
                            {
                                DataRow row = cust.Tables["Patient"].Rows[0];
                                // Setting Customer_ID marks the notice row Modified. The ID is
                                // therefore written at the end even if a later step throws.
                                Announcementrow.Customer_ID = (int)row["ActorID"];
                            }        
                        }                    


                    // Loads the patient into the shared 'patient' DataSet. The save at the end of
                    // the loop then sends this row through UpdatePatient.
                    if (Announcementrow.Customer_ID != 0 && Announcementrow.Reason1 != 256)
                    {
                        // A history snapshot is saved through AnnouncementModifier, with this
                        // fetcher's LoginInfo, before the patient is loaded and changed.
                        OPUS.DataAccess.Main.AnnouncementModifier anhandla = new AnnouncementModifier();
                        anhandla.LoginInfo = this.LoginInfo;
                        anhandla.SaveCustomerHistoryAnnouncement(Announcementrow.Customer_ID, UserID,  Announcementrow.AnnouncementID);


                        lastCustomer_ID = Announcementrow.Customer_ID;
                        // patient is replaced by a fresh dsPatient from GetPatient, whose Patient
                        // table holds this patient. Rows[0] throws when the ID has no patient.
                        patient = GetPatient(lastCustomer_ID);
                        actPatRow = (OPUS.Data.Main.dsPatient.PatientRow)patient.Patient.Rows[0];
                    }
                    else if (Announcementrow.Customer_ID != 0 && Announcementrow.Reason1 == 256)
                    {
                        // For guardian changes, the patient is loaded into a separate DataSet that
                        // is not kept. patient.Patient stays empty and no UpdatePatient runs; only
                        // the guardian rows added in case 256 are saved.
                        OPUS.DataAccess.Main.AnnouncementModifier anhandla = new AnnouncementModifier();
                        anhandla.LoginInfo = this.LoginInfo;
                        anhandla.SaveCustomerHistoryAnnouncement(Announcementrow.Customer_ID, UserID, Announcementrow.AnnouncementID);
                        lastCustomer_ID = Announcementrow.Customer_ID;
                        actPatRow = (OPUS.Data.Main.dsPatient.PatientRow)GetPatient(lastCustomer_ID).Patient.Rows[0];

                    }

                    // ProcessResult is 1 for notices that create or reactivate a patient and 2 for
                    // notices that change one. A notice whose case sets nothing keeps its loaded
                    // values, so the adapter writes nothing for it and it stays unprocessed.
                    switch (Announcementrow.Reason1)
                    {
                        case 1: //1-Ändrad personnummer
                            actPatRow.BirthDate = Announcementrow.BirthDate;
                            actPatRow.PersonalNo = Announcementrow.PersonalNo;

                            //remove datepart
                            try
                            {
                                // Keeps only the part after the first dash. For example
                                // "010203-12345" becomes "12345". Sex is still derived from the
                                // full number on the notice.
                                int indx = actPatRow.PersonalNo.IndexOf("-");
                                if (indx > -1)
                                {
                                    indx = indx + 1;
                                    actPatRow.PersonalNo = actPatRow.PersonalNo.Substring(indx, actPatRow.PersonalNo.Length - indx);
                                }
                            }
                            catch
                            {
                                // If trimming fails, the full number from the notice is stored
                                // unchanged.
                                actPatRow.PersonalNo = Announcementrow.PersonalNo;
                            }

                            actPatRow.Sex = OPUS.General.Functions.SetSex(Announcementrow.PersonalNo);
                            // CreationType 3 is set only when the loaded patient has none, so an
                            // existing creation type is kept.
                            if (actPatRow.IsCreationTypeNull()) actPatRow.CreationType = 3;
                            actPatRow.UpdateDate = DateTime.Now;
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;
                            break;

                        case 2: //2-Ändrad namn
                            // An empty first or last name throws, which sends the notice to manual
                            // handling through the loop's catch.
                            if (Announcementrow.FirstName == "") throw new System.ArgumentNullException();
                            if (Announcementrow.LastName == "") throw new System.ArgumentNullException();

                            // The previous last name is stored in PreLastName before it is
                            // overwritten. Apostrophes are turned into ´ here; case 128 stores the
                            // name as it is.
                            if (actPatRow.LastName != Announcementrow.LastName)
                            {
                                this.SelectString = "INSERT INTO PreLastName([Actor_ID],[LastName],[RegDate]) VALUES (" + actPatRow.CustomerID.ToString() + ",@LastName,'" + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "')";
                                ExecuteSQLScalar(new SqlParameter("@LastName", actPatRow.LastName.Replace("'", "´")));
                            }

                            actPatRow.FirstName = Announcementrow.FirstName;
                            actPatRow.LastName = Announcementrow.LastName;
                            actPatRow.UpdateDate = DateTime.Now;
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;
                            break;

                        case 4: //4-Ändrad address
                            actPatRow.Address1 = Announcementrow.Address1;
                            // A NULL SearchCriteria2 leaves the patient's school unchanged.
                            if (!Announcementrow.IsSearchCriteria2Null())
                                actPatRow.SchoolID = Announcementrow.SearchCriteria2.ToString();

                            // Address2 is replaced only when the notice has one, so a NULL
                            // Address2 leaves the old second line in place. Address1, PostalCode
                            // and City are always overwritten, even with empty text.
                            if (!Announcementrow.IsAddress2Null())
                                actPatRow.Address2 = Announcementrow.Address2;
                            actPatRow.PostalCode = Announcementrow.PostalCode;
                            actPatRow.City = Announcementrow.City;

                            // Uses the same calendar-year difference as elsewhere. A patient born
                            // in 2006 counts as under 20 for all of 2025 and is reactivated with
                            // RegMoved cleared.
                            if (DateTime.Now.Year - Announcementrow.BirthDate.Year < 20)
                            {
                                actPatRow.Active = true; // activate patiens under 20
                                actPatRow.SetRegMovedNull();
                            }

                            actPatRow.UpdateDate = DateTime.Now;
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;
                            // Runs after the new address is set, so a patient with any closing
                            // date missing is reopened.
                            ActivatePreviouslyClosedPatient(ref actPatRow);
                            break;


                        // Death notice: RegDeceased takes the notice's AnnouncementDate, not the
                        // processing time, and the patient is deactivated.
                        case 8: //8-Dödsfalladmeddelande                            
                            actPatRow.Active = false;
                            actPatRow.Deceased = true;
                            actPatRow.RegDeceased = Announcementrow.AnnouncementDate;
                            actPatRow.UpdateDate = DateTime.Now;
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;

                            // Folder imports also put a dated death mark in front of the patient's
                            // existing notes.
                            if (req == OPUS.Main.AnnouncementRequest.ImportFromFolkeregister)
                            {
                                // The date text follows the current culture's short date format.
                                // The ID is written into the text and quoted as a string.
                                this.SelectString = "UPDATE MainActor SET Notes = 'FRImport " + DateTime.Now.ToShortDateString() + " *** Oppdatert død *** '+ COALESCE(Notes,'') " +
                                                    "WHERE ActorID = '" + actPatRow.CustomerID.ToString() + "'";
                                ExecuteSQLScalar();
                            }
                            break;

                        // New resident: builds a new row in ds_temp instead of changing a loaded
                        // patient, so it needs no Customer_ID. InsertPatient does not send
                        // CustomerID 0, and creates a new actor ID instead.
                        case 16: //16-Ny i folkregisterinfo            
                            row_temp = (OPUS.Data.Main.dsPatient.PatientRow)ds_temp.Patient.NewRow();
                            row_temp.CustomerID = 0;
                            row_temp.BirthDate = Announcementrow.BirthDate;
                            // Only the last five characters are stored as PersonalNo; the date
                            // part is kept in BirthDate. For example "050312-12345" stores
                            // "12345".
                            row_temp.PersonalNo = Announcementrow.PersonalNo.Substring(Announcementrow.PersonalNo.Length - 5, 5);
                            // Substring above throws ArgumentOutOfRangeException when the notice's
                            // number is shorter than five characters, which sends the notice to
                            // manual handling before the row is added.
                            row_temp.Sex = OPUS.General.Functions.SetSex(Announcementrow.PersonalNo);
                            if (row_temp.IsCreationTypeNull()) row_temp.CreationType = 3;
                            row_temp.Address1 = Announcementrow.Address1;
                            if (!Announcementrow.IsAddress2Null())
                                row_temp.Address2 = Announcementrow.Address2;
                            row_temp.Active = true;
                            row_temp.Deceased = false;
                            row_temp.SetRegDeceasedNull();
                            row_temp.FirstName = Announcementrow.FirstName;
                            row_temp.LastName = Announcementrow.LastName;
                            row_temp.PostalCode = Announcementrow.PostalCode;
                            row_temp.City = Announcementrow.City;
                            row_temp.RegDate = DateTime.Now;
                            // Compares calendar years only. A child born in 2008 counts as under
                            // 18 for the whole of 2025, whatever the birth month.
                            if (row_temp.BirthDate.Year + 18 > DateTime.Now.Year)
                                row_temp.PatientClass = 4; // Barn

                            // Guardian names are copied to both the ForesattName and the
                            // GuardianName columns. InsertPatient reads GuardianName and
                            // Guardian2Name.
                            if (!Announcementrow.IsGuardianNameNull())
                            {
                                row_temp.ForesattName1 = Announcementrow.GuardianName;
                                row_temp.GuardianName = Announcementrow.GuardianName;
                            }
                            if (!Announcementrow.IsGuardian2NameNull())
                            {
                                row_temp.ForesattName2 = Announcementrow.Guardian2Name;
                                row_temp.Guardian2Name = Announcementrow.Guardian2Name;
                            }
                            // Missing guardian address parts become empty strings, not NULL.
                            // Because InsertPatient tests IS NOT NULL, a guardian 1 with a name or
                            // number therefore always gets an address row, even when every part is
                            // empty.
                            if (!Announcementrow.IsGuardianAddressNull())
                                row_temp.GuardianAddress = Announcementrow.GuardianAddress;
                            else
                                row_temp.GuardianAddress = "";
                            if (!Announcementrow.IsGuardianAddress2Null())
                                row_temp.GuardianAddress2 = Announcementrow.GuardianAddress2;
                            else
                                row_temp.GuardianAddress2 = "";

                            if (!Announcementrow.IsGuardianPostalCodeNull())
                                row_temp.GuardianPostalCode = Announcementrow.GuardianPostalCode;
                            else
                                row_temp.GuardianPostalCode = "";
                            if (!Announcementrow.IsGuardianCityNull())
                                row_temp.GuardianCity = Announcementrow.GuardianCity;
                            else
                                row_temp.GuardianCity = "";

                            // Blank numbers are skipped, so GetFDato and GetPersnr are only called
                            // with text. Their results fill GuardianBirthDate and
                            // GuardianPersonalNo, which InsertPatient sends as @GuardianBirthDate
                            // and @GuardianPersonalNo.
                            if (!Announcementrow.IsGuardianPersonalNoNull() && !string.IsNullOrWhiteSpace(Announcementrow.GuardianPersonalNo))
                            {
                                row_temp.GuardianBirthDate = OPUS.General.Functions.GetFDato(Announcementrow.GuardianPersonalNo);
                                row_temp.GuardianPersonalNo = OPUS.General.Functions.GetPersnr(Announcementrow.GuardianPersonalNo);
                            }

                            if (!Announcementrow.IsGuardian2PersonalNoNull() && !string.IsNullOrWhiteSpace(Announcementrow.Guardian2PersonalNo))
                            {
                                row_temp.Guardian2BirthDate = OPUS.General.Functions.GetFDato(Announcementrow.Guardian2PersonalNo);
                                row_temp.Guardian2PersonalNo = OPUS.General.Functions.GetPersnr(Announcementrow.Guardian2PersonalNo);
                            }

                            // Each request type picks the responsible employee differently.
                            // Brilato and KI look it up by postal code. Lordalia takes the first
                            // AnnouncementSetting row. In every case EmpID is used when no row is
                            // found.
                            if (req == OPUS.Main.AnnouncementRequest.Brilato)
                            {
                                this.SelectString = "SELECT ANS.NewChildsToEmployee_ID FROM AnnouncementSetting ANS INNER JOIN AnnouncementArea ON AnnouncementSettingID = AnnouncementSetting_ID WHERE Area = @Area";
                                object respId = ExecuteSQLScalar(new SqlParameter("@Area", Announcementrow.PostalCode));
                                // A NULL NewChildsToEmployee_ID arrives as DBNull.Value, passes
                                // this test, and int.Parse of its empty text throws, which sends
                                // the notice to manual handling.
                                if (respId != null)
                                {
                                    row_temp.RespEmployee_ID = (int.Parse(respId.ToString()));
                                }
                                else
                                {
                                    row_temp.RespEmployee_ID = EmpID;
                                }
                            }
                            // The query has no ORDER BY and no filter. With several settings,
                            // which row comes first depends on the server and is not fixed.
                            if (req == OPUS.Main.AnnouncementRequest.Lordalia)
                            {
                                this.SelectString = "SELECT NewChildsToEmployee_ID FROM AnnouncementSetting ";
                                object respId = ExecuteSQLScalar();
                                if (respId != null)
                                {
                                    row_temp.RespEmployee_ID = (int.Parse(respId.ToString()));
                                }
                                else
                                {
                                    row_temp.RespEmployee_ID =  EmpID;
                                }
                            }
                            if (req == OPUS.Main.AnnouncementRequest.ImportFromFolkeregister)
                            {   
                                String annSettingWhereClause = "SELECT ANS.NewChildsToEmployee_ID FROM AnnouncementSetting ANS INNER JOIN AnnouncementArea ON AnnouncementSettingID = AnnouncementSetting_ID WHERE Area = @Area";
                                // EmpID is set first as the default. Each successful lookup below
                                // replaces it, and a failed lookup leaves it in place.
                                row_temp.RespEmployee_ID = EmpID;
                                String area;
                                // For folder imports the area key is SearchCriteria1 when present,
                                // otherwise the postal code. The employee defaults to EmpID and
                                // keeps that value when neither lookup finds a row.
                                if (Announcementrow.SearchCriteria1 != "")
                                {
                                    area = Announcementrow.SearchCriteria1;
                                }
                                else
                                {
                                    area = Announcementrow.PostalCode;
                                }
                                this.SelectString = annSettingWhereClause;
                                object respId = ExecuteSQLScalar(new SqlParameter("@Area", area));
                                if (respId != null)
                                {
                                    row_temp.RespEmployee_ID = int.Parse(respId.ToString());
                                }
                                else {
                                    if (Announcementrow.SearchCriteria1 != "") {
                                        // If the exact area gives no result, a second lookup
                                        // compares areas with every '0' removed on both sides. For
                                        // example "0301" and "301" both become "31" and match.
                                        // "3001" becomes "31" as well.
                                        this.SelectString = annSettingWhereClause + " OR REPLACE(Area, '0','') = REPLACE(@Area, '0','')";
                                    }
                                    else {
                                        this.SelectString = annSettingWhereClause;
                                    }
                                    respId = ExecuteSQLScalar(new SqlParameter("@Area", area));
                                    if (respId != null)
                                    {
                                        row_temp.RespEmployee_ID = int.Parse(respId.ToString());
                                    }
                                }        
                                    // Folder imports always take SchoolID from SearchCriteria2. A
                                    // NULL there throws and sends the notice to manual handling.
                                    row_temp.SchoolID = Announcementrow.SearchCriteria2.ToString();

                                    // The business defaults to the notice's company and is
                                    // replaced by the Company_ID configured for the area, using
                                    // the same exact-then-zero-stripped lookup as the employee.
                                    row_temp.RespBusiness_ID = Announcementrow.Company_id;
                                    this.SelectString = "SELECT Company_ID FROM AnnouncementSetting INNER JOIN AnnouncementArea ON AnnouncementSettingID = AnnouncementSetting_ID WHERE Area = @Area";
                                    respId = ExecuteSQLScalar(new SqlParameter("@Area", area));
                                    if (respId != null)
                                    {
                                        row_temp.RespBusiness_ID = int.Parse(respId.ToString());
                                    }
                                    else
                                    {
                                        if (Announcementrow.SearchCriteria1 != "")
                                        {
                                            this.SelectString = "SELECT Company_ID FROM AnnouncementSetting INNER JOIN AnnouncementArea ON AnnouncementSettingID = AnnouncementSetting_ID WHERE Area = @Area OR REPLACE(Area, '0','') = REPLACE(@Area, '0','')";
                                        }
                                        else
                                        {
                                            this.SelectString = "SELECT Company_ID FROM AnnouncementSetting INNER JOIN AnnouncementArea ON AnnouncementSettingID = AnnouncementSetting_ID WHERE Area = @Area";
                                        }
                                        respId = ExecuteSQLScalar(new SqlParameter("@Area", area));
                                        if (respId != null)
                                        {
                                            row_temp.RespBusiness_ID = int.Parse(respId.ToString());
                                        }                                    
                                    }
                                    // A non-null Reason2 is passed on as a negative business ID.
                                    // InsertPatient reads a negative @RespBusiness_ID as the
                                    // signal to set HasDNumber, and stores the absolute value.
                                    if (!Announcementrow.IsReason2Null())
                                        row_temp.RespBusiness_ID = -1 * row_temp.RespBusiness_ID;
                            }

                            // For KI, a missing area setting falls back to EmpID for the employee
                            // and to the notice's company for the business.
                            if (req == OPUS.Main.AnnouncementRequest.KI)
                            {
                                // KI uses the postal code only, with one exact lookup for the
                                // employee and one for the business and no zero-stripped retry.
                                this.SelectString = "SELECT NewChildsToEmployee_ID FROM AnnouncementSetting INNER JOIN AnnouncementArea ON AnnouncementSettingID = AnnouncementSetting_ID WHERE Area = @Area";
                                object respId = ExecuteSQLScalar(new SqlParameter("@Area", Announcementrow.PostalCode));
                                if (respId != null)
                                {
                                    row_temp.RespEmployee_ID = (int.Parse(respId.ToString()));
                                }
                                else
                                {
                                    row_temp.RespEmployee_ID = EmpID;
                                }
                                this.SelectString = "SELECT Company_ID FROM AnnouncementSetting INNER JOIN AnnouncementArea ON AnnouncementSettingID = AnnouncementSetting_ID WHERE Area = @Area";
                                respId = ExecuteSQLScalar(new SqlParameter("@Area", Announcementrow.PostalCode));
                                if (respId != null)
                                {
                                    row_temp.RespBusiness_ID = int.Parse(respId.ToString());
                                }
                                else
                                {
                                    row_temp.RespBusiness_ID = Announcementrow.Company_id;
                                }
                            }

                            // The notice is marked processed here, but its patient is written only
                            // by InsertPatient, which runs after the loop and after
                            // UpdateAnnouncement(ds).
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 1;
                            // Rows.Add leaves the row in the Added state, which is the state
                            // InsertPatient's adapter inserts.
                            ds_temp.Patient.Rows.Add(row_temp);
                            break;

                        // Move-out: the notice's address always replaces the stored one. Activity,
                        // RegMoved, PatientClass and notes then depend on the request type.
                        case 32: //32-Utflyttning
                            actPatRow.Address1 = Announcementrow.Address1;
                            if (!Announcementrow.IsAddress2Null())
                                actPatRow.Address2 = Announcementrow.Address2;
                            actPatRow.PostalCode = Announcementrow.PostalCode;
                            actPatRow.City = Announcementrow.City;
                            // For Lordalia and folder imports, a move-out always deactivates the
                            // patient and records the notice date as RegMoved.
                            if (req == OPUS.Main.AnnouncementRequest.Lordalia || req == OPUS.Main.AnnouncementRequest.ImportFromFolkeregister)
                            {
                                actPatRow.Active = false;
                                actPatRow.RegMoved = Announcementrow.AnnouncementDate;
                            }
                            
                            // Set as moved when there is an moveout announcement with empty address. This applies only to KI requests.
                            if (req == OPUS.Main.AnnouncementRequest.KI)
                            {
                                if(Announcementrow.Address1 == "" && Announcementrow.Address2 == "" && Announcementrow.PostalCode == "" && Announcementrow.City == "")
                                {
                                    actPatRow.Active = false;
                                    actPatRow.RegMoved = Announcementrow.AnnouncementDate;
                                }
                                else if(DateTime.Now.Year - Announcementrow.BirthDate.Year < 20)
                                {
                                    // Otherwise a KI patient under 20 by calendar year stays
                                    // active, and all of the patient's Recall rows get the tag
                                    // Utflyttad. The ID is quoted as text in the SQL.
                                    this.SelectString = "UPDATE Recall SET RecallTag = 'Utflyttad' WHERE Patient_ID = '" + actPatRow.CustomerID.ToString() + "'";
                                    ExecuteSQLScalar();
                                }
                            }
                            else
                            {
                                // Every request type except KI sets PatientClass 2.
                                // GetActiveChildrenFromDB leaves out PatientClass 2, so these
                                // patients drop out of that list.
                                actPatRow.PatientClass = 2;
                            }
                            // Brilato also puts a dated "UTFLYTTAD" mark in front of the existing
                            // notes and sets HealthGroup to 'E'.
                            if (req == OPUS.Main.AnnouncementRequest.Brilato)
                            {
                                this.SelectString = "UPDATE MainActor SET Notes = 'UTFLYTTAD " + DateTime.Now.ToShortDateString() + " '+ COALESCE(Notes,'') " +
                                                    "WHERE ActorID = '" + actPatRow.CustomerID.ToString() + "'";
                                ExecuteSQLScalar();
                                this.SelectString = "UPDATE SePatientActor SET HealthGroup = 'E' " +
                                                    "WHERE ActorID = '" + actPatRow.CustomerID.ToString() + "'";
                                ExecuteSQLScalar();
                            }


                            actPatRow.UpdateDate = DateTime.Now;
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;
                            break;

                        // Changes nothing but the closing dates and Active, through
                        // ActivatePreviouslyClosedPatient. The address is not touched, and the
                        // save at the end of the iteration writes the reopened state.
                        case 64: //64-Ej ändrad efter utflyttning
                            ActivatePreviouslyClosedPatient(ref actPatRow);

                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;
                            break;

                        // Name and address together. The checks and the PreLastName insert match
                        // case 2, but all four address fields are also copied from the notice.
                        case 128: //128-Namnändrad eller adress kan ej registreras
                            if (Announcementrow.FirstName == "") throw new System.ArgumentNullException();
                            if (Announcementrow.LastName == "") throw new System.ArgumentNullException();

                            if (actPatRow.LastName != Announcementrow.LastName)
                            {
                                this.SelectString = "INSERT INTO PreLastName([Actor_ID],[LastName],[RegDate]) VALUES (" + actPatRow.CustomerID.ToString() + ",@LastName,'" + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "')";
                                ExecuteSQLScalar(new SqlParameter("@LastName", actPatRow.LastName));
                            }
                            actPatRow.FirstName = Announcementrow.FirstName;
                            actPatRow.LastName = Announcementrow.LastName;
                            actPatRow.Address1 = Announcementrow.Address1;
                            if (!Announcementrow.IsAddress2Null())
                                actPatRow.Address2 = Announcementrow.Address2;
                            actPatRow.PostalCode = Announcementrow.PostalCode;
                            actPatRow.City = Announcementrow.City;

                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;
                            break;

                        case 256: // Foresattändring
                            // The marker "Guardian1Removed" means guardian 1 is to be removed, so
                            // no row is built for it. Such a notice is only marked processed
                            // further down, when the patient has a guardian 1.
                            if (!string.IsNullOrWhiteSpace(Announcementrow.GuardianName) && !Announcementrow.GuardianName.Equals("Guardian1Removed"))
                            {
                                OPUS.Data.Main.dsPatient.GuardianRow newRow = patient.Guardian.NewGuardianRow();
                                newRow.GuardianName = Announcementrow.GuardianName;

                                string last;
                                string first;
                                GetGuardiansFirstAndLastNameFromFullName(newRow.GuardianName, out last, out first);
                                newRow.GuardianLastName = last;
                                newRow.GuardianFirstName = first;
                                if (!Announcementrow.IsGuardianAddressNull())
                                    newRow.GuardianAddress = Announcementrow.GuardianAddress;
                                if (!Announcementrow.IsGuardianAddress2Null())
                                    newRow.GuardianAddress2 = Announcementrow.GuardianAddress2;
                                if (!Announcementrow.IsGuardianPostalCodeNull())
                                    newRow.GuardianPostalCode = Announcementrow.GuardianPostalCode;
                                if (!Announcementrow.IsGuardianCityNull())
                                    newRow.GuardianCity = Announcementrow.GuardianCity;
                                // Unlike case 16, a blank but non-null number is still passed to
                                // GetFDato and GetPersnr.
                                if (!Announcementrow.IsGuardianPersonalNoNull())
                                {
                                    newRow.GuardianBirthDate = OPUS.General.Functions.GetFDato(Announcementrow.GuardianPersonalNo);
                                    newRow.GuardianPersonalNo = OPUS.General.Functions.GetPersnr(Announcementrow.GuardianPersonalNo);
                                }

                                // PatientActorID links the new guardian row to the notice's
                                // patient. UpdateGuardian uses it for the lnkPatientGuardian row
                                // when it creates a guardian.
                                newRow.PatientActorID = Announcementrow.Customer_ID;

                                // A GuardianActorID of 0 makes UpdateGuardian create a new
                                // guardian and link it as type 1. Otherwise the existing guardian
                                // 1 is updated in place.
                                if (string.IsNullOrWhiteSpace(actPatRow.ForesattID1))
                                {
                                    newRow.GuardianType = 1;
                                    newRow.GuardianActorID = 0;
                                }
                                else
                                {
                                    newRow.GuardianType = 1;
                                    newRow.GuardianActorID = int.Parse(actPatRow.ForesattID1);
                                }
                                patient.Guardian.AddGuardianRow(newRow);

                                Announcementrow.ProcessDate = DateTime.Now;
                                Announcementrow.ProcessResult = 2;
                            }


                            break;

                        // Reactivation clears RegQuitted only. RegMoved and RegDeceased stay as
                        // they were.
                        case 512: //512-Reaktivering
                            actPatRow.UpdateDate = DateTime.Now;
                            actPatRow.Active = true;
                            actPatRow.SetRegQuittedNull();

                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 1;
                            break;


                        // Clears RegMoved only, leaving RegQuitted and RegDeceased as they were.
                        case 1024: //1024 - Inflytt Brilato
                            actPatRow.UpdateDate = DateTime.Now;
                            actPatRow.Active = true;
                            actPatRow.SetRegMovedNull();

                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 1;
                            break;

                        case 2048: //2048 - Sekretessmarkerad
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 1;

                            // For KI, the patient's addresses are replaced by one address copied
                            // from the first actor of type -12, with a fixed prefix added to
                            // Address1. Other request types only mark the notice as processed.
                            if (req == OPUS.Main.AnnouncementRequest.KI)
                            {
                                var protectedAddressSql = new StringBuilder();
                                // Customer_ID is an int written into the text, so the batch works
                                // on one known actor.
                                protectedAddressSql.Append("DECLARE @CustomerID INT \nSET @CustomerID = " + Announcementrow.Customer_ID.ToString() + " \n");
                                // Both branches insert the same copied address, and the first also
                                // deletes the patient's existing rows. TOP 1 without ORDER BY
                                // takes whichever type -12 row the server returns first, and with
                                // no such actor nothing is inserted. An actor without an address
                                // gives a row whose Address1 is the prefix alone.
                                protectedAddressSql.Append(@"IF EXISTS (SELECT Actor_ID FROM Address WHERE Actor_ID = @CustomerID) 
  BEGIN 
      DELETE Address WHERE Actor_ID = @CustomerID 

      INSERT INTO Address (Priority, Name, Address1, Address2, PostalCode, City, Actor_ID, MunicipalityCode) 
      SELECT TOP 1 1, 'Home', 'Rallavik, systemansvarig, ' + COALESCE(Address1, ''), Address2, PostalCode, City, @CustomerID, MunicipalityCode 
      FROM   MainActor 
             LEFT JOIN Address ON MainActor.ActorID = Address.Actor_ID 
      WHERE  ActorType = -12 
  END 
ELSE 
  BEGIN 
      INSERT INTO Address (Priority, Name, Address1, Address2, PostalCode, City, Actor_ID, MunicipalityCode) 
      SELECT TOP 1 1, 'Home', 'Rallavik, systemansvarig, ' + COALESCE(Address1, ''), Address2, PostalCode, City, @CustomerID, MunicipalityCode 
      FROM   MainActor 
             LEFT JOIN Address ON MainActor.ActorID = Address.Actor_ID 
      WHERE  ActorType = -12 
  END ");
                                this.SelectString = protectedAddressSql.ToString();
                                ExecuteSQLScalar();
                            }
                            break;

                        // Same number handling as case 1, but Sex and CreationType are left
                        // unchanged. If the trim throws, PersonalNo keeps the full number assigned
                        // just before.
                        case 16384: //16384-Personnummerskifte            
                            actPatRow.BirthDate = Announcementrow.BirthDate;
                            actPatRow.PersonalNo = Announcementrow.PersonalNo;
                            try
                            {
                                int indx = actPatRow.PersonalNo.IndexOf("-");
                                if (indx > -1)
                                {
                                    indx++;
                                    actPatRow.PersonalNo=actPatRow.PersonalNo.Substring(indx, actPatRow.PersonalNo.Length - indx);
                                }
                            }
                            catch { }
                            
                            actPatRow.UpdateDate = DateTime.Now;
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;
                            break;

                        // Each of the last three cases copies one contact or parental field from
                        // the notice and marks it as a change with ProcessResult 2.
                        case 32768: //32768-Telefonnr nytt i folkregisterinfo            
                            actPatRow.Mobile = Announcementrow.Mobile;                            
                            actPatRow.UpdateDate = DateTime.Now;
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;
                            break;

                        case 65536: //65536-Mailadress nytt i folkregisterinfo            
                            actPatRow.Email = Announcementrow.Email;
                            actPatRow.UpdateDate = DateTime.Now;
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;
                            break;

                        case 131072: //131072-Vårdnadsgivningsform nytt i folkregisterinfo            
                            actPatRow.ParentalResponsibilityType = Announcementrow.ParentalResponsibilityType;
                            actPatRow.UpdateDate = DateTime.Now;
                            Announcementrow.ProcessDate = DateTime.Now;
                            Announcementrow.ProcessResult = 2;
                            break;
                    }

                    // Saves the current patient after every notice and then clears the DataSet.
                    // The next notice therefore starts from an empty Patient table, and a patient
                    // row is only written when this iteration loaded it.
                    if (patient.Patient.Rows.Count != 0)
                    {
                        // Guardian rows are only added in case 256, which never fills
                        // patient.Patient, so the guardian flag chosen here follows the Guardian
                        // table as it stands.
                        if (patient.Guardian.Rows.Count != 0)
                            UpdatePatient(patient, true);
                        else
                            UpdatePatient(patient, false);

                        // Clear removes the rows without marking them Deleted, so nothing is
                        // deleted in the database.
                        patient.Clear();
                        lastCustomer_ID = 0;
                    }

                    // Sending data to guardians
                    if (Announcementrow.Reason1 == 256)
                    {
                        //if last patient was updated before and guardian data is loaded from database
                        if (patient.Guardian.Rows.Count != 0 || !string.IsNullOrWhiteSpace(actPatRow.ForesattID2) || !string.IsNullOrWhiteSpace(Announcementrow.Guardian2Name))
                        {
                            // Guardian 1 is written first. Its row is then dropped, so the same
                            // DataSet carries only guardian 2 into the second UpdateGuardian call.
                            if (patient.Guardian.Rows.Count > 0 && Announcementrow.GuardianName != "Guardian1Removed")
                                UpdateGuardian(patient);

                            // Guardian 2 is written only when the notice names one that is not the
                            // removal marker. Removing the first row before the new one is added
                            // detaches it, so the next UpdateGuardian sends only guardian 2 and no
                            // delete.
                            if (!Announcementrow.IsGuardian2NameNull() && !string.IsNullOrWhiteSpace(Announcementrow.Guardian2Name) && !Announcementrow.Guardian2Name.Equals("Guardian2Removed"))
                            {
                                //if old guardian row contains ActorID (there is an guardian2 to the patient)
                                if (patient.Guardian.Rows.Count > 0)
                                    patient.Guardian.RemoveGuardianRow(patient.Guardian[0]);

                                OPUS.Data.Main.dsPatient.GuardianRow newRow = patient.Guardian.NewGuardianRow();
                                newRow.GuardianName = Announcementrow.Guardian2Name;

                                string last;
                                string first;
                                GetGuardiansFirstAndLastNameFromFullName(newRow.GuardianName, out last, out first);
                                newRow.GuardianLastName = last;
                                newRow.GuardianFirstName = first;
                                if (!Announcementrow.IsGuardian2PersonalNoNull())
                                {
                                    newRow.GuardianBirthDate = OPUS.General.Functions.GetFDato(Announcementrow.Guardian2PersonalNo);
                                    newRow.GuardianPersonalNo = OPUS.General.Functions.GetPersnr(Announcementrow.Guardian2PersonalNo);
                                }
                                newRow.PatientActorID = Announcementrow.Customer_ID;
                                // The same choice as for guardian 1: an empty ForesattID2 gives
                                // GuardianActorID 0, so UpdateGuardian creates a new type 2
                                // guardian.
                                if (string.IsNullOrWhiteSpace(actPatRow.ForesattID2))
                                {
                                    newRow.GuardianType = 2;
                                    newRow.GuardianActorID = 0;
                                }
                                else
                                {
                                    newRow.GuardianType = 2;
                                    newRow.GuardianActorID = int.Parse(actPatRow.ForesattID2);
                                }
                                patient.Guardian.AddGuardianRow(newRow);

                                Announcementrow.ProcessDate = DateTime.Now;
                                Announcementrow.ProcessResult = 2;

                                UpdateGuardian(patient);
                            }

                            // The DataSet is cleared again, so guardian rows do not reach the next
                            // notice.
                            patient.Clear();
                            lastCustomer_ID = 0;
                        }
                        // A removal marker alone changes no data. The notice is only marked
                        // processed when the patient actually has that guardian; otherwise it
                        // stays unprocessed.
                        if (Announcementrow.GuardianName == "Guardian1Removed")
                            if (!string.IsNullOrWhiteSpace(actPatRow.ForesattID1))
                            {
                                Announcementrow.ProcessDate = DateTime.Now;
                                Announcementrow.ProcessResult = 2;
                            }
                        if (!Announcementrow.IsGuardian2NameNull() && Announcementrow.Guardian2Name == "Guardian2Removed")
                            if (!string.IsNullOrWhiteSpace(actPatRow.ForesattID2))
                            {
                                Announcementrow.ProcessDate = DateTime.Now;
                                Announcementrow.ProcessResult = 2;
                            }
                    }
                }
                catch (Exception)
                {
                    // Marking the notice ProcessType 2 in the database keeps it out of the
                    // automatic selection in GetAnnouncement(auto), which only takes ProcessType 1
                    // rows. The exception is swallowed so the remaining notices are still
                    // processed.
                    ChangeProcessTypeToManual(Announcementrow.AnnouncementID);                    
                }
            }
            // A single adapter update writes ProcessDate and ProcessResult for every announcement
            // row changed during the loop.
            UpdateAnnouncement(ds);

            // New patients are inserted only after all notices are processed. UpdateCustomerID
            // then looks up their new IDs and stores them on the matching notices.
            if (ds_temp.Patient.Rows.Count != 0)
            {
                // InsertPatient and UpdateCustomerID run outside the per-notice try. An exception
                // here leaves the method after UpdateAnnouncement(ds) has already saved the notice
                // statuses.
                InsertPatient(ds_temp);
                UpdateCustomerID(ds_temp);
            }
        }

        /// <summary>
        /// Changes the loaded patient row in place, and the caller's save writes the result.
        /// Example: with RegMoved set and RegQuitted null, the patient is reopened and RegMoved is
        /// cleared as well.
        /// </summary>
        private void ActivatePreviouslyClosedPatient(ref OPUS.Data.Main.dsPatient.PatientRow patientRow)
        {
            // Reopens the patient when at least one of RegQuitted, RegMoved or RegDeceased is
            // null, and then clears all three. A patient with all three dates set is left closed.
            if (patientRow.IsRegQuittedNull() || patientRow.IsRegMovedNull() || patientRow.IsRegDeceasedNull())
            {
                patientRow.Active = true;
                patientRow.SetRegQuittedNull();
                patientRow.SetRegMovedNull();
                patientRow.SetRegDeceasedNull();
            }
        }

        /// <summary>
        /// Adds a guardian 1 row for UpdateGuardian when the name p is neither guardian of the
        /// patient. The comparison trims and upper-cases both sides, so "  berg anna" matches "BERG
        /// ANNA".
        /// </summary>
        private void NOCheckGuardian(OPUS.Data.Main.dsPatient _dsPatient, OPUS.Data.Main.dsPatient.PatientRow _patientRow, string p)
        {
            // Does nothing when the name already matches guardian 1 or guardian 2, ignoring case
            // and surrounding spaces.
            if (!_patientRow.IsForesattName1Null() && p.Trim().ToUpper() == _patientRow.ForesattName1.Trim().ToUpper())
                return;
            if (!_patientRow.IsForesattName2Null() && p.Trim().ToUpper() == _patientRow.ForesattName2.Trim().ToUpper())
                return;

            // The new row is Added, so UpdateGuardian's insert command, which carries the same
            // batch, handles it.
            OPUS.Data.Main.dsPatient.GuardianRow newRow = _dsPatient.Guardian.NewGuardianRow();
            newRow.GuardianName = p;
            newRow.PatientActorID = _patientRow.CustomerID;
            // A null ForesattID1 gives GuardianActorID 0, which makes UpdateGuardian create a new
            // guardian. Otherwise the existing guardian 1 is updated.
            if (_patientRow.ForesattID1 == null)
            {
                newRow.GuardianType = 1;
                newRow.GuardianActorID = 0;
            }
            else
            {
                newRow.GuardianType = 1;
                newRow.GuardianActorID = int.Parse(_patientRow.ForesattID1);
            }

            _dsPatient.Guardian.AddGuardianRow(newRow);

        }

        /// <summary>
        /// For each new patient in ds, finds the MainActor that InsertPatient created from the
        /// birth date and five-digit number, and writes that ID into the matching notices. When two
        /// actors share the pair, ExecuteScalar takes the first row returned. An exception stops
        /// the loop and is rethrown.
        /// </summary>
        internal void UpdateCustomerID(OPUS.Data.Main.dsPatient ds)
        {
            int ID = 0;
            string temp = "";
            string PersonalNo = "";

            foreach (OPUS.Data.Main.dsPatient.PatientRow row in ds.Patient)
            {
                try
                {
                    // The lookup uses the ISO date together with the five-digit PersonalNo. The ID
                    // defaults to 0 when no actor is found, because ExecuteScalar returns null
                    // when there are no rows.
                    temp = row.BirthDate.Year.ToString() + "-" + row.BirthDate.Month.ToString("00") + "-" + row.BirthDate.Day.ToString("00");
                    PersonalNo = row.PersonalNo;
                    OPUS.General.Functions.GetPersonalNo(row.BirthDate, PersonalNo);

                    this.SelectString = "Select ActorID from MainActor where BirthDate = '" + temp + "' and PersonalNo = @PersonalNo";
                    // The (int) cast unboxes the scalar, so ActorID must come back as an int. The
                    // ?? 0 supplies a boxed int when nothing is found.
                    ID = (int)(ExecuteSQLScalar(new SqlParameter("@PersonalNo", PersonalNo)) ?? 0);

                    // Notices store the number as ddMMyy-PersonalNo. For example, birth 2012-03-05
                    // with PersonalNo 12345 gives "050312-12345", and every notice with that exact
                    // text is linked.
                    temp = row.BirthDate.ToString("ddMMyy");
                    // With ID 0, every matching notice is set to Customer_ID 0. The ID is written
                    // into the text, and the number is passed as a parameter.
                    this.SelectString = "Update Announcement set Customer_ID = " + ID.ToString() + " where PersonalNo = @AnnouncementPersonalNo";
                    ExecuteSQL(new SqlParameter("@AnnouncementPersonalNo", temp + "-" + row.PersonalNo));

                }
                catch (Exception)
                {
                    throw;
                }
            }
        }
        /// <summary>
        /// Returns the number of rows updated. UpdateAutoAnnouncements ignores it. Every statement
        /// in that loop sets SelectString again before it runs, so overwriting it here does not
        /// affect later notices.
        /// </summary>
        private int ChangeProcessTypeToManual(int announcementID)
        {
            
            // ProcessType 2 excludes the notice from automatic runs (see GetAnnouncement). Other
            // columns are not touched.
            this.SelectString = "Update Announcement set ProcessType = 2 where AnnouncementID = " + announcementID.ToString();
            return ExecuteSQL();
        }

        /// <summary>
        /// This method gets surname and firstname from a Rallavik guardian fullname.
        /// In Rallavik guardians fullnames are stored with surname (efternamn) first, 
        /// whereas in Nationellt hälsonummer, surname (efternamn) is separate from firstname.
        /// Firstname cannot be empty, lastname can be empty.
        /// </summary>
        /// <param name="fullName"> The Rallavik fullname</param>
        /// <param name="lastName"> The Rallavik surname</param>
        /// <param name="firstName"> The Rallavik firstname</param>
        private void GetGuardiansFirstAndLastNameFromFullName(string fullName, out string lastName, out string firstName)
        {
            // Splits at the first space in the untrimmed name. "Berg Anna Marie" gives LastName
            // "Berg" and FirstName "Anna Marie". A name without a space becomes LastName only. A
            // leading space gives an empty LastName.
            lastName = fullName.Trim();
            // lastName starts as the whole trimmed name, which is the value kept when the name has
            // no space. fullName must not be null; both callers pass names already checked to be
            // non-blank.
            firstName = "";
            var index = fullName.IndexOf(' ');
            if (index != -1)
            {
                lastName = fullName.Substring(0, index).Trim();
                firstName = fullName.Substring(index + 1, fullName.Length - index - 1).Trim();
            }
        }

        /// <summary>
        /// True when at least one PRIVILIX service error row exists.
        /// </summary>
        public bool HasPRIVILIXErrors()
        {
            // Uses DatabaseFactory.ExecuteScalarNoTrans, not this fetcher's Conn or shared fields.
            // COUNT(*) always returns one row, so the comparison always has a number to test.
            return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteScalarNoTrans("SELECT COUNT(*) FROM PRIVILIXServiceError; ", null) > 0;
        }

        /// <summary>
        /// Returns every error row, oldest ErrorDate first, in a table named PRIVILIXServiceError.
        /// </summary>
        public DataSet GetPRIVILIXErrors()
        {
            string sql = "SELECT * FROM PRIVILIXServiceError ORDER BY ErrorDate; ";
            DataSetToUse = new DataSet();
            // The parameter list is reset to an empty list, so parameters left by an earlier call
            // on this instance are no longer in the field.
            selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList();

            SelectString = sql;
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PRIVILIXServiceError"));
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }
    }
}
