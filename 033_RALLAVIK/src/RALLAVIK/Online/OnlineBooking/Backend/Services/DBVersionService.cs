/*
 * Decides whether a database is new enough for individual features by comparing the Build part of
 * its version with a minimum build registered for each feature. The static constructor fills the
 * table once. IsFeatureSupported reads the version from the database, while
 * IsFeatureSupportedForVersion uses a version the caller already holds. CheckDatabaseVersion turns
 * an unsupported result into an exception that carries a status code. Every lookup throws
 * NotSupportedException for a feature that has no entry.
 */
using System;
using System.Net;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public static class DBVersionService
    {
        /// <summary>
        /// Maps each feature to the lowest Build number it needs. Only features added in the static
        /// constructor can be checked; any other feature makes the lookups throw.
        /// </summary>
        private static readonly System.Collections.Generic.Dictionary<FeatureDatabaseDependency, int> _requiredVersions;

        static DBVersionService()
        {
            _requiredVersions = new System.Collections.Generic.Dictionary<FeatureDatabaseDependency, int>();
            _requiredVersions.Add(FeatureDatabaseDependency.InsuranceAuditIntegration, 2596);
            _requiredVersions.Add(FeatureDatabaseDependency.HelseNorgeIntegration, 2610);
            _requiredVersions.Add(FeatureDatabaseDependency.InvoiceExportV2, 2640);
            _requiredVersions.Add(FeatureDatabaseDependency.OptinStartUpDate, 2689);
        }

        public static bool IsFeatureSupported(FeatureDatabaseDependency feature, ConnectionString connectionString)
        {
            if (!_requiredVersions.ContainsKey(feature))
            {
                throw new NotSupportedException($"The feature {feature} is not registered. Check initialization code.");
            }

            var databaseCompatibilityDac = new DatabaseCompatibilityDAC(connectionString);
            // Only Build is compared, never Major or Minor. For example, a database at build 2610
            // supports HelseNorgeIntegration (2610 >= 2610) but not InvoiceExportV2 (2610 < 2640).
            return databaseCompatibilityDac.GetDatabaseVersion().Build >= _requiredVersions[feature];
        }

        public static bool IsFeatureSupportedForVersion(FeatureDatabaseDependency feature, Version currentVersion)
        {
            if (!_requiredVersions.ContainsKey(feature))
            {
                throw new NotSupportedException($"The feature {feature} is not registered. Check initialization code.");
            }

            // Same comparison as IsFeatureSupported, without querying the database, so a version
            // read once can be checked against several features.
            return currentVersion.Build >= _requiredVersions[feature];
        }

        public static int RequiredVersion(FeatureDatabaseDependency feature)
        {
            if (!_requiredVersions.ContainsKey(feature))
            {
                throw new NotSupportedException($"The feature {feature} is not registered. Check initialization code.");
            }

            return _requiredVersions[feature];
        }

        public static void CheckDatabaseVersion(ConnectionString connectionString, FeatureDatabaseDependency feature)
        {
            if (!IsFeatureSupported(feature, connectionString))
            {
                // Only IsFeatureSupported queries the database. RequiredVersion just reads the
                // table to put the needed build number into the message.
                var requiredVersion = RequiredVersion(feature);
                // The exception carries HttpStatusCode.PreconditionFailed together with the
                // database name taken from the connection string.
                throw new CoreException($"Upgrade required. The opus database {connectionString.DatbaseName} must be upgraded to DBVersion {requiredVersion}. Use the V7 client application to upgrade the database.", HttpStatusCode.PreconditionFailed);
            }
        }
    }
}
