/*
 * Reads a patient's journal rows for one clinic and time range as flat NTHFRecordRow objects.
 * BaseQuery holds the shared column list and joins. GetPatientRecords appends the filter and binds
 * its values from the search criteria by property name.
 */
using Rallavik.Online.OnlineBooking.Model.Journal;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class NTHFRecordRepository : RepositoryBase<NTHFRecordRow, int>, INTHFRecordRepository
    {
        public NTHFRecordRepository(IDbContext context) : base(context) { }

        /// <summary>
        /// Columns without an alias map to properties with the same name. The INNER JOINs drop
        /// journal rows whose RID has no BusinessActor or whose BID has no EmployeeActor. The LEFT
        /// JOIN to TKassen keeps rows that have no settlement, with ShareTypeDescription left null.
        /// </summary>
        const string BaseQuery = @"SELECT j.ID AS Id,
               User_ID AS UserId,
               j.BID AS EmployeeLicenseId,
               RID AS BusinessLicenseId,
               employee.ActorID AS EmployeeId,
               business.ActorID AS BusinessId,
               employee.EmployeeNo AS EmployeeNumber,
               businessMain.CompanyName AS BusinessName,
               AnBetID AS OtherPayerId,
               j.PID AS CustomerId,
               PriceList_GUID AS PriceListId,
               InsuranceList_GUID AS InsuranceListId,
               Price_GUID AS PriceId ,
               FaktID AS InvoiceId,
               BetID AS PaymentId,
               KretsID ,
               TidsDebTid AS InvoicedMinutes,
               Takst AS RateGroup,
               j.Kode AS RecordEntryType,
               CodeX AS RecordEntrySubtype1,
               CodeY AS RecordEntrySubtype2,
               TakstID AS PriceListRateCode,
               InternalCode AS ProductCode,
               PriceCode AS PriceCode,
               j.Tekst AS Text,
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
               FkHon AS SocialInsuranceAmount2,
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
               j.Fordeling AS PaymentDivision,
               TVRID AS SettlementId,
               RefDato,
               SignDato AS SignedDate,
               Debitering,
               MvaSats AS VatRate,
               FkHon2 AS SocialInsuranceAmount,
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
               AlternativeId,
               tk.BehForm as ShareTypeDescription,
               employee.ProviderID as ClinicianInsuranceId
        FROM Journal j
              INNER JOIN BusinessActor business ON business.BusinessLicenseID = RID
              INNER JOIN EmployeeActor employee ON employee.EmployeeLicenseID = BID
              INNER JOIN MainActor businessMain ON business.ActorID = businessMain.ActorID
              LEFT JOIN TKassen tk ON tk.ID = TVRID";

        /// <summary>
        /// Needs criteria to expose CustomerId, ClinicId, FromDate and ToDate. ClinicId is compared
        /// with the business ActorID, not with the license id stored on the journal row.
        /// </summary>
        public IEnumerable<NTHFRecordRow> GetPatientRecords(NTHFJournalSearchCriteria criteria)
        {
            // The date filter uses the treatment date and falls back to the created date when the
            // treatment date is NULL. Both bounds are inclusive. Example: a row with no BehDato
            // and a Dato equal to ToDate is returned.
            const string sql = BaseQuery + @"
WHERE j.PID = @CustomerId AND business.ActorID = @ClinicId
  AND ISNULL(BehDato, Dato) >= @FromDate
  AND ISNULL(BehDato, Dato) <= @ToDate";

            // There is no ORDER BY, so the order of the returned rows is not defined.
            return _context.Query<NTHFRecordRow>(sql, criteria);
        }
    }
}
