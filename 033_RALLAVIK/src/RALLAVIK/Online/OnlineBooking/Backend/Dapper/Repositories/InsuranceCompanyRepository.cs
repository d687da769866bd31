/*
 * Looks up and creates insurance company actors. Each company is stored as a MainActor row with
 * ActorType -6, with an address row alongside it.
 */
using System.Linq;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class InsuranceCompanyRepository : RepositoryBase<InsuranceCompany, int>, IInsuranceCompanyRepository
    {
        public InsuranceCompanyRepository(IDbContext context) : base(context)
        {
        }

        /// <summary>
        /// Returns null when no company has this OrgNo. The LEFT JOIN keeps companies without an
        /// address, leaving PostalCode and City null. A company with several addresses gives
        /// several rows, and with no ORDER BY, which row FirstOrDefault takes is not defined.
        /// </summary>
        public InsuranceCompany FindByOrganisationNumber(string orgNumber)
        {
            const string sql = @"
                SELECT
                    m.ActorID AS Id,
                    m.OrgNo AS OrgNumber,
                    m.CompanyName AS OrgName,
                    m.Email AS EmailAdress,
                    m.Home AS ContactPhone,
                    a.PostalCode AS PostalCode,
                    a.City AS City
                FROM 
                    MainActor m
                    LEFT JOIN [Address] a ON m.ActorID = a.Actor_ID
                WHERE
                    m.ActorType = -6
                    AND m.OrgNo = @OrgNumber;
                ";

            return _context.Query<InsuranceCompany>(sql, new { OrgNumber = orgNumber }).FirstOrDefault();
        }

        public int RegisterInsuranceCompany(InsuranceCompany company)
        {
            // The order of this batch matters. The MainActor insert must run first so that
            // SCOPE_IDENTITY gives @actorId for the Address and CustomerActor inserts.
            // SelectNewCustomerNo must fill @CustomerNo before CustomerActor is written. The named
            // parameters are read from the company's properties.
            const string sql = @"
                DECLARE @actorId int;

                INSERT INTO
                    MainActor
                    (ActorType, RegDate, CreationType, OrgNo, CompanyName, Email, Home)
                VALUES
                    (-6, GETDATE(), 1, @OrgNumber, @OrgName, @EmailAdress, @ContactPhone);
                SET @actorId = SCOPE_IDENTITY();
                INSERT INTO
                    [Address]
                    (Actor_ID, [Priority], [Name], City, PostalCode)
                VALUES 
                    (@actorId, 1, '', @City, @PostalCode);
                
                DECLARE @CustomerNo int;

                EXEC [dbo].[SelectNewCustomerNo]
                    @CustomerNo = @CustomerNo OUTPUT,
                    @ActorType = -6,
                    @Employee_ID = NULL;

                INSERT INTO
                    CustomerActor (ActorID, CustomerNo, Protected)
                VALUES
                    (@actorId, @CustomerNo, 0);
                SELECT @actorId;
                ";

            // The batch ends by selecting @actorId, so the result is the new company's ActorID.
            return _context.Query<int>(sql, company).FirstOrDefault();
        }
    }
}
