// Members moved unchanged out of TandenFacade.17.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.ServiceModel;
using System.Web;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Security.Principal;
using System.Windows.Forms;
using OPUS.General;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.Main;
    using Main = OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : OPUS.DataAccess.Base
    {
        /// <summary>
        /// Sends one statistical visit and, on a receipt, marks the visit row as submitted through
        /// StatisticalModifier. Treatments come from the first table of the dataset parameter. The
        /// data is saved without an explicit transaction.
        /// </summary>
        public void TandenStatisticalVisitRequest_V5(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
        {
            StatisticalVisitRequest3Type request = new StatisticalVisitRequest3Type();
            OpusException oex = null;
            ResponseType response = null;

            try
            {
                ItemChoiceType5 patientItemChoice = ItemChoiceType5.socialsecuritynumber;

                string autoPatientID = GetPatientIdentity_V5(int.Parse(row["PatientActor_ID"].ToString()), ref patientItemChoice, country, displayedPersonalNo, euCertificate, passportNo);

                //ClientCertificates Members to match with the register certificate from FK
                TandenService ws = new TandenService(UrlEndpoint, WSCriticalTimeout);

                ws.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                request.shsinvokedinterface = RequestTypeShsinvokedinterface.StatisticalVisitv3.ToString();
                // A new request id is made on every call, so sending again counts as a separate
                // request.
                request.requestid = System.Guid.NewGuid().ToString();
                request.vendorname = _vendorname;
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // Only hyphens are stripped here. Spaces are kept, unlike the other requests.
                request.organizationnumber = organizationNo.Replace("-", "");
                request.userid = strUserSSN.Replace("-", "");
                // clinicID is taken from the parameter as it is, not from a data row.
                request.clinicid = clinicID;
                request.Item = autoPatientID;
                request.ItemElementName = patientItemChoice;
                // Parsing depends on the current culture, because the date goes through its string
                // form.
                request.date = DateTime.Parse(row["TreatmentDate"].ToString());
                // eupatient follows the identity kind chosen by GetPatientIdentity_V5 and is true
                // only for a foreign identity number.
                request.eupatient = patientItemChoice == ItemChoiceType5.foreignidentitynumber;
                // Sex 1 maps to M. Every other value maps to F, and a value that is not an integer
                // throws.
                request.gender = int.Parse(row["Sex"].ToString()) == 1 ? Gender.M : Gender.F;
                request.cause = row["Cause"].ToString();
                request.teethcount = row["TeethCount"].ToString();
                request.untreatedteethcount = row["UntreatedTeethCount"].ToString();
                request.treatment = new StatisticalVisitRequest3TypeTreatment[dataset.Tables[0].Rows.Count];

                for (int i = 0; i < dataset.Tables[0].Rows.Count; i++)
                {
                    request.treatment[i] = new StatisticalVisitRequest3TypeTreatment();
                    request.treatment[i].itemid = dataset.Tables[0].Rows[i]["SeStatisticalVisitTreatmentsID"].ToString();
                    request.treatment[i].diagnosis = dataset.Tables[0].Rows[i]["DiagnosisCode"].ToString();
                    request.treatment[i].treatment = dataset.Tables[0].Rows[i]["TreatmentCode"].ToString();
                    request.treatment[i].tooth = dataset.Tables[0].Rows[i]["Tooth"].ToString();
                    request.treatment[i].position = dataset.Tables[0].Rows[i]["Position"].ToString();
                }

                response = ws.FKTVStatisticalVisitv3(request);

                if (response == null) //något gick åt skogen!
                {
                    oex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else //om inte, kolla felmeddelande!
                {
                    if (response.GetType() == typeof(ErrorResponseType))
                    {
                        oex = GetOpusException_V5((ErrorResponseType)(object)response, true);
                    }
                }

            }
            catch (Exception ex)
            {
                //Convert all exceptions
                throw GetOpusException(ex);
            }

            //kasta vidare utanför try catch pga att vi annars visar ett felmeddelande 2 ggr.
            //detta utförs t ex om fullclaimresponse.geteype är errorresponse
            if (oex != null)
            {
                throw oex;
            }

            try
            {
                // A null or error response was thrown above. Any other non-receipt response leaves
                // the row unchanged without an error.
                if (response.GetType() == typeof(ReceiptType))
                {
                    try
                    {
                        row["SubmittedDate"] = System.DateTime.Now;
                        row["Submitted"] = true;
                        row["FKResponse"] = 1;
                        // A success is recorded as FKResponse 1 with an empty message.
                        row["FKResponseMessage"] = "";
                        StatisticalModifier mod = new StatisticalModifier();
                        mod.UpdateSeStatisticalVisit(row.Row);
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }
}
