/*
 * A notifying view-model copy of an Account, with one property per account field. FromAccount
 * builds a new instance from an Account, and UpdateFromAccount refreshes an existing instance in
 * place, so bindings already attached to it see the new values. ToAccount copies the same nine
 * values back into a new Account. All three methods list the same nine fields, so adding a field
 * means editing each of them.
 */
using System;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels.MyAccount
{
    public class AccountViewModel : ObservableObject
    {
        #region properties
        private Guid _accountId;
        public Guid AccountId
        {
            get { return _accountId; }
            set { SetProperty(ref _accountId, value, () => AccountId); }
        }

        private DateTime _created;
        public DateTime Created
        {
            get { return _created; }
            set { SetProperty(ref _created, value, () => Created); }
        }

        private string _company;
        public string Company
        {
            get { return _company; }
            set { SetProperty(ref _company, value, () => Company); }
        }

        private string _contactName;
        public string ContactName
        {
            get { return _contactName; }
            set { SetProperty(ref _contactName, value, () => ContactName); }
        }

        private string _contactEmail;
        public string ContactEmail
        {
            get { return _contactEmail; }
            set { SetProperty(ref _contactEmail, value, () => ContactEmail); }
        }

        private string _contactPhone;
        public string ContactPhone
        {
            get { return _contactPhone; }
            set { SetProperty(ref _contactPhone, value, () => ContactPhone); }
        }

        /// <summary>
        /// Nullable to match Account.Active, which ToAccount and FromAccount pass through
        /// unchanged, so a null stays null both ways.
        /// </summary>
        private bool? _active;
        public bool? Active
        {
            get { return _active; }
            set { SetProperty(ref _active, value, () => Active); }
        }

        private bool _enterpriseAccount;
        public bool EnterpriseAccount
        {
            get { return _enterpriseAccount; }
            set { SetProperty(ref _enterpriseAccount, value, () => EnterpriseAccount); }
        }

        /// <summary>
        /// The plural name here maps to Account.HasOutageNotificationEnabled, which is singular, in
        /// all three copy methods.
        /// </summary>
        private bool _hasOutageNotificationsEnabled;
        public bool HasOutageNotificationsEnabled
        {
            get { return _hasOutageNotificationsEnabled; }
            set { SetProperty(ref _hasOutageNotificationsEnabled, value, () => HasOutageNotificationsEnabled); }
        }

        #endregion


        /// <summary>
        /// Assigns through the property setters one by one, so each changed value raises its own
        /// notification as it is set. A null account throws on the first line.
        /// </summary>
        public void UpdateFromAccount(Account account)
        {
            Created = account.Created;
            Company = account.Company;
            ContactName = account.ContactName;
            ContactEmail = account.ContactEmail;
            ContactPhone = account.ContactPhone;
            // The casing differs: the model uses AccountID, and this class uses AccountId.
            AccountId = account.AccountID;
            Active = account.Active;
            EnterpriseAccount = account.EnterpriseAccount;
            HasOutageNotificationsEnabled = account.HasOutageNotificationEnabled;
        }

        /// <summary>
        /// The object initializer runs the same setters as UpdateFromAccount, on an instance that
        /// nothing is bound to yet.
        /// </summary>
        public static AccountViewModel FromAccount(Account account)
        {
            return new AccountViewModel
            {
                Created = account.Created,
                Company = account.Company,
                ContactName = account.ContactName,
                ContactEmail = account.ContactEmail,
                ContactPhone = account.ContactPhone,
                AccountId = account.AccountID,
                Active = account.Active,
                EnterpriseAccount = account.EnterpriseAccount,
                HasOutageNotificationsEnabled = account.HasOutageNotificationEnabled
            };
        }

        /// <summary>
        /// Returns a detached Account. Later edits to this view model do not reach it, and any
        /// Account member not listed keeps whatever the Account constructor gives it. For example,
        /// FromAccount(a).ToAccount() yields a new object with a's nine values, not a itself.
        /// </summary>
        public Account ToAccount()
        {
            return new Account
            {
                Created = this.Created,
                Company = this.Company,
                ContactName = this.ContactName,
                ContactEmail = this.ContactEmail,
                ContactPhone = this.ContactPhone,
                AccountID = this.AccountId,
                Active = this.Active,
                EnterpriseAccount = this.EnterpriseAccount,
                HasOutageNotificationEnabled = this.HasOutageNotificationsEnabled
            };
        }
    }
}
