using OPUS.BusinessLogic.Entities;
using OPUS.DataAccess.Dental;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.DA.ADO
{
    /// <summary>
    /// Reads HPR web-service settings from the RegExternalService row and its linked certificate
    /// blob, and classifies how complete that configuration is.
    /// </summary>
    public class HprSettingsAccessor
    {
        private static readonly Guid HprExternalServiceGuid =
            new Guid("84F71B0C-6ADA-446D-A4DA-81323865537D");

        /// <summary>
        /// Returns a settings object in every case; fields stay unset when the row, its certificate
        /// link or the certificate blob is missing, so callers should check IsComplete rather than
        /// null.
        /// </summary>
        public HprWebserviceSettings GetActiveSettings()
        {
            HprWebserviceSettings settings = new HprWebserviceSettings();

            DataRow regRow = FetchRegExternalServiceRow();
            if (regRow == null)
            {
                return settings;
            }
            ApplyRegistrationRow(settings, regRow);

            // The certificate link is checked separately because URL values can be present without
            // a certificate.
            if (regRow["Certificate_GUID"] == DBNull.Value)
            {
                return settings;
            }

            string certificateJson = FetchCertificateJson((Guid)regRow["Certificate_GUID"]);
            if (certificateJson == null)
            {
                return settings;
            }
            ApplyCertificateBlob(settings, certificateJson);

            return settings;
        }

        /// <summary>
        /// Determines whether the HPR registration is active and holds all the
        /// values needed to call the service.
        /// </summary>
        public HprConfigurationState GetConfigurationState()
        {
            // Any exception, including a failed database read or a non-UTF-8 blob, is reported as
            // Invalid rather than thrown.
            try
            {
                DataRow regRow = FetchRegExternalServiceRow();
                // IsConfigured guarantees a non-null Certificate_GUID, so the cast below cannot
                // meet DBNull.
                if (!IsConfigured(regRow))
                {
                    return HprConfigurationState.NotConfigured;
                }

                HprWebserviceSettings settings = new HprWebserviceSettings();
                ApplyRegistrationRow(settings, regRow);

                string certificateJson = FetchCertificateJson((Guid)regRow["Certificate_GUID"]);
                if (certificateJson != null)
                {
                    ApplyCertificateBlob(settings, certificateJson);
                }

                // A missing or unparsable certificate blob leaves ClientId, Kid and RsaPrivateKey
                // empty, which yields Incomplete rather than NotConfigured.
                return IsComplete(settings)
                    ? HprConfigurationState.Configured
                    : HprConfigurationState.Incomplete;
            }
            catch (Exception)
            {
                return HprConfigurationState.Invalid;
            }
        }

        public static bool IsComplete(HprWebserviceSettings settings)
        {
            return !string.IsNullOrEmpty(settings.ApiBaseUrl) &&
                   !string.IsNullOrEmpty(settings.TokenEndpoint) &&
                   !string.IsNullOrEmpty(settings.Audience) &&
                   !string.IsNullOrEmpty(settings.ClientId) &&
                   !string.IsNullOrEmpty(settings.Kid) &&
                   !string.IsNullOrEmpty(settings.RsaPrivateKey);
        }

        /// <summary>
        /// A null Active value counts as inactive.
        /// </summary>
        public static bool IsConfigured(DataRow row)
        {
            return row != null &&
                   row["Active"] != DBNull.Value &&
                   Convert.ToBoolean(row["Active"]) &&
                   row["Certificate_GUID"] != DBNull.Value;
        }

        /// <summary>
        /// Reads the row that tracks the active HPR registration.
        /// </summary>
        private static DataRow FetchRegExternalServiceRow()
        {
            string sql =
                "SELECT URL, URL2, Active, Certificate_GUID FROM RegExternalService " +
                "WHERE ExternalService_GUID=@Guid";
            List<SqlParameter> pars = new List<SqlParameter>();
            pars.Add(new SqlParameter("@Guid", HprExternalServiceGuid));
            DataSet ds = DatabaseFactory.ExecuteDataSet(sql, null, pars);
            // Only the first row is used if several registrations share the service GUID.
            if (ds.Tables.Count == 0 || ds.Tables[0].Rows.Count == 0)
            {
                return null;
            }
            return ds.Tables[0].Rows[0];
        }

        /// <summary>
        /// Reads the JWK certificate blob for the given certificate.
        /// </summary>
        private static string FetchCertificateJson(Guid certificateGuid)
        {
            DataSet ds = new CertificateFetcher().GetCertificateByCertificateGUID(certificateGuid);
            // Zero or several matching certificate rows are both treated as no certificate.
            if (ds.Tables["Certificate"].Rows.Count != 1)
            {
                return null;
            }
            byte[] blob = (byte[])ds.Tables["Certificate"].Rows[0]["Certificate"];
            return System.Text.Encoding.UTF8.GetString(blob);
        }

        /// <summary>
        /// Copies the registration row's connection attributes onto the settings object.
        /// Also derives <see cref="HprWebserviceSettings.Audience"/> from the authority of
        /// <see cref="HprWebserviceSettings.TokenEndpoint"/>.
        /// </summary>
        public static void ApplyRegistrationRow(HprWebserviceSettings settings, DataRow row)
        {
            settings.ApiBaseUrl = NormalizeApiBaseUrl(row["URL"] as string);
            settings.TokenEndpoint = row["URL2"] as string;

            Uri tokenEndpoint;
            if (Uri.TryCreate(settings.TokenEndpoint, UriKind.Absolute, out tokenEndpoint))
            {
                settings.Audience = tokenEndpoint.GetLeftPart(UriPartial.Authority) + "/";
            }
        }

        /// <summary>
        /// Normalizes a user-entered HPR API endpoint so it can be used as the
        /// base address for a <see cref="System.Net.Http.HttpClient"/>: the query
        /// is dropped and a trailing slash is ensured. Returns <c>null</c> when
        /// the value is not a valid absolute HTTP or HTTPS URL.
        /// </summary>
        private static string NormalizeApiBaseUrl(string url)
        {
            Uri parsed;
            if (string.IsNullOrWhiteSpace(url) ||
                !Uri.TryCreate(url.Trim(), UriKind.Absolute, out parsed) ||
                (parsed.Scheme != Uri.UriSchemeHttps && parsed.Scheme != Uri.UriSchemeHttp))
            {
                return null;
            }

            string normalized = parsed.GetLeftPart(UriPartial.Path);
            return normalized.EndsWith("/") ? normalized : normalized + "/";
        }

        /// <summary>
        /// Parses the JWK certificate blob (<c>client_id</c>, private JWK) and
        /// copies its values onto the settings object. A blob that cannot be
        /// parsed is skipped.
        /// </summary>
        public static void ApplyCertificateBlob(HprWebserviceSettings settings, string certificateJson)
        {
            HprCertificateBlob blob;
            try
            {
                // Only JsonException is caught; other failures propagate to the caller.
                blob = JsonConvert.DeserializeObject<HprCertificateBlob>(certificateJson);
            }
            catch (JsonException)
            {
                return;
            }
            if (blob == null)
            {
                return;
            }
            settings.ClientId = blob.ClientId;
            settings.RsaPrivateKey = blob.RsaPrivateKey;
            settings.Kid = blob.PrivateJwk != null ? blob.PrivateJwk.Kid : null;
        }
    }
}
