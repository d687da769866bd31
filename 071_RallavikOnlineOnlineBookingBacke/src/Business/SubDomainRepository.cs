using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Controllers;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    /// <summary>
    /// Works on a single subdomain per account: only the first one returned by the service is used.
    /// </summary>
    public class SubDomainRepository : ISubDomainRepository
    {
        #region private variables
        private List<SubdomainObservable> _subDomains = new List<SubdomainObservable>();
        private IAccountService _accountService;
        private Account _account;
        private ConfigurationHandler _handler;
        private ConfigurationFileWatcher _watcher;
        private MediaController _mediaController;
        private const int Int32Success = 1;
        private const int Int32Notfound = 0;
        private const string StringEntity = "entity";

        #endregion
        /// <summary>
        /// Initializes a new instance of the <see cref="SubDomainRepository"/> class.
        /// </summary>
        /// <param name="accountService">The account service.</param>
        /// <exception cref="System.ArgumentNullException"></exception>
        public SubDomainRepository(IAccountService accountService)
        {
            if (accountService == null)
                throw new ArgumentNullException();
            _accountService = accountService;
            _handler = new ConfigurationHandler();
            _watcher = new ConfigurationFileWatcher();

            try
            {
                // A failure here is logged and passed on to the caller, so no repository is
                // created without an account and media controller.
                _account = GetAccount();
                if (_account != null)
                    _mediaController = new MediaController(_account.AccountID);
            }
            catch (Exception e)
            {
                Console.WriteLine(e.Message);
                throw;
            }
        }
        /// <summary>
        /// Gets the account.
        /// </summary>
        /// <returns></returns>
        private Account GetAccount()
        {
            var result = new Account();
            try
            {
                result = _accountService.GetAccount();
            }
            catch (Exception)
            {
                throw;
            }
            return result;
        }
        /// <summary>
        /// Gets the search results.
        /// </summary>
        /// <returns></returns>
        public IEnumerable<SubdomainObservable> GetSearchResults()
        {
            var list = new List<Subdomain>();
            // Cleared before the call, so the cached list stays empty if the service throws.
            _subDomains.Clear();
            try
            {
                list = _accountService.GetSubdomains().ToList();
            }
            catch (Exception e)
            {
                Console.WriteLine(e.Message);
                throw;
            }
            // With no subdomain online, an unsaved blank one is offered so that Save can add it
            // later.
            if (list.Count == 0)
            {
                var data = Create();
                _subDomains.Add(new SubdomainObservable(data));
            }
            else
            {
                // Any further subdomains are ignored.
                _subDomains.Add(new SubdomainObservable(list[0]));
            }
            return _subDomains.ToList();
        }
        /// <summary>
        /// Gets the subdomains.
        /// </summary>
        /// <returns></returns>
        public IEnumerable<Subdomain> GetSubdomains()
        {
            var list = _accountService.GetSubdomains().ToList();
            return list;
        }
        /// <summary>
        /// Creates this instance.
        /// </summary>
        /// <returns></returns>
        public Subdomain Create()
        {
            var result = new Subdomain();
            // Needs _account; it is null if the account could not be loaded in the constructor.
            result.AccountID = _account.AccountID;
            result.FlexibilitySettings = new FlexibilitySettings();
            result.MediaSettings = new MediaSettings();
            return result;
        }
        /// <summary>
        /// Checks the subdomainn availability.
        /// </summary>
        /// <param name="pEnteredSubdomainName">Name of the p entered subdomain.</param>
        /// <returns></returns>
        public bool CheckSubdomainAvailability(string pEnteredSubdomainName)
        {
            try
            {
                // A service failure is reported as "not available".
                return _accountService.CheckSubdomainAvailability(pEnteredSubdomainName);
            }
            catch (Exception)
            {
                return false;
            }
        }
        /// <summary>
        /// Saves the specified active sub domain.
        /// </summary>
        /// <param name="pSubDomain">The active sub domain.</param>
        public void Save(SubdomainObservable pSubDomain)
        {
            try
            {
                // Asks the service each time whether a subdomain exists, so the first save adds it
                // and every later save updates it.
                var length = _accountService.GetSubdomains().ToList().Count;
                //Create new account
                if (length == 0)
                    _accountService.AddSubdomain(pSubDomain.Subdomain);
                //Update account
                else
                    _accountService.UpdateSubdomain(pSubDomain.Subdomain);

            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Saves the flexibility settings.
        /// </summary>
        /// <param name="pSubDomain">The p sub domain.</param>
        public void SaveFlexibilitySettings(SubdomainObservable pSubDomain)
        {
            //Update account
            try
            {
                // Always updates, so the subdomain must already have been saved once.
                _accountService.UpdateSubdomain(pSubDomain.Subdomain);
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Uploads the logo.
        /// </summary>
        /// <param name="subdomain">The subdomain.</param>
        /// <param name="fileContents">The file contents.</param>
        public void UploadLogo(string subdomain, byte[] fileContents)
        {
            try
            {
                _accountService.UploadLogo(subdomain, fileContents);
            }
            catch (Exception)
            {
                throw;
            }
        }
        public void UploadProfilePic(string subdomain, string cId, byte[] fileContents)
        {
            try
            {
                _accountService.UploadProfilePic(subdomain, cId, fileContents);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public void DeleteProfilePic(string subdomain, string cId)
        {
            try
            {
                _accountService.DeleteProfilePic(subdomain, cId);
            }
            catch (Exception)
            {
                throw;
            }

        }
        /// <summary>
        /// Gets the media.
        /// </summary>
        /// <param name="pSubdomain">The p subdomain.</param>
        /// <param name="pKey">The p key.</param>
        /// <returns></returns>
        public Uri GetMedia(Subdomain pSubdomain, MediaEnum pKey)
        {
            var result = _mediaController.GetMedia(pSubdomain, pKey);
            return result;
        }

        public Uri GetAddressToProfilePicture(string filename)
        {
            return _mediaController.GetProfilePicture(filename);
        }
    }
}
