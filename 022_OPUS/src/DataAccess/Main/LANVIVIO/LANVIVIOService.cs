// Stand-in for the LANVIVIO (Praktikertjänst) risk-analysis web service client, whose generated proxy stands in no
// other file: the types and members the program uses. The service itself is outside; every call ends with the
// service-unavailable error the callers already pass on.
using System;
using System.Net;

namespace OPUS.DataAccess.Main.LANVIVIO
{
    public class LANVIVIOService
    {
        public LANVIVIOService(string url)
        {
            Url = url;
        }

        public string Url { get; set; }

        public string Login(string applicationKey, string password, string respEmployee, string respBusiness, string respCostcenter, bool testMode)
        {
            throw Unavailable();
        }

        public URL SendDataForDeflection(string session, Patient patient, DeflectionData deflectionData)
        {
            throw Unavailable();
        }

        public URL SendDataForRiskAnalyse(string session, Patient patient, RiscData riscData)
        {
            throw Unavailable();
        }

        public URL SendDataForPatientReport(string session, Patient[] patients)
        {
            throw Unavailable();
        }

        public ResponseMessage GetResponseMessage(string session)
        {
            throw Unavailable();
        }

        private WebException Unavailable()
        {
            return new WebException("The LANVIVIO service at '" + Url + "' is not available.", WebExceptionStatus.ConnectFailure);
        }
    }

    public class Patient
    {
        // The patient data 007's frmJrLinje sends with a deflection report.
        public bool Active { get; set; }
        public string Adress1 { get; set; }
        public string Adress2 { get; set; }
        public string City { get; set; }
        public string CostCenter { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public int PatientId { get; set; }
        public string PostalCode { get; set; }
        public string SSN { get; set; }
        // Text: the patient report's SQL (GetPatientsForExternalService) gives MALE/FEMALE/UNKNOWN, which 032's
        // frmReportPatients sends.
        public string Sex { get; set; }
        public DateTime BirthDate { get; set; }
        public string RespBusiness { get; set; }
        public string RespEmployee { get; set; }
        public DateTime? RegDeceased { get; set; }
        public DateTime? RegMoved { get; set; }
        public DateTime? RegQuitted { get; set; }
    }

    public class DeflectionData
    {
        public string DeflectionCategory { get; set; }
        public string DeflectionType { get; set; }
    }

    public class RiscData
    {
        // The risks and teeth 007's frmTannlanradex sends for a risk analysis.
        public int CariesRisc { get; set; }
        public int PerioRisc { get; set; }
        public int TechnicalRisc { get; set; }
        public int GeneralRisc { get; set; }
        public int TeethCount { get; set; }
        public int IntactTeeth { get; set; }
    }

    /// <summary>The browser page the service answers with.</summary>
    public class URL
    {
        public string URL1 { get; set; }
        public string Caption { get; set; }
        public int Width { get; set; }
        public int Height { get; set; }
    }

    public class ResponseMessage
    {
        // The text the service answers for the dental record (frmJrLinje puts it in the journal text).
        public string TextForDentalRecord { get; set; }
    }
}
