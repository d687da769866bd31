/*
 * Wraps the Win32 LogonUser and CloseHandle calls to check Windows credentials and obtain account
 * tokens, then reads an account's SID, NT account name and group names from a token. Tokens are
 * passed around as plain int handles. LogonUser with logoffUser false hands one to the caller, who
 * passes it to GetSidFromToken or GetGroups and releases it with LogoffUser; GetSidFromUser does
 * all three steps in one call. Failures in the lookup methods are traced and turned into null, an
 * empty string or an empty list.
 */
using System;
using System.Diagnostics;
using System.Security;
using System.Security.Principal;
using System.Threading;
using System.DirectoryServices.ActiveDirectory;
using System.Runtime.InteropServices;
using System.DirectoryServices;
using System.Collections.Generic;

namespace OPUS.General
{
    [DirectoryServicesPermission(System.Security.Permissions.SecurityAction.Assert)]
    public class LogonWin32
    {
        #region Functions

        /// <summary>
        /// Only interactive logon (2) with the default provider (0) is used below.
        /// </summary>
        private const long LOGON32_LOGON_INTERACTIVE = 2;
        private const long LOGON32_LOGON_NETWORK = 3;

        private const long LOGON32_PROVIDER_DEFAULT = 0;
        private const long LOGON32_PROVIDER_WINNT35 = 1;
        private const long LOGON32_PROVIDER_WINNT40 = 2;
        private const long LOGON32_PROVIDER_WINNT50 = 3;

        /// <summary>
        /// The native parameter order is user, domain, password, unlike the public overloads, which
        /// take user, password, domain.
        /// </summary>
        [DllImport("advapi32.dll")]
        private static extern bool LogonUser(
            String lpszUsername,
            String lpszDomain,
            String lpszPassword,
            int dwLogonType,
            int dwLogonProvider,
            ref IntPtr phToken);

        [DllImport("kernel32.dll")]
        private static extern bool CloseHandle(IntPtr phToken);

        /// <summary>
        /// Logon using Windows API
        /// username
        /// password
        /// domain
        /// </summary>
        /// <returns>bool</returns>
        public static bool LogonUser(String username, String password, String domain)
        {
            // Only checks the credentials. The token is closed straight away, so true simply means
            // the logon succeeded.
            int token = 0;

            return (LogonUser(username, password, domain, ref token, true));
        }

        /// <summary>
        /// Logon using Windows API
        /// username
        /// password
        /// domain
        /// </summary>
        /// <returns>bool</returns>
        public static bool LogonUser(String username, String password, String domain, ref int riToken, bool logoffUser)
        {
            // A domain prefix is stripped from username, so DOMAIN\jdoe becomes jdoe and only the
            // domain argument selects the domain. With logoffUser true the token is closed at once
            // and riToken stays 0. With it false the handle is returned in riToken and must later
            // be released with LogoffUser.
            bool ok = false;
            riToken = 0;

            IntPtr tokenHandle = IntPtr.Zero;

            // remove windows domain from user
            int pos = username.IndexOf("\\");
            if (pos != -1)
            {
                username = username.Substring(pos + 1);
            }

            // Logon using Windows API
            if (LogonUser(username, domain, password, (int)LOGON32_LOGON_INTERACTIVE, (int)LOGON32_PROVIDER_DEFAULT, ref tokenHandle))
            {
                if (logoffUser)
                {
                    riToken = 0;
                    // Logoff first
                    CloseHandle(tokenHandle);
                }
                else
                {
                    riToken = tokenHandle.ToInt32();
                }

                ok = true;
            }
            else
            {
                // Logoff first
                CloseHandle(tokenHandle);
                // After a failed logon, riToken is always 0.
                riToken = 0;
                ok = false;
            }

            return (ok);
        }

