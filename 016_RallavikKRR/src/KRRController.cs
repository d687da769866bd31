/*
 * Entry point for contact lookups. The constructor stores URLs, issuer and certificates in static
 * members that Authorize and BaseHandler read. Each lookup first fetches an access token from the
 * authorization URL and stores it in AccessToken, then queries persons at the KRR URL with that
 * token. Because all settings are static, constructing another controller replaces them for every
 * instance.
 */
using System.Collections.Generic;
using System.Security.Cryptography.X509Certificates;
using Rallavik.KRR.Commands;

namespace Rallavik.KRR
{
    public enum ResponseType
    {
        AuthorizeResponse,
        PersonsResponse,
        ErrorResponse
    }

    public enum UpdateType
    {
        None,
        AllPatients,
        OnlyPatientsWithoutMobilAndEmail
    }

    public class KRRController
    {
        #region Constants
        private const string AuthorizeBaseUriForTest = "https://ver2.maskinporten.no";
        private const string AuthorizeBaseUriForProd = "https://maskinporten.no";
        private const string KrrBaseUriForTest = "https://krr-ver2.digdir.no";
        private const string KrrBaseUriForProd = "https://krr.digdir.no";
        private const string IssuerForTest = "YOUR-ISSUER-GUID";
        private const string IssuerForProd = "YOUR-ISSUER-GUID";
        #endregion

        /// <summary>
        /// IsLogToFile turns on BaseHandler.LogToFile, which writes to LogFileName.
        /// </summary>
        public static bool IsLogToFile = false;
        public static string LogFileName = @"C:\OpusLogFiles\krr.txt";


        public static string UserDefinedKrrUrl { get; set; }
        public static string UserDefinedAuthorizationUrl { get; set; }
        public static string UserDefinedIssuerGuid { get; set; }

        /// <summary>
        /// Read by Authorize.Request.GetJsonBody; it needs a certificate with a usable private key,
        /// and a null collection makes its foreach throw.
        /// </summary>
        public static X509Certificate2Collection CertificateList;
        public static string AccessToken;

        public KRRController(string krrUrl, string authorizationUrl, string userDefinedIssuer, X509Certificate2Collection list)
        {
            UserDefinedKrrUrl = krrUrl;
            UserDefinedAuthorizationUrl = authorizationUrl;
            UserDefinedIssuerGuid = userDefinedIssuer;
            CertificateList = list;
        }

        public Response GetPatientInfo(string patientSSN)
        {
            // The authorization URL serves both as the JWT audience, with a slash appended, and as
            // the base for the token POST.
            Authorize.Request request = new Authorize.Request(UserDefinedAuthorizationUrl, UserDefinedIssuerGuid);
            Authorize authorizeCommand = new Authorize();
            Response response = authorizeCommand.Handle(request, UserDefinedAuthorizationUrl);
            // Any error response from authorization is returned unchanged and no person query is
            // sent.
            if (response.ResponseType != ResponseType.AuthorizeResponse)
            {
                return response;
            }
            // A fresh token is fetched on every call and stored statically for Personer.Handle to
            // read.
            AccessToken = response.AuthorizeData.Access_token;

            Commands.Personer.Request request2 = new Commands.Personer.Request(patientSSN);
            Commands.Personer personer = new Commands.Personer();
            return personer.Handle(request2, UserDefinedKrrUrl);
        }

        public Response GetPatientsInfo(List<string> patientSSNs)
        {
            Authorize.Request request = new Authorize.Request(UserDefinedAuthorizationUrl, UserDefinedIssuerGuid);
            Authorize authorizeCommand = new Authorize();
            Response response = authorizeCommand.Handle(request, UserDefinedAuthorizationUrl);

            if (response.ResponseType != ResponseType.AuthorizeResponse)
            {
                return response;
            }
            AccessToken = response.AuthorizeData.Access_token;

            // More than 1000 identifiers are cut to the first 1000 by Request.
            Commands.Personer.Request request2 = new Commands.Personer.Request(patientSSNs);
            Commands.Personer personer = new Commands.Personer();
            return personer.Handle(request2, UserDefinedKrrUrl);
        }
    }
}
