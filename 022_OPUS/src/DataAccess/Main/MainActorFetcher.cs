using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.BusinessLogic.Entities;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic.Entities.MergePatients;

namespace OPUS.DataAccess.Main {
   public class MainActorFetcher : OPUSFetcher {
    
	
		// ************************** Constructors & Destructors ******************************** //

		
		public MainActorFetcher() {
		
		}

	// ************************** Public Methods ******************************** //

	//Select passwords
	//General call with default parameter
	public virtual DataSet SelectPasswordByActorID(int actorID) {
		// Password type 0 is passed as the default when no type is given.
		return SelectPasswordByActorID(actorID, 0);
	}

	//Selects passwords by type, if passwordType is parameter passed
	public virtual DataSet SelectPasswordByActorID(int actorID, byte passwordType) {
		DataSetToUse = new DataSet();
	    
		// Creating SQL call
		SelectString = "SelectPasswordByActorID";

		// Create array list for select parameters
		selectParamsArrList = new ArrayList();
		// Add select parameters
		selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ActorID", actorID));
		selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PasswordType", passwordType));

		// Create array list for table mappings
		tableMapArray = new ArrayList();
		// Add table mappings
		tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PasswordActor"));

		// Set initialization values
		UpdRowSource = UpdateRowSource.Both;
		CmdType = CommandType.StoredProcedure;
		
		// Getting data
		GetData();
		
		return DataSetToUse;
	}

	// Select actor groups
	public virtual DataSet GetActorGroups(int actorID) {
		DataSetToUse = new DataSet();
	    
		// Creating SQL call
		SelectString = "SelectActorGroups";
		
		// Create array list for select parameters
		selectParamsArrList = new ArrayList();
		// Add select parameters
		selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ActorID", actorID));

		// Create array for primary key fields
		string[] tabPrimKeys = {"ActorGroupID"};

		// Create array list for table mappings
		tableMapArray = new ArrayList();
		// Add table mappings
		tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "ActorGroup"));
		// The second result set of the procedure is mapped by numbering, giving "Table1" for
		// lnkActorGroup since the list holds one mapping at that point.
		tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkActorGroup"));

		// Set initialization values
		UpdRowSource = UpdateRowSource.Both;
		CmdType = CommandType.StoredProcedure;
		
		// Getting data
		GetData();

		// Setting primary key constraint
		SetPrimaryKeyConstraint(DataSetToUse, "ActorGroup", tabPrimKeys);
		
