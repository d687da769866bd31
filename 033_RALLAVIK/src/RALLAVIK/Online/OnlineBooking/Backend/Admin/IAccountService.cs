/*
 * Declares the account-side operations the admin backend relies on: looking up the account
 * directly or by a private certificate, and listing, adding, updating or deleting public
 * certificates, Opus databases, subdomains and clinician time slots, alongside settings, branding
 * images and account activation.
 */
using System;
using System.Collections.Generic;
using Rallavik.Online.Infrastructure.Authentication;
using System.Security.Cryptography.X509Certificates;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public interface IAccountService
    {
        Account GetAccount();
        Account GetAccountByCertificate(PrivateCertificate privateCertificate);
        IEnumerable<PublicCertificate> GetCertificates();
        void AddCertificate(PublicCertificate certificate);
        OpusDatabase[] GetDatabases();
        OpusDatabase GetDatabase(Guid opusDatabaseID);
        Subdomain[] GetSubdomains();
        bool CheckSubdomainAvailability(string domainName);
        void AddSubdomain(Subdomain subdomain);
        void AddDatabase(OpusDatabase opusDatabase);
        void DeleteDatabase(Guid opusDatabaseID);
        OpusDatabase UpdateDatabase(OpusDatabaseDiff opusDatabaseDiff);
        /// <summary>
        /// The two UpdateDatabase overloads differ in input: a diff of changes, the form
        /// OpusDatabaseClient.UpdateDatabase sends, or a whole updated database.
        /// </summary>
        OpusDatabase UpdateDatabase(OpusDatabase updatedOpusDatabase);
        void UpdateSubdomain(Subdomain subdomain);
        /// <summary>
        /// Takes a whole Subdomain, while SubdomainClient.DeleteSubdomain deletes by name alone.
        /// </summary>
        void DeleteSubdomain(Subdomain subdomain);
        void DeleteCertificate(PublicCertificate certificate);
        TimeSlot[] GetClinicianTimeSlots(Clinician clinician);
        void UpdateTimeSlots(TimeSlotDiff timeslotDiff);
        /// <summary>
        /// Returns raw bytes, the same type RowVersionClient reads from the RowVersion/{id} route.
        /// </summary>
        byte[] GetOpusDatabaseRowVersion(Guid opusDatabaseID);
        AdministrationSettings GetAdministrationSettings();
        AdministrationSettings GetAdministrationSettings(string backendVersion);
        void UploadLogo(string subdomain, byte[] fileContents);
        void ActivateAccount(AccountActivation accountActivation);
        IAuthenticationHandler AuthenticationHandler { get; }
        void UploadProfilePic(string subdomain, string cId, byte[] fileContents);
        void DeleteProfilePic(string subdomain, string cId);
    }
}
