/*
 * Reports whether a SQL Server Management Objects assembly of a listed version can be loaded, by
 * trying a reflection-only load of its full strong name for each SqlServerVersions value until one
 * succeeds.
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
            return Enum.GetValues(typeof(SqlServerVersions)).Cast<SqlServerVersions>().Any(CheckSmoAssemblyVersion);
        }
        public bool CheckSmoAssemblyVersion(SqlServerVersions pVersion)
        {
            // SQL2008 maps to version 10.0 and SQL2012 to 11.0; any other value falls through to
            // false.
            switch (pVersion)
            {
                case SqlServerVersions.SQL2008:
                    return CheckSmoAssemblyVersion(10, 0);
                case SqlServerVersions.SQL2012:
                    return CheckSmoAssemblyVersion(11, 0);
            }
            return false;
        }

        public bool CheckSmoAssemblyVersion(int pMajorVersion, int pMinorVersion = 0)
        {
            var assemlyName = string.Format("Microsoft.SqlServer.Smo, Version={0}.{1}.0.0, Culture=neutral, PublicKeyToken=89845dcd8080cc91", pMajorVersion, pMinorVersion);
            try
            {
                // A missing assembly surfaces as an IOException, which maps to false; other
                // exception types are not caught and reach the caller.
                Assembly.ReflectionOnlyLoad(assemlyName);
                return true;
            }
            catch (IOException) { }
            return false;
        }

        public enum SqlServerVersions
        {
            SQL2008,
            SQL2012
        }
    }
}
