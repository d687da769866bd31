/*
 * Apart from one step, every method passes its argument to the ICertificateRepository given at
 * construction and returns that call's result unchanged. That repository reference is the only
 * state the class holds. CreateCertificate is the one exception: it copies the password onto the
 * created certificate before returning it.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services
{
    /// <summary>
    /// The client's certificate service for the view models: hands each call on
    /// to the certificate repository.
    /// </summary>
    public class CertificateService : ICertificateService
    {
        private readonly ICertificateRepository _repository;

        public CertificateService(ICertificateRepository repository)
        {
            // Checking here means no method needs its own null check: a missing repository fails
            // at construction with ArgumentNullException, not later with a NullReferenceException
            // on first use.
            _repository = repository ?? throw new ArgumentNullException(nameof(repository));
        }

        public int AddCertificate(Certificate pCertificate) => _repository.Save(pCertificate);

        public Certificate CreateCertificate(string pFilePath, string pPassword)
        {
            // Create also receives the password, but Password is set again below, so the returned
            // certificate always holds pPassword, whatever Create stored.
            var certificate = _repository.Create(pFilePath, pPassword);
            // The password is kept with the certificate: saving it to the configuration exports the PFX with it.
            certificate.Password = pPassword;
            return certificate;
        }

        public Certificate GetCertificateById(Certificate pCertificate) => _repository.GetById(pCertificate);
        public IEnumerable<Certificate> GetCertificateSearchResults() => _repository.GetSearchResults();
        public int RemoveCertificate(Certificate pCertificate) => _repository.Remove(pCertificate);
        public void SaveCertificateToConfig(Certificate pCertificate) => _repository.SaveToConfig(pCertificate);
        public void SetIsAddedToApplication(Certificate pCertificate) => _repository.SetIsAddedToApplication(pCertificate);
        public void RegisterCertificateOnline(Certificate pCertificate) => _repository.RegisterCertificateOnline(pCertificate);
        public Certificate GetIsAddedToApplication() => _repository.GetIsAddedToApplication();
        public void LoadDatabaseCertificates() => _repository.LoadDatabaseCertificates();
        public void LoadAllCertificates() => _repository.LoadAllCertificates();
        public void ClearCertificateConfig() => _repository.ClearCertificateConfig();
        public int GetNumberOfRegsiteredCertificates() => _repository.GetNumberOfRegisteredCertificates();
    }
}
