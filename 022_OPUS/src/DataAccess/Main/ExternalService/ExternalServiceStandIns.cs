// Stand-ins for the SOAP clients of the outside services Opec (IdbService), QuavoRo (QuavoRoServices) and
// IntelliCount (IntelliCountWS), whose generated proxies stand in no other file: the types and members the program
// uses. The services are outside; each call ends with the service-unavailable error that the program's callers
// already report.
using System;
using System.Net;
using System.Xml;

namespace OPUS.DataAccess.Main.ExternalService
{
    /// <summary>
    /// Builds the exception that every service method in this file throws, so all three clients
    /// fail the same way.
    /// </summary>
    internal static class ServiceStandIn
    {
        /// <summary>
        /// The message names both the service and the URL the client was given.
        /// WebExceptionStatus.ConnectFailure lets callers that check WebException.Status treat the
        /// failure as a connection failure.
        /// </summary>
        internal static WebException Unavailable(string service, string url)
        {
            return new WebException("The " + service + " service at '" + url + "' is not available.", WebExceptionStatus.ConnectFailure);
        }
    }

    /// <summary>
    /// Url and Timeout are stored here, but OpusXML throws before reading Timeout, so Url only ever
    /// reaches the error message.
    /// </summary>
    public class IdbService
    {
        /// <summary>
        /// Chains to the URL constructor so that Timeout gets the same default on both paths.
        /// </summary>
        public IdbService() : this("")
        {
        }

        public IdbService(string url)
        {
            Url = url;
            Timeout = 100000;
        }

        public string Url { get; set; }
        public int Timeout { get; set; }

        /// <summary>
        /// Takes the request id and the seven sections of the document, but ignores all of them and
        /// throws on every call, so no OpusResponse is ever returned.
        /// </summary>
        public OpusResponse OpusXML(string requestId, OpusXMLSIE sie, OpusXMLFileInfo fileInfo, OpusXMLCompany company, OpusXMLPerson person,
            OpusXMLClinic clinic, OpusXMLAccounts accounts, OpusXMLFinancialYears financialYears)
        {
            throw ServiceStandIn.Unavailable("Opec", Url);
        }
    }

    /// <summary>
    /// Plain data holders with public fields and no checks. Callers fill them and pass them to
    /// OpusXML, and arrays such as Account or Balance stay null unless set.
    /// </summary>
    public class OpusXMLSIE { public string SIEType; }
    public class OpusXMLFileInfo { public DateTime createdDate; public DateTime createdTime; public string softwareProduct; public string softwareVersion; }
    public class OpusXMLCompany { public int id; public string name; }
    public class OpusXMLPerson { public string id; public string name; }
    public class OpusXMLClinic { public string id; }
    public class OpusXMLAccounts { public OpusXMLAccountsAccount[] Account; public string Test; }
    public class OpusXMLAccountsAccount { public int Id; public string Name; }
    public class OpusXMLFinancialYears { public OpusXMLFinancialYearsFinancialYear FinancialYear; public OpusXMLFinancialYearsBalance[] Balance; }
    public class OpusXMLFinancialYearsFinancialYear { public DateTime start; public DateTime end; public bool isClosed; }
    public class OpusXMLFinancialYearsBalance { public int AccountId; public decimal Amount; public DateTime TransactionDate; public string Comment; }

    /// <summary>
    /// The URL is kept only for the error message, and nothing else is stored.
    /// </summary>
    public class QuavoRoServices
    {
        private readonly string _url;

        public QuavoRoServices(string url)
        {
            _url = url;
        }

        /// <summary>
        /// All five methods throw. Login is the first call in a session, so it fails before it can
        /// produce the session id that NewCase, UploadFile, OpenCase and SessionStatus take.
        /// </summary>
        public string Login(string applicationKey, string username, string password) { throw ServiceStandIn.Unavailable("QuavoRo", _url); }
        public bool NewCase(string sessionId, string firstName, string lastName, string personalNo, string subject) { throw ServiceStandIn.Unavailable("QuavoRo", _url); }
        public void UploadFile(byte[] content, string fileName, string sessionId) { throw ServiceStandIn.Unavailable("QuavoRo", _url); }
        public string OpenCase(string sessionId) { throw ServiceStandIn.Unavailable("QuavoRo", _url); }
        public bool SessionStatus(string sessionId) { throw ServiceStandIn.Unavailable("QuavoRo", _url); }
    }

    /// <summary>
    /// CookieContainer and Proxy can be set by callers but are never read, because Login, Logout
    /// and SendSieXml throw first.
    /// </summary>
    public class IntelliCountWS
    {
        public IntelliCountWS() : this("")
        {
        }

        public IntelliCountWS(string url)
        {
            Url = url;
        }

        public string Url { get; set; }
        public CookieContainer CookieContainer { get; set; }
        public IWebProxy Proxy { get; set; }

        public string Login(string userName, string password) { throw ServiceStandIn.Unavailable("IntelliCount", Url); }
        public void Logout() { throw ServiceStandIn.Unavailable("IntelliCount", Url); }
        public bool SendSieXml(XmlDocument document, string sessionId, int externalId) { throw ServiceStandIn.Unavailable("IntelliCount", Url); }
    }
}
