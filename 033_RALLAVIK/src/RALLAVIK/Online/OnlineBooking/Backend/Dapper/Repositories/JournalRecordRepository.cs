/*
 * Reads and writes rows of the Journal table for patients. It inserts payment, absentee-fee and
 * free-text rows, fetches entries by invoice, patient or tooth, and sums yearly revenue per
 * patient and day. The read methods share one column list, SelectClause, which maps the table's
 * short column names onto JournalEntry properties and joins the business and employee actors. Each
 * reader appends its own WHERE clause to that list, while writers pass either a JournalEntry or
 * loose values as query parameters.
 */
using System.Collections.Generic;
using System.Linq;
using Dapper;
using Rallavik.Online.OnlineBooking.Model.Journal;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class JournalRecordRepository : RepositoryBase<JournalEntry, int>, IJournalRecordRepository
    {
        public JournalRecordRepository(IDbContext context)
         : base(context)
        {
        }

        /// <summary>
        /// Inserts the row and, in the same batch, selects SCOPE_IDENTITY so the new journal id
        /// comes back. If no value is returned, FirstOrDefault yields 0.
        /// </summary>
        public int InsertPaymentJournalRow(JournalEntry entry)
        {
            return _context.Query<int>(@"
            INSERT INTO
                Journal (bid, rid, pid, kode, dato, tekst, fakturert, faktid, hon, status, user_ID)
            VALUES
                (@EmployeeLicenseId, @BusinessLicenseId, @CustomerId, @RecordEntryType, @CreatedDate,
                @Text, @Invoiced, @InvoiceId, @Amount, @StatusDescription, @userId)
            SELECT CAST(SCOPE_IDENTITY() as int);
            ", entry).FirstOrDefault();
        }

        /// <summary>
        /// The inner joins drop any journal row whose RID or BID has no matching business or
        /// employee actor, so such rows never reach the readers. Text appended to this constant
        /// must start with whitespace, as each WHERE fragment below does, or it would fuse with the
        /// final join condition.
        /// </summary>
        private const string SelectClause =
          @"SELECT ID AS Id,
       User_ID AS UserId,
       BID AS EmployeeLicenseId,
       RID AS BusinessLicenseId,
	   employee.ActorID AS EmployeeId,
	   business.ActorID AS BusinessId,
       employee.EmployeeNo AS EmployeeNumber,
	   businessMain.CompanyName AS BusinessName,       
	   AnBetID AS OtherPayerId,
       PID AS CustomerId,
       PriceList_GUID AS PriceListId,
       InsuranceList_GUID AS InsuranceListId,
       Price_GUID AS PriceId ,
       FaktID AS InvoiceId,
       BetID AS PaymentId,
       KretsID ,
       TidsDebTid AS InvoicedMinutes,
       Takst AS RateGroup,
       Kode AS RecordEntryType,
       CodeX AS RecordEntrySubtype1,
       CodeY AS RecordEntrySubtype2,
       TakstID AS PriceListRateCode,
       InternalCode AS ProductCode,
       PriceCode AS PriceCode,
       Tekst AS Text,
       Tann AS ToothNumber,
       FL1,
       FL2,
       FL3,
       FL4,
       FL5,
       Surface AS SurfaceCode,
       --RootSurface, DEV-note: Not used as far as I can determine
       --RootCanal, DEV-note: Not used as far as I can determine
       Dato AS CreatedDate,
       Fakturert AS Invoiced,
       Status AS StatusDescription,
       Hon AS Amount,
       FkHon AS SocialInsuranceAmount,
       RefHon,
       AHon,
       RefTB,
       RefTBID,
       Skjult AS IsHidden,
       Trans,
       OldFaktId,
       KvittNr,
       SubID,
       FaktHon,
       Garanti,
       Fordeling AS PaymentDivision,
       TVRID AS SettlementId,
       RefDato,
       SignDato AS SignedDate,
       Debitering,
       MvaSats AS VatRate,
       FkHon2 AS SocialInsuranceAmount2,
       TVR99,
       SBID AS SignerEmployeeLicenseId,
       Refusjon,
       ForhojdErs,
       UtskTekst AS PrintoutText,
       AID,
       ICD10,
       NCSP,
       TransHon,
       RotFlate,
       TakstIDText,
       PNoteID,
       PNoteSubID,
       Jaw,
       AdditionalCharge,
       TakstIDRef AS AlternateTreatmentCode,
       FkHon1 AS SocialInsuranceAmount1,
       --OrgKode,
       FkHonTime,
       --TSID,
       BehDato AS TreatmentDate,
       --EcoExport_ID,
       --FaktKvittRecallIntervall,
       --EcoClosedToZero,
       --InsuranceSystem,
       --RefBel,
       DiagnosisCode,
       --ToothPosition,
       --TechnicanAmount,
       --MaterialText,
       --LockedByPatient,
       --StudentActor_ID,
       --StudentSignDate,
       --TeacherApprovedDate,
       --JournalFinished,
       --Color,
       --PriceType,
       AlternativeId
FROM Journal
      INNER JOIN BusinessActor business ON business.BusinessLicenseID = RID
	  INNER JOIN EmployeeActor employee ON employee.EmployeeLicenseID = BID
      INNER JOIN MainActor businessMain ON business.ActorID = businessMain.ActorID";

        /// <summary>
        /// Returns the journal row tied to an invoice: with getInvoiceRow true, the row with Kode
        /// 22000; otherwise a row whose Kode lies between 24000 and 29999 inclusive. There is no
        /// ORDER BY, so when several rows match, the first one the database returns is taken. Null
        /// comes back when none match.
        /// </summary>
        public JournalEntry GtalsaNixEntryByInvoiceId(int invoiceId, bool getInvoiceRow)
        {
            string selectStringFull = SelectClause;
            if (getInvoiceRow)
            {
                selectStringFull += @"
                    WHERE
                        FaktID = @invoiceId
                    AND
                        Kode = 22000;
                    ";
            }
            else
            {
                selectStringFull += @"
                    WHERE
                        FaktID = @invoiceId
                    AND
                        Kode
                        BETWEEN 24000 AND 29999;
                ";
            }
            return _context.Query<JournalEntry>(selectStringFull, new { invoiceId }).FirstOrDefault();
        }

        public IEnumerable<JournalEntry> GetPatientRecords(JournalSearchCriteria criteria)
        {
            // The whole criteria object is the parameter source, and the SQL uses only its
            // CustomerId.
            string selectString = SelectClause + @"
WHERE PID = @CustomerId";

            return _context.Query<JournalEntry>(selectString, criteria);
        }

        public IEnumerable<JournalEntry> GetPatientRecordsForTooth(JournalSearchCriteria criteria, int tooth)
        {
            // Restricts the rows to one tooth and to Kode values in 20000–21999 or 24000–29999,
            // both ranges inclusive because of BETWEEN.
            string selectString = SelectClause + @"
                WHERE
                    PID = @CustomerId
                AND
                    tann = @Tooth
                    AND
                        (kode BETWEEN 20000 AND 21999
	                    OR kode BETWEEN 24000 AND 29999)";

            return _context.Query<JournalEntry>(selectString, new { criteria.CustomerId, tooth });
        }

        public void AddAbsenteeFee(JournalEntry entity)
        {
            // Kode is fixed at 3100, Fakturert at 0 and Status at 'U'. Dato is not in the column
            // list, so it gets whatever the table supplies.
            string query = @"INSERT INTO Journal ( BID, RID, PID, Kode, Tekst, Fakturert, Status, Hon, User_ID)
                                VALUES( @EmployeeLicenseId, @ClinicLicenseId, @PatientId, 3100, @Reason, 0, N'U', @PatientFee, @UserId )";
            _context.Execute(query, entity);
        }

        public void AddFreeText(int patientId, int businessId, int employeeId, int belsavelUserId, string text)
        {
            // The caller passes actor ids, and the batch turns them into the license numbers
            // stored in BID and RID. If no actor matches, that variable stays NULL and is inserted
            // as NULL. Dato is stamped with the server's clock through GetDate().
            _context.Execute(@"DECLARE @bid INT = (SELECT EmployeeLicenseID FROM EmployeeActor WHERE ActorID = @EmployeeId)
DECLARE @rid INT = (SELECT BusinessLicenseID FROM BusinessActor WHERE ActorID = @BusinessId)
INSERT INTO Journal ( BID, RID, PID, Kode, Tekst, Fakturert, Status, User_ID, Dato)
VALUES( @bid, @rid, @PatientId, 24100, @Text, 0, N'U', @UserId, GetDate())", new { PatientId = patientId, BusinessId = businessId, EmployeeId = employeeId, UserId = belsavelUserId, Text = text });
        }

        public IEnumerable<PatientRevenue> GetPatientRevenue(int year)
        {
            // Each row is one patient on one day, where the day is BehDato, or Dato when BehDato
            // is null; the same rule drives the year filter. PatientId joins PID with the
            // DatabaseId of the first Application row, so PID 42 becomes "42-" followed by that
            // GUID text. Only actors of type 1 with positive Hon and Status 'U' count, and Amount
            // sums Hon over each group.
            const string query = @"
DECLARE @DatabaseId uniqueidentifier = (SELECT TOP(1) DatabaseId FROM Application)

SELECT CAST(PID as varchar(10)) + '-' + CAST(@DatabaseId as varchar(36)) AS PatientId,
       SUM(Hon) as Amount,
       CASE WHEN BehDato IS NULL 
         THEN CAST(Dato AS DATE) 
         ELSE CAST(BehDato AS DATE) 
       END AS TreatmentDate,
       FirstName, 
       LastName, 
       Mobile AS PhoneMobile, 
       Home AS PhoneHome, 
       Work AS PhoneWork   
FROM Journal
     INNER JOIN MainActor ON Journal.PID = MainActor.ActorID
WHERE MainActor.ActorType = 1
      AND ((YEAR(BehDato) = @Year) OR (BehDato IS NULL AND (YEAR(dato)) = @Year))
      AND Hon > 0
      AND Status='U'
GROUP BY PID,
         CASE WHEN BehDato IS NULL 
           THEN CAST(Dato AS DATE) 
           ELSE CAST(BehDato AS DATE) 
         END, 
         FirstName, LastName, 
         Mobile, Home, Work
";

            return _context.Query<PatientRevenue>(query, new { Year = year });
        }
    }
}
