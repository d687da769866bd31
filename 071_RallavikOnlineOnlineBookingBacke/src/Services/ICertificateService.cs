/*
 * Declares the certificate service contract, covering creation from a file path and password,
 * storage and lookup, configuration, online registration and loading. Its members correspond to
 * most of ICertificateRepository's, though saving to configuration returns nothing here and no
 * online unregistration is declared.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services
{
    public interface ICertificateService
    {
        int AddCertificate(Certificate pCertificate);
        Certificate CreateCertificate(string pFilePath, string pPassword);
        Certificate GetCertificateById(Certificate pCertificate);
        IEnumerable<Certificate> GetCertificateSearchResults();
        int RemoveCertificate(Certificate pCertificate);
        void SaveCertificateToConfig(Certificate pCertificate);
        void SetIsAddedToApplication(Certificate pCertificate);
        void RegisterCertificateOnline(Certificate pCertificate);

        /// <summary>
        /// Gets the is added to application.
        /// </summary>
        /// <returns></returns>
        Certificate GetIsAddedToApplication();

        void LoadDatabaseCertificates();
        void LoadAllCertificates();
        void ClearCertificateConfig();
        int GetNumberOfRegsiteredCertificates();
    }
}
