// Members moved unchanged out of TandenFacade.6.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using OPUS.DataAccess;
using OPUS.Main;
using OPUS.General;
using System.Web.Services;
using System.Security.Cryptography.X509Certificates;
using System.Data;
using System.Data.SqlClient;
using System;
using OPUS.DataAccess.Dental.TandenV8;
using log4net;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : OPUS.DataAccess.Base
    {
        /// <summary>
        /// A statistical visit always gets a fresh request id and is never reused. After a receipt,
        /// the row is saved through StatisticalModifier without an explicit transaction. Treatments
        /// are read from the first table of the dataset argument.
        /// </summary>
        public void TandenStatisticalVisitRequest_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, System.Data.DataRowView row, DataSet dataset)
        {
            var reqStatisticalVisit3 = new OPUS.DataAccess.Dental.TandenV8.StatisticalVisitRequest3Type();
            OPUS.General.OpusException opusEx = null;
            OPUS.DataAccess.Dental.TandenV8.ResponseType response = null;

            try
            {                
                var itemType = ItemChoiceType7.socialsecuritynumber;
                var foreignIdentity = new ForeignIdentityType();
                var newOrOldPersonalNumber = GetPatientIdentity_V8(
                    int.Parse(row["PatientActor_ID"].ToString()),
                    ref itemType,
                    ref foreignIdentity,
                    country,
                    displayedPersonalNo,
                    euCertificate,
                    passportNo);
                var tandenService = new TandenService(UrlEndpoint, WSCriticalTimeout);

                tandenService.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                reqStatisticalVisit3.shsinvokedinterface = RequestTypeShsinvokedinterface.StatisticalVisitv3.ToString();
                reqStatisticalVisit3.requestid = System.Guid.NewGuid().ToString();
                reqStatisticalVisit3.vendorname = _vendorname;
                reqStatisticalVisit3.productname = _productname;
                reqStatisticalVisit3.versionnumber = _productVersion;
                reqStatisticalVisit3.organizationnumber = organizationNo.Replace("-", "");
                reqStatisticalVisit3.userid = strUserSSN.Replace("-", "");
                reqStatisticalVisit3.clinicid = clinicID;
                reqStatisticalVisit3.Item = newOrOldPersonalNumber;
                // Unlike the other requests, this one sets ItemElementName explicitly from the
                // identity type.
                reqStatisticalVisit3.ItemElementName = itemType;
                reqStatisticalVisit3.date = DateTime.Parse(row["TreatmentDate"].ToString());
                // The visit is flagged as an EU patient exactly when a foreign identity number was
                // chosen.
                reqStatisticalVisit3.eupatient = itemType == ItemChoiceType7.foreignidentitynumber;
                // Sex value 1 maps to Man, and every other value maps to Woman. int.Parse throws
                // on a null or non-numeric value.
                reqStatisticalVisit3.gender = int.Parse(row["Sex"].ToString()) == 1
                    ? Gender.Man
                    : Gender.Woman;
                reqStatisticalVisit3.cause = row["Cause"].ToString();
                reqStatisticalVisit3.teethcount = row["TeethCount"].ToString();
                reqStatisticalVisit3.untreatedteethcount = row["UntreatedTeethCount"].ToString();

                reqStatisticalVisit3.treatment = new StatisticalVisitRequest3TypeTreatment[dataset.Tables[0].Rows.Count];
                for (int i = 0; i < dataset.Tables[0].Rows.Count; i++)
                {
                    reqStatisticalVisit3.treatment[i] = new StatisticalVisitRequest3TypeTreatment();
                    reqStatisticalVisit3.treatment[i].itemid = dataset.Tables[0].Rows[i]["SeStatisticalVisitTreatmentsID"].ToString();
                    reqStatisticalVisit3.treatment[i].diagnosis = dataset.Tables[0].Rows[i]["DiagnosisCode"].ToString();
                    reqStatisticalVisit3.treatment[i].treatment = dataset.Tables[0].Rows[i]["TreatmentCode"].ToString();
                    reqStatisticalVisit3.treatment[i].tooth = dataset.Tables[0].Rows[i]["Tooth"].ToString();
                    reqStatisticalVisit3.treatment[i].position = dataset.Tables[0].Rows[i]["Position"].ToString();
                }

                response = tandenService.FKTVStatisticalVisitv3(reqStatisticalVisit3);

                if (response == null)
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (response.GetType() == typeof(ErrorResponseType))
                    opusEx = GetOpusException_V8((ErrorResponseType)response, true);
            }
            catch (Exception ex)
            { throw GetOpusException(ex); }
            
            if (opusEx != null) throw opusEx;

            try
            {
                if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV8.ReceiptType))
                {
                    try
                    {
                        row["SubmittedDate"] = System.DateTime.Now;
                        row["Submitted"] = true;
                        row["FKResponse"] = 1;
                        row["FKResponseMessage"] = "";

                        var statisticalModifier = new StatisticalModifier();
                        statisticalModifier.UpdateSeStatisticalVisit(row.Row);
                    }
                    catch (Exception ex)
                    { throw ex; }
                }
            }
            catch (Exception ex)
            { throw ex; }
        }
    }
}
