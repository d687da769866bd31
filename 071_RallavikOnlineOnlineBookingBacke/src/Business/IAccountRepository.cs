/*
 * Declares the account operations the client relies on: reading and updating the account, finding
 * it by certificate, the subdomain, counts of databases and certificates, activation and saving an
 * account number.
 */
using System;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    public interface IAccountRepository
    {
        Account GetAccount();
        Account UpdateAccount(Account account);
        Account GetAccountByCertificate(Certificate certificate);
        SubdomainObservable GetSubDomain();
        int GetNumberOfRallavikDatabases();
        int GetNumberOfCertificates();
        void ActiveAccount(AccountActivation activation);
        void SaveAccountNumber(Guid accountNumber);
    }
}
