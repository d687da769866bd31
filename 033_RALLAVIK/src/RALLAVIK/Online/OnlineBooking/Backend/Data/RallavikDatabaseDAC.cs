/*
 * Reads the booking-relevant content of the practice database into a RallavikDatabase model.
 * ReadComplete sends one batch whose result sets arrive in a fixed order. It groups clinicians and
 * API permissions by clinic ID and attaches them while building clinics, then adds the
 * deduplicated treatments. ReadBarebone and GetVersion run small queries for identity and schema
 * version only.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Crypto;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public sealed class RallavikDatabaseDAC : BaseDAC, IRallavikDatabaseDAC
    {
        public RallavikDatabaseDAC(ConnectionString connectionString) : base(connectionString) { }

        public RallavikDatabase ReadComplete()
        {
            // The clinic query keeps active, licensed businesses whose CompanyName does not start
            // with '*'. It joins SMS settings only where UseSMS = 1, so clinics without SMS get
            // NULL in those columns. The clinician SELECT is built as a string because the
            // concurrency columns may be absent: the flag is 1 when they exist and NULL otherwise.
            // A static reference to a missing column would fail the whole batch at compile time.
            // Without the columns, both limits read as 1.
            DataSet dataSet = base.ExecuteQuery(@"
-- General query
SELECT TOP 1 [DBCulture], [DataBaseId] FROM [Application];

-- DB version query
SELECT TOP 1 [Major],[Minor],[DBVer] FROM [DBGenerate] ORDER BY DBGenerateID DESC;

-- Clinic query 
SELECT b.ActorID, 
       b.DisplayedName,
       b.Address1,
       b.Address2,
       b.Postalcode,
       b.City,
       b.Home,
       b.Work,
       b.Mobile,
       b.Fax,
       b.Email,
       s.SenderID,
       s.LinkMobilityUserName,
       s.LinkMobilityServiceId,
       s.LinkMobilityPassword,
       s.SMS_SupplierId AS SMSSupplierId,
	   b.EmailExtraNet as ExternalID
FROM Business as b
LEFT JOIN SMSSettings as S ON b.ActorID = s.Business_ID AND s.UseSMS = 1
WHERE b.Active = 1
    AND b.ActiveLicense = 1
    AND NOT b.CompanyName LIKE '*%';

DECLARE @ConcurrentWebBookingsColumnsExist bit = (select 1
                       from INFORMATION_SCHEMA.COLUMNS 
                       where TABLE_NAME = 'Employee' and
                             COLUMN_NAME = 'ConcurrentWebBookingsProvider');
                             
-- Clinician query 
DECLARE @clinicianSql NVARCHAR(max) = '
SELECT ActorID
     , Title
     , FirstName 
     , LastName
	 , leb.Business_ID
	 , EmailExtraNet AS ExternalID
     , ' +  
       (CASE WHEN @ConcurrentWebBookingsColumnsExist = 1
             THEN '
       ConcurrentWebBookingsProvider AS MaxConcurrentWebBookingsPerTimePeriod
     , ConcurrentWebBookingsResource AS MaxConcurrentWebBookingsPerResource'
             ELSE '
       1 AS MaxConcurrentWebBookingsPerTimePeriod
     , 1 AS MaxConcurrentWebBookingsPerResource'
        END) +'
  FROM Employee 
 INNER JOIN lnkEmployeeBusiness leb ON leb.Employee_ID = ActorID
 WHERE Active = 1 
   AND ActiveLicense = 1'
exec sp_executesql @clinicianSql;

-- Tretment query
SELECT BookingModelID,
       BookingModelName,
       BookingCategory_GUID,
       Duration,
       ChangeInWebLimit,
       UseInCreateInWeb,
       UseInChangeInWeb,
       UseInCancelInWeb,
       OnlineDescription AS Description
FROM BookingModel
WHERE UseInCreateInWeb=1 
      OR UseInChangeInWeb=1
      OR UseInCancelInWeb=1;

-- Clinic permissions query
SELECT Actor_ID AS ClinicId, Permission, IsGranted
FROM BusinessAPIPermission");

            // Result sets follow statement order: 0 application, 1 version, 2 clinics, 3
            // clinicians, 4 treatments, 5 permissions. DECLARE statements add none, so adding or
            // moving a SELECT shifts every later index. An empty Application table makes Rows[0]
            // throw, and a NULL culture becomes null through the as cast.
            var culture = dataSet.Tables[0].Rows[0][0] as string;
            var databaseId = (Guid)dataSet.Tables[0].Rows[0][1];
            var clinicQueue = new Queue<Clinic>();
            var treatmentQueue = new Queue<Treatment>();
            // Clinicians and permissions are grouped by clinic ID before clinics are read, so each
            // clinic can take its queue while it is built.
            var clinicianDictionary = new Dictionary<int, Queue<Clinician>>();
            var clinicApiPermissionDictionary = new Dictionary<int, Queue<ClinicApiPermission>>();
            var clinicCounter = 0;
            var clinicianCounter = 0;

            // First throws when DBGenerate is empty. Major 5, Minor 2, DBVer 317 become Version
            // 5.2.317, whose ToString later gives "5.2.317".
            var version = dataSet.Tables[1].AsEnumerable().Select(t => new Version(t.Field<byte>("Major"), t.Field<byte>("Minor"), t.Field<short>("DBVer"))).First();

            // There is one row per employee-clinic link, so a clinician at two clinics yields two
            // separate Clinician objects, one in each clinic's queue. Order counts rows across all
            // clinics, not per clinic.
            foreach (DataRow row in dataSet.Tables[3].Rows)
            {
                var clinicianId = row.Field<int>("ActorID");
                var firstname = row.Field<string>("Firstname") ?? "";
                var lastname = row.Field<string>("Lastname") ?? "";
                var title = row.Field<string>("Title") ?? "";
                var clinician = new Clinician(clinicianId, title, firstname, lastname);
                clinician.ExternalID = row.Field<string>("ExternalID") ?? "";
                clinician.Order = clinicianCounter++;
                clinician.MaxConcurrentWebBookingsPerResource = row.Field<int>("MaxConcurrentWebBookingsPerResource");
                clinician.MaxConcurrentWebBookingsPerTimePeriod = row.Field<int>("MaxConcurrentWebBookingsPerTimePeriod");

                int businessId = row.Field<int>("Business_ID");
                Queue<Clinician> clinicianQueue;
                if (!clinicianDictionary.TryGetValue(businessId, out clinicianQueue))
                {
                    clinicianQueue = new Queue<Clinician>();
                    clinicianDictionary.Add(businessId, clinicianQueue);
                }

                clinicianQueue.Enqueue(clinician);
            }

            // Permission rows are not filtered in SQL. Each clinic's queue keeps them in result
            // order.
            foreach (DataRow row in dataSet.Tables[5].Rows)
            {
                var permission = new ClinicApiPermission
                {
                    ClinicId = row.Field<int>("ClinicId"),
                    Permission = row.Field<string>("Permission"),
                    IsGranted = row.Field<bool>("IsGranted"),
                };

                Queue<ClinicApiPermission> permissionQueue;
                if (!clinicApiPermissionDictionary.TryGetValue(permission.ClinicId, out permissionQueue))
                {
                    permissionQueue = new Queue<ClinicApiPermission>();
                    clinicApiPermissionDictionary.Add(permission.ClinicId, permissionQueue);
                }

                permissionQueue.Enqueue(permission);
            }

            foreach (DataRow row in dataSet.Tables[2].Rows)
            {
                // Missing text columns become empty strings, and a missing SMS supplier becomes 0,
                // while LinkMobilityServiceId stays nullable. Order numbers clinics in result
                // order.
                var clinic = new Clinic(row.Field<int>("ActorID"), row.Field<string>("DisplayedName"))
                {
                    Address1 = row.Field<string>("Address1") ?? "",
                    Address2 = row.Field<string>("Address2") ?? "",
                    Postalcode = row.Field<string>("Postalcode") ?? "",
                    City = row.Field<string>("City") ?? "",
                    Home = row.Field<string>("Home") ?? "",
                    Work = row.Field<string>("Work") ?? "",
                    Fax = row.Field<string>("Fax") ?? "",
                    Mobile = row.Field<string>("Mobile") ?? "",
                    Email = row.Field<string>("Email") ?? "",
                    LinkMobilityUserName = row.Field<string>("LinkMobilityUserName") ?? "",
                    LinkMobilityServiceId = row.Field<int?>("LinkMobilityServiceId"),
                    SMSSupplierId = row.Field<short?>("SMSSupplierId").GetValueOrDefault(),
                    ExternalID = row.Field<string>("ExternalID") ?? "",
                    Order = clinicCounter++
                };

                // SenderID and LinkMobilityPassword are stored as encrypted bytes and decrypted
                // only when present. Otherwise the clinic keeps its property defaults.
                if (row.Field<byte[]>("SenderID") != null)
                {
                    clinic.SMSSenderID = Blowfish.Decrypt(row.Field<byte[]>("SenderID"));
                }
                if (row.Field<byte[]>("LinkMobilityPassword") != null)
                {
                    clinic.LinkMobilityPassword = Blowfish.Decrypt(row.Field<byte[]>("LinkMobilityPassword"));
                }
                // Clinicians and permissions whose clinic ID matches no returned clinic are never
                // attached, so they drop out of the model.
                Queue<Clinician> clinicianQueue;
                if (clinicianDictionary.TryGetValue(clinic.ID, out clinicianQueue))
                {
                    clinic.AddClinicians(clinicianQueue);
                }
                
                Queue<ClinicApiPermission> permissionQueue;
                if (clinicApiPermissionDictionary.TryGetValue(clinic.ID, out permissionQueue))
                {
                    clinic.ClinicApiPermissions.AddRange(permissionQueue);
                }

                clinicQueue.Enqueue(clinic);
            }

            // Only booking models usable online for create, change or cancel are returned. A NULL
            // ChangeInWebLimit or category GUID is passed on as null.
            foreach (DataRow row in dataSet.Tables[4].Rows)
            {
                var treatment = new Treatment(row.Field<int>("BookingModelID"), row.Field<string>("BookingModelName"), row.Field<int>("Duration"), 
                                              row.Field<int?>("ChangeInWebLimit"), row.Field<string>("Description") ?? "",
                                              row.Field<bool>("UseInCreateInWeb"), row.Field<bool>("UseInChangeInWeb"), row.Field<bool>("UseInCancelInWeb"),
                                              row.Field<Guid?>("BookingCategory_GUID"));

                treatmentQueue.Enqueue(treatment);
            }

            RallavikDatabase database = new RallavikDatabase(databaseId)
            {
                Version = version.ToString(),
                Culture = culture
            };
            database.AddClinics(clinicQueue);
            // Distinct relies on Treatment's equality members to drop duplicates before they are
            // added.
            var treatments = treatmentQueue.Distinct().ToArray();
            database.AddTreatments(treatments);

            return database;
        }

        /// <summary>
        /// The version string is built in SQL as Major.Minor.DBVer, the same format ReadComplete
        /// produces. An empty DBGenerate makes the subquery NULL, so Version is null rather than an
        /// exception. A NULL DatabaseId makes Field&lt;Guid&gt; throw.
        /// </summary>
        public RallavikDatabase ReadBarebone()
        {
            DataSet dataSet = base.ExecuteQuery(@"
SELECT TOP 1 DB_NAME() AS Name
           , DatabaseId as OpusDatabaseID
           , DbCulture as Culture
           , (SELECT TOP 1 CAST(Major AS VARCHAR(3)) 
                           + '.'
                           + CAST(Minor AS VARCHAR(3))
                           + '.'
                           + CAST(DBVer AS VARCHAR(5))
                      FROM DBGenerate
                  ORDER BY DBGenerateID DESC)
              as Version
        FROM Application
");
            var row = dataSet.Tables[0].Rows[0];
            return new RallavikDatabase
            {
                RallavikDatabaseID = row.Field<Guid>("OpusDatabaseID"),
                Name = row.Field<string>("Name"),
                Version = row.Field<string>("Version"),
                Culture = row.Field<string>("Culture")
            };
        }

        /// <summary>
        /// Runs the same query as ReadComplete's version result set. An empty DBGenerate makes
        /// Rows[0] throw.
        /// </summary>
        public Version GetVersion()
        {
            DataSet dataSet = base.ExecuteQuery(@"
SELECT TOP 1 Major
           , Minor
           , DBVer
      FROM DBGenerate
  ORDER BY DBGenerateID DESC;
");
            var row = dataSet.Tables[0].Rows[0];
            return new Version(row.Field<byte>("Major"), row.Field<byte>("Minor"), row.Field<short>("DBVer"));
        }
    }
}
