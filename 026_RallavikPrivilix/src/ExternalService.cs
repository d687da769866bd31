/*
 * Validates external person-service settings read from datasets and builds an
 * ExternalServiceConfig in two steps. IsExternalServiceCofigured checks the first row's URL and
 * creates the config. IsHelseIDValid must come after it, since it writes AuthorizationURL and
 * HelseID onto that same object through the ref parameter, and a null config would make those
 * writes throw.
 */
using System;
using System.Text;
using System.Data;
using Newtonsoft.Json;

namespace Rallavik.Privilix
{
    public static class ExternalService
    {
        public class ExternalServiceConfig
        {
            public string URL;
            public string AuthorizationURL;
            public string HelseID;
        }

        public static bool IsExternalServiceCofigured(DataSet dsService, out string errorMessage, out ExternalServiceConfig esConfig)
        {
            errorMessage = string.Empty;
            esConfig = null;

            // Only the first row of the first table is read; any extra rows are ignored.
            if (dsService.Tables[0].Rows.Count == 0)
            {
                errorMessage = "External service for Persontjenesten is not configured.";
                return false;
            }

            string url = dsService.Tables[0].Rows[0]["URL"].ToString();

            if (string.IsNullOrEmpty(url))
            {
                errorMessage = "Missing URL for Persontjenesten.";
                return false;
            }

            esConfig = new ExternalServiceConfig
            {
                URL = url
            };

            return true;
        }


        public static bool IsHelseIDValid(DataSet ds, out string errorMessage, ref ExternalServiceConfig esConfig)
        {
            errorMessage = string.Empty;
            if (ds.Tables[0].Rows.Count == 0)
            {
                errorMessage = "Missing HelseID.";
                return false;
            }

            DataRow dr = ds.Tables[0].Rows[0];
            // The row counts only when its stored DatabaseCreationDate is present and equals
            // sysDBCreationDate, which ties the credentials to this database.
            if (string.IsNullOrEmpty(dr["DatabaseCreationDate"].ToString()))
            {
                errorMessage = "HelseID is not created in this database.";
                return false;
            }

            DateTime dbCreationDate = (DateTime)dr["databaseCreationDate"];
            if ((DateTime)dr["sysDBCreationDate"] != dbCreationDate)
            {
                errorMessage = "HelseID is not created in this database.";
                return false;
            }

            esConfig.AuthorizationURL = dr["AuthorizationURL"].ToString();
            // The Certificate bytes are decoded as UTF-8 text and stored in HelseID.
            esConfig.HelseID = Encoding.UTF8.GetString((byte[])dr["Certificate"]);

            return true;
        }
    }
}
