/*
 * Declares subdomain management: reading, creating, checking and saving subdomains, uploading
 * logos and profile pictures, and resolving media addresses.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    public interface ISubDomainRepository
    {
        /// <summary>
        /// SubDomainRepository returns exactly one item: the first stored subdomain, or an unsaved
        /// Create() result when none exist.
        /// </summary>
        IEnumerable<SubdomainObservable> GetSearchResults();
        /// <summary>
        /// Create this instance.
        /// </summary>
        /// <returns></returns>
        Subdomain Create();
        /// <summary>
        /// The implementation reports false whenever the availability call throws.
        /// </summary>
        bool CheckSubdomainAvailability(string pEnteredSubdomainName);
        /// <summary>
        /// Adds when the account has no subdomains yet, otherwise updates.
        /// </summary>
        void Save(SubdomainObservable ActiveSubDomain);
        void SaveFlexibilitySettings(SubdomainObservable pSubDomain);

        void UploadLogo(string subdomain, byte[] fileContents);
        Uri GetMedia(Subdomain pSubdomain, MediaEnum pKey);
        Uri GetAddressToProfilePicture(string fileName);

        IEnumerable<Subdomain> GetSubdomains();
        void UploadProfilePic(string subdomain, string cId, byte[] fileContents);

        void DeleteProfilePic(string subdomain, string cId);
    }
}
