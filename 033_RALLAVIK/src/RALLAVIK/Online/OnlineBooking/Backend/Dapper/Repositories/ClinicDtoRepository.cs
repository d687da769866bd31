/*
 * Data access for clinicians and clinics: two repositories over an ORM context, each offering
 * predicate lookups through Dommel's Select plus hand-written SQL for data the entity maps do not
 * cover. The predicate lookups depend on the column maps for Clinician and Clinic. The raw queries
 * return strings, integers or ClinicAccountDTO rows directly. Single-row methods take the first
 * result, so when several rows match, only the first is returned.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IClinicianRepository
    {
        string GetBusinessResponsibleClinicianSSN(int businessActorId);
        Clinician GetClinician(Expression<Func<Clinician, bool>> predicate);
        IEnumerable<Clinician> GetClinicians(Expression<Func<Clinician, bool>> predicate);
    }

    public class ClinicianRepository : ORMRepositoryBase<Clinician, Int32>, IClinicianRepository
    {
        public ClinicianRepository(IORMDbContext context) : base(context) { }

        /// <summary>
        /// Joins the business to the user record of its responsible employee and returns that
        /// user's PersonalIdentityNumber; FirstOrDefault yields null when no row comes back.
        /// </summary>
        public string GetBusinessResponsibleClinicianSSN(int businessId)
        {
            return _context.Query<string>(@"
SELECT PersonalIdentityNumber AS ClinicianSSN from Business
JOIN [User] ON Business.RespEmployee_ID = [User].Employee_ID
WHERE ActorID = @businessId;", new { businessId })
                .FirstOrDefault();
        }

        public Clinician GetClinician(Expression<Func<Clinician, bool>> predicate)
        {
            // Returns the first match of the translated predicate, or null if nothing matches;
            // among several matches, the order is whatever the query returns.
            return _context.Select<Clinician, int>(predicate).FirstOrDefault();
        }

        public IEnumerable<Clinician> GetClinicians(Expression<Func<Clinician, bool>> predicate)
        {
            return _context.Select<Clinician, int>(predicate);
        }
    }

    public interface IClinicRepository
    {
        List<ClinicAccountDTO> GetClinicAccounts();
        string GetClinicNumber(int businessId);
        Clinic GetClinic(int clinicId);
        int? GetClinicIdForInvoice(int invoiceID);
        IEnumerable<Clinic> GetClinics(Expression<Func<Clinic, bool>> predicate);
    }

    public class ClinicRepository : ORMRepositoryBase<Clinic, Int32>, IClinicRepository
    {
        /// <summary>
        /// Joining Application on 1=1 pairs each business actor with every Application row, and
        /// ClinicId is built as ActorId, a dash, then DatabaseId, so actor 42 gives '42-' followed
        /// by that database id. The ISNULL comparison filters out actors whose AccountNumber is
        /// null or empty.
        /// </summary>
        private const string _selectClinicAccountsSQL = @"
SELECT CAST(BusinessActor.ActorId as nvarchar) + '-' + CAST(Application.DatabaseId as nvarchar(50)) as ClinicId,
    MainActor.AccountNumber as AccountNumber
FROM BusinessActor BusinessActor 
JOIN MainActor MainActor on BusinessActor.ActorID = MainActor.ActorID
JOIN Application Application ON 1=1
WHERE ISNULL(MainActor.AccountNumber, '') <> ''";
        private const string _selectClinicNumberSql = @"SELECT ClinicNo FROM Business WHERE ActorID = @businessId";
        public ClinicRepository(ORMDbContext context) : base(context) { }

        public List<ClinicAccountDTO> GetClinicAccounts()
        {
            return _context
                .Query<ClinicAccountDTO>(_selectClinicAccountsSQL)
                .ToList();
        }   
        
        public string GetClinicNumber(int businessId)
        {
            return _context.Query<string>(_selectClinicNumberSql, new { businessId })
                     .FirstOrDefault();
        }

        public Clinic GetClinic(int clinicId)
        {
            // Loads by primary key through the Clinic map, so clinicId is matched against
            // Business.ActorID.
            return _context.Get<Clinic, int>(clinicId);
        }

        public int? GetClinicIdForInvoice(int invoiceID)
        {
            // Finds the business whose BusinessLicenseID equals the invoice's RID in the Betaling
            // table and returns its ActorID; the anonymous parameter name invoiceId must match
            // @invoiceId in the SQL.
            return _context.ExecuteScalar<int?>(@"
SELECT BusinessActor.ActorID
FROM Betaling Invoice
    JOIN BusinessActor ON BusinessActor.BusinessLicenseID = Invoice.RID
WHERE Invoice.ID = @invoiceId", new { invoiceId = invoiceID });
        }

        public IEnumerable<Clinic> GetClinics(Expression<Func<Clinic, bool>> predicate)
        {
            return _context.Select<Clinic, int>(predicate);
        }
    }
}
