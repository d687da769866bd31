/*
 * Repository returning one SIO certificate or a list of SIO certificates.
 */
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface ICertificateRepository
    {
        Certificate GetSioCertificate();
        List<Certificate> GetAllSioCertificates();
    }
}