		return DataSetToUse;
	}


	// Select cTakt by actorId
	public virtual DataSet getCTaktByID(int actorID) {
		DataSetToUse = new DataSet();
		// Creating SQL call
		SelectString = "SELECT * FROM CTaktPasient WHERE PID = " + actorID;
		// Create array list for table mappings
		tableMapArray = new ArrayList();
		// Add table mappings
		tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "CTaktPasient"));
		// Set initialization values
		UpdRowSource = UpdateRowSource.Both;
		CmdType = CommandType.Text;
			
		// Getting data
		GetData();
		
		// Setting primary key constraint
		SetPrimaryKeyConstraint(DataSetToUse, "CTaktPasient", "CTaktPasientID", true, -1, -1);

		return DataSetToUse;
	}

	public virtual string GetActorDisplayedPersonalNo(int actorID){
		
		SqlCommand sqlCmd = new SqlCommand();
		string sqlTxt = "";

		sqlCmd.Parameters.Add(new SqlParameter("@ActorID", actorID));
		sqlTxt = ("SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @ActorID ");

		sqlCmd.CommandText = sqlTxt;
		
		object result = ExecuteSQLScalar(ref sqlCmd);

		// Any non-string result, such as DBNull for a NULL column, gives an empty string; a
		// missing row gives a null result, which also gives an empty string.
		if (result != null && result.GetType() == typeof(string)) {
			return result.ToString();
		} else { 
			return "";
		}
	}

	public virtual DataSet GetMainActorGender()
	{

		DataSetToUse = new DataSet();
		
		// Create array list for table mappings
		tableMapArray = new ArrayList();
		
		// Create array list for select parameters
		selectParamsArrList = new ArrayList();
		
		// Add table mappings
		tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "MainActor"));
		SelectString = "SELECT ActorID, Sex, PersonalNo from mainactor where not PersonalNo is null";

		// Set initialization values
		UpdRowSource = UpdateRowSource.Both;
		CmdType = CommandType.Text;
		
		// Getting data
		GetData();
		
		return DataSetToUse;
	}

	public virtual DataSet GetMainActorRecords(bool includeAddressProtection)
	{
		DataSetToUse = new DataSet();

		// Unless protected addresses are included, patients with AddressProtection 2 or 3 are left
		// out before any grouping, so they never form or join a duplicate group.
		string protWhere = includeAddressProtection ? "" : "WHERE (AddressProtection IS NULL OR AddressProtection NOT IN (2, 3))";

		// The four groups overlap, so one set of patients can appear once per score level; each
		// row carries its Score so callers can tell the levels apart.
		SelectString = @"
WITH FilteredPatients AS (
    SELECT * FROM PatientNormalized
    " + protWhere + @"
),

Score1 AS (
SELECT
    MIN(FirstName) AS FirstName,
    MIN(LastName) AS LastName,
    BD AS BirthDate,
    PN AS PersonalNo,
    'High' AS Score,
    FNSND,
    LNSND,
    MAX(ISNULL(AddressProtection, 0)) AS AddressProtection
FROM FilteredPatients
WHERE PN IS NOT NULL AND PN <> '' AND BD IS NOT NULL AND FNSND IS NOT NULL AND LNSND IS NOT NULL
GROUP BY PN, FNSND, LNSND, BD
HAVING COUNT(*) > 1
),

ScoreHighSSN AS (
SELECT
    MIN(FirstName) AS FirstName,
    MIN(LastName) AS LastName,
    MIN(BD) AS BirthDate,
    PN AS PersonalNo,
    'High-SSN' AS Score,
    MIN(FNSND) AS FNSND,
    MIN(LNSND) AS LNSND,
    MAX(ISNULL(AddressProtection, 0)) AS AddressProtection
FROM FilteredPatients
WHERE PN IS NOT NULL AND PN <> ''
GROUP BY PN
HAVING COUNT(*) > 1
),

Score2 AS (
SELECT
    MIN(FirstName) AS FirstName,
    MIN(LastName) AS LastName,
    BD AS BirthDate,
    MIN(PN) AS PersonalNo,
    'Medium' AS Score,
    FNSND,
    LNSND,
    MAX(ISNULL(AddressProtection, 0)) AS AddressProtection
FROM FilteredPatients
WHERE BD IS NOT NULL AND FNSND IS NOT NULL AND LNSND IS NOT NULL
GROUP BY FNSND, LNSND, BD
HAVING COUNT(*) > 1
),

Score3 AS (
SELECT
    MIN(FirstName) AS FirstName,
    MIN(LastName) AS LastName,
    MIN(BD) AS BirthDate,
    MIN(PN) AS PersonalNo,
    'Low' AS Score,
    FNSND,
    LNSND,
    MAX(ISNULL(AddressProtection, 0)) AS AddressProtection
FROM FilteredPatients
WHERE FNSND IS NOT NULL AND LNSND IS NOT NULL
GROUP BY FNSND, LNSND
HAVING COUNT(*) > 1
)

SELECT * FROM Score1
UNION ALL
SELECT * FROM ScoreHighSSN
UNION ALL
SELECT * FROM Score2
UNION ALL
SELECT * FROM Score3
";

		// Create array list for table mappings
		tableMapArray = new ArrayList();

		// Add table mappings
		tableMapArray.Add(new DataTableMapping("Table", "PatientsDuplicates"));

		// Set initialization values
		CmdType = CommandType.Text;

		// Getting data
		GetData();

		return DataSetToUse;
	}

	/// <summary>
	/// The filter is rebuilt from the score level of a row returned by GetMainActorRecords, so the
	/// Score values here must match the labels used in that query.
	/// </summary>
	public virtual DataSet GetMainActorDuplicates(MainActorDuplicatesRequest request)
	{
		DataSetToUse = new DataSet();

		// Create array list for select parameters
		selectParamsArrList = new ArrayList();

		string baseWhere;

		// High-SSN groups only on PN, so only the personal number is matched and the name sounds
		// are ignored.
		if (request.Score == "High-SSN")
		{
			baseWhere = "WHERE PN = @PersonalNo";
			selectParamsArrList.Add(new SqlParameter("@PersonalNo", request.PersonalNo));
		}
		else
		{
			selectParamsArrList.Add(new SqlParameter("@FNSND", request.FNSND));
			selectParamsArrList.Add(new SqlParameter("@LNSND", request.LNSND));

			baseWhere = "WHERE FNSND = @FNSND AND LNSND = @LNSND";

			// Birth date and personal number are added only when present, so a High or Medium
			// request without them widens to a plain name sound match.
			if ((request.Score == "Medium" || request.Score == "High") && request.BirthDate.HasValue)
			{
				baseWhere += " AND BD = @BirthDate";
				selectParamsArrList.Add(new SqlParameter("@BirthDate", request.BirthDate.Value));
			}

			if (request.Score == "High" && !string.IsNullOrEmpty(request.PersonalNo))
			{
				baseWhere += " AND PN = @PersonalNo";
				selectParamsArrList.Add(new SqlParameter("@PersonalNo", request.PersonalNo));
			}
		}

		if (!request.IncludeAddressProtection)
		{
			// This is appended with AND in every branch, which relies on baseWhere already
			// starting with a WHERE clause.
			baseWhere += " AND (t.AddressProtection IS NULL OR t.AddressProtection NOT IN (2, 3))";
		}

		SelectString = @"
SELECT
    ca.CustomerNo, t.FirstName, t.LastName, t.BD as BirthDate, t.PN as PersonalNo, t.ActorId, t.AddressProtection
FROM PatientNormalized t
LEFT JOIN CustomerActor ca ON ca.ActorID = t.ActorId
" + baseWhere;

		// Create array list for table mappings
		tableMapArray = new ArrayList();

		// Add table mappings
		tableMapArray.Add(new DataTableMapping("Table", "PatientsNormalized"));

		// Set initialization values
		CmdType = CommandType.Text;

		// Getting data
		GetData();

		return DataSetToUse;
	}

	public virtual DataSet GetMainActorsBySearchText(MainActorSearchRequest request)
	{
		DataSetToUse = new DataSet();

		// Create array list for select parameters
		selectParamsArrList = new ArrayList();

		// Splitting only on spaces with empty entries removed means "a  b" yields two tokens, and
		// a null SearchText becomes an empty token list.
		string[] tokens = (request.SearchText ?? "").Split(new[] { ' ' }, System.StringSplitOptions.RemoveEmptyEntries);
		var conditions = new System.Collections.Generic.List<string>();

		for (int i = 0; i < tokens.Length; i++)
		{
			System.DateTime birthDate;
			// A token that parses as a date matches only the birth date; any other token is
			// matched as a prefix of customer number, first name or last name.
			if (TryParseBirthDate(tokens[i], out birthDate))
			{
				// The token index is appended so each token gets its own parameter name, e.g.
				// tokens "Ola 01.02.1990" give @SearchText0 and @BirthDate1.
				string bdParam = "@BirthDate" + i;
				conditions.Add("ma.BirthDate = " + bdParam);
				selectParamsArrList.Add(new SqlParameter(bdParam, birthDate));
			}
			else
			{
				string textParam = "@SearchText" + i;
				conditions.Add("ca.CustomerNo LIKE " + textParam + " + '%'");
				conditions.Add("ma.FirstName LIKE " + textParam + " + '%'");
				conditions.Add("ma.LastName LIKE " + textParam + " + '%'");
				selectParamsArrList.Add(new SqlParameter(textParam, tokens[i]));
			}
		}

		// With no usable tokens the query gets "1 = 0", so an empty search returns no rows instead
		// of every active patient.
		string tokenWhere = conditions.Count > 0
			? "WHERE ma.Active <> 0 AND (" + string.Join(" OR ", conditions) + ")"
			: "WHERE 1 = 0";

		// The address protection filter is appended after the token block, so it applies together
		// with the OR conditions rather than as one of them.
		if (!request.IncludeAddressProtection)
		{
			tokenWhere += " AND (ma.AddressProtection IS NULL OR ma.AddressProtection NOT IN (2, 3))";
		}

		SelectString = @"
SELECT TOP 50
    ca.CustomerNo, ma.FirstName, ma.LastName, ma.BirthDate, ma.PersonalNo, ma.ActorID, ma.AddressProtection
FROM MainActor ma
JOIN CustomerActor ca ON ca.ActorID = ma.ActorID
" + tokenWhere + @"
ORDER BY ca.CustomerNo";

		// Create array list for table mappings
		tableMapArray = new ArrayList();

		// Add table mappings
		tableMapArray.Add(new DataTableMapping("Table", "PatientsByCustomerNo"));

		// Set initialization values
		CmdType = CommandType.Text;

		// Getting data
		GetData();

		return DataSetToUse;
	}

	// Validates token is a date (dd.MM.yyyy, yyyy-MM-dd or yyyy.MM.dd) within SQL date range, returns parsed date
	static bool TryParseBirthDate(string searchText, out System.DateTime birthDate)
	{
		string[] formats = { "dd.MM.yyyy", "yyyy-MM-dd", "yyyy.MM.dd" };
		bool valid = System.DateTime.TryParseExact(searchText, formats,
			System.Globalization.CultureInfo.InvariantCulture,
			System.Globalization.DateTimeStyles.None, out birthDate);

		// The range check keeps dates such as 0001-01-01, which parse but fall outside SQL
		// datetime, from being sent as a parameter.
		return valid && birthDate >= System.Data.SqlTypes.SqlDateTime.MinValue.Value
			&& birthDate <= System.Data.SqlTypes.SqlDateTime.MaxValue.Value;
	}

	// Merge patients - get all patients with names, address and journal count
	public virtual DataSet GetMainActorByIds(MainActorByIdsRequest request)
	{
		DataSetToUse = new DataSet();

		// The ids are joined straight into the IN list, e.g. {5, 9} gives "5,9"; an empty ActorIds
		// list leaves "IN ()", which SQL Server rejects.
		string idsList = string.Join(",", request.ActorIds);
		string sfmJsonColumn = "";

		// Check if SfmJson view exists
		object viewCheckResult = ExecuteSQLScalar("SELECT OBJECT_ID('SfmJson')");
		sfmJsonColumn = (viewCheckResult != null && viewCheckResult != System.DBNull.Value)
			? "CASE WHEN EXISTS (SELECT 1 FROM SfmJson WHERE Actor_ID = ma.ActorID) THEN 'Yes' ELSE '' END AS SFM,"
			: "'' AS SFM,";

		// OUTER APPLY with TOP 1 keeps exactly one row per patient: the address with the lowest
		// Priority and the newest journal date, or NULLs when none exist.
		SelectString = @"
SELECT
    ca.CustomerNo, ma.FirstName, ma.LastName, ma.BirthDate, ma.PersonalNo, ma.DisplayedPersonalNo,
    a.Address1, a.Address2, a.PostalCode, a.City,
    (SELECT COUNT(*) FROM Journal WHERE PID = ma.ActorID) AS JournalRowsCount,
    " + sfmJsonColumn + @"
    lj.LastJournalDate,
    ma.ActorID, ma.AddressProtection,
    biz.CompanyName AS ClinicName
FROM MainActor ma
LEFT JOIN CustomerActor ca ON ca.ActorID = ma.ActorID
LEFT JOIN Business biz ON biz.ActorID = ca.RespBusiness_ID
OUTER APPLY (
    SELECT TOP 1 Address1, Address2, PostalCode, City
    FROM Address
    WHERE Actor_ID = ma.ActorID
    ORDER BY Priority
) a
OUTER APPLY (
    SELECT TOP 1 j.Dato AS LastJournalDate
    FROM Journal j
    WHERE j.PID = ma.ActorID
    ORDER BY j.Dato DESC
) lj
WHERE ma.ActorID IN (" + idsList + ")";

		// Create array list for table mappings
		tableMapArray = new ArrayList();

		// Add table mappings
		tableMapArray.Add(new DataTableMapping("Table", "MainActorForMerge"));

		// Set initialization values
		CmdType = CommandType.Text;

		// Getting data
		GetData();

		return DataSetToUse;
	}

	// Merge patients - check if any actor has Helfo warnings (journal entries with Kode = 32001
	// where the matching invoice is missing or unpaid)
	public virtual DataSet GetActorIdsWithHelfoWarning(MainActorByIdsRequest request)
	{
		DataSetToUse = new DataSet();

		string idsList = string.Join(",", request.ActorIds);

		// A patient is flagged when a Kode 32001 entry shares its TVRID with a journal entry
		// belonging to the actor of ActorType -32000, and that entry has no FaktID or its Betaling
		// row is type 50, unpaid and has a nonzero remaining amount.
		SelectString = @"
                SELECT DISTINCT j1.PID
                FROM Journal j1
                INNER JOIN Journal j2 ON j2.TVRID = j1.TVRID
                    AND j2.PID = (SELECT TOP 1 ActorID FROM MainActor WHERE ActorType = -32000)
                LEFT JOIN Betaling b ON b.ID = j2.FaktID
                WHERE j1.PID IN (" + idsList + @")
                  AND j1.Kode = 32001
                  AND (j2.FaktID IS NULL OR (b.Type = 50 AND b.Betalt = 0 AND b.RestBel <> 0))";

		// Create array list for table mappings
		tableMapArray = new ArrayList();

		// Add table mappings
		tableMapArray.Add(new DataTableMapping("Table", "HelfoWarningActors"));

		// Set initialization values
		CmdType = CommandType.Text;

		// Getting data
		GetData();

		return DataSetToUse;
	}

	// Merge patients - get counts of all records in tables referencing the provided actor IDs
	// Built dynamically from MergeTables registry
	public virtual DataSet GetMergePatientSummary(MainActorByIdsRequest request)
	{
		DataSetToUse = new DataSet();

		string idsList = string.Join(",", request.ActorIds);

		string sql = "";

		foreach (MergeTable table in MergeTables.All)
		{
			// Tables without Status still return a NULL Status column, so every branch of the
			// UNION ALL has the same four columns.
			string statusSelect = table.HasStatus ? "CAST(Status AS VARCHAR(20)) AS Status" : "NULL AS Status";
			string groupBy = table.HasStatus ? table.PIDColumnName + ", Status" : table.PIDColumnName;
			// Conditions are appended after the IN clause with a single space, so each entry must
			// start with its own AND.
			string conditions = (table.Conditions.Length > 0) ? " " + string.Join(" ", table.Conditions) : "";

			string query = @"
                    SELECT '" + table.TableName + @"' AS TableName, " + table.PIDColumnName + @" AS ActorID, " + statusSelect + @", COUNT(*) AS [Count]
                    FROM " + table.TableName + @"
                    WHERE " + table.PIDColumnName + " IN (" + idsList + ")" + conditions + @"
                    GROUP BY " + groupBy;

			// Branches are separated by UNION ALL only after the first one, so an empty
			// MergeTables.All leaves SelectString empty.
			sql += (sql.Length > 0 ? "\n\nUNION ALL\n\n" : "") + query;
		}

		SelectString = sql;

		// Create array list for table mappings
		tableMapArray = new ArrayList();

		// Add table mappings
		tableMapArray.Add(new DataTableMapping("Table", "MergeSummary"));

		// Set initialization values
		CmdType = CommandType.Text;

		// Getting data
		GetData();

		return DataSetToUse;
	}

}
}
