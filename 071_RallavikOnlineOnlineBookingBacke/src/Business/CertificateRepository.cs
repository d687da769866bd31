/*
 * Keeps an in-memory work list of certificates merged from three sources (the saved configuration,
 * the online account and every configured database) and mirrors changes into the configuration
 * file and the account's authentication handler. LoadAllCertificates clears and rebuilds the list.
 * Later lookups, toggles and saves act on that list and match entries by thumbprint. Every write
 * to the certificate configuration ends in RefreshAuthenticationCertificates, which reloads the
 * saved certificates and hands their private parts to the authentication handler.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Linq;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using BELSAVEL.DesktopApplication;
using BELSAVEL.DesktopApplication.Configuration;
using OpusDatabaseService = Rallavik.Online.OnlineBooking.Backend.Services.RallavikDatabaseService;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    public class CertificateRepository : ICertificateRepository
    {
        /// <summary>
        /// Filled by LoadAllCertificates and Save; lookups use SingleOrDefault on thumbprint, which
        /// throws if two entries share one.
        /// </summary>
        private List<Certificate> _certificatesWorkList;
        private readonly IAccountService _accountService;
        private readonly ConfigurationHandler handler;
        /// <summary>
        /// Returned by Save when a certificate with the same thumbprint is already in the work
        /// list.
        /// </summary>
        private const int Int32Found = -1;
        private const int Int32Success = 1;
        private const int Int32Notfound = 0;
        private const string StringEntity = "entity";

        public CertificateRepository(IAccountService accountService)
        {
            if (accountService == null) throw new ArgumentNullException();

            _accountService = accountService;
            handler = new ConfigurationHandler();
            _certificatesWorkList = new List<Certificate>();
        }
        /// <summary>
        /// Counts entries flagged by the online load or by a successful RegisterCertificateOnline.
        /// </summary>
        public int GetNumberOfRegisteredCertificates()
        {
            return _certificatesWorkList.Where(c => c.IsRegisteredOnline).ToList().Count();
        }
        public Certificate Create(string pFilePath, string pPassword)
        {
            return new Certificate(new PrivateCertificate(pFilePath, pPassword));
        }

        /// <summary>
        /// ToList hands back a new list, so callers adding or removing items leave the work list
        /// alone, though the Certificate objects are shared.
        /// </summary>
        public IEnumerable<Certificate> GetSearchResults()
        {
            return _certificatesWorkList.ToList();
        }

        /// <summary>
        /// Writes the raw PFX bytes, password and thumbprint only when that thumbprint is already
        /// in the work list; otherwise nothing is saved, yet the refresh still runs and 1 is
        /// returned.
        /// </summary>
        public int SaveToConfig(Certificate certificate)
        {
            if (certificate == null) throw new ArgumentNullException(StringEntity);
            if (GetLocalCopyById(certificate) != null)
            {
                var configurationHandler = new ConfigurationHandler();
                configurationHandler.LoadConfiguration();
                var config = new CertificateConfiguration()
                {
                    RawCertificate = certificate.PrivateCertificate.GetRawPfxBytes(certificate.Password),
                    Password = certificate.Password,
                    Thumbprint = certificate.Thumbprint
                };

                configurationHandler.ServiceConfiguration.Certificates.AddReplaceCertificateConfig(config);
                configurationHandler.SaveConfiguration(ConfigurationSaveMode.Full);
            }
            RefreshAuthenticationCertificates();
            return Int32Success;
        }

        /// <summary>
        /// Rebuilds a configuration entry from the certificate, which needs PrivateCertificate set
        /// to export the PFX. Unlike SaveToConfig, it doesn't check the work list first.
        /// </summary>
        public void RemoveFromConfig(Certificate certificate)
        {
            if (certificate == null) throw new ArgumentNullException(StringEntity);
            var configurationHandler = new ConfigurationHandler();
            configurationHandler.LoadConfiguration();
            var config = new CertificateConfiguration()
            {
                RawCertificate = certificate.PrivateCertificate.GetRawPfxBytes(certificate.Password),
                Password = certificate.Password,
                Thumbprint = certificate.Thumbprint
            };
            configurationHandler.ServiceConfiguration.Certificates.Remove(config);
            configurationHandler.SaveConfiguration(ConfigurationSaveMode.Full);
            RefreshAuthenticationCertificates();
        }

        /// <summary>
        /// After saving the cleared collection, the refresh hands the authentication handler
        /// whatever the reloaded configuration now holds.
        /// </summary>
        public void ClearCertificateConfig()
        {
            try
            {
                var configurationHandler = new ConfigurationHandler();
                configurationHandler.LoadConfiguration();
                configurationHandler.ServiceConfiguration.Certificates.Clear();
                configurationHandler.SaveConfiguration(ConfigurationSaveMode.Full);
                RefreshAuthenticationCertificates();
            }
            catch (Exception)
            {
                throw;
            }
        }
    
        /// <summary>
        /// Reads through the shared handler after a fresh load, so it sees what the write methods
        /// just saved. Only non-null private certificates are passed on.
        /// </summary>
        private void RefreshAuthenticationCertificates()
        {
            try
            {
                handler.LoadConfiguration();
                var certificateList = new List<Certificate>();
                foreach (CertificateConfiguration config in handler.ServiceConfiguration.Certificates)
                {
                    var privateCert = PrivateCertificate.CreateFromRawPfx(config.RawCertificate, config.Password);
                    certificateList.Add(new Certificate(privateCert));
                }

                var privateCertList = certificateList.Where(c => c.PrivateCertificate != null).Select(c => c.PrivateCertificate).ToArray();
                _accountService.AuthenticationHandler.RefreshCertificates(privateCertList);

            }
            catch (Exception)
            {
                throw;
            }
        }

        public Certificate GetById(Certificate pCertificate)
        {
            var cert = _certificatesWorkList.SingleOrDefault(e => e.Thumbprint.Equals(pCertificate.Thumbprint));
            if (cert != null)
            {
                return cert;
            }
            return null;
        }

        private Certificate GetLocalCopyById(Certificate pCertificate)
        {
            return _certificatesWorkList.SingleOrDefault(e => e.Thumbprint.Equals(pCertificate.Thumbprint));
        }

        /// <summary>
        /// Touches the work list only, not configuration or the account: 1 when removed, 0 when no
        /// entry has that thumbprint.
        /// </summary>
        public int Remove(Certificate certificate)
        {
            if (certificate == null) throw new ArgumentNullException(StringEntity);
            var result = GetLocalCopyById(certificate);
            if (result != null && _certificatesWorkList.Remove(result))
            {
                return Int32Success;
            }
            return Int32Notfound;
        }

        /// <summary>
        /// A new thumbprint is added with 1 returned; a duplicate leaves the list unchanged and
        /// returns -1. Nothing is written to configuration here.
        /// </summary>
        public int Save(Certificate certificate)
        {
            if (certificate == null) throw new ArgumentNullException(StringEntity);

            var result = GetLocalCopyById(certificate);
            if (result == null)
                _certificatesWorkList.Add(certificate);
            else if (result != null)
            {
                return Int32Found;
            }
            return Int32Success;
        }

        /// <summary>
        /// Flips the flag on the entry with the same thumbprint, true to false or false to true,
        /// leaving other entries alone, so several can end up flagged. The certificate must be in
        /// the list, as the lookup result is used without a null check.
        /// </summary>
        public void SetIsAddedToApplication(Certificate pCertificate)
        {
            var result = GetLocalCopyById(pCertificate);
            if (result.IsAddedToApplication)
            {
                result.IsAddedToApplication = false;
                return;
            }
            if (!result.IsAddedToApplication)
                result.IsAddedToApplication = true;
        }


        /// <summary>
        /// SingleOrDefault throws if more than one entry is flagged.
        /// </summary>
        public Certificate GetIsAddedToApplication()
        {
            return _certificatesWorkList.SingleOrDefault(e => e.IsAddedToApplication.Equals(true));
        }

        /// <summary>
        /// Config entries come first and carry private certificates. The online pass then flags
        /// matches or adds public-only entries. Database certificates come last and are added only
        /// for thumbprints not yet listed.
        /// </summary>
        public void LoadAllCertificates()
        {
            _certificatesWorkList.Clear();
            LoadCertificatesFromConfig();
            LoadCertificatesFromOnline();
            LoadDatabaseCertificates();
        }
        
        /// <summary>
        /// The account is queried only when configuration holds at least one certificate; with
        /// none, no entry is flagged online.
        /// </summary>
        private void LoadCertificatesFromOnline()
        {
            handler.LoadConfiguration();
            if (handler.ServiceConfiguration.Certificates.Count > 0)
            {
                var onlineCertificates = new List<PublicCertificate>();

                onlineCertificates = _accountService.GetCertificates().ToList();
                AddCertificatesToWorkList(onlineCertificates);
            }
        }
        /// <summary>
        /// Opens one service per configured database with its saved server, name and credentials,
        /// then merges all their certificates at once. With no databases configured the list is
        /// left as is.
        /// </summary>
        public void LoadDatabaseCertificates()
        {
            List<Certificate> certificates = new List<Certificate>();
            handler.LoadConfiguration();
            if (handler.ServiceConfiguration.Databases.Count > 0)
            {
                foreach (DatabaseConfiguration database in handler.ServiceConfiguration.Databases)
                {
                    var service = new OpusDatabaseService(new ConnectionString()
                        {
                            ServerName = database.ServerName,
                            DatbaseName = database.DatabaseName,
                            UserName = database.Username,
                            PasswordToUserName = database.Password
                        });
                    certificates.AddRange(
                        service.GetCertificates().Select(c => (new Certificate(c))));
                }
                AddCertificatesToWorkList(certificates);
            }
        }

        /// <summary>
        /// A thumbprint already listed is skipped, so the existing entry keeps its flags and
        /// private part.
        /// </summary>
        private void AddCertificatesToWorkList(List<Certificate> certificates)
        {
            foreach (var onlineCert in certificates)
            {
                var result = _certificatesWorkList.Find(x => x.Thumbprint == onlineCert.Thumbprint);
                if (result == null)
                {
                    _certificatesWorkList.Add(onlineCert);
                }
            }
        }
        /// <summary>
        /// A listed thumbprint only gets IsRegisteredOnline set, keeping its private certificate;
        /// an unknown one is added as a public-only flagged entry.
        /// </summary>
        private void AddCertificatesToWorkList(IEnumerable<PublicCertificate> pOnlineCertificates)
        {
            foreach (var newOnlineItem in pOnlineCertificates)
            {
                Certificate result =
                    _certificatesWorkList.Find(x => x.Thumbprint == newOnlineItem.Thumbprint);

                if (result != null)
                {
                    result.IsRegisteredOnline = true;
                }
                else
                {
                    var cert = new Certificate(newOnlineItem) { IsRegisteredOnline = true };
                    _certificatesWorkList.Add(cert);
                }
            }
        }

        /// <summary>
        /// No duplicate check, relying on LoadAllCertificates having cleared the list. The refresh
        /// gives the authentication handler the saved certificates before the online query runs.
        /// </summary>
        private void LoadCertificatesFromConfig()
        {
            handler.LoadConfiguration();
            var certificates = new List<Certificate>();
            foreach (CertificateConfiguration configCert in handler.ServiceConfiguration.Certificates)
            {
                var privateCertificate = PrivateCertificate.CreateFromRawPfx(configCert.RawCertificate, configCert.Password);
                certificates.Add(new Certificate(privateCertificate));
            }
            _certificatesWorkList.AddRange(certificates);
            RefreshAuthenticationCertificates();
        }

        /// <summary>
        /// Adds the public certificate online, then persists it. If either step throws, the flag is
        /// set false and the exception rethrown.
        /// </summary>
        public void RegisterCertificateOnline(Certificate pCertificate)
        {
            
            try
            {
               
                _accountService.AddCertificate(pCertificate.PublicCertificate);
                SaveToConfig(pCertificate);
                pCertificate.IsRegisteredOnline = true;
            }
            catch (Exception)
            {
                pCertificate.IsRegisteredOnline = false;
                throw;
            }
        }
        /// <summary>
        /// Removes from configuration only when a private part exists, since RemoveFromConfig
        /// exports the PFX from it. A throw leaves IsRegisteredOnline unchanged because the flag is
        /// cleared last.
        /// </summary>
        public void UnRegisterCertificateOnline(Certificate pCertificate)
        {

            try
            {
              
                _accountService.DeleteCertificate(pCertificate.PublicCertificate);
                if (pCertificate.PrivateCertificate != null)
                    RemoveFromConfig(pCertificate);
                pCertificate.IsRegisteredOnline = false;
                
            }
            catch (Exception)
            {
                throw;
            }
           
          
        }
    }
}
