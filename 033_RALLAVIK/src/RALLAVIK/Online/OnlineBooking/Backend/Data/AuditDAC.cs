/*
 * Writes audit-trail rows to the Audit table and reads consent state back from it, using the
 * ExecuteScalar, ExecuteNonQuery and ExecuteQuery helpers inherited from BaseDAC. GetAuditUserID
 * supplies the login ID that callers put into an AuditRecord, and it creates a flagged [User] row
 * through CreateNewAuditUser on first use. The three logging methods differ in which columns they
 * fill. LogAuditEvent writes -1 for ClientID, SessionID, RecordID and CodeID. V2 writes 0 there
 * and adds the consent columns. V3 writes 0 except for RecordID, which it takes from the record.
 * GetConsentGranted scans stored events newest first.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public class AuditDAC : BaseDAC
    {
        public AuditDAC(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Returns the ID of a [User] row flagged IsOnlineBooking = 1, so audit entries have a
        /// login to point at. TOP(1) has no ORDER BY, so if several rows carry the flag, the
        /// database decides which one comes back.
        /// </summary>
        public int GetAuditUserID()
        {
            var auditUserID = ExecuteScalar("SELECT TOP(1) UserID FROM [User] WHERE IsOnlineBooking = 1");

            // When no flagged user exists yet, the method inserts one and runs the same query
            // again, so the returned ID is the one the database assigned. Later calls find that
            // row with the first query and create no further user.
            if (auditUserID == null)
            {
                CreateNewAuditUser("Rallavik Internet timebook", "BELSAVEL", "User used for audit logging by the internet timebook");
                return ExecuteScalar("SELECT TOP(1) UserID FROM [User] WHERE IsOnlineBooking = 1").Value;
            }
            else
            {
                return auditUserID.Value;
            }
        }

        /// <summary>
        /// Inserts a [User] row marked IsOnlineBooking = 1, the flag GetAuditUserID searches for.
        /// Every argument is checked before any SQL runs: null throws ArgumentNullException, and
        /// names over 50, descriptions over 100 and short names over 6 characters throw
        /// ArgumentOutOfRangeException, so a 6-character short name passes and a 7-character one
        /// does not.
        /// </summary>
        public void CreateNewAuditUser(string serviceUserName, string serviceUserShortName, string serviceUserDescription)
        {
            if (serviceUserName == null) throw new ArgumentNullException("serviceUserName");
            if (serviceUserShortName == null) throw new ArgumentNullException("serviceUserShortName");
            if (serviceUserDescription == null) throw new ArgumentNullException("serviceUserDescription");

            if (serviceUserName.Length > 50) throw new ArgumentOutOfRangeException("serviceUserName", "serviceUserName is too long");
            if (serviceUserDescription.Length > 100) throw new ArgumentOutOfRangeException("serviceUserDescription", "serviceUserDescription is too long");
            if (serviceUserShortName.Length > 6) throw new ArgumentOutOfRangeException("serviceUserShortName", "serviceUserShortName is too long");

            var parameters = new List<SqlParameter>()
            {
                CreateSqlParameter("@serviceUsername", serviceUserName),
                CreateSqlParameter("@serviceShortName", serviceUserShortName),
                CreateSqlParameter("@serviceUserDescription", serviceUserDescription)
            };
            
            // The name fills both UserName and FullName; Expires and ForceUpdatePassword are
            // written as 0.
            ExecuteNonQuery(@"
INSERT INTO [User]
       (UserName,
       FullName,
       ShortName,
       Description,
       Expires,
       ForceUpdatePassword,
       IsOnlineBooking)
VALUES (@serviceUsername,
       @serviceUsername,
       @serviceShortName,
       @serviceUserDescription,
       0,
       0,
       1) ", parameters, CommandType.Text);
        }

        /// <summary>
        /// TableID stays 0 unless the event is one of the three SMS events, which map to the
        /// Notification table type.
        /// </summary>
        public void LogAuditEvent(AuditRecord record)
        {
            int tableId = 0;

            switch (record.EventType)
            {
                case AuditEventType.InsertSMS:
                case AuditEventType.UpdateSMS:
                case AuditEventType.DeleteSMS:
                    tableId = (int)AuditTableType.Notification;
                    break;
            }           

            // WorkerID, RecordID, CodeID and ClientID are sent as -1, and SessionID is a literal
            // -1 in the SQL; the rest comes from the record.
            List<SqlParameter> parameters = new List<SqlParameter>()
            {
                new SqlParameter("@LoginID", record.AuditUserID),
                new SqlParameter("@TypeID", record.AuditTypeId),
                new SqlParameter("@EventID", (int)record.EventType),
                new SqlParameter("@Comment", record.Comment),
                new SqlParameter("@SeverityID", record.SeverityId),
                new SqlParameter("@WorkerID", -1),
                new SqlParameter("@CompanyID", record.BusinesssLicenseId),
                new SqlParameter("@PatientID", record.PatientID),
                new SqlParameter("@TableID", tableId),
                new SqlParameter("@RecordID", -1),
                new SqlParameter("@CodeID", -1),
                new SqlParameter("@ClientID", -1)
            };

            // TimeStamp comes from the database server's clock through Getdate(), not from the
            // application machine.
            ExecuteNonQuery(@"INSERT INTO [dbo].[Audit] 
            ([TimeStamp], 
             [ClientID], 
             [SessionID], 
             [LoginID], 
             [TypeID], 
             [EventID], 
             [SeverityID], 
             [Comment], 
             [WorkerID], 
             [CompanyID], 
             [PatientID], 
             [TableID], 
             [RecordID], 
             [CodeID]) 
VALUES      (Getdate(), 
             @ClientID, 
             -1, 
             @LoginID, 
             @TypeID, 
             @EventID, 
             @SeverityID, 
             @Comment, 
             @WorkerID, 
             @CompanyID, 
             @PatientID, 
             @TableID, 
             @RecordID, 
             @CodeID) ", parameters, CommandType.Text);
        }

        /// <summary>
        /// Same insert as LogAuditEvent, extended with ConsentURL, RecordStartDate and
        /// RecordEndDate. In addition to the SMS mapping, JournalAccessApproved events get the
        /// Patient table type; that event is one of those GetConsentGranted counts as an approval.
        /// </summary>
        public void LogAuditEventV2(AuditRecord record)
        {
            int tableId = 0;

            switch (record.EventType)
            {
                case AuditEventType.InsertSMS:
                case AuditEventType.UpdateSMS:
                case AuditEventType.DeleteSMS:
                    tableId = (int)AuditTableType.Notification;
                    break;
                case AuditEventType.JournalAccessApproved:
                    tableId = (int)AuditTableType.Patient;
                    break;
            }

            // RecordID, CodeID and ClientID are 0 here, and so is SessionID in the SQL, while
            // WorkerID stays -1. A null ConsentURL or date becomes DBNull.Value, so the column is
            // written as SQL NULL.
            List<SqlParameter> parameters = new List<SqlParameter>()
            {
                new SqlParameter("@LoginID", record.AuditUserID),
                new SqlParameter("@TypeID", record.AuditTypeId),
                new SqlParameter("@EventID", (int)record.EventType),
                new SqlParameter("@Comment", record.Comment),
                new SqlParameter("@SeverityID", record.SeverityId),
                new SqlParameter("@WorkerID", -1),
                new SqlParameter("@CompanyID", record.BusinesssLicenseId),
                new SqlParameter("@PatientID", record.PatientID),
                new SqlParameter("@TableID", tableId),
                new SqlParameter { ParameterName = "@RecordID", Value = 0, IsNullable = false },
                new SqlParameter { ParameterName = "@CodeID", Value = 0, IsNullable = false },
                new SqlParameter { ParameterName = "@ClientID", Value = 0, IsNullable = false },
                new SqlParameter("@ConsentURL", (object)record.ConsentURL ?? DBNull.Value),
                new SqlParameter("@RecordStartDate", ToNullableDbDateTime(record.RecordStartDate)),
                new SqlParameter("@RecordEndDate", ToNullableDbDateTime(record.RecordEndDate))
            };

            ExecuteNonQuery(@"INSERT INTO [dbo].[Audit] 
            ([TimeStamp], 
             [ClientID], 
             [SessionID], 
             [LoginID], 
             [TypeID], 
             [EventID], 
             [SeverityID], 
             [Comment], 
             [WorkerID], 
             [CompanyID], 
             [PatientID], 
             [TableID], 
             [RecordID], 
             [CodeID], 
             [ConsentURL], 
             [RecordStartDate], 
             [RecordEndDate]) 
VALUES      (Getdate(), 
             @ClientID, 
             0, 
             @LoginID, 
             @TypeID, 
             @EventID, 
             @SeverityID, 
             @Comment, 
             @WorkerID, 
             @CompanyID, 
             @PatientID, 
             @TableID, 
             @RecordID, 
             @CodeID,  
             @ConsentURL, 
             @RecordStartDate, 
             @RecordEndDate) 
", parameters, CommandType.Text);
        }

        /// <summary>
        /// The caller chooses TableID and RecordID through record.TableType and record.RecordId,
        /// rather than TableID being derived from the event type; no consent columns are written.
        /// </summary>
        public void LogAuditEventV3(AuditRecord record)
        {
            List<SqlParameter> parameters = new List<SqlParameter>()
            {
                new SqlParameter("@LoginID", record.AuditUserID),
                new SqlParameter("@TypeID", record.AuditTypeId),
                new SqlParameter("@EventID", (int)record.EventType),
                new SqlParameter("@Comment", record.Comment),
                new SqlParameter("@SeverityID", record.SeverityId),
                new SqlParameter("@WorkerID", -1),
                new SqlParameter("@CompanyID", record.BusinesssLicenseId),
                new SqlParameter("@PatientID", record.PatientID),
                new SqlParameter("@TableID", (int)record.TableType),
                new SqlParameter("@RecordID", record.RecordId),
                new SqlParameter { ParameterName = "@CodeID", Value = 0, IsNullable = false },
                new SqlParameter { ParameterName = "@ClientID", Value = 0, IsNullable = false }
            };

            ExecuteNonQuery(@"INSERT INTO [dbo].[Audit] 
                                                        ([TimeStamp],
                                                        [ClientID],
                                                        [SessionID],
                                                        [LoginID],
                                                        [TypeID],
                                                        [EventID],
                                                        [SeverityID],
                                                        [Comment],
                                                        [WorkerID],
                                                        [CompanyID],
                                                        [PatientID],
                                                        [TableID],
                                                        [RecordID],
                                                        [CodeID]) 

                                                 VALUES (Getdate(),
                                                        @ClientID,
                                                        0,
                                                        @LoginID,
                                                        @TypeID,
                                                        @EventID,
                                                        @SeverityID,
                                                        @Comment,
                                                        @WorkerID,
                                                        @CompanyID,
                                                        @PatientID,
                                                        @TableID,
                                                        @RecordID,
                                                        @CodeID)", parameters, CommandType.Text);
        }

        /// <summary>
        /// Maps a missing date to DBNull.Value, which ADO.NET sends as SQL NULL; a set date is
        /// returned as its DateTime.
        /// </summary>
        private object ToNullableDbDateTime(DateTime? datetime)
        {
            if (datetime != null)
                return datetime.Value;

            return DBNull.Value;
        }

        /// <summary>
        /// Decides whether consent stands for one patient under one business license. Rows are
        /// limited to three fixed event IDs and sorted newest first, so the loop meets the latest
        /// event before older ones.
        /// </summary>
        public ConsentGrantedData GetConsentGranted(int patientId, int businessLicenseId)
        {
            var parameters = new List<SqlParameter>()
            {
                new SqlParameter("@businessLicenseId", businessLicenseId),
                new SqlParameter("@patientId", patientId)
            };

            var ds = ExecuteQuery(@"SELECT timestamp, EventID AS EventType FROM Audit
WHERE CompanyID = @businessLicenseId
	AND PatientID = @patientId
 AND EventID IN (4111, 4112, 4113)
ORDER BY TimeStamp DESC", parameters, CommandType.Text);

            var consentGranted = new ConsentGrantedData();

            // Each approval row met before the first JournalAccessDenied sets IsGranted and
            // overwrites GrantedDate, so the date ends as the oldest approval after the latest
            // denial. For example, with events newest first of approved 10:00, approved 09:00,
            // denied 08:00 and approved 07:00, the result is IsGranted true with GrantedDate
            // 09:00. If the newest row is a denial, or there are no rows, ConsentGrantedData keeps
            // its defaults. Rows of any other event type are skipped.
            for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
            {
                var eventType = (int)ds.Tables[0].Rows[i]["EventType"];

                if (eventType == (int)AuditEventType.JournalAccessDenied)
                    break;

                if (eventType == (int)AuditEventType.JournalAccessApproved || eventType == (int)AuditEventType.BookingAccessApproved)
                {
                    consentGranted.IsGranted = true;
                    consentGranted.GrantedDate = (DateTime)ds.Tables[0].Rows[i]["timestamp"];
                }
            }

            return consentGranted;
        }
    }
}
