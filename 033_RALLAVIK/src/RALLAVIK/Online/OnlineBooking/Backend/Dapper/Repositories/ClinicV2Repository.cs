/*
 * Reads clinic rows from Business, BusinessActor and MainActor and maps them to ClinicV2 objects,
 * DTOs or single values through Dapper. The queries that build an outward id join Application ON
 * 1=1. That join pairs each clinic row with each Application row and supplies the DatabaseId.
 * GetDetailedClinics appends a WHERE clause to one shared select and passes every row through
 * ToClinic. ToClinic spreads the flat columns over the clinic's contact, address and invoicing
 * parts.
 */
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model.DTO;
using Rallavik.Online.OnlineBooking.Model.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Clinics (table Business) with their contact and invoicing details, the columns of
    /// ClinicV2Map, and the clinic queries of ClinicRepository.
    /// </summary>
    public class ClinicV2Repository : ORMRepositoryBase<ClinicV2, int>, IClinicV2Repository
    {
        /// <summary>
        /// ClinicId is the actor id, a dash, then the database id, so ActorID 12 gives "12-"
        /// followed by the DatabaseId text. ISNULL turns a null AccountNumber into an empty string
        /// before the comparison, so clinics with no account number are left out.
        /// </summary>
        private const string SelectClinicAccountsSql = @"
SELECT CAST(BusinessActor.ActorId as nvarchar) + '-' + CAST(Application.DatabaseId as nvarchar(50)) as ClinicId,
    MainActor.AccountNumber as AccountNumber
FROM BusinessActor BusinessActor 
JOIN MainActor MainActor on BusinessActor.ActorID = MainActor.ActorID
JOIN Application Application ON 1=1
WHERE ISNULL(MainActor.AccountNumber, '') <> ''";

        /// <summary>
        /// Has no WHERE clause of its own, so callers append one starting with WHERE; the selected
        /// names match ClinicRow's properties for Dapper's name mapping.
        /// </summary>
        private const string SelectDetailedClinicsSql = @"
SELECT b.ActorID, app.DatabaseId, b.CompanyName, b.Profession, b.ClinicNo, b.EMailExtraNet, b.Home, b.Work, b.Mobile, b.Email,
       b.Address1, b.Address2, b.PostalCode, b.City, b.OrgNo, b.AccountNumber
  FROM Business b
  JOIN Application app ON 1=1";

        public ClinicV2Repository(IORMDbContext context) : base(context)
        {
        }

        public List<ClinicAccountDTO> GetClinicAccounts()
        {
            return _context.Query<ClinicAccountDTO>(SelectClinicAccountsSql).ToList();
        }

        /// <summary>
        /// FirstOrDefault gives null when no Business row has that ActorID.
        /// </summary>
        public string GetClinicNumber(int businessId)
        {
            return _context.Query<string>("SELECT ClinicNo FROM Business WHERE ActorID = @businessId", new { businessId })
                .FirstOrDefault();
        }

        /// <summary>
        /// Null when the invoice does not exist or no business is linked to it through BusinessLicenseID.
        /// </summary>
        public int? GetClinicIdForInvoice(int invoiceID)
        {
            // Mapping to ClinicIdRow lets a missing row become null instead of 0. If several
            // businesses share the invoice's BusinessLicenseID, the first row returned is used.
            return _context.Query<ClinicIdRow>(@"
SELECT BusinessActor.ActorID
FROM Betaling Invoice
    JOIN BusinessActor ON BusinessActor.BusinessLicenseID = Invoice.RID
WHERE Invoice.ID = @invoiceId", new { invoiceId = invoiceID }).FirstOrDefault()?.ActorID;
        }

        /// <summary>
        /// All clinics, or the one with the given id.
        /// </summary>
        public IList<ClinicV2> GetDetailedClinics(int? clinicId = null)
        {
            // The clinicId parameter is sent in both cases; without a value the SQL never
            // references it. For example, clinicId 5 selects only ActorID 5, while null selects
            // every clinic.
            var sql = clinicId.HasValue ? SelectDetailedClinicsSql + " WHERE b.ActorID = @clinicId" : SelectDetailedClinicsSql;
            return _context.Query<ClinicRow>(sql, new { clinicId }).Select(ToClinic).ToList();
        }

        public IList<ClinicV2> GetDetailedClinics(IEnumerable<int> clinicIds)
        {
            // Dapper expands the IN list into one parameter per id; ids with no Business row are
            // simply absent from the result.
            return _context.Query<ClinicRow>(SelectDetailedClinicsSql + " WHERE b.ActorID IN @clinicIds", new { clinicIds })
                .Select(ToClinic).ToList();
        }

        /// <summary>
        /// The company name fills both Name and the invoicing OrganizationName, and EMailExtraNet
        /// becomes ExternalId.
        /// </summary>
        private static ClinicV2 ToClinic(ClinicRow row)
        {
            var clinic = new ClinicV2
            {
                Id = row.ActorID,
                DatabaseId = row.DatabaseId,
                Name = row.CompanyName,
                Profession = row.Profession,
                ClinicNumber = row.ClinicNo,
                ExternalId = row.EMailExtraNet
            };
            clinic.ContactInformation.HomePhone = row.Home;
            clinic.ContactInformation.WorkPhone = row.Work;
            clinic.ContactInformation.MobilePhone = row.Mobile;
            clinic.ContactInformation.Email = row.Email;
            clinic.ContactInformation.Address.Address1 = row.Address1;
            clinic.ContactInformation.Address.Address2 = row.Address2;
            clinic.ContactInformation.Address.PostalCode = row.PostalCode;
            clinic.ContactInformation.Address.City = row.City;
            clinic.InvoicingInfo.OrganizationNumber = row.OrgNo;
            clinic.InvoicingInfo.OrganizationName = row.CompanyName;
            clinic.InvoicingInfo.AccountNumber = row.AccountNumber;
            return clinic;
        }

        /// <summary>
        /// Lets GetClinicIdForInvoice tell a missing row, which gives null, from a real ActorID.
        /// </summary>
        private sealed class ClinicIdRow
        {
            public int ActorID { get; set; }
        }

        /// <summary>
        /// The flat shape of SelectDetailedClinicsSql; property names must match the selected
        /// column names for Dapper to fill them.
        /// </summary>
        private sealed class ClinicRow
        {
            public int ActorID { get; set; }
            public System.Guid DatabaseId { get; set; }
            public string CompanyName { get; set; }
            public string Profession { get; set; }
            public string ClinicNo { get; set; }
            public string EMailExtraNet { get; set; }
            public string Home { get; set; }
            public string Work { get; set; }
            public string Mobile { get; set; }
            public string Email { get; set; }
            public string Address1 { get; set; }
            public string Address2 { get; set; }
            public string PostalCode { get; set; }
            public string City { get; set; }
            public string OrgNo { get; set; }
            public string AccountNumber { get; set; }
        }
    }
}
