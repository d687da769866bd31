/*
 * Reports whether the SQL Server management objects assembly can be loaded for reflection at any
 * known major version. CheckSmoExists walks the SqlServerVersions values and stops at the first
 * success. The enum overload maps SQL2008 to major version 10 and SQL2012 to 11. The integer
 * overload builds the strong assembly name and tries the load.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;

namespace OPUS.DataAccess
{
    public class SmoAssemblyService
    {
        public bool CheckSmoExists()
        {
            var versions = Enum.GetValues(typeof (SqlServerVersions))
                .Cast<SqlServerVersions>();

            return versions.Any(CheckSmoAssemblyVersion);
        }

        public bool CheckSmoAssemblyVersion(SqlServerVersions pVersion)
        {
            switch (pVersion)
            {
                case SqlServerVersions.SQL2008:
                    return CheckSmoAssemblyVersion(10);
                case SqlServerVersions.SQL2012:
                    return CheckSmoAssemblyVersion(11);
                default:
                    return false;
            }
        }

        public bool CheckSmoAssemblyVersion(int pMajorVersion, int pMinorVersion = 0)
        {
            var assemblyString = string.Format(
                "Microsoft.SqlServer.Smo, Version={0}.{1}.0.0, Culture=neutral, PublicKeyToken=89845dcd8080cc91", 
                pMajorVersion, pMinorVersion);
            try
            {
                // A missing assembly raises FileNotFoundException, an IOException, which falls
                // through to false; other exception types escape to the caller.
                Assembly.ReflectionOnlyLoad(assemblyString);
                return true;
            }
            catch (IOException)
            {
                // No need to do anything here. We return false.
            }

            return false;
        }

        public enum SqlServerVersions
        {
            SQL2008,
            SQL2012
        }
    }
}
