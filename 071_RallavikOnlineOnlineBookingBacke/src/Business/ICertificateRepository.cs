using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    /// <summary>
    /// Contract for managing certificates: local storage, application config and online
    /// registration.
    /// </summary>
    public interface ICertificateRepository
    {
        /// <summary>
        /// The int results come from the implementation and their meaning is not fixed here.
        /// </summary>
        int Remove(Certificate pCertificate);
        int Save(Certificate pCertificate);
        IEnumerable<Certificate> GetSearchResults();
        Certificate GetById(Certificate pCertificate);
        int SaveToConfig(Certificate pCertificate);
        void SetIsAddedToApplication(Certificate pCertificate);
        /// <Summary>
        /// Create certificate to be able like
        /// </Summary>
        /// <param name="FilePath">string FilePath s</param>
        /// <param name="Password">string certification password</param>
        Certificate Create(string FilePath, string Password);
        /// <summary>
        /// Gets the is added to application.
        /// </summary>
        /// <returns></returns>
        Certificate GetIsAddedToApplication();
        void RegisterCertificateOnline(Certificate pCertificate);
        void UnRegisterCertificateOnline(Certificate pCertificate);
        void LoadDatabaseCertificates();
        void LoadAllCertificates();
        void ClearCertificateConfig();
        /// <summary>
        /// Counts the certificates registered online.
        /// </summary>
        int GetNumberOfRegisteredCertificates();
    }
}
