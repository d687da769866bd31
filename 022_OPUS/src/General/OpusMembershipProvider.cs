/*
 * Implements an ASP.NET membership provider that keeps its users only in memory: a
 * MembershipUserCollection holds the user records and a dictionary maps each lower-cased user name
 * to its encrypted password. CreateUser and DeleteUser keep both stores in step. ChangePassword,
 * ResetPassword and ValidateUser work on the dictionary, comparing encrypted texts produced by one
 * shared Cryptography instance. Every user lookup ends in GetAllUsers, which hands back the whole
 * collection. The same file adds an Active Directory provider that swaps the connection
 * credentials in its configuration for appSettings values, and a protected-configuration provider
 * that encrypts XML sections with Cryptography.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Configuration;
using System.Diagnostics;
using System.Drawing.Design;
using System.Web;
using System.Web.Security;
using System.Web.SessionState;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Xml;
using System.Xml.XPath;
using System.DirectoryServices;

namespace OPUS.General
{
	/// <summary>
	/// Both stores are created empty for each instance and nothing here loads or saves them, so
	/// users last only as long as this provider object.
	/// </summary>
	public class OpusMembershipProvider : MembershipProvider
	{
#region fields
    /// <summary>
    /// Guards base.Initialize, which ProviderBase allows only once; later Initialize calls still
    /// take new Description and ApplicationName values.
    /// </summary>
    bool _initialized = false;
    /// <summary>
    /// User records; CreateUser stores names lower-cased, and the name lookups and Remove rely on
    /// that.
    /// </summary>
    MembershipUserCollection _membershipUserCollection;
    /// <summary>
    /// Lower-cased user name to encrypted password; null is stored when CreateUser got a null
    /// password.
    /// </summary>
    Dictionary<string, string> _passwordDictionary;
    Cryptography _cryptography;
    string _description = "";
    string _applicationName = "";
#endregion fields

#region constructors
    public OpusMembershipProvider()
    {
      _membershipUserCollection = new MembershipUserCollection();
      _passwordDictionary = new Dictionary<string, string>();
      _cryptography = new Cryptography();
    }
#endregion constructors

#region provider init func
		/// <summary>
		/// Reads Description and ApplicationName on every call, keeping the old values when a key
		/// is missing, but passes the collection to the base only on the first call.
		/// </summary>
		public override void Initialize(string name, NameValueCollection configurationValues)
		{
        if (configurationValues != null) 
        {
          if (configurationValues["Description"] != null) 
          {
            _description = configurationValues["Description"];
          }
          if (configurationValues["ApplicationName"] != null) 
          {
            _applicationName = configurationValues["ApplicationName"];
          }
        }

        if (!_initialized) 
        {
				  base.Initialize(name, configurationValues);
				  _initialized = true;
        }
		}
#endregion provider init func

#region abstract properties
    /// <summary>
    /// An empty configured description falls back to the one kept by ProviderBase.
    /// </summary>
    public override string Description
		{
      get 
      {
        if (_description != "") 
        {
          return _description;
        }
        else 
        {
				  return base.Description;
        }
      }
		}
    public override string ApplicationName
    {
      get { return _applicationName; }
      set { _applicationName = value; }
		}
		public override bool EnablePasswordReset
		{
      get { return true; }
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
		/// <summary>
		/// Matches how passwords are kept: only EncryptString output is stored and compared,
		/// EnablePasswordRetrieval is false and GetPassword returns an empty string.
		/// </summary>
		public override MembershipPasswordFormat PasswordFormat
		{
      get { return MembershipPasswordFormat.Encrypted; }
		}
    public override string PasswordStrengthRegularExpression
    {
      // Passwords must have a mix of alphanumeric chars, upperCase and lowerCase, and at least eight characters
      get { return @"^.*(?=.{8,})(?=.*\d)(?=.*[a-z])(?=.*[A-Z])(?=.*[!@#$%^&+=]).*$"; }
		}
		public override bool RequiresQuestionAndAnswer
		{
      get { return false; }
		}
		public override bool RequiresUniqueEmail
		{
      get { return false; }
		}
#endregion abstract properties

#region abstract func
    /// <summary>
    /// Looks up the lower-cased name, encrypts oldPassword and compares it with the stored text;
    /// only on a match is the stored text replaced by the encrypted newPassword. An unknown user or
    /// a wrong old password gives false, and a null username throws from ToLower. The comparison
    /// needs EncryptToString to give the same text each time for the same input. The lock takes the
    /// whole if-statement as its body, so the check and the update happen together with respect to
    /// the other locked methods.
    /// </summary>
    public override bool ChangePassword(string username, string oldPassword, string newPassword)
    {
      bool change = false;

      string key = username.ToLower();
      lock (_passwordDictionary)
      if (_passwordDictionary.ContainsKey(key)) 
      {
        if (EncryptString(oldPassword) == _passwordDictionary[key])
        {
          // Update entry in _passwordDictionary
          _passwordDictionary[key] = EncryptString(newPassword);
          change = true;
        }
        else 
        {
          change = false;
        }
      }
      else 
      {
        change = false;
      }

      return change;
    }
		public override bool ChangePasswordQuestionAndAnswer(string username, string password, string newPasswordQuestion, string newPasswordAnswer)
		{
      return false;
		}
      
		/// <summary>
		/// Rejects a name that GetUser already finds, matching case-insensitively, with
		/// DuplicateUserName and a null result. Otherwise it builds the user with the lower-cased
		/// name, creation and password-change times set to now, other dates MinValue, not locked
		/// out and a null password answer, then adds it and its encrypted password. Any exception
		/// on the way sets UserRejected.
		/// </summary>
		public override MembershipUser CreateUser(string username,
		                                          string password,
		                                          string email,
                                              string       passwordQuestion,
                                              string       passwordAnswer,
                                              bool         isApproved,
                                              object       providerUserKey,
                                              out MembershipCreateStatus status)
		{
      MembershipUser user = null;
      try 
      {
        string     passwordAnswer1 = null;
			  bool       isLockedOut = false;
			  DateTime   creationDate = DateTime.Now;
        DateTime   lastLoginDate = DateTime.MinValue;
        DateTime    lastActivityDate = DateTime.MinValue;
			  DateTime      lastPasswordChangedDate = DateTime.Now;
			  DateTime      lastLockedOutDate = DateTime.MinValue;

        // The lock covers the duplicate check and both inserts as one step, so two CreateUser
        // calls for the same name can't both pass the check.
        lock (_passwordDictionary)
        if (GetUser(username.ToLower(), false) == null) 
        {
          user = new MembershipUser(this.Name,
                                  username.ToLower(),
                                  providerUserKey,
							                    email, 
							                    passwordQuestion,
								                  passwordAnswer1,
                                  isApproved,
                                  isLockedOut,
                                  creationDate, 
                                  lastLoginDate,
                                  lastActivityDate, 
                                  lastPasswordChangedDate,
                                  lastLockedOutDate);
          _membershipUserCollection.Add(user);

          // verify for empty password
          password = (password != null) ? EncryptString(password) : null;  

          string key = username.ToLower();
          // When the dictionary already has the name but the collection did not, the stored
          // password is kept, a trace line is written and the user is still created with status
          // Success.
          if (!_passwordDictionary.ContainsKey(key)) 
          {
            _passwordDictionary.Add(key, password);
          }
          else 
          {
            Trace.WriteLine(string.Format("Warning: Username '{0}' does already exist in PasswordDictionary!",
                                          username.ToLower()));
          }

          status = MembershipCreateStatus.Success;
        }
        else
        {
          Trace.WriteLine(
            string.Format("User {0} does already exist in MembershipUserCollection!",
                          username.ToLower()));
          status = MembershipCreateStatus.DuplicateUserName;
          user = null;
        }
      }
      catch (Exception ex)
      {
        Trace.WriteLine("Exception: " + ex.Message);
        status = MembershipCreateStatus.UserRejected;
      }

      return user;
		}
                              
		/// <summary>
		/// Removes the user from the collection and its password from the dictionary under one
		/// lock, and returns false when GetUser finds no such user. deleteAllRelatedData has no
		/// effect.
		/// </summary>
		public override bool DeleteUser(string username, bool deleteAllRelatedData)
		{
      bool delete = false;
      lock (_passwordDictionary)
      if (GetUser(username.ToLower(), false) != null)
      {
        _membershipUserCollection.Remove(username.ToLower());
        _passwordDictionary.Remove(username.ToLower()); // Remove user from passwordDictionary as well

        delete = true;
      }

      return delete;
    }

		/// <summary>
		/// Scans the whole collection for exact, case-sensitive email equality. pageIndex and
		/// pageSize are passed on but GetAllUsers does not use them, so nothing is paged.
		/// totalRecords is the number of matches, and a null email gives an empty result and 0.
		/// </summary>
		public override MembershipUserCollection FindUsersByEmail(string emailToMatch, 
		                                            int pageIndex, 
		                                            int pageSize, 
		                                            out int totalRecords)
		{
      MembershipUserCollection muc = new MembershipUserCollection();
      totalRecords = 0;

      if (emailToMatch != null)
      {
        int total;
        foreach (MembershipUser mu in GetAllUsers(pageIndex, pageSize, out total))
        {
          // find match
          if (mu.Email != null && mu.Email == emailToMatch)
          {
            muc.Add(mu);
          }
        }
      }
      
      totalRecords = muc.Count;

			return muc;
		}
		/// <summary>
		/// Same scan as by email, but both names are lower-cased before comparing, so 'ADMIN' finds
		/// 'admin'. GetUser(string), and through it CreateUser, DeleteUser and UpdateUser, rely on
		/// this case-insensitive match.
		/// </summary>
		public override MembershipUserCollection FindUsersByName(string username, 
		                        int pageIndex, 
		                        int pageSize, 
		                        out int totalRecords)
		{
      MembershipUserCollection muc = new MembershipUserCollection();
      totalRecords = 0;

      if (username != null)
      {
        int total;
        foreach (MembershipUser mu in GetAllUsers(pageIndex, pageSize, out total))
        {
          // find match
          if (mu.UserName != null && mu.UserName.ToLower() == username.ToLower())
          {
            muc.Add(mu);
          }
        }
      }

      totalRecords = muc.Count;

			return muc;
		  }
		/// <summary>
		/// Returns the internal collection itself, not a copy, and does no paging: totalRecords is
		/// the full count. Adding to or removing from the returned collection changes the
		/// provider's users.
		/// </summary>
		public override MembershipUserCollection GetAllUsers(int pageIndex, int pageSize, out int totalRecords)
		  {
      totalRecords = _membershipUserCollection.Count;
			return _membershipUserCollection;
		  }
		/// <summary>
		/// No online tracking is kept, so the count is 0.
		/// </summary>
		public override int GetNumberOfUsersOnline()
		{
      return 0;
		}
		public override string GetPassword(string username, string answer)
		{
      return "";
		}
		/// <summary>
		/// Only Guid keys are searched; a key of any other type, or a Guid that no user carries,
		/// gives null. The first user whose key is an equal Guid is returned.
		/// </summary>
		public override MembershipUser GetUser(object providerUserKey, bool userIsOnline)
		{
      MembershipUser user = null;

      if (providerUserKey is Guid)
      {
        Guid userKey = (Guid)providerUserKey;
        int total;
        foreach (MembershipUser muReference in GetAllUsers(0, 1024, out total))
        {
          if (muReference.ProviderUserKey is Guid && (Guid)muReference.ProviderUserKey == userKey)
          {
            user = muReference;
            break;
          }
        }
      }
      
      return user;
    }
    /// <summary>
    /// Returns the first case-insensitive name match, or null; a null username gives null because
    /// FindUsersByName then returns an empty collection. userIsOnline has no effect.
    /// </summary>
    public override MembershipUser GetUser(string username, bool userIsOnline)
    {
      MembershipUser user = null;

      int total;
      foreach (MembershipUser muReference in FindUsersByName(username, 0, 1024, out total))
      {
        user = muReference;
        break;
      }

      return user;
		}
		/// <summary>
		/// Gives an empty string, not null, when no user has exactly this email.
		/// </summary>
		public override string GetUserNameByEmail(string email)
		{
      string userName = "";

      int total;
      foreach (MembershipUser muReference in FindUsersByEmail(email, 0, 1024, out total))
      {
        userName = muReference.UserName;
        break;
      }

      return userName;
		}

    /// <summary>
    /// Generates a 14-character password with at least one non-alphanumeric character, and stores
    /// its encrypted form when the lower-cased name has a dictionary entry; answer is not checked.
    /// </summary>
    public override string ResetPassword(string username, string answer)
    {
      string resetPassword = Membership.GeneratePassword(14, 1);      // new password

      // User password needs to be in _passwordDictionary to be changed
      string key = username.ToLower();
      lock (_passwordDictionary)
      if (_passwordDictionary.ContainsKey(key))
      {
        _passwordDictionary[username.ToLower()] = EncryptString(resetPassword);
      }

      return resetPassword;
    }

		public override bool UnlockUser(string userName)
		{
      return false;
		}
		/// <summary>
		/// Copies only Comment onto the stored user found by name; other properties of the passed
		/// object are not carried over unless it is the stored object itself.
		/// </summary>
		public override void UpdateUser(MembershipUser user)
		{
      // Retrieve user from _membershipUserCollection for update
      MembershipUser updateUser = GetUser(user.UserName, false);
      if (updateUser != null)
      {
          updateUser.Comment = user.Comment;
      }
    }

		/// <summary>
		/// Encrypts the given password and compares the text with the stored entry for the
		/// lower-cased name. An unknown name gives false, and any exception, such as one from a
		/// null username, is traced and turned into false.
		/// </summary>
		public override bool ValidateUser(string username, string password)
		{
      bool valid = false;
      
      try 
      {
        string key = username.ToLower();
        if (_passwordDictionary.ContainsKey(key))
        {
          valid = (EncryptString(password) == _passwordDictionary[key]);
        }
        else 
        {
          valid = false;
        }
      }
      catch (Exception ex)
      {
        Trace.WriteLine("Exception: " + ex.Message);
        valid = false;
      }

      return valid;
		}
#endregion abstract func


#region encryption func
    /// <summary>
    /// Null stays null and an empty string stays empty without calling Cryptography, so both map to
    /// themselves and compare equal to stored values made the same way.
    /// </summary>
    public string EncryptString(string encryptValue) 
    {
      string encryptText = null;
      if (encryptValue != null)
      {
        if (encryptValue != "")
        {
          encryptText = _cryptography.EncryptToString(encryptValue);
        }
        else 
        {
          encryptText = "";
        }
      }

      return encryptText;
    }
    /// <summary>
    /// Mirror of EncryptString: null and empty pass through, and anything else goes to
    /// DecryptToString.
    /// </summary>
    public string DecryptString(string encryptedValue) 
    {
      string decryptedText = null;
      if (encryptedValue != null)
      {
        if (encryptedValue != "")
        {
          decryptedText = _cryptography.DecryptToString(encryptedValue);
        }
        else 
        {
          decryptedText = "";
        }
      }

      return decryptedText;
    }
#endregion encryption func
	}

	/// <summary>
	/// Active Directory membership provider whose credential entries in configuration name
	/// appSettings keys rather than holding the credentials; Initialize swaps in the appSettings
	/// values before the base provider sees them.
	/// </summary>
	internal class OpusProtectedActiveDirectoryMembershipProvider : ActiveDirectoryMembershipProvider 
	{
    #region fields
    /// <summary>
    /// Used by EncryptString and DecryptString; Initialize here does not use it.
    /// </summary>
    OpusProtectedConfigurationProvider provider;
		#endregion fields

		public OpusProtectedActiveDirectoryMembershipProvider() 
		{
			Trace.WriteLine("OpusProtectedActiveDirectoryMembershipProvider");

      // Initialized at once with the name AdProvider and no values, which only sets the provider's
      // Name.
      provider = new OpusProtectedConfigurationProvider();
      NameValueCollection emptyValues = new NameValueCollection();  // Empty config values
      provider.Initialize("AdProvider", emptyValues);
		}

		public override void Initialize(string name, NameValueCollection configurationValues) 
		{
			Trace.WriteLine(string.Format("ProtectedActiveDirectoryMembershipProvider.Initialize('{0}')", name));

      // configurationValues contain values from Web.config.
      // Realize, that in Web.config values are written as 'connectionUsername="connectionUsername" connectionPassword="connectionPassword"'
      // here connectionUsername='connectionUsername' and connectionPassword='connectionPassword' (i.e. the value contains the key string) 
      // 
      // Pull ProtectedData values from app.config and override
      NameValueCollection _appsettings = System.Configuration.ConfigurationManager.AppSettings;
      // Example: configuration connectionUsername="AdUser" with appSettings AdUser=X makes the
      // base receive X, and an absent appSettings entry leaves an empty user name. An empty key or
      // a missing entry is reported through Trace.Assert, which does not stop the method.
      if (configurationValues["connectionUsername"] != null)
      {
        string connectionUsernameKey = configurationValues["connectionUsername"];
        Trace.Assert(connectionUsernameKey != "");
        if (connectionUsernameKey != "")
        {
          string connectionUsername = "";   // default = no username
          Trace.Assert(_appsettings[connectionUsernameKey] != null);
          if (_appsettings[connectionUsernameKey] != null)
          {
            connectionUsername = _appsettings[connectionUsernameKey];
          }
          // Change username in provider
          configurationValues.Remove("connectionUsername");
          // Add follows Remove because NameValueCollection.Add appends to a key that already
          // exists, which would join the key text and the value with a comma.
          configurationValues.Add("connectionUsername", connectionUsername);
        }
      }
      // Same swap for the password: the configured text is an appSettings key, and an absent entry
      // leaves an empty password.
      if (configurationValues["connectionPassword"] != null)
      {
        string connectionPasswordKey = configurationValues["connectionPassword"];
        Trace.Assert(connectionPasswordKey != "");
        if (connectionPasswordKey != "")
        {
          string connectionPassword = "";   // default = no password
          Trace.Assert(_appsettings[connectionPasswordKey] != null);
          if (_appsettings[connectionPasswordKey] != null)
          {
            connectionPassword = _appsettings[connectionPasswordKey];
          }
          // Change password in provider
          configurationValues.Remove("connectionPassword");
          configurationValues.Add("connectionPassword", connectionPassword);
        }
      }

      // Receives the collection with the real credentials in place; a null configurationValues
      // never gets this far, because the indexer above throws first.
      base.Initialize (name, configurationValues);
		}

    /// <summary>
    /// An empty string maps to itself; any other value, null included, goes to the
    /// protected-configuration provider's Cryptography.
    /// </summary>
    public String EncryptString(string encryptValue) 
    {
      string encryptText = "";
      if (encryptValue != "")
      {
        encryptText = provider.EncryptString(encryptValue);
      } 
      else 
      {
        encryptText = "";
      }

      return encryptText;
    }
    /// <summary>
    /// Inverse of EncryptString, with the same empty-string pass-through.
    /// </summary>
    public String DecryptString(string encryptedValue) 
    {
      string decryptedText = "";
      if (encryptedValue != "")
      {
        decryptedText = provider.DecryptString(encryptedValue);
      }
      else 
      {
        decryptedText = "";
      }

      return decryptedText;
    }
  }

  /// <summary>
  /// Protected-configuration provider that encrypts a whole configuration section as one string and
  /// wraps it in an EncryptedData element; Decrypt reverses this and rebuilds the original element.
  /// </summary>
  internal class OpusProtectedConfigurationProvider : ProtectedConfigurationProvider 
	{
		#region fields
    Cryptography _cryptography;
    string _name;
		#endregion fields

    public OpusProtectedConfigurationProvider() 
    {
      Trace.WriteLine("OpusProtectedConfigurationProvider()");
      _cryptography = new Cryptography();
    }

		/// <summary>
		/// Keeps only the name; configurationValues is not read, so null or empty both work.
		/// </summary>
		public override void Initialize(string name, NameValueCollection configurationValues) 
    {
      Trace.WriteLine("OpusProtectedConfigurationProvider.Initialize()");
      _name = name;
    }

		public override string Name
		{
      get 
      {
        return _name;
      }
		}

    /// <summary>
    /// Encrypts the node's full OuterXml and parses
    /// &lt;EncryptedData&gt;text&lt;/EncryptedData&gt;. The encrypted text goes into the markup
    /// unescaped, so LoadXml succeeds only if it contains no characters such as &lt; or &amp;.
    /// Decrypt reads it back through InnerText.
    /// </summary>
    public override XmlNode Encrypt(XmlNode node)
    {
      Trace.WriteLine("OpusProtectedConfigurationProvider.Encrypt()");

      // encrypt our config section
      string encryptedData = EncryptString(node.OuterXml);

      // load encyrypted data
      XmlDocument tempDoc = new XmlDocument();
      // With no resolver, loading never fetches external entities or DTDs.
      tempDoc.XmlResolver = null;
      tempDoc.PreserveWhitespace = true;  //we MUST preserve whitespace
      tempDoc.LoadXml("<EncryptedData>" + encryptedData + "</EncryptedData>");

      return tempDoc.DocumentElement;
    }

    /// <summary>
    /// Decrypts the InnerText and loads it as a document whose root element is returned, so the
    /// decrypted text must be one well-formed element, as Encrypt's OuterXml input was.
    /// </summary>
    public override XmlNode Decrypt(XmlNode encryptedNode)
    {
      Trace.WriteLine("OpusProtectedConfigurationProvider.Decrypt()");

      // get encrypted data
      string encryptedData = encryptedNode.InnerText;
      // decrypt it
      string decryptedData = DecryptString(encryptedData);

      //load decrypted data
      XmlDocument tempDoc = new XmlDocument();
      tempDoc.XmlResolver = null;
      tempDoc.PreserveWhitespace = true;  //we MUST preserve whitespace
      tempDoc.LoadXml(decryptedData);

      //return result
      return tempDoc.DocumentElement;
    }

    public string EncryptString(string encryptValue) 
    {
      return _cryptography.EncryptToString(encryptValue);
    }
    public string DecryptString(string encryptedValue) 
    {
      return _cryptography.DecryptToString(encryptedValue);
    }
  }
}
