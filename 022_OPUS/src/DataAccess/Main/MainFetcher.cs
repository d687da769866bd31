/*
 * Builds and runs SQL text and stored procedure calls for general lookups: control-filler data, a
 * filtered archive list of patients or customers, report texts, municipalities, schools, actor
 * type and identity lookups, application settings, and STB and X-ray lists. Most dataset methods
 * follow one sequence on inherited state: set SelectString, optionally fill selectParamsArrList,
 * rebuild tableMapArray with DataTableMapping entries, set UpdRowSource and CmdType, then call
 * GetData and return DataSetToUse or the passed dataset. Scalar lookups instead pass a SQL string
 * to ExecuteSQLScalar and turn null or DBNull into a default value. Every call overwrites these
 * shared fields, so a method must finish setting them before GetData runs, and an instance keeps
 * the settings of the last query it ran.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Configuration;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.Enums;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Nearly every method is virtual, so a subclass can replace the query, parameters or table
    /// mapping of one method without touching the others.
    /// </summary>
    public class MainFetcher : OPUSFetcher
	{

        public MainFetcher()
		{}


        /// <summary>
        /// Names each result set of SelectMainDataControlFiller in order. The first is "Table", and
        /// each later one is "Table" plus the number of mappings already added, which matches the
        /// adapter's own names for later result sets. Inserting or reordering a line shifts every
        /// later name, so the order here must match the order in which the procedure returns its
        /// result sets.
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "Office"));											//0
            // Count is 1 here, so this maps "Table1", the second result set, to Business; the
            // sixth Add sees Count 5 and maps "Table5" to Team.
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Business"));		//1
			tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Employee"));		//2
			tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "OfficeEmployee"));		//3
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "BusinessEmployee"));		//4
			tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Team"));			//5
			tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Enterprise"));	//6
			tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "EnterpriseBusiness"));	//7
			tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "TeamEmployee"));	//8
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "User"));
			tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "DistrictBusiness"));
        }

        /// <summary>
        /// Single mapping so the one result set of BinFileIsRead's text query lands in a table
        /// named Employee, which that method then reads by name.
        /// </summary>
        protected virtual void SetTableMapArrayBin()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Employee"));											//0
        }


		public virtual OPUS.Data.Main.DSControlFiller GetMainDataControlFiller(OPUS.Data.Main.DSControlFiller ds, String quitted)
		{
			SelectString = "SelectMainDataControlFiller";			// instructing the method to run the stored procedure
			selectParamsArrList = new ArrayList();					// an arraylist to hold the parameters, which are send to the stored procedure.
			selectParamsArrList.Add(new SqlParameter("@Quitted", quitted));
			SetTableMapArray();
			// Without this, rows loaded from separate result sets that break a key or relation of
			// the typed dataset, or that arrive before their parent rows, would throw during the
			// fill.
			ds.EnforceConstraints = false;
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;
			GetData(ds);
			return ds;
		}

        /// <summary>
        /// Bin kontrol om værdier endnu ikke er læst ind.
        /// </summary>
        /// <returns></returns>
        public virtual Boolean BinFileIsRead()
        {
        	// Looks for an employee with one fixed first and last name. Returns true when at least
        	// one row comes back, and false when none does or when anything in the fetch or the
        	// table lookup throws, so a failed connection also reads as false.
        	string s = "SELECT EmployeeID FROM Employee WHERE FirstName = 'Anna' AND LastName = 'Berg'";
            SelectString = s.ToString();
            // A fresh DataSet on each call, so rows from an earlier query cannot make the count
            // non-zero.
            DataSetToUse = new DataSet();
            SetTableMapArrayBin();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            try 
            { 
                GetData(); 
                if (DataSetToUse.Tables["Employee"].Rows.Count > 0) 
                    { return true; }
                    else { return false; };
            }
            catch { return false; }
        }

        /// <summary>
        /// Turns the flags in selectedColumns into extra patient columns for the archive select
        /// list. Each set flag adds its columns in a fixed order. The joined list gets a leading ",
        /// " so it can follow the fixed column list directly, and no flags gives an empty string
        /// that leaves the list unchanged. Example: SSN and Phone give ", P.DisplayedPersonalNo,
        /// P.Home, P.[Work]".
        /// </summary>
        private string GetSQLSelectedColumns(ArchiveListSelection selectedColumns)
        {
            List<string> selectedList = new List<string>();
            if (selectedColumns.HasFlag(ArchiveListSelection.SSN))
            {
                selectedList.Add("P.DisplayedPersonalNo");
            }
            if (selectedColumns.HasFlag(ArchiveListSelection.Phone))
            {
                selectedList.Add("P.Home");
                // Work is bracketed because WORK is a T-SQL keyword.
                selectedList.Add("P.[Work]");
            }
            if (selectedColumns.HasFlag(ArchiveListSelection.Occupation))
            {
                selectedList.Add("P.Profession");
            }
            if (selectedColumns.HasFlag(ArchiveListSelection.LastExamBW))
            {
                selectedList.Add("P.ExaminationDate");
                selectedList.Add("P.BWDate");
            }
            var result = String.Join(", ", selectedList);

            if (!String.IsNullOrEmpty(result))
            {
                result = ", " + result;
            }
            return result;
        }

        /// <summary>
        /// Doubles each single quote so a value can sit inside a T-SQL string literal, e.g. it's
        /// becomes it''s. Null stays null, which concatenation then treats as an empty string.
        /// </summary>
        private static string EscapeSQLString(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }

		/// <summary>
		/// Builds one text batch that stores a start time, runs the archive select and then selects
		/// the elapsed milliseconds. The result therefore holds two tables: Patient, and
		/// SQLServerInfo with one Duration column. For the Patient actor type, the select list,
		/// joins and WHERE clause grow with the flags passed in. For any other actor type, only the
		/// actor type and the active flag filter the rows, and the patient-only parameters are
		/// ignored.
		/// </summary>
		public virtual DataSet GetArchiveList(ArchiveListSelection selectedColumns, bool active, OPUS.Data.Main.ActorType actorType, DateTime regDate1, DateTime regDate2, 
			DateTime birthDate1, DateTime birthDate2, DateTime birthDate3, DateTime birthDate4, DateTime bookingDate, bool recallData, bool recallNotes, bool guardian, DateTime recallDate1, DateTime recallDate2, 
			bool condRegDate, bool condBirthDate, bool condActive, bool condQuitted, bool condDeceased, bool condMoved, bool condCustomerNo, bool condNotCustomerNo, 
			int condRespEmployeeID, int condRespBusinessID, bool condNextBooking, bool condRecallDate, bool condNoRecall, bool orderPatientNo, bool patientCall, bool orthoTreat, bool patientCategory, int recallEmployeeID,
            string patientGroupID, string municipalityID, List<int> schoolID, string homeID, 
			bool healthData, string _caries, string _periodontitis, string _technical, string _general, bool healthgroup, bool school, string schoolClass, string hGroup, bool subscription, bool unsigned, 
			int employeeLID, int employeeID, DateTime retentionDate, DateTime orthoActiveDate, string abRisk, bool condEndedDuringPeriod,
			List<string> schoolDistrictArea, List<int> addressProtection, bool sio, bool excludeAppointment, Int32 nextAppointmentType, int activeBusinessID,
			int business_id = -1, bool university = false, DateTime? dateActorGroupStart = null, DateTime? dateActorGroupEnd = null, String queueFilter = "", bool home = false, int countyID = 0, bool orgNo = false, 
			bool stbPatinetGroup = false, bool isSTBPatient = false, bool onlyConsenting = false, bool excludeSelfCallers = false)
		{
			// Holds the quoted booking cut-off date plus an optional business or employee
			// condition. It is filled only when condNextBooking is set, and excludeAppointment
			// later reuses it or builds its own date-only value when it is still empty.
			string sql = "";

			//#39 - The SQL is built in a StringBuilder for increased performance
			StringBuilder sb = new StringBuilder();

			// @StartDate is compared with @EndDate at the end of the batch to report how long the
			// select took.
			sb.Append("DECLARE @StartDate DateTime = GETDATE(); ");
			// EmployeeNo is left-padded with zeros to four characters, e.g. 7 becomes 0007. A
			// five-digit number keeps only its last four digits.
			sb.Append("SELECT RIGHT('0000' + Convert(nvarchar, E.EmployeeNo), 4) as EmployeeNo, P.ActorID, P.ActorType, P.DisplayedName, "
				+ " P.CustomerNo, P.Title, P.LastName, P.FirstName, P.CompanyName, P.BirthDate, P.Mobile, P.Address1, P.Address2, P.City, P.PostalCode, P.Email, P.AddressProtection ");
            sb.Append(GetSQLSelectedColumns(selectedColumns));
            

			if (actorType == OPUS.Data.Main.ActorType.Patient)
			{
				sb.Append(", P.SMS");
				sb.Append(", P.PersonalNo");
				sb.Append(", P.HasDNumber ");
				sb.Append(", P.HasHNumber ");
				sb.Append(", P.HasFHNumber ");
				sb.Append(", NoPat.SchoolDistrictArea ");
				// HasUnverifiedGuardian is 1 when at least one linked guardian is active and has a
				// non-blank mobile number, and that guardian's link either has no
				// ParentalResponsibility value or has it as 0 with no ParentRole.
				sb.Append(", CASE WHEN EXISTS (SELECT 1 FROM lnkPatientGuardian AS LPG INNER JOIN MainActor AS GA ON GA.ActorID = LPG.Guardian_ID ");
				sb.Append("WHERE LPG.Patient_ID = P.ActorID AND GA.Active = 1 AND LTRIM(RTRIM(ISNULL(GA.Mobile, ''))) <> '' ");
				sb.Append("AND (LPG.ParentalResponsibility IS NULL OR (LPG.ParentalResponsibility = 0 AND LPG.ParentRole IS NULL))) THEN 1 ELSE 0 END AS HasUnverifiedGuardian ");
				// Typed null placeholders, so the result always has the NewBooking columns
				// whatever else is selected.
				sb.Append(", cast(null as datetime) AS NewBookingDate, cast(null as varchar(20)) AS NewBookingResource, cast(null as varchar(5)) AS NewBookingEmployeeNo ");
				if (condNextBooking)
				{
					// Builds the quoted date literal from the date part only. The string starts
					// with a quote and a space, and the condition from the switch is appended
					// after the closing quote, so it ends up inside both subqueries' WHERE.
					// Example: type 1 with business 12 gives "' <date>'  AND Business_ID = 12".
					sql = "' " + GetSQLDate(new DateTime(bookingDate.Date.Year, bookingDate.Date.Month, bookingDate.Date.Day)) + "' ";

                    // 1 limits the next booking to activeBusinessID, and 2 limits it to employeeID
                    // as the responsible employee. Any other value adds no limit.
                    switch(nextAppointmentType)
					{
						case 1: sql += " AND Business_ID = " + activeBusinessID.ToString(); break;
						case 2: sql += " AND RespEmployee_ID = " + employeeID.ToString(); break;
						default: break;
					}

					// Both subqueries use the same cut-off and ordering, so BookingDate and
					// BookingEmployee describe the same earliest Status 1 booking from the booking
					// date on.
					sb.Append("  ,(SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = P.ActorID AND [Start] >= " + sql + " ORDER BY [Start]) AS BookingDate ");
					sb.Append("  ,(SELECT TOP 1 RIGHT('0000' + CONVERT(nvarchar, EmployeeNo), 4) FROM EmployeeSimple LEFT JOIN Booking ON EmployeeSimple.ActorID = Booking.RespEmployee_ID WHERE Status = 1 AND Actor_ID = P.ActorID AND [Start] >= " + sql + " ORDER BY [Start]) AS BookingEmployee ");
                }
				else
				{
					// Keeps BookingDate and BookingEmployee in the result even when no next
					// booking is requested.
					sb.Append("  ,cast(null as datetime) AS BookingDate,cast(null as int) AS BookingEmployee ");
				}
				// The non-short-circuit | evaluates both flags. These columns read from R, RB, BM,
				// RS and QC, which are joined further down only under matching flags: R, BM and RB
				// with any recall flag, QC only with university as well.
				if (recallData | recallNotes)
				{
					sb.Append("  , (SELECT RIGHT('0000' + Convert(nvarchar, EmployeeNo), 4) FROM Employee WHERE ActorID = R.Employee_ID) AS RecallEmployeeNo ");
					sb.Append("  , R.Employee_ID AS RecallEmployeeID, R.Business_ID AS RecallBusinessID, RB.DisplayedName	AS RecallBusinessName, R.RecallGUID, R.NextRecall, R.RecallInterval, R.BookingDuration, R.SchedulerText, RS.Notes, R.BookingModel_ID, R.RecallTag, BM.BookingCategory_GUID ");
					if (university)
					{
						sb.Append(" , R.Level, R.QueueCategory_GUID, QC.Name AS QueueName ");
					}
				}
				else
				{
					// Without recall columns, these three are still selected as null strings so
					// the result always has them.
					sb.Append("  ,CAST(NULL as varchar(50)) as RecallGUID, CAST(NULL as varchar(50)) as SchedulerText,CAST(NULL as varchar(50)) as BookingCategory_GUID ");
				}
				if (healthData)
				{
					// Risk is the last digit of the newest journal code from 4300 to 4309 dated
					// before tomorrow. Integer division makes Kode - (Kode / 10) * 10 the
					// remainder, e.g. 4307 gives 7.
					sb.Append("  ,P.LastCariesRisk, P.LastParodontitisRisk, P.LastTechnicalRisk, P.LastGeneralRisk, (SELECT TOP 1 (Kode - ((Kode / 10) * 10))" +
						" AS Kode FROM Journal WHERE PID = P.ActorID AND Kode >=4300 AND Kode < 4310 AND Dato < '" + GetSQLDate(DateTime.Today.AddDays(1))
						+ "' ORDER By Dato DESC) AS Risk ");
				}
				if (healthgroup)
				{
					sb.Append("  ,P.HealthGroup ");
				}
				if (school)
				{
					sb.Append("  ,P.School_ID ");
				}
				if (home)
				{
					sb.Append("  ,HomeActor.DisplayedName AS HomeName, SectionActor.DisplayedName AS SectionName ");
				}
				if (countyID != 0)
				{
					sb.Append("  ,County.DisplayedName AS ConnectedCounty ");
				}
				// Only the length of abRisk is tested, so it must not be null. Any non-empty value
				// adds the column.
				if (abRisk.Length > 0)
				{
					sb.Append(" , P.LastSubscriptionRisk ");
				}
				if (stbPatinetGroup)
				{
					sb.Append(" , P.STBPatientGroup_ID");
				}
				if (sio)
				{
					// HighCostAmount becomes null when the amount is 0 and the end date is
					// 1901-01-01. HighCostEndDateFormated turns that date into an empty string and
					// any other date into yyyy-mm-dd (style 120).
					sb.Append(", CASE WHEN SIO.HighCostAmount = 0 AND SIO.HighCostEndDate = '1901-01-01' THEN NULL ELSE SIO.HighCostAmount END AS HighCostAmount, ");
					sb.Append("ISNULL(CONVERT(VARCHAR(10), NULLIF(SIO.HighCostEndDate, '1901-01-01'), 120), '') AS HighCostEndDateFormated ");
				}

				// HasRecallData is 1 when any Recall row exists for the patient and null
				// otherwise. TimeDesiresSum turns a missing TimeDesires, including a patient with
				// no RecallSetting row, into 0.
				sb.Append("  , (Select TOP 1 1 FROM Recall WHERE Patient_ID = P.ActorID) AS HasRecallData, RS.NotifyType, RS.SelfCaller, RS.TimeDesires, CASE WHEN RS.TimeDesires IS NULL THEN 0 ELSE RS.TimeDesires END AS TimeDesiresSum ");

				if (guardian)
				{
					// Each subquery must return at most one row per guardian type, or SQL Server
					// raises an error for the whole batch.
					sb.Append("  , (SELECT DisplayedName FROM Guardian WHERE GuardianType = 1 AND Patient_ID = P.ActorID) AS GuardianName1");
					sb.Append("  , (SELECT DisplayedName FROM Guardian WHERE GuardianType = 2 AND Patient_ID = P.ActorID) AS GuardianName2");
				}

				sb.Append(" , P.Protected, P.Locked ");

				sb.Append("  FROM Patient AS P ");
			}
			else
			{
				// Non-patient actors come from Customer and get only the fixed columns plus those
				// from selectedColumns.
				sb.Append("  FROM Customer AS P ");
			}

			sb.Append("  LEFT JOIN EmployeeSimple AS E ON P.RespEmployee_ID = E.ActorID ");

			if (home)
			{
				sb.Append("  LEFT JOIN MainActor AS SectionActor ON SectionActor.ActorID = P.Section_ID ");
				sb.Append("  LEFT JOIN MainActor as HomeActor ON P.Home_ID = HomeActor.ActorID ");
			}

			if (countyID != 0)
			{
				sb.Append("  LEFT JOIN MainActor AS County ON County.ActorID = P.County_ID ");
			}
			
			// Records whether a WHERE has been written yet. Each filter writes WHERE the first
			// time and AND after that, then sets the flag.
			bool where = false;
			
			if (actorType == OPUS.Data.Main.ActorType.Patient)
			{
				// Always joined for patients, because the select list always reads
				// NoPat.SchoolDistrictArea.
				sb.Append("  LEFT JOIN NoPatientActor AS NoPat ON NoPat.ActorID = P.ActorID ");

				if (recallData | recallNotes | condRecallDate | condNoRecall)
				{
					sb.Append("  LEFT JOIN Recall AS R ON P.ActorID = R.Patient_ID LEFT JOIN BookingModel as BM ON R.BookingModel_ID = BM.BookingModelID LEFT JOIN Business AS RB ON R.Business_ID = RB.ActorID");
					if (university)
					{
						sb.Append("  LEFT JOIN QueueCategory AS QC ON QC.QueueCategoryGUID =  R.QueueCategory_GUID ");
					}
				}
				sb.Append("  LEFT JOIN RecallSetting AS RS ON P.ActorID = RS.Patient_ID ");

				if (sio)
				{
					sb.Append("  LEFT JOIN SeFKPatientActor AS SIO ON P.ActorID = SIO.PatientActorID ");
				}
				if (isSTBPatient)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append("  (P.STBPatientGroup_ID IS NOT NULL AND NOT P.STBPatientGroup_ID = 0) ");
					where = true;
				}
				if (orthoTreat)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.ActorID IN (SELECT PID FROM kjoBehAvtale WHERE Type = 1) ");
					where = true;
				}
				if (patientCall)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" RS.SelfCaller = 1 ");
					where = true;
				}
				else if (condRecallDate)
				{
					// conditioned on patientCall = false
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// Keeps only rows whose SelfCaller is neither 1 nor -1, or is null, which
					// includes patients with no RecallSetting row because of the left join.
					sb.Append(" ((RS.SelfCaller <> 1 AND RS.SelfCaller <> -1)  or RS.SelfCaller IS NULL)");
					where = true;
				}
				if (condRegDate)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// Registration dates run from 00:00:00 on the first date to 23:59:00 on the
					// second. The time part of regDate1 is dropped before formatting.
					sb.Append(" P.RegDate BETWEEN " + "'" + GetSQLDate(regDate1.Date) + " 00:00:00'" + " AND " + "'" + GetSQLDate(regDate2) + " 23:59:00'" + " ");
					where = true;
				}
				if (condRecallDate)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// recallEmployeeID and business_id narrow the recall only when above -1, so
					// -1, business_id's default, means any.
					sb.Append(" R.NextRecall BETWEEN '" + GetSQLDate(recallDate1) + " 00:00:00'" + " AND " + "'" + GetSQLDate(recallDate2) + " 23:59:00'" + " ");
					if (recallEmployeeID > -1) sb.Append(" AND R.Employee_ID = " + recallEmployeeID + " ");
					if (business_id > -1) sb.Append(" AND R.Business_ID = " + business_id + " ");
					where = true;
				}
				// A birth-date range applies only when both of its ends differ from
				// default(DateTime). The second pair adds another range ANDed with the first, so
				// when both pairs are set a patient must fall inside both.
				if (birthDate1 != default(DateTime) && birthDate2 != default(DateTime))
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.BirthDate BETWEEN " + "'" + GetSQLDate(birthDate1) + " 00:00:00'" + " AND " + "'" + GetSQLDate(birthDate2) + " 23:59:00'" + " ");
					where = true;
				}
				if (birthDate3 != default(DateTime) && birthDate4 != default(DateTime))
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.BirthDate BETWEEN " + "'" + GetSQLDate(birthDate3) + " 00:00:00'" + " AND " + "'" + GetSQLDate(birthDate4) + " 23:59:00'" + " ");
					where = true;
				}
				if (retentionDate != default(DateTime))
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.OrthoRetention <> 0 AND P.OrthoRetDate <= " + "'" + GetSQLDate(retentionDate) + " 23:59:00'" + " ");
					where = true;
				}
				if (orthoActiveDate != default(DateTime))
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.OrthoActive <> 0 AND P.OrthoActiveDate <= " + "'" + GetSQLDate(orthoActiveDate) + " 23:59:00'" + " ");
					where = true;
				}
				if (onlyConsenting)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.ConsentToMarketing = 1 ");
					where = true;
				}
				if (excludeSelfCallers)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append("(SelfCaller IS NULL OR SelfCaller = 0)");
					where = true;
				}
				if (condEndedDuringPeriod)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// Reuses regDate1 and regDate2, so this shares its range with condRegDate. A
					// patient passes when either the quit date or the move date lies inside it.
					sb.Append(" (P.RegQuitted BETWEEN " + "'" + GetSQLDate(regDate1.Date) + " 00:00:00'" + " AND " + "'" + GetSQLDate(regDate2) + " 23:59:00'" + "   ");
					sb.Append("  OR P.RegMoved BETWEEN " + "'" + GetSQLDate(regDate1.Date) + " 00:00:00'" + " AND " + "'" + GetSQLDate(regDate2) + " 23:59:00') ");

					where = true;
				}
				// This clause is always written for patients, so from here on where is true and
				// every later filter begins with AND.
				if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
				where = true;

				// When condDeceased is true, only patients without a RegDeceased date are kept.
				// When it is false, only patients with one are kept.
				if (condDeceased) { sb.Append(" ( P.RegDeceased IS NULL) "); }
				else { sb.Append(" (NOT P.RegDeceased IS NULL) "); }
				
				// The chosen status filters are ORed among themselves and ANDed to the deceased
				// filter, e.g. condActive and condMoved give AND ( active OR moved ).
				if (condActive | condQuitted | condMoved)
				{
					List<string> conditions = new List<string>();
					if (condActive) { conditions.Add(" (P.Active <> 0 AND NOT P.Active IS NULL) "); }
					if (condQuitted) { conditions.Add(" (NOT P.RegQuitted IS NULL) "); }
					if (condMoved) { conditions.Add(" (NOT P.RegMoved IS NULL) "); }
					sb.Append(" AND (" + string.Join(" OR ", conditions) + " )");
				}

				// Setting both customer-number flags, or neither, adds no customer-number filter.
				if (condCustomerNo && !condNotCustomerNo)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" NOT P.CustomerNo IS NULL");
					where = true;
				}
				if (condNotCustomerNo && !condCustomerNo)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.CustomerNo IS NULL");
					where = true;
				}
				// 0 means no filter on responsible employee, and the same holds for the business
				// below.
				if (condRespEmployeeID != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.RespEmployee_ID = " + condRespEmployeeID + "");
					where = true;
				}
				if (condRespBusinessID != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.RespBusiness_ID = " + condRespBusinessID + "");
					where = true;
				}
				if (condNoRecall)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.ActorID NOT IN (SELECT Patient_ID FROM Recall) ");
					where = true;
				}
				
				// patientGroup
				if (patientGroupID.Length != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					string date_filter = "";

					if (dateActorGroupStart.HasValue && dateActorGroupEnd.HasValue)
					{
						// The end date moves forward one day, so group links stamped at any time
						// on the last day still fall inside BETWEEN.
						date_filter = string.Format(" AND (TimeStamp BETWEEN '{0}' AND '{1}') ",
							dateActorGroupStart.Value.ToSQLDate(), dateActorGroupEnd.Value.AddDays(1).ToSQLDate());
					}

					// A comma-separated group list becomes one IN subquery per group, each with
					// the same date filter, ANDed together, so a patient must belong to every
					// listed group. Example: "3,5" gives "... ActorGroup_ID = 3 <filter>) AND
					// P.ActorID IN (SELECT ... WHERE ActorGroup_ID = 5 <filter>)".
					patientGroupID = patientGroupID.Replace(",", " " + date_filter + ") AND P.ActorID IN (SELECT Actor_ID FROM lnkActorGroup WHERE ActorGroup_ID =  ");
					sb.Append(" P.ActorID IN (SELECT Actor_ID FROM lnkActorGroup WHERE ActorGroup_ID =  " + patientGroupID + " " + date_filter + ") ");
					where = true;
				}
				else if (patientGroupID.Length == 0)
				{
					// With no group list, patientCategory keeps patients linked to any actor
					// group, and only to links inside the date range when both dates are given.
					if (patientCategory)
					{
						if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
						string s = "";

						if (dateActorGroupStart.HasValue && dateActorGroupEnd.HasValue)
						{
							s = string.Format(" WHERE (TimeStamp BETWEEN '{0}' AND '{1}') ",
								dateActorGroupStart.Value.ToSQLDate(), dateActorGroupEnd.Value.AddDays(1).ToSQLDate());
						}
						else
						{
							s = "";
						}

						sb.Append(" P.ActorID IN (SELECT Actor_ID FROM lnkActorGroup " + s + ")");
						where = true;
					}
				}

				if (municipalityID.Length != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// The whole municipalityID string goes to dbo.GetArrayList, and its rows are
					// matched against Kommunekode. Patients are then kept by their postal code.
					sb.Append(" P.PostalCode IN (SELECT Postnr FROM Postadresseregister WHERE Kommunekode IN (SELECT * FROM dbo.GetArrayList('" + EscapeSQLString(municipalityID) + "'))) ");
					where = true;
				}

				if (schoolClass.Length != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.Class = '" + EscapeSQLString(schoolClass) + "' ");
					where = true;
				}

				if (hGroup.Length != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// The literal text "null" selects patients without a health group. Any other
					// value is used as a LIKE pattern, so % and _ in it act as wildcards.
					if (hGroup == "null") sb.Append(" P.HealthGroup is null ");
					else sb.Append(" P.HealthGroup LIKE '" + EscapeSQLString(hGroup) + "' ");
					where = true;
				}

				if (subscription)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" Not P.SubscriptionID is NULL ");
					where = true;
				}

				if (unsigned)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" (P.ActorID IN ((SELECT DISTINCT PID FROM Journal Where (NOT (Kode >= 22000 AND Kode <= 22999) OR Kode = 22200) AND NOT (Kode in(10100, 10200) AND CodeX = 1) AND (Kode = 1400 OR Kode = 1401 OR (Kode >= 10000 AND Kode <= 30000)) And SBID Is Null And STATUS <> 'P' AND BID = " + employeeLID.ToString() + "))");
					sb.Append(" ) ");
					where = true;
				}

				// School IDs and school district areas are ORed, so a patient matching either one
				// passes. District areas count only for rows with ImportedFromPRIVILIX = 1. Area
				// entries are inserted as written, so text values must carry their own quotes.
				if (schoolID.Count != 0 || schoolDistrictArea.Count != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");

					List<string> conditions = new List<string>();
					if (schoolID.Count != 0)
					{
						conditions.Add("P.School_ID IN (" + string.Join(", ", schoolID) + ")");
					}
					if (schoolDistrictArea.Count != 0)
					{
						conditions.Add("(NoPat.SchoolDistrictArea IN (" + string.Join(", ", schoolDistrictArea) + ") AND NoPat.ImportedFromPRIVILIX = 1)");
					}
					sb.Append("(" + string.Join(" OR ", conditions) + ")");
					where = true;
				}

				if (homeID.Length != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// homeID is inserted as written, e.g. "4,9" gives P.Home_ID IN(4,9).
					sb.Append(" P.Home_ID IN(" + homeID + ")");
					where = true;
				}
				
				if (countyID != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// -2 keeps patients without a county, -1 keeps those with any county, and any
					// other non-zero value keeps that exact county.
					switch(countyID)
					{
						case -2: sb.Append(" P.County_ID IS NULL"); break;
						case -1: sb.Append(" NOT P.County_ID IS NULL"); break;
						default: sb.Append(" P.County_ID = " + countyID.ToString()); break;
					}
					where = true;
				}

				if (addressProtection.Count > 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// The sign of the first entry picks the mode. Positive values form an IN list.
					// Otherwise every entry is negated and those values are excluded, while null
					// still passes. Example: {-2,-3} gives AddressProtection IS NULL OR NOT IN
					// (2,3).
					if (addressProtection[0] > 0)
						sb.Append(" P.AddressProtection IN (" + string.Join(",", addressProtection) + ") ");
					else
					{
						List<int> positiveAddressProtection = addressProtection.Select(x => -x).ToList();
						sb.Append(" (P.AddressProtection IS NULL OR P.AddressProtection NOT IN (" + string.Join(",", positiveAddressProtection) + ")) ");
					}
					where = true;
				}

				if (excludeAppointment)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// Reuses sql from the next-booking columns when it was built, so any business
					// or employee limit chosen there also applies to the excluded bookings.
					// Otherwise it builds a plain date cut-off.
					if (sql.Length == 0) sql = "' " + GetSQLDate(new DateTime(bookingDate.Date.Year, bookingDate.Date.Month, bookingDate.Date.Day)) + "' ";
					sb.Append("NOT EXISTS (SELECT 1 FROM Booking WHERE Status = 1 AND Actor_ID = P.ActorID AND [Start] >= " + sql + ") ");
				}

				if (_caries.Length != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					// Each risk string carries its own operator and value and is inserted as
					// written, e.g. "> 2" gives P.LastCariesRisk > 2.
					sb.Append(" P.LastCariesRisk " + _caries);
					where = true;
				}

				if (_periodontitis.Length != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.LastParodontitisRisk " + _periodontitis);
					where = true;
				}

				if (_technical.Length != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.LastTechnicalRisk " + _technical);
					where = true;
				}

				if (_general.Length != 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.LastGeneralRisk " + _general);
					where = true;
				}

				// queueFilter is appended as a complete condition, and only when university and a
				// recall flag are set, which is also when R and QC are joined.
				if (university && (recallData | recallNotes) && queueFilter.Length > 0)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(queueFilter);
				}

				//Order:
				if (recallData) sb.Append("  ORDER BY P.LastName, P.FirstName, P.CustomerNo, R.NextRecall ");
				else if (orderPatientNo) sb.Append("  ORDER BY P.CustomerNo ");
				else sb.Append("  ORDER BY P.LastName, P.FirstName, P.CustomerNo ");
			}

			#region SQL: Not Patient
			else
			{
				// Casts the enum to its integer value to filter on the stored ActorType.
				sb.Append("  WHERE P.ActorType = " + ((int)actorType).ToString());
				where = true;

				if (active)
				{
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.Active = 1");
					where = true;
				}
				else
				{
					// SQL comparison with null is unknown, so rows with a null Active match
					// neither the = 1 nor the <> 1 branch and never appear.
					if (where) sb.Append("  AND "); else sb.Append("  WHERE ");
					sb.Append(" P.Active <> 1");
					where = true;
				}
				//Order:
				sb.Append("  ORDER BY P.LastName, P.FirstName, P.CustomerNo ");
			}
			#endregion
			
			// MAXDOP 1 limits the archive select to a single processor for parallel execution.
			sb.Append(" OPTION(MAXDOP 1); ");

			// The second SELECT returns the elapsed milliseconds as Duration, which is mapped to
			// SQLServerInfo below.
			sb.Append("DECLARE @EndDate DateTime = GETDATE(); ");
			sb.Append("SELECT DATEDIFF(ms, @StartDate, @EndDate) AS Duration; ");
			
			SelectString = sb.ToString();
			DataSetToUse = new DataSet();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "Patient"));
			tableMapArray.Add(new DataTableMapping("Table1", "SQLServerInfo"));
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;
			GetData();
			
			return DataSetToUse;

		}

		public virtual DataSet GetReportTexts(int RID, int Type)
		{
			// A negative RID lists all texts of the type, highest RID first. A non-negative RID
			// selects that RID and type only.
			if (RID >= 0) SelectString = string.Format("SELECT * FROM rptTekster WHERE RID = {0} and Type = {1}", RID, Type);
			else SelectString = string.Format("SELECT * FROM rptTekster WHERE Type = {0} ORDER BY RID DESC", Type);

			DataSetToUse = new DataSet();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "rptTekster"));
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;
			GetData();
			return DataSetToUse;
		}

		public virtual DataSet GetMunicipalityByID(int municipalityID)
		{
			// Pads the ID to at least four digits, e.g. 101 becomes "0101". The pattern has no
			// wildcard characters, so LIKE compares the whole value.
			var municipalityIDParsed = string.Format("{0:0000}", municipalityID);
			SelectString = "SELECT DISTINCT " + "Kommunenavn FROM Postadresseregister WHERE Kommunekode LIKE '" +
				municipalityIDParsed + "'";
			DataSetToUse = new DataSet();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "Municipality"));
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;
			GetData();
			return DataSetToUse;
		}

		public virtual DataSet GetMunicipalityByID(string municipalityID)
		{
			// municipalityID is inserted into the IN list as written, so it must be a
			// comma-separated list that is valid in SQL, such as "101,147". DISTINCT applies to
			// both selected columns; the parentheses do not restrict it to the name.
			SelectString = "SELECT DISTINCT(Kommunenavn), Kommunekode FROM Postadresseregister WHERE Kommunekode IN (" + municipalityID + ");";
			DataSetToUse = new DataSet();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "Municipality"));
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;
			GetData();
			return DataSetToUse;
		}

		public virtual DataSet GetSchoolByID(string schoolID)
		{   // Also fetches a school if specific ID 
			if (schoolID == "*") SelectString = "SELECT DISTINCT Nr, Skolekretser.Tekst AS Kretsnavn FROM Skolekretser ORDER BY Kretsnavn";
			else SelectString = "SELECT DISTINCT Nr, Skolekretser.Tekst AS Kretsnavn FROM Skolekretser WHERE Nr IN (SELECT * FROM dbo.GetArrayList('" + EscapeSQLString(schoolID) + "')) ORDER BY Kretsnavn";
			DataSetToUse = new DataSet();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "School"));
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;
			GetData();
			return DataSetToUse;
		}

		public virtual DataSet GetSchoolsWithMunicipality()
		{
			StringBuilder query = new StringBuilder();

			// Adds a constant false ImportedFromPRIVILIX and an empty SchoolDistrictArea to every
			// row. The LEFT JOIN keeps schools whose Kommunekode has no postal match, with a null
			// Kommunenavn. DISTINCT collapses the repeats that arise when several
			// Postadresseregister rows share a Kommunekode.
			query.AppendLine("SELECT DISTINCT S.Nr, S.Tekst, S.Kommunekode, S.Kretskode, P.Kommunenavn, CAST(0 AS BIT) AS ImportedFromPRIVILIX, '' AS SchoolDistrictArea ");
			query.AppendLine("FROM Skolekretser S ");
			query.AppendLine("LEFT JOIN Postadresseregister P ON S.Kommunekode = P.Kommunekode ");
			query.AppendLine("WHERE Tekst <> '' AND Kretskode <> '' ");
			query.AppendLine("ORDER BY P.Kommunenavn, S.Tekst");
			SelectString = query.ToString();
			DataSetToUse = new DataSet();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "School"));
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;
			GetData();
			return DataSetToUse;
		}

		/// <summary>
		/// The query lists codes from 5000 to 5099 dated before 1 January of next year, newest
		/// first, and the scalar result is then tested. No row, a null code or code 5000 gives
		/// false. Any other code, e.g. 5010, gives true.
		/// </summary>
		public virtual bool GetNoThanksToTreatmentFlag(int patientID)
		{
			string dDate = GetSQLDate((new DateTime(DateTime.Today.Year + 1, 1, 1, 0, 0, 0)));
			string sql = string.Format("SELECT Kode FROM Journal WHERE PID = {0} AND Kode >= 5000 AND Kode < 5100 AND Dato < '{1}' ORDER BY Dato DESC", patientID, dDate);
			object retur = ExecuteSQLScalar(sql);
			if (retur == null) return false;
			else if (retur.GetType() == typeof(DBNull)) return false;
			else if (Convert.ToInt32(retur) == 5000) return false;
			else return true;
		}

		protected virtual void SetSelectParams(byte ssn,
				byte relativeName,
				byte profession,
				byte phone,
				byte address,
				byte examBW,
				byte orderPatientNo,
				byte condRegDate,
				DateTime regDate1,
				DateTime regDate2,
				byte condBirthDate,
				DateTime birthDate1,
				DateTime birthDate2,
				byte condQuittedMoved,
				byte condNOTQuittedMoved,
				byte condDeceased,
				byte condNOTDeceased,
				byte condPatientNo,
				byte condNOTPatientNo,
				int condRespEmployeeID
				)
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@SSN", ssn));
			selectParamsArrList.Add(new SqlParameter("@RelativeName", relativeName));
			selectParamsArrList.Add(new SqlParameter("@Profession", profession));
			selectParamsArrList.Add(new SqlParameter("@Phone", phone));
			selectParamsArrList.Add(new SqlParameter("@Address", address));
			selectParamsArrList.Add(new SqlParameter("@ExamBW", examBW));
			selectParamsArrList.Add(new SqlParameter("@OrderCustomerNo", orderPatientNo));
			selectParamsArrList.Add(new SqlParameter("@CondRegDate", condRegDate));
			selectParamsArrList.Add(new SqlParameter("@RegDate1", GetSQLDate(regDate1)));
			selectParamsArrList.Add(new SqlParameter("@RegDate2", GetSQLDate(regDate2)));
			selectParamsArrList.Add(new SqlParameter("@CondBirthDate", condBirthDate));
			selectParamsArrList.Add(new SqlParameter("@BirthDate1", GetSQLDate(birthDate1)));
			selectParamsArrList.Add(new SqlParameter("@BirthDate2", GetSQLDate(birthDate2)));
			selectParamsArrList.Add(new SqlParameter("@CondQuittedMoved", condQuittedMoved));
			selectParamsArrList.Add(new SqlParameter("@CondNOTQuittedMoved", condNOTQuittedMoved));
			selectParamsArrList.Add(new SqlParameter("@CondDeceased", condDeceased));
			selectParamsArrList.Add(new SqlParameter("@CondNOTDeceased", condNOTDeceased));
			selectParamsArrList.Add(new SqlParameter("@CondCustomerNo", condPatientNo));
			selectParamsArrList.Add(new SqlParameter("@CondNOTCustomerNo", condNOTPatientNo));
			selectParamsArrList.Add(new SqlParameter("@CondRespActorID", condRespEmployeeID));
		}

		protected virtual void SetTableMapArrayArchive()
		{
			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "Patient"));											//0
		}

		/// <summary>
		/// Returnerer en ny værdi til OPUSID.
		/// </summary>
		/// <param name="Business">Attribut der angiver om der skal returneres en ny værdi til BusinessID</param>
		/// <param name="employee">Attribut der angiver om der skal returneres en ny værdi til EmployeeID</param>
		/// <param name="patient">Attribut der angiver om der skal returneres en ny værdi til PatientID eller CustomerID</param>
		/// <returns>DataSet indeholdende et field med den nye værdi</returns>
		public virtual DataSet GetNewOPUSID(byte Business, byte employee, byte patient)
		{
			DataSetToUse = new DataSet();
			SelectString = "SelectNewOPUSID";               
		
			// Parameters and mapping must be in place before GetData runs SelectNewOPUSID, and its
			// single result set lands in the OPUSID table.
			SetSelectParamsNewOPUSID(Business, employee, patient);
			SetTableMapNewOPUSID();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;
			GetData();

			return DataSetToUse;
		}

		protected virtual void SetTableMapNewOPUSID()
		{
			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "OPUSID"));											//0
		}

		/// <summary>
		/// Sætter parameterene der skal sendes med stored procedure SelectNewOPUSID
		/// </summary>
		protected virtual void SetSelectParamsNewOPUSID(byte Business,
				byte employee,
				byte patient
				)
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@Business", Business));
			selectParamsArrList.Add(new SqlParameter("@Employee", employee));
			selectParamsArrList.Add(new SqlParameter("@Patient", patient));
		}

		public virtual OPUS.Data.Main.ActorType GetActorType(int actorID)
		{
			int retValue = 0;
			// If the scalar comes back null, Convert.ToInt32 gives 0, and a DBNull would throw. 0
			// and any code not listed below fall through to ActorType.None.
			retValue = Convert.ToInt32(ExecuteSQLScalar("SELECT ActorType FROM MainActor WHERE ActorID = " + actorID.ToString()));
			switch (retValue)
			{
				case 1: return OPUS.Data.Main.ActorType.Patient;
				case 2: return OPUS.Data.Main.ActorType.Guardian;
				case -1: return OPUS.Data.Main.ActorType.SpecialistCustomer;
				case -2: return OPUS.Data.Main.ActorType.DentistCustomer;
				case -3: return OPUS.Data.Main.ActorType.SocialInsuranceOffice;
				case -4: return OPUS.Data.Main.ActorType.SocialService;
				case -5: return OPUS.Data.Main.ActorType.TechnicianCustomer;
				case -6: return OPUS.Data.Main.ActorType.InsuranceCompany;
				case -7: return OPUS.Data.Main.ActorType.County;
				case -8: return OPUS.Data.Main.ActorType.Municipality;
				case -9: return OPUS.Data.Main.ActorType.CompanyCustomer;
				case -10: return OPUS.Data.Main.ActorType.Employee;
				case -11: return OPUS.Data.Main.ActorType.Business;
				case -12: return OPUS.Data.Main.ActorType.Enterprise;
				case -13: return OPUS.Data.Main.ActorType.HealthCenterCustomer;
				case -14: return OPUS.Data.Main.ActorType.Home;
				case -15: return OPUS.Data.Main.ActorType.DentalHygienistCustomer;
				case -16: return OPUS.Data.Main.ActorType.CommunicationParty;				
				case -32000: return OPUS.Data.Main.ActorType.SocialInsurance;
				default: break;
			}

			return OPUS.Data.Main.ActorType.None;
		}

		// this method can take the ssn with or without -
		public virtual int GetActorIDBySSN(string ssn)
		{
			int retValue;
			try
			{
				// Removes hyphens and spaces and rejects anything shorter than 11 characters. It
				// then reads characters 0 to 7 as yyyymmdd and characters 8 to 11 as the personal
				// number. Example: "19850317-1234" becomes "198503171234", giving birth date
				// "1985-03-17" and personal number "1234". An 11-character string passes the
				// length check but throws in Substring(8, 4), and the catch turns that into 0, as
				// it does for a null ssn.
				ssn = ssn.Replace("-", "");
				ssn = ssn.Replace(" ", "");

				if(ssn.Length < 11)
				{
					return 0;
				}

				string birthdate = ssn.Substring(0, 4) + "-" + ssn.Substring(4, 2) + "-" + ssn.Substring(6, 2);
				string personalNo = ssn.Substring(8, 4);

				string sqlStatement = string.Format("SELECT TOP 1 ActorID FROM MainActor WHERE PersonalNo = '{0}' and BirthDate = '{1}' ", EscapeSQLString(personalNo), EscapeSQLString(birthdate));
				object retur = ExecuteSQLScalar(sqlStatement);
				if (retur == null)
				{
					return 0;
				}
				retValue = (int)retur;
			}
			catch (Exception)
			{
				retValue = 0;
			}

			return retValue;
		}

        // i tilfælde af fejl returneres DateTime.MinValue
        public virtual DateTime GetActorBirthDateByID(int actorID)
        {
            try
            {
                // No row or a null BirthDate also gives DateTime.MinValue, as does a value that
                // cannot be cast to DateTime.
                string sqlStatement = string.Format("SELECT TOP 1 BirthDate FROM MainActor WHERE ActorID = {0}", actorID);
                object retur = ExecuteSQLScalar(sqlStatement);
                if (retur == null || retur == DBNull.Value)
                {
                    return DateTime.MinValue;
                }

                return (DateTime)retur;
            }
            catch (Exception)
            {
                return DateTime.MinValue;
            }
        }

        #region Settings
        /// <summary>
        /// Looks up the SettingID for group 1000 and code 5, runs GetRegSetting for owner 0 with an
        /// output parameter, and selects that output as the scalar. Null or DBNull gives
        /// EconomyType.None. Otherwise the text is parsed as an int and cast, so a non-numeric
        /// value throws FormatException.
        /// </summary>
        public OPUS.Main.EconomyType GetDBEconomyType()
        {
			StringBuilder sb = new StringBuilder();

			sb.AppendLine("DECLARE @setting_id int ");
			sb.AppendLine("DECLARE @SettingValue varchar(500) ");
			sb.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 5 ;");
			sb.AppendLine("EXEC GetRegSetting ");
			sb.AppendLine("@OwnerID = 0, ");
			sb.AppendLine("@SettingID = @setting_id, ");
			sb.AppendLine("@SettingType = 1, ");
			sb.AppendLine("@SettingValue = @SettingValue OUTPUT;");
			sb.AppendLine("SELECT TOP 1 @SettingValue AS SettingValue;");

			object retur = ExecuteSQLScalar(sb.ToString());

			if (retur == null) return OPUS.Main.EconomyType.None; // Returns None if none is found.
			if (retur.GetType() == typeof(DBNull)) return OPUS.Main.EconomyType.None; // Returns None if none is found.

			return (OPUS.Main.EconomyType)int.Parse(retur.ToString());
		}

		/// <summary>
		/// Same lookup for setting code 3. When no value comes back, it falls back to that
		/// setting's DefaultValue, and to 0 when that is missing too. A non-numeric value throws
		/// FormatException.
		/// </summary>
		public OPUS.Main.MajorApplicationType GetDBMainApplicationType()
		{
			StringBuilder sb = new StringBuilder();
			int returnInt = 0;

			sb.AppendLine("DECLARE @setting_id int ");
			sb.AppendLine("DECLARE @SettingValue varchar(500) ");
			sb.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 3 ;");
			sb.AppendLine("EXEC GetRegSetting ");
			sb.AppendLine("@OwnerID = 0, ");
			sb.AppendLine("@SettingID = @setting_id, ");
			sb.AppendLine("@SettingType = 1, ");
			sb.AppendLine("@SettingValue = @SettingValue OUTPUT;");
			sb.AppendLine("SELECT TOP 1 @SettingValue AS SettingValue;");

			object retur = ExecuteSQLScalar(sb.ToString());
			if (retur == null || retur == DBNull.Value)
			{
				sb = new StringBuilder();
				sb.AppendLine(" SELECT DefaultValue FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 3 ");

				object d = ExecuteSQLScalar(sb.ToString());
				if (d != null && d != DBNull.Value)
				{
					returnInt = int.Parse(d.ToString());
				}
			}
			else
			{
				returnInt = int.Parse(retur.ToString());
			}

			return (OPUS.Main.MajorApplicationType)returnInt;
		}

		/// <summary>
		/// Same lookup and fallback as GetDBMainApplicationType, for setting code 4.
		/// </summary>
		public OPUS.Main.MinorApplicationType GetDBMinorApplicationType()
		{
			StringBuilder sb = new StringBuilder();
			int returnInt = 0;

			sb.AppendLine("DECLARE @setting_id int ");
			sb.AppendLine("DECLARE @SettingValue varchar(500) ");
			sb.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 4 ;");
			sb.AppendLine("EXEC GetRegSetting ");
			sb.AppendLine("@OwnerID = 0, ");
			sb.AppendLine("@SettingID = @setting_id, ");
			sb.AppendLine("@SettingType = 1, ");
			sb.AppendLine("@SettingValue = @SettingValue OUTPUT;");
			sb.AppendLine("SELECT TOP 1 @SettingValue AS SettingValue;");

			object retur = ExecuteSQLScalar(sb.ToString());
			if (retur == null || retur == DBNull.Value)
			{
				sb = new StringBuilder();
				sb.AppendLine(" SELECT DefaultValue FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 4 ");

				object d = ExecuteSQLScalar(sb.ToString());
				if (d != null && d != DBNull.Value)
				{
					returnInt = int.Parse(d.ToString());
				}
			}
			else
			{
				returnInt = int.Parse(retur.ToString());
			}

			return (OPUS.Main.MinorApplicationType)returnInt;
		}
        #endregion

        #region STB

        public DataSet GetSTBPatientGroups()
        {
            SelectString = "SELECT * FROM STBPatientGroups";
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "STBPatientGroups"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            // Makes STBPatientGroupsID the primary key, so callers can use Rows.Find. Setting it
            // throws if two loaded rows share the same ID.
            DataColumn[] key = new DataColumn[1];
            key[0] = DataSetToUse.Tables[0].Columns["STBPatientGroupsID"];
            DataSetToUse.Tables[0].PrimaryKey = key;

            return DataSetToUse;
        }

        public DataSet GetXRaySettingsCopyFromList()
        {
            // Lists each distinct computer and user pair that has X-ray settings. The inner join
            // drops settings whose computer row is missing. The left join keeps settings without a
            // matching user, with a null FullName.
            SelectString = "select distinct [Computer_ID], [User_ID], U.FullName, C.ComputerName, C.AliasName " +
                " FROM XRaySettings " +
                " left join [User] U on U.UserID = User_ID " +
                " inner join Computer C on C.ComputerID = Computer_ID; ";

            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "XRaySettings"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public virtual int GetCATType(int ID)
        {
            // No row or a null CATType gives 0. The unboxing cast requires CATType to come back as
            // an int and throws for any other type.
            object returValue = ExecuteSQLScalar("SELECT CATType FROM Business WHERE BusinessLicenseID = " + ID.ToString());
            if (returValue == null) return 0;
            if (returValue.GetType() == typeof(DBNull)) return 0;
            return (int)returValue;
        }

        #endregion
    }

}
