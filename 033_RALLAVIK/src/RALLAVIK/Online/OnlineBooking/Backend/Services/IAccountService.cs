using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Remoting.Contexts;
using System.ServiceModel;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Provides methods for managing accounts' data.
    /// </summary>
    public interface IAccountService
    {
        /// <summary>
        /// Gets information about the current account.
        /// </summary>
        /// <returns>Information about the current account.</returns>
        Account GetAccount();

        /// <summary>
        /// Gets information about the account assigned to the given certificate.
        /// </summary>
        /// <returns>Information about the current account.</returns>
        Account GetAccountByCertificate(PrivateCertificate privateCertificate);

        /// <summary>
        /// Gets all certificates owned by the current account.        
        /// </summary>
        /// <returns>An enumenerable of certificates owned by the current account.</returns>
        IEnumerable<PublicCertificate> GetCertificates();

        /// <summary>
        /// Adds a new certificate for the current account
        /// </summary>
        /// <param name="certificate">Certificate to be added.</param>
        void AddCertificate(PublicCertificate certificate);

        /// <summary>
        /// Gets all RALLAVIK databases owned by the current account.
        /// </summary>
        /// <returns>An enumerable of RALLAVIK databases owned by the current account.</returns>
        RallavikDatabase[] GetDatabases();

        /// <summary>
        /// Gets the requested RALLAVIK database owned by the current account.
        /// </summary>
        /// <returns>The requested RALLAVIK database owned by the current account.</returns>
        RallavikDatabase GetDatabase(Guid rallavikDatabaseID);

        /// <summary>
        /// Gets all subdomains owned by the current account.
        /// </summary>
        /// <returns>An enumerable of subdomains owned by the current account.</returns>
        Subdomain[] GetSubdomains();

        /// <summary>
        /// Checks if the subdomain name is available.
        /// </summary>
        /// <param name="domainName">The subdomain name to check.</param>
        /// <returns>True if the name is available, false otherwise.</returns>
        bool CheckSubdomainAvailability(string domainName);

        /// <summary>
        /// Adds a new subdomain owned by the current account. Creates a new directory with the customer's regulation in the OnlineBooking root.
        /// </summary>
        /// <param name="subdomain">The subdomain to be added.</param>
        void AddSubdomain(Subdomain subdomain);

        /// <summary>
        /// Adds a new RALLAVIK database to the current account.
        /// </summary>
        /// <param name="rallavikDatabase">The RALLAVIK database to be added.</param>
        /// <exception cref="FaultException{OnlineBookingFault}">
        /// Throws an exception if the database's name is taken or the database is not active.
        /// </exception>
        void AddDatabase(RallavikDatabase rallavikDatabase);

        /// <summary>
        /// Deletes the specified RALLAVIK database from the current account.
        /// </summary>
        /// <param name="rallavikDatabaseID">The ID of the database to be deleted.</param>
        void DeleteDatabase(Guid rallavikDatabaseID);

        /// <summary>
        /// Updates the specified database with the given changes.
        /// </summary>
        /// <param name="rallavikDatabaseDiff">Changes to the database.</param>
        /// <returns>The updated RALLAVIK database.</returns>
        RallavikDatabase UpdateDatabase(RallavikDatabaseDiff rallavikDatabaseDiff);

        /// <summary>
        /// Updates the given RALLAVIK database with the provided information.
        /// </summary>
        /// <param name="updatedRallavikDatabase">The updated RALLAVIK database.</param>
        /// <returns>The updated RALLAVIK database.</returns>
        /// <exception cref="ArgumentException">
        /// Thrown when caller tries to change RALLAVIK Database name and the new name is already taken by another Subdomain.
        /// </exception>
        /// <exception cref="FaultException{OnlineBookingFault}">
        /// Throws an exception if the database's name is taken, database is not active, or RowVersion was modified (by other call).
        /// </exception>
        RallavikDatabase UpdateDatabase(RallavikDatabase updatedRallavikDatabase);

        /// <summary>
        /// Updates the given subdomain with the provided information.
        /// </summary>
        /// <param name="subdomain">The updated subdomain</param>
        void UpdateSubdomain(Subdomain subdomain);

        /// <summary>
        /// Deletes the given subdomain from the current account.
        /// </summary> 
        /// <remarks>
        /// Deletes the directory with customer's regulation but does not delete the clinic files. 
        /// Files containing clinic information needed for the communication between RALLAVIK Travel and RALLAVIK Online.        
        /// </remarks>
        /// <param name="subdomain">The subdomain to be deleted.</param>
        void DeleteSubdomain(Subdomain subdomain);

        /// <summary>
        /// Deletes the given certificate owned by the current account.
        /// </summary>
        /// <param name="certificate">The certificate to be deleted.</param>
        void DeleteCertificate(PublicCertificate certificate);

        /// <summary>
        /// Gets TimeSlots for specified clinician.
        /// </summary>
        /// <param name="clinician">The clinician to get TimeSlots for.</param>
        /// <returns>An array of TimeSlot for the clinician.</returns>
        TimeSlot[] GetClinicianTimeSlots(Clinician clinician);

        /// <summary>
        /// Gets TimeSlotsV2 for specified clinician.
        /// </summary>
        /// <param name="clinician">The clinician to get TimeSlotsV2 for.</param>
        /// <returns>An array of TimeSlotV2 for the clinician.</returns>
        AvailableTimeslotBatch[] GetClinicianTimeSlotsV2(Clinician clinician);

        /// <summary>
        /// Updates timeslots based on the diff.
        /// </summary>
        /// <param name="timeslotDiff">The diff to base the update on.</param>
        void UpdateTimeSlots(TimeSlotDiff timeslotDiff);        

        /// <summary>
        /// Updates timeslotV2 based on the diff.
        /// </summary>
        /// <param name="timeslotDiff">The diff to base the update on.</param>
        void UpdateTimeSlotsV2(TimeSlotDiffV2 timeslotDiff);

        /// <summary>
        /// Gets rowversion for database.
        /// </summary>
        /// <param name="rallavikDatabaseID">The database ID.</param>
        /// <returns>Database row version.</returns>
        byte[] GetRallavikDatabaseRowVersion(Guid rallavikDatabaseID);

        /// <summary>
        /// Gets the administration settings, including the valid focus-items
        /// </summary>
        AdministrationSettings GetAdministrationSettings();

        /// <summary>
        /// Gets the administration settings, including the valid focus-items
        /// </summary>
        AdministrationSettings GetAdministrationSettings(string backendVersion);

        /// <summary>
        /// Gets the authentication handler
        /// </summary>
        IAuthenticationHandler AuthenticationHandler {get;}

        /// <summary>
        /// Uploads a logo for the customer based on the customer's subdomain.
        /// </summary>
        /// <param name="subdomain">The subdomain of the customer.</param>
        /// <param name="fileContents">The contents of the file as byte array.</param>
        void UploadLogo(string subdomain, byte[] fileContents);

        /// <summary>
        /// Activates an account by marking it as activated in the database.
        /// </summary>
        /// <param name="accountActivation">Account activation information.</param>
        void ActivateAccount(AccountActivation accountActivation);

        /// <summary>
        /// Uploads profile picture for the customer based on the customer's subdomain.
        /// </summary>
        /// <param name="subdomain">The subdomain of the customer.</param>
        /// <param name="cId">The Clinician Id.</param>
        /// <param name="fileContents">The contents of the file as byte array.</param>
        void UploadProfilePic(string subdomain, string cId, byte[] fileContents);

        /// <summary>
        /// Deletes profile picture for the customer based on the customer's subdomain.
        /// </summary>
        /// <param name="subdomain">The subdomain of the customer.</param>
        /// <param name="cId">The Clinician Id.</param>
        void DeleteProfilePic(string subdomain, string cId);

        /// <summary>
        /// Updates the BELSAVEL account's information.
        /// </summary>
        /// <param name="account">The BELSAVEL account to be updated. Account ID and Name cannot be changed.</param>
        /// <returns>Updated account information if update was successfull, null otherwise. </returns>
        Account UpdateAccount(Account account);

        /// <summary>
        /// Record that sync endpoint have been called.
        /// </summary>
        /// <param name="databaseIds">List of database IDs that heartbeat arrived for.</param>
        /// <param name="subdomainName">Subdomain name.</param>
        void PingHeartbeat(List<Guid> databaseIds, string subdomainName);
    }
}
