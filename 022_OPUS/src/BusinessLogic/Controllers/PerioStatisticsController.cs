/*
 * Builds and runs read-only queries for periodontal statistics. GetStatistics has GetCommand
 * assemble the SQL text from whichever filters are non-zero or non-empty. It then binds every
 * parameter, whether or not the text uses it. The other methods read the latest journal code, or
 * the per-tooth status, for one patient up to a given date, or list actor groups. No state is
 * shared between calls.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.DA;
using static OPUS.BusinessLogic.Facade;

namespace OPUS.BusinessLogic.Controllers
{
    public class PerioStatisticsController
    {
        /// <summary>
        /// Zero ids, a zero municipality code, an empty district area and a birthdateFrom of
        /// DateTime.MinValue each mean "no filter". from and to always bound PDate.
        /// </summary>
        public DataSet GetStatistics(int entID, int busID, int empID, int groupID, DateTime from, DateTime to,
            int municipalityCode, int schoolID, string schoolDistrictArea, DateTime birthdateFrom, DateTime birthdateTo)
        {
            // The command is built before the birthdates are replaced below, so GetCommand still
            // sees MinValue and leaves the birth-date condition out.
            string sqlCmd = GetCommand(entID, busID, empID, groupID, municipalityCode, schoolID, schoolDistrictArea, birthdateFrom, birthdateTo);

            // Replacing MinValue keeps the parameters inside SQL Server's datetime range, which
            // starts in 1753. The substituted values go unused because the birth-date condition is
            // absent.
            if (birthdateFrom == DateTime.MinValue)
            {
                birthdateFrom = DateTime.Now;
                birthdateTo = DateTime.Now;
            }

            // All eleven parameters are bound every time, including those the built text does not
            // reference.
            List<SqlParameter> sqlParameterList = new List<SqlParameter>() {
                new SqlParameter("@EnterpriseID", entID), 
                new SqlParameter("@BusinessID", busID), 
                new SqlParameter("@EmployeeID", empID), 
                new SqlParameter("@ActorGroupID", groupID),
                new SqlParameter("@From", from),
                new SqlParameter("@To", to),
                new SqlParameter("@MunicipalityCode", municipalityCode),
                new SqlParameter("@SchoolID", schoolID),
                new SqlParameter("@SchoolDistrictArea", schoolDistrictArea),
                new SqlParameter("@BirthDateFrom", birthdateFrom),
                new SqlParameter("@BirthDateTo", birthdateTo) 
            };

            return DatabaseFactory.ExecuteDataSet(sqlCmd, null, sqlParameterList, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Joins are appended before the WHERE conditions that need them. Within each filter family
        /// the first set input wins: municipality over school over district area, and employee over
        /// business over enterprise. Example: with groupID 5, schoolID 12, busID 7 and the rest
        /// zero, the text gets the lnkActorGroup and Journal joins plus conditions on
        /// ActorGroup_ID, School_ID and Journal.RID via BusinessActor.
        /// </summary>
        private string GetCommand(int entID, int busID, int empID, int groupID, int municipalityCode, int schoolID,
            string schoolDistrictArea, DateTime birthdateFrom, DateTime birthdateTo)
        {
            StringBuilder sqlCmd = new StringBuilder();
            sqlCmd.Append("SELECT * \n");
            sqlCmd.Append("FROM   PeriodontalEx \n");
            sqlCmd.Append("       LEFT JOIN Patient \n");
            sqlCmd.Append("              ON PeriodontalEx.Customer_ID = Patient.ActorID \n");

            // This join is needed only when the group condition below is added.
            if (groupID != 0)
            {
                sqlCmd.Append("       LEFT JOIN lnkActorGroup \n");
                sqlCmd.Append("              ON lnkActorGroup.Actor_ID = Patient.ActorID \n");
            }

            // Journal is joined only when one of the three license filters is set. With all three
            // at zero the sum is 0 and the join is left out.
            if (empID + busID + entID != 0)
            {
                sqlCmd.Append("       LEFT JOIN Journal \n");
                sqlCmd.Append("              ON PeriodontalEx.PeriodontalExID = Journal.RefTBID \n");
                sqlCmd.Append("              AND Journal.Kode = 27000 \n");
            }
            // BETWEEN includes both @From and @To.
            sqlCmd.Append("WHERE  PDate BETWEEN @From AND @To \n");

            if (birthdateFrom != DateTime.MinValue)
            {
                sqlCmd.Append("       AND BirthDate BETWEEN @BirthdateFrom AND @BirthDateTo \n");
            }

            // Filtering on lnkActorGroup in WHERE drops patients without a matching link, so here
            // the left join behaves like an inner join.
            if (groupID != 0)
            {
                sqlCmd.Append("       AND lnkActorGroup.ActorGroup_ID = @ActorGroupID \n");
            }
            // A municipality code matches either a school whose Skolekretser row has that
            // Kommunekode, or a patient with ImportedFromPRIVILIX set to 1 whose
            // SchoolDistrictArea starts with the code. LEFT(..., 4) compares the first four
            // characters.
            if (municipalityCode != 0)
            {
                sqlCmd.Append("       AND (School_ID IN (SELECT Nr \n");
                sqlCmd.Append("                         FROM   Skolekretser \n");
                sqlCmd.Append("                         WHERE  Kommunekode = @MunicipalityCode) \n");
                sqlCmd.Append("            OR \n");
                sqlCmd.Append("            (LEFT(SchoolDistrictArea, 4) IN (@MunicipalityCode) AND ImportedFromPRIVILIX = 1)) \n");
            }
            else if (schoolID != 0)
            {
                sqlCmd.Append("       AND School_ID IN (@SchoolID) \n");
            }
            else if (!string.IsNullOrEmpty(schoolDistrictArea))
            {
                sqlCmd.Append("       AND (SchoolDistrictArea IN (@SchoolDistrictArea) AND ImportedFromPRIVILIX = 1) \n");
            }

            // The employee filter compares Journal.BID with that employee's EmployeeLicenseID. The
            // business and enterprise filters compare Journal.RID with one business license or
            // with all of the enterprise's licenses.
            if (empID != 0)
            {
                sqlCmd.Append("       AND Journal.BID = (SELECT TOP 1 EmployeeLicenseID \n");
                sqlCmd.Append("                          FROM   EmployeeActor \n");
                sqlCmd.Append("                          WHERE  ActorID = @EmployeeID) \n");
            }
            else if (busID != 0)
            {
                sqlCmd.Append("       AND Journal.RID = (SELECT TOP 1 BusinessLicenseID \n");
                sqlCmd.Append("                          FROM   BusinessActor \n");
                sqlCmd.Append("                          WHERE  ActorID = @BusinessID) \n");
            }
            else if (entID != 0)
            {
                sqlCmd.Append("       AND Journal.RID IN (SELECT BusinessLicenseID \n");
                sqlCmd.Append("                           FROM   BusinessActor \n");
                sqlCmd.Append("                           WHERE  Enterprise_ID = @EnterpriseID) \n");
            }
            sqlCmd.Append("ORDER  BY PDate ");

            return sqlCmd.ToString();
        }

        /// <summary>
        /// Lists all actor groups sorted by GroupName. The trailing space after ActorGroup keeps
        /// the ORDER BY clause separate.
        /// </summary>
        public DataSet GetAllGroups()
        {
            StringBuilder sqlCmd = new StringBuilder();
            sqlCmd.Append("SELECT * \n");
            sqlCmd.Append("FROM   ActorGroup ");
            sqlCmd.Append("ORDER  BY GroupName ");
            return DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, null, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Finds the patient's newest journal entry with a code from 4200 to 4204 and returns its
        /// offset from 4200, so 4203 gives 3. A missing entry gives 0, as does code 4200.
        /// </summary>
        public virtual int GetCPITN(int PID, DateTime Date)
        {
            // Adding one day lets entries on Date itself count when Date is at midnight. Any time
            // of day in Date carries into the bound.
            List<SqlParameter> sqlParameterList = new List<SqlParameter>() {
                new SqlParameter("@PID", PID),
                new SqlParameter("@Date", Date.AddDays(1))
            };

            StringBuilder sqlCmd = new StringBuilder();
            sqlCmd.Append("SELECT TOP 1 Kode \n");
            sqlCmd.Append("FROM   Journal \n");
            sqlCmd.Append("WHERE  Kode IN ( 4200, 4201, 4202, 4203, 4204 ) \n");
            sqlCmd.Append("       AND PID = @PID \n");
            sqlCmd.Append("       AND Dato < @Date \n");
            sqlCmd.Append("ORDER  BY Dato DESC ");

            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, sqlParameterList, null, 30, CommandType.Text);

            if (ds.Tables[0].Rows.Count == 0)
                return 0;

            return int.Parse(ds.Tables[0].Rows[0]["Kode"].ToString()) - 4200;
        }

        /// <summary>
        /// Same lookup as GetCPITN over codes 4250 to 4254, returning the offset from 4250. Code
        /// 4252 gives 2, and no entry gives 0.
        /// </summary>
        public virtual int GetAlveolarBenforlust(int PID, DateTime Date)
        {
            List<SqlParameter> sqlParameterList = new List<SqlParameter>() {
                new SqlParameter("@PID", PID),
                new SqlParameter("@Date", Date.AddDays(1))
            };

            StringBuilder sqlCmd = new StringBuilder();
            sqlCmd.Append("SELECT TOP 1 Kode \n");
            sqlCmd.Append("FROM   Journal \n");
            sqlCmd.Append("WHERE  Kode IN ( 4250, 4251, 4252, 4253, 4254 ) \n");
            sqlCmd.Append("       AND PID = @PID \n");
            sqlCmd.Append("       AND Dato < @Date \n");
            sqlCmd.Append("ORDER  BY Dato DESC ");

            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, sqlParameterList, null, 30, CommandType.Text);

            if (ds.Tables[0].Rows.Count == 0)
                return 0;

            return int.Parse(ds.Tables[0].Rows[0]["Kode"].ToString()) - 4250;
        }

        /// <summary>
        /// For 006's PerioStatisticsRow: per tooth the latest status code on or before Date (the codes and ranking
        /// of 007's DBPerio.GetToothStatus), whether the tooth has an implant registration (20950, 28200) by then, and
        /// whether it has a missing or extraction registration (10300, 28000) before that day (DBPerio.ToothCheckExistenceOfRegistration,
        /// BPerios.SetStatusMissingOrExtracted: a tooth extracted on the examination day was still there to be probed).
        /// </summary>
        public virtual DataSet GetToothStatus(int PID, DateTime Date)
        {
            // @Day is midnight at the start of Date and @Date is the next midnight. Whatever time
            // Date carries, the window therefore always ends on whole-day boundaries.
            List<SqlParameter> sqlParameterList = new List<SqlParameter>() {
                new SqlParameter("@PID", PID),
                new SqlParameter("@Day", Date.Date),
                new SqlParameter("@Date", Date.Date.AddDays(1))
            };

            StringBuilder sqlCmd = new StringBuilder();
            sqlCmd.Append("SELECT Tann, Kode, \n");
            // An entry counts by its BehDato, or by its Dato when BehDato is NULL. Entries with
            // Status 'P' never count.
            sqlCmd.Append("       CASE WHEN EXISTS (SELECT ID FROM Journal J WHERE J.PID = @PID AND J.Tann = a.Tann AND J.Kode IN ( 20950, 28200 ) \n");
            sqlCmd.Append("                         AND J.Status <> 'P' AND (J.BehDato < @Date OR (J.BehDato IS NULL AND J.Dato < @Date))) \n");
            sqlCmd.Append("            THEN 1 ELSE 0 END AS HasImplant, \n");
            // This check uses the strict bound @Day, unlike HasImplant, so an entry on Date's own
            // day does not set MissingBefore.
            sqlCmd.Append("       CASE WHEN EXISTS (SELECT ID FROM Journal J WHERE J.PID = @PID AND J.Tann = a.Tann AND J.Kode IN ( 10300, 28000 ) \n");
            sqlCmd.Append("                         AND J.Status <> 'P' AND (J.BehDato < @Day OR (J.BehDato IS NULL AND J.Dato < @Day))) \n");
            sqlCmd.Append("            THEN 1 ELSE 0 END AS MissingBefore \n");
            // ROW_NUMBER numbers each tooth's entries newest Dato first. Keeping rk 1 leaves the
            // latest listed code per tooth before @Date.
            sqlCmd.Append("FROM   (SELECT Tann, Kode, ROW_NUMBER() OVER (PARTITION BY Tann ORDER BY Dato DESC) AS rk \n");
            sqlCmd.Append("        FROM   Journal \n");
            sqlCmd.Append("        WHERE  PID = @PID \n");
            sqlCmd.Append("               AND Kode IN ( 20950, 28000, 28200, 10300, 10200, 10100, 10500, 10400, 26300, 20500, 26600, 21300, 26400, 20600, 26200, 20800, 20700, 26500 ) \n");
            sqlCmd.Append("               AND Status <> 'P' \n");
            sqlCmd.Append("               AND Dato < @Date) a \n");
            // Entries without a tooth number are dropped only after ranking.
            sqlCmd.Append("WHERE  rk = 1 AND Tann IS NOT NULL \n");
            sqlCmd.Append("ORDER  BY Tann ");

            return DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, sqlParameterList, null, 30, CommandType.Text);
        }
    }
}
