/*
 * Reads data for SFM synchronization, prescriptions and journal checks. HasDataToSync and
 * GetDataToSync apply the same three filters, one per entity: the first answers whether anything
 * is pending and the second returns the pending rows, so their filters must be changed together.
 * Sync state lives in SfmJson, joined by Actor_ID or User_ID, where SfmGUID marks a linked record
 * and SfmLastSync is compared with each row's RevDate. Most other methods are single parameterized
 * queries through DatabaseFactory, while the multi-set reads use the inherited GetData pattern
 * with table mappings.
 */
using OPUS.BusinessLogic.DA;
using OPUS.DataAccess.General;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Main
{
    public class SfmFetcher : OPUSFetcher
    {
        public SfmFetcher()
        {
        }

        /// <summary>
        /// Returns every column of the RegExternalService row with a fixed GUID, through
        /// DatabaseFactory rather than GetData.
        /// </summary>
        public virtual DataSet GetExternalService()
        {
            return DatabaseFactory.ExecuteDataSet("SELECT * FROM RegExternalService WHERE ExternalService_GUID = 'B99211A9-1696-4969-A4B8-0F02B84522BC'");
        }

        #region Overstyrings metoder
        /// <summary>
        /// Returns three result sets, mapped to Employee, User and Business. Each is an inner join,
        /// so it holds only the names of records that already have an SfmJson row.
        /// </summary>
        public virtual DataSet GetDataExisting()
        {
            DataSetToUse = new System.Data.DataSet();
            selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList { new System.Data.Common.DataTableMapping("Table", "Employee" ), new System.Data.Common.DataTableMapping("Table1", "User"), new System.Data.Common.DataTableMapping("Table2", "Business") };
            this.SelectString = @"
SELECT DisplayedName
FROM Employee E
INNER JOIN SfmJson S ON E.ActorID = S.Actor_ID;

SELECT FullName FROM [User] U
INNER JOIN SfmJson S ON U.userID = S.User_ID;

SELECT DisplayedName
FROM Business B
INNER JOIN SfmJson S ON B.ActorID = S.Actor_ID;
";
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Returns true when any employee, user or business matches the same change filters as
        /// GetDataToSync. The CASE gives 1 at the first EXISTS that holds and 0 otherwise, making
        /// this a cheaper check than fetching the rows.
        /// </summary>
        public virtual bool HasDataToSync()
        {
            // The last DBGenerate RevDate is parsed with style 104 (dd.mm.yyyy) and only affects
            // the business test, where a value newer than SfmLastSync marks every otherwise valid
            // business as pending.
            string Query = @"
DECLARE @LastestOpusUpdate DATETIME = (SELECT TOP 1 CONVERT(DATETIME, RevDate, 104) FROM DBGenerate ORDER BY DBGenerateID DESC);
SELECT CASE 
    WHEN EXISTS (
        SELECT 1
        FROM (
            SELECT E.RevDate, S.SfmLastSync,
                   ROW_NUMBER() OVER (
                       PARTITION BY E.DisplayedPersonalNo
                       ORDER BY CASE WHEN S.SfmGUID IS NOT NULL THEN 0 ELSE 1 END,
                                E.ActorId
                   ) AS rn
            FROM Employee E LEFT JOIN SfmJson S ON E.ActorID = S.Actor_ID
            WHERE BirthDate IS NOT NULL 
              AND PersonalNo IS NOT NULL 
              AND ProviderId IS NOT NULL 
              AND ProviderId <> '' 
              AND EXISTS (
                  SELECT 1 FROM lnkEmployeeBusiness lnk INNER JOIN Business B ON lnk.Business_ID = B.ActorID 
                  WHERE lnk.Employee_ID = E.ActorID AND B.SFM = 1
              )
        ) R
        WHERE R.rn = 1
          AND (R.RevDate > R.SfmLastSync OR R.SfmLastSync IS NULL)
    ) THEN 1

    WHEN EXISTS (
        SELECT 1 FROM [User] U LEFT JOIN SfmJson S ON U.UserID = S.User_ID
        WHERE (SfmAdmin = 1 OR SfmAssistant = 1)
			AND LEN(PersonalIdentityNumber) = 16 
			AND (RevDate > SfmLastSync OR SfmLastSync IS NULL)
    ) THEN 1

    WHEN EXISTS (
        SELECT 1 FROM Business B LEFT JOIN SfmJson S ON B.ActorID = S.Actor_ID
        WHERE Sfm = 1 
          AND DisplayedName IS NOT NULL AND DisplayedName <> '' 
          AND OrgNo IS NOT NULL AND OrgNo <> ''
          AND Address1 IS NOT NULL AND Address1 <> ''
          AND PostalCode IS NOT NULL AND PostalCode <> ''
          AND City IS NOT NULL AND City <> ''
          AND Work IS NOT NULL AND Work <> ''
          AND Email IS NOT NULL AND Email <> ''
          AND ((EmailExtranet IS NOT NULL AND EmailExtranet <> '') OR (SubunitNumber IS NOT NULL AND SubunitNumber <> ''))
          AND (RevDate > SfmLastSync OR SfmLastSync IS NULL OR @LastestOpusUpdate > SfmLastSync)
    ) THEN 1
    ELSE 0
END AS HasChange";
            return DatabaseFactory.ExecuteScalarNoTrans(Query) > 0;
        }

        /// <summary>
        /// Returns pending employees, users and businesses as three result sets mapped to Employee,
        /// User and Business. Employees are deduplicated per DisplayedPersonalNo: the row with an
        /// SfmGUID wins, then the lowest ActorId. For example, ActorIds 7 (no GUID) and 12 (GUID)
        /// sharing a number keep 12, and only the kept row is tested for changes. A NULL
        /// SfmLastSync counts as never synced, since RevDate &gt; NULL is not true in SQL.
        /// </summary>
        public virtual DataSet GetDataToSync()
        {
            DataSetToUse = new System.Data.DataSet();
            selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList { new System.Data.Common.DataTableMapping("Table", "Employee" ), new System.Data.Common.DataTableMapping("Table1", "User"), new System.Data.Common.DataTableMapping("Table2", "Business") };
            // Employees qualify only with BirthDate, PersonalNo, a non-empty ProviderId and a link
            // to at least one business with SFM = 1. Users need SfmAdmin or SfmAssistant and a
            // 16-character PersonalIdentityNumber. Businesses need every contact field filled,
            // plus EmailExtranet or SubunitNumber.
            this.SelectString = @"
DECLARE @LastestOpusUpdate DATETIME = (SELECT TOP 1 CONVERT(DATETIME, RevDate, 104) FROM DBGenerate ORDER BY DBGenerateID DESC);
WITH Ranked AS (
    SELECT E.*, S.SfmGUID, S.SfmLastSync,
           ROW_NUMBER() OVER (
               PARTITION BY E.DisplayedPersonalNo
               ORDER BY CASE WHEN S.SfmGUID IS NOT NULL THEN 0 ELSE 1 END, E.ActorId
           ) AS rn
    FROM Employee E LEFT JOIN SfmJson S ON E.ActorID = S.Actor_ID
    WHERE BirthDate IS NOT NULL
      AND PersonalNo IS NOT NULL
      AND ProviderId IS NOT NULL
      AND ProviderId <> ''
      AND EXISTS (
          SELECT 1 FROM lnkEmployeeBusiness lnk INNER JOIN Business B ON lnk.Business_ID = B.ActorID
          WHERE lnk.Employee_ID = E.ActorID AND B.SFM = 1
      )
)
SELECT Active, ActorId, FirstName, LastName, DisplayedPersonalNo, ProviderId, SfmGUID, EmployeeType, Title, BirthDate, DisplayedName, HasDNumber
FROM Ranked
WHERE rn = 1
  AND (RevDate > SfmLastSync OR SfmLastSync IS NULL);

SELECT Active, UserId, PersonalIdentityNumber, FullName, SfmGUID, SfmAssistant 
FROM [User] U LEFT JOIN SfmJson S ON U.UserID = S.User_ID
WHERE (SfmAdmin = 1 OR SfmAssistant = 1)
    AND LEN(PersonalIdentityNumber) = 16 
    AND (RevDate > SfmLastSync OR SfmLastSync IS NULL);

SELECT Active, ActorId, DisplayedName, OrgNo, Address1, PostalCode, City, Work, Email, EmailExtranet, SfmGUID, RevDate, ActorGuid, SubunitNumber 
FROM Business B LEFT JOIN SfmJson S ON B.ActorID = S.Actor_ID
WHERE Sfm = 1 
      AND DisplayedName IS NOT NULL AND DisplayedName <> '' 
      AND OrgNo IS NOT NULL AND OrgNo <> ''
      AND Address1 IS NOT NULL AND Address1 <> ''
      AND PostalCode IS NOT NULL AND PostalCode <> ''
      AND City IS NOT NULL AND City <> ''
      AND Work IS NOT NULL AND Work <> ''
      AND Email IS NOT NULL AND Email <> ''
      AND ((EmailExtranet IS NOT NULL AND EmailExtranet <> '') OR (SubunitNumber IS NOT NULL AND SubunitNumber <> ''))
      AND (RevDate > SfmLastSync OR SfmLastSync IS NULL OR @LastestOpusUpdate > SfmLastSync);
";
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }
        #endregion

        /// <summary>
        /// Lists active SFM businesses without any SfmJson data.
        /// </summary>
        public virtual DataSet GetSfmBusiness()
        {
            return DatabaseFactory.ExecuteDataSet("SELECT ActorId, DisplayedName, OrgNo, Address1, Address2, PostalCode, City, Work, Email, EmailExtranet FROM Business WHERE SFM = 1 AND Active = 1");
        }

        /// <summary>
        /// Returns the row for an active SFM business joined to its SfmJson data, whose columns are
        /// NULL through the left join when no SfmJson row exists. If no business matches, Rows[0]
        /// throws instead of returning null.
        /// </summary>
        public virtual DataRow GetBusiness(int actorId)
        {
            string query = "SELECT Active, ActorId, DisplayedName, OrgNo, Address1, Address2, PostalCode, City, Work, Email, EmailExtranet, RevDate, SfmGUID, ActorGuid, SubunitNumber FROM Business B LEFT JOIN SfmJson S ON B.ActorID = S.Actor_ID WHERE SFM = 1 AND Active = 1 AND ActorID = @ActorId";
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@ActorId", actorId)
            };
            return DatabaseFactory.ExecuteDataSet(query, null, parameters).Tables[0].Rows[0];
        }

        /// <summary>
        /// Unlike IsSFMActivated, this looks only at businesses flagged Sfm = 1.
        /// </summary>
        public virtual bool WasSFMAlreadyActivated()
        {
            // True when at least one SFM business unit has a GUID; zero units give false.
            return DatabaseFactory.ExecuteScalarNoTrans("SELECT COUNT(*) FROM Business B JOIN SfmJson S ON B.ActorID = S.Actor_ID  WHERE Sfm = " + 1 + " AND SfmGUID IS NOT NULL") > 0;
        }

        /// <summary>
        /// Lists every assistant with no check on Active or on identity-number length, unlike the
        /// activation query.
        /// </summary>
        public virtual DataSet GetSfmAssistants()
        {
            return DatabaseFactory.ExecuteDataSet("SELECT FullName AS DisplayedName, PersonalIdentityNumber FROM [User] WHERE SfmAssistant = 1");
        }

        /// <summary>
        /// Returns admins awaiting activation: active, SfmAdmin, a 16-character identity number and
        /// no SfmGUID. Through the left join, this includes users with no SfmJson row at all.
        /// </summary>
        public virtual DataSet GetSfmActivationAdmin()
        {
            return DatabaseFactory.ExecuteDataSet("SELECT * FROM [User] U LEFT JOIN SfmJson S ON U.UserID = S.User_ID WHERE Active = 1 AND SfmAdmin = 1 AND LEN (PersonalIdentityNumber) = 16 AND SfmGUID IS NULL");
        }

        public virtual DataSet GetSfmAdmins()
        {
            return DatabaseFactory.ExecuteDataSet("SELECT FullName AS DisplayedName, PersonalIdentityNumber FROM [User] WHERE SfmAdmin = 1");
        }

        /// <summary>
        /// Returns every employee's name, with the personal number as SSN, and applies no SFM
        /// filter.
        /// </summary>
        public virtual DataSet GetSfmEmployees()
        {
            return DatabaseFactory.ExecuteDataSet("SELECT DisplayedName, DisplayedPersonalNo AS SSN FROM Employee");
        }

        /// <summary>
        /// Looks up the patient by ActorGuid; the result table is empty when no patient matches.
        /// </summary>
        public virtual DataSet GetPatientInfo(Guid actorGuid)
        {
            string query = "SELECT ActorId, CustomerNo, DisplayedName, DisplayedPersonalNo, AddressProtection FROM Patient WHERE ActorGuid = @ActorGuid";
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@ActorGuid", actorGuid)
            };
            return DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        /// <summary>
        /// Finds employees by ProviderID; the inner join leaves out employees without an SfmJson
        /// row.
        /// </summary>
        public virtual DataSet GetProviderInfo(string hpr)
        {
            string query = "SELECT ActorId, DisplayedName, SfmGuid, EmployeeLicenseID FROM Employee E JOIN SfmJson S ON E.ActorID = S.Actor_ID WHERE ProviderID = @ProviderID";
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@ProviderID", hpr)
            };
            return DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        /// <summary>
        /// Lists linked providers, meaning those with a non-null SfmGUID, sorted by name.
        /// </summary>
        public virtual DataSet GetSfmProviders()
        {
            return DatabaseFactory.ExecuteDataSet("SELECT ActorID, EmployeeNo, DisplayedName, ProviderID, SfmGUID, EmployeeLicenseID FROM Employee E JOIN SfmJson S ON E.ActorID = S.Actor_ID WHERE SfmGuid IS NOT NULL ORDER BY DisplayedName");
        }

        /// <summary>
        /// Finds the SfmGUID of a parent business, one with no SubunitNumber. Spaces are stripped
        /// only from the stored OrgNo, so the argument must come without spaces: stored "123 456
        /// 789" matches "123456789".
        /// </summary>
        public virtual DataSet GetParentIdByOrgNo(string orgNo)
        {
            string query = "SELECT SfmGUID FROM Business B JOIN SfmJson S ON B.ActorID = S.Actor_ID WHERE SfmGUID IS NOT NULL AND (SubunitNumber IS NULL OR SubunitNumber = '') AND REPLACE(OrgNo, ' ', '') = @OrgNo";

            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@OrgNo", orgNo)
            };
            return DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }


        /// <summary>
        /// Returns SfmPrescription rows for the patient's journal entries with code 22200, CodeX 1
        /// and CodeY 1, the same values SaveToJournal in SfmModifier writes.
        /// </summary>
        public virtual DataSet GetSavedLib(int actorId)
        {
            string query = "SELECT * FROM SfmPrescription WHERE Journal_ID IN (SELECT ID FROM Journal WHERE Kode = " + 22200 + " AND CodeX = " + 1 + " AND CodeY = " + 1 + " AND PID = @ActorId)";

            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@ActorId", actorId)
            };

            return DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        /// <summary>
        /// True when any MainActor of ActorType -11 has an SfmJson row with an SfmGUID.
        /// </summary>
        public virtual bool IsSFMActivated()
        {
            var query = @"
SELECT 
	CASE
		WHEN EXISTS (
			SELECT 1
			FROM MainActor M
			WHERE M.ActorType = -11 AND EXISTS(SELECT 1 FROM SfmJson S WHERE S.Actor_ID = M.ActorID AND S.SfmGUID IS NOT NULL)
        ) 
		THEN 1
		ELSE 0
	END AS RecordExists;
";
            return DatabaseFactory.ExecuteScalarNoTrans(query) > 0;
        }

        /// <summary>
        /// The inner join returns no rows for a user without an SfmJson row, so callers receive an
        /// empty table, not null.
        /// </summary>
        public virtual DataSet GetUserSfmGUID(int userId)
        {
            string query = "SELECT SfmGUID FROM [User] U JOIN SfmJson S ON U.UserID = S.User_ID WHERE UserID = @UserId";

            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@UserId", userId)
            };

            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, parameters);

            return ds;
        }

        /// <summary>
        /// Returns the actor's SfmGUID and SfmLastSync, or null when no SfmJson row exists, so
        /// callers must check before reading columns.
        /// </summary>
        public virtual DataRow GetActorSfmData(int actorId)
        {
            string query = "SELECT SfmGUID, SfmLastSync FROM SfmJson WHERE Actor_ID = @ActorID";

            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@ActorId", actorId)
            };

            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, parameters);

            if (ds == null || ds.Tables.Count == 0 || ds.Tables[0].Rows.Count == 0)
            {
                return null;
            }

            return ds.Tables[0].Rows[0];
        }

        /// <summary>
        /// True when another active admin with an SfmJson row remains besides userId. With active
        /// admins 3 and 5 and userId 3, the count is 1 and the result is true; a lone admin gives
        /// false.
        /// </summary>
        public virtual bool CanInactivateSFMAdmin(int userId)
        {
            string query = "SELECT COUNT(*) FROM [User] U JOIN SfmJson S ON U.UserID = S.User_ID WHERE SFMAdmin = 1 AND Active = 1 AND UserID <> @UserId";

            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@UserId", userId)
            };

            return DatabaseFactory.ExecuteScalarNoTrans(query, parameters) > 0;
        }

        /// <summary>
        /// Returns the Employee_ID of every employee linked to the business, with no Active filter
        /// applied.
        /// </summary>
        public virtual DataSet GetProvidersForActiveBusiness(int actorId)
        {
            string query = "SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @ActorId";

            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@ActorId", actorId)
            };

            return DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        /// <summary>
        /// True when the patient has a journal entry with code 5100 and BID equal to elid, dated
        /// today by the database clock. Casting both sides to DATE ignores the time of day.
        /// </summary>
        internal bool HasMedicationCheckedToday(int actorId, int elid)
        {
            var query = @"
SELECT CASE WHEN EXISTS (
    SELECT 1
    FROM Journal
    WHERE PID = @ActorId AND Kode = @Code AND BID = @ELID AND CAST(Dato AS DATE) = CAST(GETDATE() AS DATE)
) THEN 1 ELSE 0 END";

            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@ActorId", actorId),
                new SqlParameter("@Code", 5100),
                new SqlParameter("@ELID", elid)
            };

            var result = DatabaseFactory.ExecuteScalar(query, null, parameters);

            return result > 0;
        }
    }
}
