/*
 * Declares the WCF contract for administrative operations: creating and listing accounts, listing
 * certificates, databases and subdomains, and switching an account's API key on or off. Each of
 * the seven operations takes a password string and declares OpusFaultException and
 * OpusVersionException as fault contracts, so a client can receive either typed fault from any
 * call.
 */
using System.Collections.Generic;
using System.ServiceModel;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    /// <summary>
    /// The contract namespace comes from a shared constant, and changing it changes the wire
    /// contract that generated clients are bound to.
    /// </summary>
    [ServiceContract(Namespace = ServiceInformation.ServiceNameSpace)]
    interface IOpusAdminService
    {
        [OperationContract]
        [FaultContract(typeof(OpusFaultException))]
        [FaultContract(typeof(OpusVersionException))]
        void CreateAccount(Account account, string password);

        [OperationContract]
        [FaultContract(typeof(OpusFaultException))]
        [FaultContract(typeof(OpusVersionException))]
        Account[] GetAccounts(string password);

        /// <summary>
        /// Unlike the other listing calls, this returns IEnumerable, which WCF serializes as a
        /// collection, so any deferred sequence is enumerated while the reply is being written.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(OpusFaultException))]
        [FaultContract(typeof(OpusVersionException))]
        IEnumerable<CertificateAdminInfo> GetCertificates(string password);

        [OperationContract]
        [FaultContract(typeof(OpusFaultException))]
        [FaultContract(typeof(OpusVersionException))]
        OpusDatabaseInformation[] GetDatabases(string password);

        [OperationContract]
        [FaultContract(typeof(OpusFaultException))]
        [FaultContract(typeof(OpusVersionException))]
        Subdomain[] GetSubdomains(string password);

        [OperationContract]
        [FaultContract(typeof(OpusFaultException))]
        [FaultContract(typeof(OpusVersionException))]
        void ActivateApiKey(Account account, string password);

        [OperationContract]
        [FaultContract(typeof(OpusFaultException))]
        [FaultContract(typeof(OpusVersionException))]
        void DeactivateApiKey(Account account, string password);
    }
}
