/*
 * Authenticates users against a Windows domain and reads user and organisational-unit listings
 * from Active Directory through LDAP. ValidateUser passes the credentials and the Domain property
 * to LogonWin32.LogonUser. The GetAllUsers overload that takes ADSearchCriteria builds an LDAP
 * path from the sub-OU, top OU and domain, and a user filter from the given name and surname. It
 * then slices one page out of the sorted results and maps each directory entry to a
 * MembershipUser. The lookup methods filter those listings. The password, account-change and
 * policy members return fixed values and change nothing.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Configuration.Provider;
using System.DirectoryServices;
using System.ServiceModel.Configuration;
using System.Text;
using System.Web;
using System.Web.Security;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.General
{
    /// <summary>
    /// The assert lets the LDAP calls below run without every caller further up the stack holding
    /// DirectoryServicesPermission.
    /// </summary>
    [DirectoryServicesPermission(System.Security.Permissions.SecurityAction.Assert)]
    public class DomainMembershipProvider : MembershipProvider
    {
        /// <summary>
        /// Keeps base.Initialize to a single run, because ProviderBase.Initialize throws if it is
        /// called a second time on the same instance.
        /// </summary>
        private bool _initialized;
        /// <summary>
        /// An empty string here means "not configured", and the Description getter then falls back
        /// to the base value.
        /// </summary>
        private string _description = "";
        private string _applicationName = "";
        /// <summary>
        /// Read only by ValidateUser. Initialize never fills it, so it has to be set through the
        /// Domain property before any logon is checked.
        /// </summary>
        private string _domain = "";


        public DomainMembershipProvider() 
        { 
        }

        public string Domain
        {
            get
            {
                return this._domain;
            }
            set
            {
                this._domain = value;
            }
        }

        public override void Initialize(string name, NameValueCollection configurationValues) 
        {
            // The two settings are read before the _initialized check, so a repeated call still
            // updates them. A null collection leaves both at their current values.
            if (configurationValues != null) 
            {
                if (configurationValues["Description"] != null)
                    _description = configurationValues["Description"];

                if (configurationValues["ApplicationName"] != null)
                    _applicationName = configurationValues["ApplicationName"];                   
            }
        	if(!_initialized)
            {
				base.Initialize(name, configurationValues);
				_initialized = true;
			}
		}

        public override string Description
        {
            get
            {
                // Only a non-empty configured description overrides the base one.
                if (_description != "" )
                    return _description;

                return base.Description;
            }
        }

        public override string ApplicationName
        {
            get
            {
                return _applicationName;
            }
            set
            {
                _applicationName = value;
            }
        }
        /// <summary>
        /// This and the policy members below report fixed values, because passwords are checked by
        /// the domain and are never stored or managed here.
        /// </summary>
        public override bool EnablePasswordReset
        {
        	get { return false; }
        }

        public override bool EnablePasswordRetrieval
        {
            get { return false; }
        }

        public override int MaxInvalidPasswordAttempts
        {
            get { return 0; }
        }

        public override int MinRequiredNonAlphanumericCharacters
        {
            get { return 0; }
        }

        public override int MinRequiredPasswordLength
        {
            get { return 0; }
        }

        public override int PasswordAttemptWindow
        {
            get { return 0; }
        }

        public override MembershipPasswordFormat PasswordFormat
        {
            get { return MembershipPasswordFormat.Clear; }
        }

        public override string PasswordStrengthRegularExpression
        {
            get { return ""; }
        }

        public override bool RequiresQuestionAndAnswer
        {
            get { return false; }
        }

        public override bool RequiresUniqueEmail
        {
            get { return false; }
        }

        public override bool ChangePassword(string username, string oldPassword, string newPassword)
        {
            return false;
        }

        public override bool ChangePasswordQuestionAndAnswer(string username, string password, 
                                                             string newPasswordQuestion, string newPasswordAnswer)
        {
            return false;
        }

        public override MembershipUser CreateUser(string username, string password, string email, 
                                                  string passwordQuestion, string passwordAnswer, 
                                                  bool isApproved, object providerUserKey, 
                                                  out MembershipCreateStatus status)
        {
            // Accounts are never created, so callers get ProviderError and a null user.
            status = MembershipCreateStatus.ProviderError;
            return null;
        }

        public override bool DeleteUser(string username, bool deleteAllRelatedData)
        {
            return false;
        }

        public override MembershipUserCollection FindUsersByEmail(string emailToMatch, int pageIndex, int pageSize, 
                                                                  out int totalRecords)
        {
            // Matches are taken only from the single page that GetAllUsers returns for pageIndex
            // and pageSize, so totalRecords counts matches in that page and not in the whole
            // directory.
            MembershipUserCollection users = new MembershipUserCollection();
            totalRecords = 0;
            // A null email skips the search entirely and yields an empty collection with
            // totalRecords of 0.
            if (emailToMatch != null)
            {
                int td = 0;
                MembershipUserCollection allUsers = this.GetAllUsers(pageIndex, pageSize, out td);
                foreach (MembershipUser mu in allUsers)
                {
                    if (mu.Email != null)
                    {
                        // The email comparison is exact and case-sensitive, unlike the name
                        // comparison in FindUsersByName.
                        if (mu.Email == emailToMatch)
                            users.Add(mu);
                    }
                }
            }
            totalRecords = users.Count;
            return users;
        }

        public override MembershipUserCollection FindUsersByName(string username, int pageIndex, int pageSize, out int totalRecords)
        {
            MembershipUserCollection users = new MembershipUserCollection();
            totalRecords = 0;
            if (username != null)
            {
                int td = 0;
                MembershipUserCollection allUsers = this.GetAllUsers(pageIndex, pageSize, out td);
                foreach (MembershipUser mu in allUsers)
                {
                    if (mu.UserName != null)
                    {
                        // Both sides are lower-cased, so "Admin" and "admin" match. The filter is
                        // an equality test, not a prefix or wildcard match.
                        if (mu.UserName.ToLower() == username.ToLower())
                            users.Add(mu);
                    }
                }
            }
            totalRecords = users.Count;
            return users;
        }

        public override MembershipUserCollection GetAllUsers(int pageIndex, int pageSize, out int totalRecords)
        {
            // Every call throws NotSupportedException. Directory listings are produced by the
            // overload that takes ADSearchCriteria.
            throw new NotSupportedException();
        }

        /// <summary>
        /// A modified implementation of the GetAllUsers method from MembershipProvider
        /// which supports ADSearchCriteria
        /// </summary>
        /// <param name="pageIndex"></param>
        /// <param name="pageSize"></param>
        /// <param name="totalRecords"></param>
        /// <param name="searchCriteria"></param>
        /// <returns></returns>
        public MembershipUserCollection GetAllUsers(int pageIndex, int pageSize, out int totalRecords, ADSearchCriteria searchCriteria)
        {
            MembershipUserCollection users = new MembershipUserCollection();

            // Check search criteria
            if (searchCriteria == null)
            {
                // With no criteria there is no LDAP path to search, so an empty collection with
                // zero records is returned.
                totalRecords = 0;
                return users;
            }

            try
            {
                var ldapConnection = GetLDAPConnection(searchCriteria);

                var entry = new DirectoryEntry(ldapConnection);

                using (var searcher = new DirectorySearcher(entry, GetUserFilter(searchCriteria)))
                {
                    // The PageSize set here is the LDAP paging size, so FindAll still gathers
                    // every match across server pages. The requested page is then cut out by the
                    // loop below.
                    this.ConfigureSearcherOptions(searcher, pageSize);

                    var results = searcher.FindAll();

                    // totalRecords is the full match count before slicing, so callers can compute
                    // the number of pages.
                    totalRecords = results.Count;
                    if (totalRecords <= 0)
                        return users;

                    // For example, pageIndex 2, pageSize 10 and 25 results give counter 20 and a
                    // bound of 30, which is clamped to 25, so five users are returned. A start at
                    // or beyond the count returns an empty collection.
                    int counter = (pageSize * pageIndex);
                    int pageUpperBound = counter + pageSize;
                    pageUpperBound = (pageUpperBound < totalRecords) ? pageUpperBound : totalRecords;

                    for (; counter < pageUpperBound; counter++)
                    {
                        try
                        {
                            // Get  username for this record
                            System.Security.Principal.SecurityIdentifier providerSid = null;
                            String username = "";
                            String email = null;
                            String passwordQuestion = null;
                            String comment = null;
                            Boolean isApproved = true;
                            DateTime creationDate = DateTime.MinValue;
                            DateTime lastLoginDate = DateTime.MinValue;
                            DateTime lastActivityDate = DateTime.MinValue;
                            DateTime lastPasswordChangedDate = DateTime.MinValue;
                            DateTime lastLockoutDate = DateTime.MinValue;

                            // The attributes are read from the directory entry bound for this
                            // result, and each one is checked for null before it is converted to a
                            // string.
                            var resultEntry = results[counter].GetDirectoryEntry();

                            if (resultEntry.Properties["sAMAccountName"] != null &&
                                resultEntry.Properties["sAMAccountName"].Value != null)
                            {
                                username = resultEntry.Properties["sAMAccountName"].Value.ToString();
                            }

                            if (resultEntry.Properties["DisplayName"] != null &&
                                resultEntry.Properties["DisplayName"].Value != null)
                            {
                                // The display name is carried in the MembershipUser comment field.
                                comment = resultEntry.Properties["DisplayName"].Value.ToString();
                            }

                            if (resultEntry.Properties["mail"] != null &&
                                resultEntry.Properties["mail"].Value != null)
                            {
                                email = resultEntry.Properties["mail"].Value.ToString();
                            }

                            if (resultEntry.Properties["description"] != null &&
                                resultEntry.Properties["description"].Value != null)
                            {
                                // The directory description is carried in the passwordQuestion
                                // field, because MembershipUser has no other free-text slot left.
                                passwordQuestion = resultEntry.Properties["description"].Value.ToString();
                            }

                            if (resultEntry.Properties["objectSid"] != null && resultEntry.Properties["objectSid"].Value != null)
                            {
                                byte[] sidBinary = null;
                                sidBinary = resultEntry.Properties["objectSid"].Value as byte[];
                                if (sidBinary != null)
                                {
                                    // The binary SID starts at offset 0. It becomes
                                    // ProviderUserKey, which GetUser(object, bool) later compares
                                    // against.
                                    providerSid = new System.Security.Principal.SecurityIdentifier(sidBinary, 0);
                                }
                            }


                            // isLockedOut is always passed as false, because lockout state is not
                            // read from the directory.
                            MembershipUser u = new MembershipUser(this.Name,
                                                                  username,
                                                                  providerSid,
                                                                  email,
                                                                  passwordQuestion,
                                                                  comment,
                                                                  isApproved,
                                                                  false,
                                                                  creationDate,
                                                                  lastLoginDate,
                                                                  lastActivityDate,
                                                                  lastPasswordChangedDate,
                                                                  lastLockoutDate);

                            users.Add(u);
                        }
                        catch (Exception ex)
                        {
                            string msg = string.Format("Failed to get information from Active Directory: {0}", ex.Message);
                            System.Diagnostics.Trace.WriteLine(msg);
                            // A failure on any single record stops the whole page instead of
                            // skipping that user.
                            throw new Exception(msg);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Every failure, including a bad LDAP path, is written to Trace and rethrown as a
                // plain Exception. Only the original message text is kept, and the original
                // exception type and stack trace are lost.
                string msg = string.Format("Failed to get information from Active Directory: {0}", ex.Message);
                System.Diagnostics.Trace.WriteLine(msg);
                throw new Exception(msg);
            }

            return users;
        }

        public override int GetNumberOfUsersOnline()
        {
            return 0;
        }

        public override string GetPassword(string username, string answer)
        {
            String returnValue = "";
            return returnValue;
        }

        public override MembershipUser GetUser(object providerUserKey, bool userIsOnline)
        {
            MembershipUser user = null;
            // Only SecurityIdentifier keys can match. Any other key type, or null, returns null
            // without a search.
            System.Security.Principal.SecurityIdentifier providerSid = providerUserKey as System.Security.Principal.SecurityIdentifier;
            if (providerSid != null)
            {
                int td = 0;
                // The lookup scans the first page of up to 1024 users from GetAllUsers.
                // SecurityIdentifier overloads ==, so the SIDs are compared by value rather than
                // by reference.
                MembershipUserCollection allUsers = this.GetAllUsers(0, 1024, out td);
                foreach (MembershipUser mu in allUsers)
                {
                    System.Security.Principal.SecurityIdentifier userSid = mu.ProviderUserKey as System.Security.Principal.SecurityIdentifier;
                    if (userSid != null)
                    {
                        if (userSid == providerSid)
                        {
                            user = mu;
                            break;
                        }
                    }
                }
            }
            return user;
        }

        public override MembershipUser GetUser(string username, bool userIsOnline)
        {
            MembershipUser user = null;
            int td = 0;
            // The first case-insensitive name match is returned, or null when there is none.
            MembershipUserCollection users = this.FindUsersByName(username, 0, 1024, out td);
            foreach (MembershipUser mu in users)
            {
                user = mu;
                break;
            }
            return user;
        }

        public override string GetUserNameByEmail(string email)
        {
            String username = "";
            int td = 0;
            // An empty string, not null, is returned when no user has the email.
            MembershipUserCollection users = this.FindUsersByEmail(email, 0, 1024, out td);
            foreach (MembershipUser mu in users)
            {
                username = mu.UserName;
                break;
            }
            return username;
        }

        public override string ResetPassword(string username, string answer)
        {
            String returnValue = "";
            return returnValue;
        }

        public override bool UnlockUser(string userName)
        {
            return false;
        }

        public override void UpdateUser(MembershipUser user)
        {
        }

        public override bool ValidateUser(string username, string password)
        {
            try
            {
                // Any exception thrown during the logon is turned into false, so callers cannot
                // tell an error from wrong credentials.
                return LogonWin32.LogonUser(username, password, Domain);
            }
            catch (Exception)
            {
                return false;
            }
        }

        #region AD helper methods

        /// <summary>
        /// Gets the organisation units from the specified domain and using the 
        /// specifed organisation unit (as ou).
        /// </summary>
        /// <param name="searchCriteria">domain, topOU, subOU</param>
        /// <returns></returns>
        public List<string> GetOus(ADSearchCriteria searchCriteria)
        {
            List<string> results = new List<string>();

            // A null criteria object makes GetLDAPConnection throw ArgumentNullException. Unlike
            // GetAllUsers, this method lets directory exceptions propagate unwrapped.
            var ldapConnection = GetLDAPConnection(searchCriteria);

            var entry = new DirectoryEntry(ldapConnection);

            using (var searcher = new DirectorySearcher(entry, GetOuFilter()))
            {
                // OneLevel returns only the organisational units directly under the built path,
                // not deeper descendants.
                searcher.SearchScope = SearchScope.OneLevel;
                var searchResults = searcher.FindAll();
                foreach (SearchResult searchResult in searchResults)
                {
                    results.Add(searchResult.GetDirectoryEntry().Properties["name"].Value.ToString());
                }
                return results;
            }
        }

        /// <summary>
        /// Configure searcher to include only necessary properties: those used
        /// in the MembershipUser constructor.
        /// </summary>
        /// <param name="searcher"></param>
        /// <param name="pageSize"></param>
        private void ConfigureSearcherOptions(DirectorySearcher searcher, int pageSize)
        {
            // Only the attributes that GetAllUsers maps onto MembershipUser are requested.
            searcher.PropertiesToLoad.Add("sAMAccountName");
            searcher.PropertiesToLoad.Add("displayName");
            searcher.PropertiesToLoad.Add("description");
            searcher.PropertiesToLoad.Add("mail");
            searcher.PropertiesToLoad.Add("objectSid");
            searcher.PageSize = pageSize;

            // A server-side ascending sort on sAMAccountName keeps the order stable between calls,
            // which the page slicing in GetAllUsers relies on.
            SortOption sortPropertyBySAMAccountName = new SortOption("sAMAccountName", SortDirection.Ascending);
            searcher.Sort = sortPropertyBySAMAccountName;
        }

        private string GetUserFilter(ADSearchCriteria searchCriteria)
        {
            // Each value is escaped first and then given a trailing wildcard, so a typed "*"
            // matches literally and the term acts as a prefix. These strings are built even when
            // the name is empty, but they are appended only when the name is non-blank.
            string firstName = "givenName=" + EscapeLdapFilterValue(searchCriteria.GivenName) + "*";
            string lastName = "SN=" + EscapeLdapFilterValue(searchCriteria.SurName) + "*";

            var sb = new StringBuilder();
            // With given name "Jo" and a blank surname the finished filter is
            // "(&(objectCategory=person)(objectClass=user)(givenName=Jo*))". With both names blank
            // it matches every user object.
            sb.Append("(&(objectCategory=person)(objectClass=user)");

            if (!string.IsNullOrWhiteSpace(searchCriteria.GivenName))
            {
                sb.Append("(" + firstName + ")");
            }

            if (!string.IsNullOrWhiteSpace(searchCriteria.SurName))
            {
                sb.Append("(" + lastName + ")");
            }

            sb.Append(")");

            return sb.ToString();
        }

        private static string EscapeLdapFilterValue(string value)
        {
            // Null and empty values are returned unchanged.
            if (string.IsNullOrEmpty(value))
                return value;

            // Each LDAP filter special character is replaced by a backslash and its two-digit hex
            // code, so "a*b" becomes "a\2ab". All other characters pass through as they are.
            var sb = new StringBuilder();
            foreach (char ch in value)
            {
                switch (ch)
                {
                    case '\\': sb.Append("\\5c"); break;
                    case '*': sb.Append("\\2a"); break;
                    case '(': sb.Append("\\28"); break;
                    case ')': sb.Append("\\29"); break;
                    case '\0': sb.Append("\\00"); break;
                    default: sb.Append(ch); break;
                }
            }
            return sb.ToString();
        }

        private string GetOuFilter()
        {
            return "(objectClass=organizationalUnit)";
        }

        private string GetLDAPConnection(ADSearchCriteria searchCriteria)
        {
            if (searchCriteria == null)
            {
                throw new ArgumentNullException("searcCriteria", "Domain name in search criteria has to be set");
            }

            var sb = new StringBuilder();
            sb.Append("LDAP://");

            // Restrict to (SubOU)
            if (!string.IsNullOrWhiteSpace(searchCriteria.SubOu))
            {
                sb.Append("Ou=");
                sb.Append(searchCriteria.SubOu);
                // The trailing comma is safe because the domain components are always appended
                // after it.
                sb.Append(",");
            }

            // Continue restricting to (TopOU)
            if (!string.IsNullOrWhiteSpace(searchCriteria.TopOu))
            {
                sb.Append("Ou=");
                sb.Append(searchCriteria.TopOu);
                sb.Append(",");
            }

            // Restrict to domain
            string[] dcs = searchCriteria.Domain.Split('.');
            // Each dot-separated label becomes its own DC component. Commas go only between
            // components, so the path has no trailing comma.
            for (int i = 0; i < dcs.Length; i++)
            {
                sb.Append("DC=");
                sb.Append(dcs[i]);

                if (i < dcs.Length - 1)
                {
                    sb.Append(",");
                }
            }

            return sb.ToString();
        }

        #endregion
    }
}
