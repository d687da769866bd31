/*
 * Makes sure a subfolder exists next to the running assembly and grants the Network Service
 * account write access to it.
 */
using System.Linq;
using System.Reflection;
using System.Security.AccessControl;
using System.Security.Principal;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public static class FolderPermissionHelper
    {
        public static void SetFolderPermission(string subDirectory)
        {
            var securityIdentifier = new SecurityIdentifier(WellKnownSidType.NetworkServiceSid, null);
            // The account name is resolved from its well-known SID rather than written as text, so
            // localized Windows account names still match.
            var networkServiceName = securityIdentifier.Translate(typeof(NTAccount)).Value;

            var executingAssemblyLocation = new System.IO.FileInfo(Assembly.GetExecutingAssembly().Location);
            // The argument is used as a search pattern. If anything matches, the first match is
            // used; otherwise a folder with that name is created.
            var directoryInfos = executingAssemblyLocation.Directory.GetDirectories(subDirectory);

            var subfolderInfo =
                directoryInfos.Any()
                    ? directoryInfos.First()
                    : executingAssemblyLocation.Directory.CreateSubdirectory(subDirectory);

            var accControl = subfolderInfo.GetAccessControl();

            // These rules are built without inheritance flags, so they apply to the folder itself.
            // Nothing is written until SetAccessControl below.
            accControl.AddAccessRule(new FileSystemAccessRule(networkServiceName, FileSystemRights.WriteData,
                AccessControlType.Allow));
            accControl.AddAccessRule(new FileSystemAccessRule(networkServiceName, FileSystemRights.AppendData,
                AccessControlType.Allow));
            accControl.AddAccessRule(new FileSystemAccessRule(networkServiceName, FileSystemRights.Write,
                AccessControlType.Allow));

            subfolderInfo.SetAccessControl(accControl);
        }
    }
}
