/*
 * Reads certificates of the Swedish SIO type, either one or all of them, using SQL whose type
 * filter is fixed when the repository is created.
 */
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using System.Linq;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class CertificateRepository : ICertificateRepository
    {
        private readonly IDbContext _context;

        /// <summary>
        /// This field is static, so it is set during type initialization, before the instance field
        /// initializers below concatenate it. The type value is embedded in the SQL as literal
        /// text, not sent as a parameter.
        /// </summary>
        private static readonly string _sioCertificateType =
            CertificateType.SwedishSIO.GetUnderlyingValue();

        private readonly string _querySioCertificateSql =
            string.Concat("SELECT TOP 1 * FROM Certificate WHERE CertificateType = ", _sioCertificateType);

        private readonly string _querySioCertificatesSql =
            string.Concat("SELECT * FROM Certificate WHERE CertificateType = ", _sioCertificateType);

        public CertificateRepository(IDbContext context)
        {
            _context = context;

        }
        public Certificate GetSioCertificate()
        {
            // There is no ORDER BY, so any one matching row is returned, or null when none exist.
            return _context.Query<Certificate>(_querySioCertificateSql).FirstOrDefault();
        }

        public List<Certificate> GetAllSioCertificates()
        {
            return _context.Query<Certificate>(_querySioCertificatesSql).ToList();
        }

    }
}
