// Members moved unchanged out of TandenFacade.2.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.Data;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Xml.Serialization;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.General;
using OPUS.Main;
using OPUS.BusinessLogic.Helpers;
using V2 = OPUS.DataAccess.Dental.TandenV2;
using V3 = OPUS.DataAccess.Dental.TandenV3;
using V4 = OPUS.DataAccess.Dental.TandenV4;
using V5 = OPUS.DataAccess.Dental.TandenV5;
using V6 = OPUS.DataAccess.Dental.TandenV6;
using V7 = OPUS.DataAccess.Dental.TandenV7;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {

        /// <summary>
        /// Creates a new OPUS.DataAccess.Dental.TandenV7.StatisticalVisitRequest3Type and populates it with data from the visit row and its treatments.
        /// The request is sent out via the webservice and if successfully sent the visit row is marked as submitted and saved.
        /// Otherwise an exception is thrown by the method.
        /// </summary>
        /// <param name="strUserSSN">The social insurance number for the current user</param>
        /// <param name="businessID">The business unit identifier</param>
        /// <param name="organizationNo">The organization number</param>
        /// <param name="row">The statistical visit row</param>
        /// <param name="dataset">A dataset containing the treatments of the visit in its first table</param>
        public void TandenStatisticalVisitRequest_V7(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
        {
            V7.StatisticalVisitRequest3Type request = new V7.StatisticalVisitRequest3Type();
            #region Init Variables
            OpusException webException = null;

            V7.ResponseType response = null;
            #endregion
            try
            {
                V7.ItemChoiceType7 patientIdentityType = V7.ItemChoiceType7.socialsecuritynumber;

                string strFakID = "";
                // PatientActor_ID is read through its text form and parsed, so the column may hold
                // any type whose text is an integer.
                strFakID = GetPatientIdentity_V7(int.Parse(row["PatientActor_ID"].ToString()), ref patientIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

                #region Webservice Objects
                V7.TandenService service = new V7.TandenService(UrlEndpoint, WSCriticalTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V7(businessID));
                #endregion

                #region Variablers och Objekt
                #endregion
                #region Receipt
                request.shsinvokedinterface = V7.RequestTypeShsinvokedinterface.StatisticalVisitv3.ToString();
                // Each statistical visit gets a fresh request id. The id is not stored, so sending
                // the same visit again is a new request.
                request.requestid = System.Guid.NewGuid().ToString();
                request.vendorname = this._vendorname;
                request.productname = this._productname;
                request.versionnumber = this._productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.userid = strUserSSN.Replace("-", "");
                request.clinicid = clinicID;
                request.Item = strFakID;
                request.ItemElementName = patientIdentityType;
                // DateTime.Parse depends on the current culture when reading the text form of
                // TreatmentDate.
                request.date = DateTime.Parse(row["TreatmentDate"].ToString());
                // The visit is flagged as an EU patient exactly when the identifier chosen is a
                // foreign identity number.
                request.eupatient = (patientIdentityType == V7.ItemChoiceType7.foreignidentitynumber);
                // A sex value of 1 maps to male and every other number maps to female. A
                // non-numeric value throws.
                request.gender = (int.Parse(row["Sex"].ToString()) == 1 ? V7.Gender.male : V7.Gender.female);
                request.cause = row["Cause"].ToString();

                request.teethcount = row["TeethCount"].ToString();
                request.untreatedteethcount = row["UntreatedTeethCount"].ToString();
                // Treatments are read from the first table of the data set, whatever its name.
                request.treatment = new V7.StatisticalVisitRequest3TypeTreatment[dataset.Tables[0].Rows.Count];

                for (int j = 0; j < dataset.Tables[0].Rows.Count; j++)
                {
                    request.treatment[j] = new V7.StatisticalVisitRequest3TypeTreatment();
                    request.treatment[j].itemid = dataset.Tables[0].Rows[j]["SeStatisticalVisitTreatmentsID"].ToString();
                    request.treatment[j].diagnosis = dataset.Tables[0].Rows[j]["DiagnosisCode"].ToString();
                    request.treatment[j].treatment = dataset.Tables[0].Rows[j]["TreatmentCode"].ToString();
                    request.treatment[j].tooth = dataset.Tables[0].Rows[j]["Tooth"].ToString();
                    request.treatment[j].position = dataset.Tables[0].Rows[j]["Position"].ToString();
                }
                #endregion

                response = service.FKTVStatisticalVisitv3(request);
                #region Respond
                if (response == null)
                {
                    webException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (response.GetType() == typeof(V7.ErrorResponseType))
                    {
                        webException = GetOpusException_V7((V7.ErrorResponseType)response, true);
                    }
                }
                #endregion
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (webException != null)
            {
                throw webException;
            }

            try
            {
                if (response.GetType() == typeof(V7.ReceiptType))
                {
                    try
                    {
                        // On a receipt the visit row is marked submitted with an OK response and
                        // an empty message, and it is saved without a shared transaction.
                        row["SubmittedDate"] = DateTime.Now;
                        row["Submitted"] = true;

                        row["FKResponse"] = (int)SERequestResponse.OK;
                        row["FKResponseMessage"] = "";

                        var statMod = new StatisticalModifier();
                        statMod.UpdateSeStatisticalVisit(row.Row);
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                    return;
                }
                else
                {
                    return;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