        ///<summary>
        /// Logoff user
        /// riToken:    Account token from LogonUser
        ///             riToken will be set to 0
        ///</summary>
        public static bool LogoffUser(ref int riToken)
        {
            //log off the current user
            bool ok = false;
            // Closes a token from LogonUser and resets riToken to 0, so a second call with the
            // same variable returns false instead of closing the handle again.
            if (riToken != 0)
            {
                ok = CloseHandle(new IntPtr(riToken));
                riToken = 0;
            }
            else
                ok = false;

            return (ok);
        }
        #endregion

        #region windows functions
        public static SecurityIdentifier GetSidFromUser(string username, string password, string domain)
        {
            SecurityIdentifier sid = null;
            try
            {
                int riToken = 0;
                // The token is kept open only long enough to read the SID and is then closed. The
                // result is null when the logon fails or an exception occurs.
                if (LogonUser(username, password, domain, ref riToken, false))
                {
                    sid = GetSidFromToken(riToken);
                    LogoffUser(ref riToken);
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
            return (sid);
        }

        public static SecurityIdentifier GetSidFromToken(int accountToken)
        {
            SecurityIdentifier sid = null;

            try
            {
                // The token is not closed here; the caller still owns it.
                sid = new WindowsIdentity(new IntPtr(accountToken)).User;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                sid = null;
            }
            return (sid);
        }

        /// <summary>
        /// Translate Security id to NT Account Name, domain + user, like MyDomain\jsmith
        /// </summary>
        public static string GetNtAccountFromSid(SecurityIdentifier sid)
        {
            // Gives an empty string for a null SID, or when translation throws, for example for an
            // account that cannot be resolved.
            string accountName = "";
            try
            {
                if (sid != null)
                    accountName = sid.Translate(typeof(System.Security.Principal.NTAccount)).Value;
                else
                    accountName = "";
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                accountName = "";
            }

            return (accountName);
        }

        /// <summary>
        /// Lists the token's groups as NT account names. The thread principal is saved and switched
        /// to one built from the token, and the token's identity is impersonated while the groups
        /// are read. The finally block undoes the impersonation and restores the principal even
        /// after an exception. An unauthenticated identity gives an empty list.
        /// </summary>
        public static List<string> GetGroups(int accountToken)
        {
            List<string> groups = new List<string>();
            WindowsImpersonationContext wic = null;
            IPrincipal currentPrincipal = null;
            IntPtr pPrincipal = new IntPtr(accountToken);

            try
            {
                WindowsIdentity currentIdentity = new WindowsIdentity(pPrincipal);
                WindowsPrincipal p = new WindowsPrincipal(currentIdentity);

                if (currentIdentity.IsAuthenticated)
                {
                    // Set the policy for the current app domain to Windows Principal
                    AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal);

                    currentPrincipal = Thread.CurrentPrincipal;
                    WindowsIdentity currentWindowsIdentity = Thread.CurrentPrincipal.Identity as WindowsIdentity;

                    // Change to another principal
                    Thread.CurrentPrincipal = p;
                    // Start impersonation
                    wic = currentIdentity.Impersonate();

                    foreach (IdentityReference group in currentIdentity.Groups)
                    {
                        string accountName;
                        try
                        {
                            accountName = group.Translate(typeof(System.Security.Principal.NTAccount)).Value;
                        }
                        catch (Exception ex)
                        {
                            Trace.WriteLine("Exception: " + ex.Message);
                            // A group that cannot be translated is kept as its SID string, so the
                            // list still has one entry per group.
                            accountName = group.Value;
                        }
                        groups.Add(accountName);
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
            finally
            {
                // Revert Impersonation
                if (wic != null)
                    wic.Undo();
                // Restore Principal
                if (currentPrincipal != null)
                    Thread.CurrentPrincipal = currentPrincipal;
            }

            return (groups);
        }
        #endregion

        /// <summary>
        /// Domains(aka: Active Directory) currently logged in
        /// </summary>
        public static List<string> GetDomainList()
        {
            // Returns a single entry, the name of the current domain. Exceptions from
            // Domain.GetCurrentDomain are not caught here and reach the caller.
            List<string> domainList = new List<string>();
            Domain domain = Domain.GetCurrentDomain();
            domainList.Add(domain.Name);

            return (domainList);
        }


    }
}
