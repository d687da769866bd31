using System;
using System.Data;
using OPUS.DataAccess.Main.LANVIVIO;
using System.Windows.Forms;
using System.Collections;
using System.Collections.Generic;

namespace OPUS.DataAccess.Main.ExternalService
{
   

    public class LANVIVIOExternalService : ExternalService
    {
        private OPUS.DataAccess.Main.LANVIVIO.LANVIVIOService rgws;
        /// <summary>
        /// This is the display name returned by Name.
        /// </summary>
        private string _name = "Praktikertjänst";

        public LANVIVIOExternalService(string url)
        {
            // Only null is rejected; an empty URL reaches the client as it is.
            if (url == null)
            {
                throw new Exception("The Url to the Service was not specified");
            }
            this.rgws = new OPUS.DataAccess.Main.LANVIVIO.LANVIVIOService(url);
        }

        /// <summary>
        /// This method send the login command to the LANVIVIO server, creating a session for the 
        /// choosen doctor.
        /// </summary>
        /// <param name="applicationKey">This is the unique id for the OPUS application.</param>
        /// <param name="strPassword">Password used for login.</param>
        /// <param name="RespEmployee">Username used for login.</param>
        /// <param name="RespBusiness">Company used for login.</param>
        /// <param name="RespCostcenter">Costcenter used for login.</param>
        /// <param name="testMode">Test operation</param>
        /// <returns>The created session's id.</returns>
        public string Login(string applicationKey, string strPassword, string RespEmployee, string RespBusiness, string RespCostcenter, bool testMode)
        {
            try
            {

                return rgws.Login(applicationKey, strPassword,
                                  RespEmployee, RespBusiness, RespCostcenter, testMode);
            }
            catch (Exception e)
            {
                // Rethrowing with "throw e" resets the stack trace to this method.
                throw e;
            }
        }


        public override string Name
        {
            get { return _name; }
        }

        /// <summary>
        /// This method that sends the patient and deflection details to the LANVIVIO. When the LANVIVIO recives the send commands
        /// it forwards the details to the Risk Distiller. Finally, the LANVIVIO returs a token along with URL to a browser that
        /// will be shown to the doctor.
        /// </summary>
        /// <param name="strSession">The session id created by the login method.</param>
        /// <param name="objPatient">The patient details.</param>
        /// <param name="objDeflectionData">The deflection details.</param>
        /// <returns>
        /// Returns an URL that can be called by using ExternalServiceImpelemetation.CreateBrowserWindow(URL url).
        /// </returns>
        public virtual URL SendDataForDeflection(string strSession, LANVIVIO.Patient objPatient, LANVIVIO.DeflectionData objDeflectionData)
        {
            // Changes the caller's patient object in place before sending.
            CheckDatesForNull(objPatient);

            try
            {
                return rgws.SendDataForDeflection(strSession, objPatient, objDeflectionData);
            }
            catch (Exception e)
            {
                throw e;
            }

        }

        /// <summary>
        /// Sets default DateTime values to null on the patient's register dates, because the
        /// service cannot store 0001-01-01.
        /// </summary>
        private void CheckDatesForNull(LANVIVIO.Patient objPatient)
        {
            //Remove dates that are 0001-01-01 00:00:00 cause this will make LANVIVIO-service stop working properly and
            //this date could not translate to Date in LANVIVIO-Databse
            if (objPatient.RegDeceased == DateTime.MinValue)
                objPatient.RegDeceased = null;

            if (objPatient.RegMoved == DateTime.MinValue)
                objPatient.RegMoved = null;

            if (objPatient.RegQuitted == DateTime.MinValue)
                objPatient.RegQuitted = null;
        }

        /// <summary>
        /// This method that sends the patient and risc details to the LANVIVIO. When the LANVIVIO recives the send commands
        /// it forwards the details to the Risk Distiller. Finally, the LANVIVIO returs a token along with URL to a browser that
        /// will be shown to the doctor.
        /// </summary>
        /// <param name="strSession">The session id created by the login method.</param>
        /// <param name="objPatient">The patient details.</param>
        /// <param name="objRiscData">The risc details.</param>
        /// <returns>
        /// Returns an URL that can be called by using ExternalServiceImpelemetation.CreateBrowserWindow(URL url).
        /// </returns>
        public virtual URL SendDataForRiskAnalyse(string strSession, LANVIVIO.Patient objPatient, LANVIVIO.RiscData objRiscData)
        {
            CheckDatesForNull(objPatient);

            try
            {
                return rgws.SendDataForRiskAnalyse(strSession, objPatient, objRiscData);
            }
            catch (Exception e)
            {
                throw e;
            }

        }

        /// <summary>
        /// This method returns an URL that can be called by using ExternalServiceImpelemetation.CreateBrowserWindow(URL url).
        /// </summary>
        /// <param name="strSession">The session id created by the login method.</param>
        /// <param name="patientsList">The list of patients to be sent</param>
        /// <returns>
        /// Returns an URL that can be called by using ExternalServiceImpelemetation.CreateBrowserWindow(URL url).
        /// </returns>
        public virtual URL SendDataForPatientReport(string strSession, List<LANVIVIO.Patient> patientsList)
        {
            try
            {
                // Throws NullReferenceException for a null list; an empty list is sent as an empty
                // array.
                return rgws.SendDataForPatientReport(strSession, patientsList.ToArray());
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public virtual ResponseMessage GetFeedback(string strSession)
        {
            try
            {
                return rgws.GetResponseMessage(strSession);
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Login to the LANVIVIO server and retrieves the session id 
        /// </summary>
        /// <param name="name">Username</param>
        /// <param name="company">The company</param>
        /// <param name="costcenter">The costcenter</param>
        /// <param name="ds">The dataset</param>
        /// <param name="testMode">Test operation</param>
        /// <returns>The created session's id.</returns>
        public string GetSessionId(string name, string company, string costcenter,
                                   ref DataSet ds, ref bool testMode)
        {
            string strPTJuserName = "",
                strLANVIVIOPassword = "";
            bool active = false;
            string url = "";
            Hashtable buttonCaptions = new Hashtable();
            //Get the details from the database
            ExternalServiceImplemenatation.GetDetailsForExternalService(
                                    ExternalServiceImplemenatation.ExternalServiceTypeID.LANVIVIO,
                                    OPUS.Main.ExternalServiceValidFor.Provider,
                                    -1,
                                    ref strPTJuserName,
                                    ref strLANVIVIOPassword,
                                    ref active,
                                    ref url,
                                    ref buttonCaptions,
                                    ref ds,
                                    ref testMode);
            string sessionId = ExternalServiceImplemenatation.LoginToLANVIVIOService(this,
                                                                                strPTJuserName,
                                                                                strLANVIVIOPassword,
                                                                                name,
                                                                                company,
                                                                                costcenter,
                                                                                ref testMode);
            // A null or empty session id is turned into an exception, so callers always get a
            // usable id.
            if (sessionId == null || sessionId == "")
            {
                throw new Exception("Failed to get a Session Id from LANVIVIO");
            }
            return sessionId;
        }

    }
}
