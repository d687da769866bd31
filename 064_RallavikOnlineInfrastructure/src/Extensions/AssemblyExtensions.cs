/*
 * Creates a subdirectory next to the assembly's file, or returns it if it already exists; the
 * second method also grants the NETWORK SERVICE account Modify rights through Windows access
 * control.
 */
using System.IO;
using System.Reflection;
using System.Security.AccessControl;
using System.Security.Principal;

namespace Rallavik.Online.Infrastructure.Extensions;

public static class AssemblyExtensions
{
    public static DirectoryInfo CreateDirectory(this Assembly assembly, string path)
    {
        DirectoryInfo result = new FileInfo(assembly.Location).Directory.CreateSubdirectory(path);
        return result;
    }

    public static DirectoryInfo CreateDirectoryAndGrantFullAccess(this Assembly assembly, string path)
    {
        DirectoryInfo result = new FileInfo(assembly.Location).Directory.CreateSubdirectory(path);
        var ds = result.GetAccessControl();
        string sid = new SecurityIdentifier(WellKnownSidType.NetworkServiceSid, null)
                                   .Translate(typeof(NTAccount))
                                   .Value;
        // No inheritance flags are given, so the rule covers the directory itself and is not
        // inherited by files or folders created inside it.
        ds.AddAccessRule(new FileSystemAccessRule(sid, FileSystemRights.Modify, AccessControlType.Allow));
        result.SetAccessControl(ds);
        return result;
    }
}
