/*
 * Connects the dental claim screens to the dental web service exposed by OpusGlobal. It has
 * parallel families of methods for protocol versions V2 through V8, plus an unversioned set, parts
 * of which use the V8 response type. Calls that register patients or submit claims first show the
 * text from GetTestimonalMessage and go ahead only on Yes. Batch submission splits a claim data
 * set into per-claim sets, holds back any claim while earlier-dated claims for the same patient
 * are still unsent, submits the rest and merges every result into one returned data set, turning
 * OpusException failures into row errors and letting the user decide whether the batch continues.
 * Static helpers pick status images from the last submission time, and the ATB checks read a
 * registration date out of a free-text commentary before asking the user.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV8;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{

    /// <summary>
    /// Extends BaseUI, which supplies the HandleError method used to report OpusException failures
    /// during batch submission. The only instance state is the cached global object.
    /// </summary>
    public class UISeTVR2008 : BaseUI
    {
        /// <summary>
        /// Captures OpusGlobal.Instance() once, when the object is built. The V6, V7 and V8 methods
        /// reach the web service and the active business through this field, while the older
        /// families and the unversioned methods call Instance() on every use.
        /// </summary>
        OpusGlobal _opusGlb = OpusGlobal.Instance();


        public object ValidateRequest_V3(
          System.Data.DataSet dsClaim,
          int noOfATBUsage,
          Decimal ATBAmount,
          Decimal STBAmount,
          int STBCause,
          bool setTeeth,
          int teethCount,
          int untreatedTeehCount,
          bool resetHighCost,
          bool setPlannedTreatmentDate,
          DateTime plannedTreatmentDate,
          FKClaimMode claimMode,
          Form parent,
          bool showValidatedOkMsg)
        {
            return (object)null;
        }

        public DataSet TandenCheckPatient_V3()
        {
            return (DataSet)null;
        }

        /// <summary>
        /// Shows the confirmation text and, only on Yes, registers the patient through the V3
        /// web-service call, passing the active business's actor ID ahead of the caller's
        /// arguments. Any other answer returns null, so a null result means the user declined;
        /// exceptions from the service call are not caught here.
        /// </summary>
        public DataSet RegisterPatient_V3(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet dataSet = (DataSet)null;
            if (DialogResult.Yes == UserMessage.ShowQuestion(this.GetTestimonalMessage()))
                dataSet = OpusGlobal.Instance().DentalWebService.TandenRegisterPatient_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            return dataSet;
        }

        public OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type TandenValidateClaimRequest_V3(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            return (OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type)null;
        }

        public Guid TandenPreAssessmentClaimRequest_V3(string organizationNumber, ref DataSet dsToValidate)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Forwards every argument unchanged to the V3 save call on the web service. stbAmount is
        /// optional and defaults to zero, so callers without that amount can leave it off.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V3(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type claimResponseType,
          int employeeLicenseID,
          int businessLicenseID,
          int customerID,
          int customerTVRID,
          string recordTextPatient,
          string recordTextTVR,
          int userID,
          Decimal claimAmount,
          Decimal atbAmount,
          bool preassessment,
          Decimal stbAmount = 0.0M)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// Short form of the save that passes only the data set and the validation response, using
        /// the web-service overload that takes no license, customer or amount values.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V3(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type claimResponseType)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Runs V3 validation and saves only when it returns a response object, passing an explicit
        /// zero stb amount. With a null response nothing is saved and dsToValidate is returned;
        /// since validation takes it by ref, that may be a different object from the one the caller
        /// passed.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V3(
          string organizationNumber,
          DataSet dsToValidate,
          int employeeLicenseID,
          int businessLicenseID,
          int customerID,
          int customerTVRID,
          string recordTextPatient,
          string recordTextTVR,
          int userID,
          Decimal claimAmount,
          FKClaimMode claimMode,
          Decimal atbAmount,
          bool preassessment)
        {
            OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type claimResponseType = this.TandenValidateClaimRequest_V3(organizationNumber, ref dsToValidate, claimMode);
            if (claimResponseType != null)
                return this.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, 0M);
            return dsToValidate;
        }

        /// <summary>
        /// Shows the confirmation prompt once for the whole batch, and only a Yes reaches
        /// SubmitAndSaveClaimRequests_V3 with the active business's actor ID; declining returns
        /// null. The ref parameter is passed on by value and never reassigned here, so the caller's
        /// variable keeps its old object and results come back only as the return value.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequests_V3(
          string organizationNumber,
          ref DataSet dsToValidate,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            DialogResult dialogResult = UserMessage.ShowQuestion(this.GetTestimonalMessage());
            if (DialogResult.Yes == dialogResult)
                return this.SubmitAndSaveClaimRequests_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            return (DataSet)null;
        }

        /// <summary>
        /// Submit and Save ClaimRequest for each SeClaimMessageID
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V3(
          int businessID,
          string orgNo,
          DataSet ds,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            // One schema-only copy of the input (tables, relations and constraints, no rows) is
            // made before the loop and reused. Claim rows imported in earlier iterations therefore
            // stay in it when later claims are added, unless a web-service call replaces it with a
            // different set.
            DataSet dataSet = ds.Clone();
            // Collects the result. It starts with no tables, and each Merge adds any missing
            // tables with their schema before copying rows; where the merged tables have primary
            // keys, rows with matching keys update existing rows instead of being appended.
            DataSet dsTotal2 = new DataSet();
            // num1 counts the claim rows already processed, which is the position the current row
            // takes when appended to the working SEClaimMessage table, and it is sent to the
            // service with the set. For the third claim it is 2, whether or not the first two were
            // submitted.
            int num1 = 0;
            // Requires ds to hold an SEClaimMessage table, an SEClaimMessageTreatments table and
            // relation, the caller-named patient table, and the PatientActor_ID, ClinicID and
            // CreatedDate columns. If any of these is missing the loop throws instead of marking
            // rows.
            foreach (DataRow row in (InternalDataCollectionBase)ds.Tables["SEClaimMessage"].Rows)
            {
                // ImportRow copies the claim row, with its values and row state, into the working
                // set. The import happens before the patient lookup, so a claim without a matching
                // patient still ends up in the merged result, unsubmitted.
                dataSet.Tables["SEClaimMessage"].ImportRow(row);
                // Treatment rows are found through the data relation named
                // SEClaimMessageTreatments and copied into the table of the same name, so each
                // claim's treatments sit beside it in the set sent to the service.
                foreach (DataRow childRow in row.GetChildRows("SEClaimMessageTreatments"))
                    dataSet.Tables["SEClaimMessageTreatments"].ImportRow(childRow);
                // Builds a DataTable.Select filter from the caller's column name and the claim's
                // patient ID. With the column name PatientID and a PatientActor_ID of 42, the
                // filter is PatientID = 42. Only the first matching patient row is used.
                DataRow[] dataRowArray = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + row["PatientActor_ID"]?.ToString());
                // A claim whose patient is not found is neither checked nor submitted and gets no
                // row error, but it still counts towards num1 and is merged below.
                if (dataRowArray.Length != 0)
                {
                    DataRow patientRow = dataRowArray[0];
                    string country = patientRow[columnNameCountry].ToString();
                    string personalNo = patientRow[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = patientRow[columnNameEuCertificate].ToString();
                    string passportNo = patientRow[columnNamePassportNo].ToString();
                    // Both casts unbox directly, so ClinicID must be stored as Int32 and
                    // CreatedDate as DateTime. DBNull or another numeric type throws
                    // InvalidCastException here, outside the try block, which ends the whole batch
                    // instead of marking just this row.
                    int clinicID = (int)row["ClinicID"];
                    DateTime createdDate = (DateTime)row["CreatedDate"];
                    try
                    {
                        // A claim is submitted only when the service counts zero earlier claims
                        // for this clinic and personal number relative to CreatedDate, with the
                        // last argument passed as true. Any count above zero holds the claim back.
                        if (OpusGlobal.Instance().DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true) == 0)
                        {
                            // The set the service returns replaces the working set, so the merge
                            // below and every later iteration use what came back from the service,
                            // not the local copy.
                            dataSet = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V3(businessID, orgNo, num1, dataSet, country, personalNo, euCertificate, passportNo);
                        }
                        else
                        {
                            // Marks the source row with a Swedish message. It says that
                            // earlier-dated claims for this patient have not been sent and must be
                            // sent before this one. The error is set on the row in ds, not on the
                            // copy in the working set.
                            row.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                        }
                    }
                    catch (OpusException e)
                    {
                        // Only OpusException is caught. HandleError from BaseUI reports it, then
                        // its message becomes the source row's error. Any other exception type
                        // leaves the method, and the results merged so far are not returned.
                        this.HandleError((Exception)e);
                        row.RowError = ((Exception)e).Message;
                        // Asks in Swedish whether to continue with the list. No merges the current
                        // working set and returns everything collected so far; any other answer
                        // moves on to the next claim.
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            dsTotal2.Merge(dataSet);
                            return dsTotal2;
                        }
                    }
                }
                // Incremented for every claim, including claims that were skipped, held back or
                // failed, so it stays equal to the number of rows imported into the working table.
                ++num1;
                // Merging after every claim means that stopping early at the continue question
                // still returns everything processed up to that point.
                dsTotal2.Merge(dataSet);
            }
            // With an empty SEClaimMessage table the loop never runs and the caller gets a DataSet
            // with no tables.
            return dsTotal2;
        }

        public DialogResult TandenSubmitDentalCareContracts_V3(DataSet dsContracts)
        {
            return DialogResult.OK;
        }

        public DialogResult TandenSubmitAndSaveClaimRequest_V3(
          string organizationNumber,
          ref DataSet dsToValidate)
        {
            return DialogResult.Cancel;
        }

        public DataSet ProcessClaimResponses_V3(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet ProcessClaimResponses_V3(int businessID, string clinicID, Guid requestID)
        {
            return new DataSet();
        }

        public DataSet ProcessDentalCareContractResponses_V3(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet GetSeFKResponseMessageByID_V3(int SeFKResponseMessageID)
        {
            return new DataSet();
        }

        public bool DeletePaymentSpecificationByID_V3(int SeFKResponseMessageID)
        {
            return false;
        }

        public bool UpdateClaimIDBySeClaimMessageID_V3(int SeClaimMessageID, string newClaimID)
        {
            return true;
        }

        public Guid TandenTestRoundTrip_V3(string organizationNo, string clinicID, string dentistID)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Runs the connectivity test only when OpusGlobal reports a selected customer actor.
        /// Otherwise it returns Guid.Empty without contacting the service, so callers also see
        /// Guid.Empty when no test was run.
        /// </summary>
        public Guid TandenTestConnectivity_V3(string organizationNo)
        {
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Customer))
                return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            return Guid.Empty;
        }

        public int TandenGetMessage_V3(string organizationNo, string clinicID, int businessID)
        {
            return 0;
        }

        public int TandenGetMessage_V3(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID)
        {
            return 0;
        }

        public FKResponseResultType TandenGetMessage_V3(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID,
          bool saveToDB)
        {
            return new FKResponseResultType();
        }

        public DataSet TandenGetSubmitClaimResponse_V3(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V3(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetTestRoundTripResponse_V3(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V3(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetErrorResponse_V3(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPaymentSpecificationResponse_V3(int businessID)
        {
            return new DataSet();
        }

        public DataSet GetStatisticalVisits(string clinicID)
        {
            return new DataSet();
        }

        internal DataSet GetStatisticalVisitsToSubmit(int seStatisticalVisit_ID)
        {
            return new DataSet();
        }

        /// <summary>
        /// Submits each listed statistical visit while a status window is shown. An empty view
        /// returns before the window is created.
        /// </summary>
        internal void SubmitStatisticalVisits(DataView dataView)
        {
            if (dataView.Count < 1)
                return;
            // The status window is shown modelessly, so the loop keeps running on the calling
            // thread while it is visible.
            frmSynchronousStatusInfo synchronousStatusInformation = new frmSynchronousStatusInfo(1);
            synchronousStatusInformation.Show();
            try
            {
                foreach (DataRowView dataRowView in dataView)
                {
                    // SeStatisticalVisitID is read as text and parsed, so the column may hold any
                    // type whose string form is an integer. DBNull becomes an empty string, and
                    // that or any non-numeric value throws FormatException and ends the loop.
                    DataSet statisticalVisitsToSubmit = this.GetStatisticalVisitsToSubmit(int.Parse(dataRowView["SeStatisticalVisitID"].ToString()));
                    // A visit is sent only when the first table of the fetched data has rows;
                    // visits with nothing to submit are passed over without a message. The view
                    // row and the fetched set go to the service together.
                    if (statisticalVisitsToSubmit.Tables[0].Rows.Count > 0)
                        OpusGlobal.Instance().DentalWebService.TandenStatisticalVisitRequest_V3(dataRowView, statisticalVisitsToSubmit);
                }
                synchronousStatusInformation.Close();
            }
            catch (Exception ex)
            {
                // Closes the status window before rethrowing, so the window does not stay open
                // after a failed submission.
                synchronousStatusInformation.Close();
                throw ex;
            }
        }

        /// <summary>
        /// Forwards to the web service with no arguments, so which rows are affected is decided by
        /// the service.
        /// </summary>
        internal void SetSubmittedStatisticalVisitAsDeleted()
        {
            OpusGlobal.Instance().DentalWebService.SetSubmittedStatisticalVisitAsDeleted();
        }



        public object ValidateRequest_V4(
                 System.Data.DataSet dsClaim,
                 int noOfATBUsage,
                 Decimal ATBAmount,
                 Decimal STBAmount,
                 int STBCause,
                 bool setTeeth,
                 int teethCount,
                 int untreatedTeehCount,
                 bool resetHighCost,
                 bool setPlannedTreatmentDate,
                 DateTime plannedTreatmentDate,
                 FKClaimMode claimMode,
                 Form parent, bool showValidatedOkMsg)
        {
            return (object)null;
        }

        public DataSet TandenCheckPatient_V4()
        {
            return (DataSet)null;
        }

        /// <summary>
        /// Same confirmation gate as the V3 registration, but registers through the V4 web-service
        /// call; declining returns null.
        /// </summary>
        public DataSet RegisterPatient_V4(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet dataSet = (DataSet)null;
            if (DialogResult.Yes == UserMessage.ShowQuestion(this.GetTestimonalMessage()))
                dataSet = OpusGlobal.Instance().DentalWebService.TandenRegisterPatient_V4(OpusGlobal.Instance().ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            return dataSet;
        }

        public OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type TandenValidateClaimRequest_V4(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            return (OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type)null;
        }

        public Guid TandenPreAssessmentClaimRequest_V4(string organizationNumber, ref DataSet dsToValidate)
        {
            return Guid.Empty;
        }


        /// <summary>
        /// Passes every argument through to the V4 save call; stbAmount defaults to zero when left
        /// off.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V4(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType,
          int employeeLicenseID,
          int businessLicenseID,
          int customerID,
          int customerTVRID,
          string recordTextPatient,
          string recordTextTVR,
          int userID,
          Decimal claimAmount,
          Decimal atbAmount,
          bool preassessment,
          Decimal stbAmount = 0.0M)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V4(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        public DataSet TandenSaveClaimRequest_V4(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V4(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Saves with a zero stb amount only when TandenValidateClaimRequest_V4 returns a response
        /// object; otherwise dsToValidate is returned as the ref validation call left it.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V4(
          string organizationNumber,
          DataSet dsToValidate,
          int employeeLicenseID,
          int businessLicenseID,
          int customerID,
          int customerTVRID,
          string recordTextPatient,
          string recordTextTVR,
          int userID,
          Decimal claimAmount,
          FKClaimMode claimMode,
          Decimal atbAmount,
          bool preassessment)
        {
            OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType = this.TandenValidateClaimRequest_V4(organizationNumber, ref dsToValidate, claimMode);
            if (claimResponseType != null)
                return this.TandenSaveClaimRequest_V4(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, 0M);
            return dsToValidate;
        }

        public DataSet TandenSubmitAndSaveClaimRequests_V4(
          string organizationNumber,
          ref DataSet dsToValidate,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            // One confirmation covers the whole batch. Only Yes calls
            // SubmitAndSaveClaimRequests_V4 with the active business's actor ID, declining returns
            // null, and the caller's ref variable is never reassigned.
            DialogResult dialogResult = UserMessage.ShowQuestion(this.GetTestimonalMessage());
            if (DialogResult.Yes == dialogResult)
                return this.SubmitAndSaveClaimRequests_V4(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            return (DataSet)null;
        }

        /// <summary>
        /// Submit and Save ClaimRequest for each SeClaimMessageID
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V4(
          int businessID,
          string orgNo,
          DataSet ds,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {

            // Create a empty clone table
            DataSet dataSet = ds.Clone();

            // dsTotal2 is main ds2s storage
            DataSet dsTotal2 = new DataSet();

            // Create a index to loop from
            int num1 = 0;

            // loop over all rows in the inoutDataClonedSet
            foreach (DataRow row in (InternalDataCollectionBase)ds.Tables["SEClaimMessage"].Rows)
            {

                // The claim is appended to the shared working set, so by the third claim the set
                // holds all three claims and num1 is 2.
                dataSet.Tables["SEClaimMessage"].ImportRow(row);

                // Import related childRows
                foreach (DataRow childRow in row.GetChildRows("SEClaimMessageTreatments"))
                    dataSet.Tables["SEClaimMessageTreatments"].ImportRow(childRow);


                // Looks up the patient with a filter such as PatientID = 42 and uses only the
                // first match. A claim without a match is merged unsubmitted and gets no row
                // error.
                DataRow[] dataRowArray = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + row["PatientActor_ID"]?.ToString());
                if (dataRowArray.Length != 0)
                {
                    DataRow patientRow = dataRowArray[0];
                    string country = patientRow[columnNameCountry].ToString();
                    string personalNo = patientRow[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = patientRow[columnNameEuCertificate].ToString();
                    string passportNo = patientRow[columnNamePassportNo].ToString();
                    // ClinicID must be an Int32 and CreatedDate a DateTime; these unboxing casts
                    // run outside the try block, so a mismatch ends the batch.
                    int clinicID = (int)row["ClinicID"];
                    DateTime createdDate = (DateTime)row["CreatedDate"];
                    // Send it to the Webservice
                    try
                    {
                        // Submission goes ahead only when CountPreviousClaims returns zero, with
                        // the claim's CreatedDate as the reference date.
                        if (OpusGlobal.Instance().DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true) == 0)
                        {
                            // The V4 call receives num1 as the claim's position in the working
                            // table, and the set it returns becomes the new working set.
                            dataSet = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V4(businessID, orgNo, num1, dataSet, country, personalNo, euCertificate, passportNo);
                        }
                        else
                        {
                            // Holds the claim back with the Swedish earlier-claims message on the
                            // source row only; the imported copy in the merged result does not get
                            // the text from here.
                            row.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";

                        }
                    }
                    catch (OpusException e)
                    {
                        // Reports the OpusException through HandleError and stores its message on
                        // the source row; other exception types propagate out of the loop.
                        this.HandleError((Exception)e);
                        row.RowError = ((Exception)e).Message;
                        // Answering No to the Swedish continue question merges the current working
                        // set and returns; any other answer processes the next claim.
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            dsTotal2.Merge(dataSet);
                            return dsTotal2;
                        }
                    }
                }
                // Counts every claim, including ones not submitted, so num1 stays aligned with the
                // rows imported so far.
                ++num1;
                dsTotal2.Merge(dataSet);
            }
            // An empty claim table returns a DataSet with no tables.
            return dsTotal2;
        }

        public DialogResult TandenSubmitDentalCareContracts_V4(DataSet dsContracts)
        {
            return DialogResult.OK;
        }

        public DialogResult TandenSubmitAndSaveClaimRequest_V4(
          string organizationNumber,
          ref DataSet dsToValidate)
        {
            return DialogResult.Cancel;
        }

        public DataSet ProcessClaimResponses_V4(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet ProcessClaimResponses_V4(int businessID, string clinicID, Guid requestID)
        {
            return new DataSet();
        }

        public DataSet ProcessDentalCareContractResponses_V4(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet GetSeFKResponseMessageByID_V4(int SeFKResponseMessageID)
        {
            return new DataSet();
        }

        public bool DeletePaymentSpecificationByID_V4(int SeFKResponseMessageID)
        {
            return false;
        }

        public bool UpdateClaimIDBySeClaimMessageID_V4(int SeClaimMessageID, string newClaimID)
        {
            return true;
        }

        public Guid TandenTestRoundTrip_V4(string organizationNo, string clinicID, string dentistID)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Same customer-selected check as the V3 test, but calls the V4 connectivity method; with
        /// no selected customer it returns Guid.Empty.
        /// </summary>
        public Guid TandenTestConnectivity_V4(string organizationNo)
        {
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Customer))
                return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity_V4(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            return Guid.Empty;
        }

        public int TandenGetMessage_V4(string organizationNo, string clinicID, int businessID)
        {
            return 0;
        }

        public int TandenGetMessage_V4(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID)
        {
            return 0;
        }

        public FKResponseResultType TandenGetMessage_V4(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID,
          bool saveToDB)
        {
            return new FKResponseResultType();
        }

        public DataSet TandenGetSubmitClaimResponse_V4(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V4(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetTestRoundTripResponse_V4(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V4(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetErrorResponse_V4(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPaymentSpecificationResponse_V4(int businessID)
        {
            return new DataSet();
        }

        public DataSet GetStatisticalVisits_V4(string clinicID)
        {
            return new DataSet();
        }

        internal DataSet GetStatisticalVisitsToSubmit_V4(int seStatisticalVisit_ID)
        {
            return new DataSet();
        }

        /// <summary>
        /// Same flow as the V3 statistical-visit submission, using the V4 fetch and request calls.
        /// An empty view returns at once and the status window is closed before any exception is
        /// rethrown.
        /// </summary>
        internal void SubmitStatisticalVisits_V4(DataView dataView)
        {
            if (dataView.Count < 1)
                return;
            frmSynchronousStatusInfo synchronousStatusInformation = new frmSynchronousStatusInfo(1);
            synchronousStatusInformation.Show();
            try
            {
                foreach (DataRowView dataRowView in dataView)
                {
                    // The visit ID is parsed from its string form, so an empty or non-numeric
                    // value throws FormatException and ends the loop.
                    DataSet statisticalVisitsToSubmit = this.GetStatisticalVisitsToSubmit_V4(int.Parse(dataRowView["SeStatisticalVisitID"].ToString()));
                    if (statisticalVisitsToSubmit.Tables[0].Rows.Count > 0)
                        OpusGlobal.Instance().DentalWebService.TandenStatisticalVisitRequest_V4(dataRowView, statisticalVisitsToSubmit);
                }
                synchronousStatusInformation.Close();
            }
            catch (Exception ex)
            {
                synchronousStatusInformation.Close();
                throw ex;
            }
        }

        internal void SetSubmittedStatisticalVisitAsDeleted_V4()
        {
            OpusGlobal.Instance().DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V4();
        }





        public object ValidateRequest_V5(
                           System.Data.DataSet dsClaim,
                           int noOfATBUsage,
                           Decimal ATBAmount,
                           Decimal STBAmount,
                           int STBCause,
                           bool setTeeth,
                           int teethCount,
                           int untreatedTeehCount,
                           bool resetHighCost,
                           bool setPlannedTreatmentDate,
                           DateTime plannedTreatmentDate,
                           FKClaimMode claimMode,
                           Form parent, bool showValidatedOkMsg)
        {
            return (object)null;
        }

        public DataSet TandenCheckPatient_V5()
        {
            return (DataSet)null;
        }

        /// <summary>
        /// Confirmation-gated V5 patient registration; it returns null unless the user answers Yes.
        /// </summary>
        public DataSet RegisterPatient_V5(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet dataSet = (DataSet)null;
            if (DialogResult.Yes == UserMessage.ShowQuestion(this.GetTestimonalMessage()))
                dataSet = OpusGlobal.Instance().DentalWebService.TandenRegisterPatient_V5(OpusGlobal.Instance().ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            return dataSet;
        }

        public OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type TandenValidateClaimRequest_V5(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            return (OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type)null;
        }

        public Guid TandenPreAssessmentClaimRequest_V5(string organizationNumber, ref DataSet dsToValidate)
        {
            return Guid.Empty;
        }


        /// <summary>
        /// Passes every argument through to the V5 save call; stbAmount defaults to zero.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V5(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type claimResponseType,
          int employeeLicenseID,
          int businessLicenseID,
          int customerID,
          int customerTVRID,
          string recordTextPatient,
          string recordTextTVR,
          int userID,
          Decimal claimAmount,
          Decimal atbAmount,
          bool preassessment,
          Decimal stbAmount = 0.0M)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V5(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        public DataSet TandenSaveClaimRequest_V5(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type claimResponseType)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V5(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Saves through TandenSaveClaimRequest_V5 with a zero stb amount only when V5 validation
        /// returns a response; otherwise dsToValidate is returned as the ref validation call left
        /// it.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V5(
          string organizationNumber,
          DataSet dsToValidate,
          int employeeLicenseID,
          int businessLicenseID,
          int customerID,
          int customerTVRID,
          string recordTextPatient,
          string recordTextTVR,
          int userID,
          Decimal claimAmount,
          FKClaimMode claimMode,
          Decimal atbAmount,
          bool preassessment)
        {
            OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type claimResponseType = this.TandenValidateClaimRequest_V5(organizationNumber, ref dsToValidate, claimMode);
            if (claimResponseType != null)
                return this.TandenSaveClaimRequest_V5(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, 0M);
            return dsToValidate;
        }

        public DataSet TandenSubmitAndSaveClaimRequests_V5(
          string organizationNumber,
          ref DataSet dsToValidate,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            // One confirmation for the whole batch. On Yes, the active business's actor ID and the
            // caller's column names go to SubmitAndSaveClaimRequests_V5; otherwise null is
            // returned.
            DialogResult dialogResult = UserMessage.ShowQuestion(this.GetTestimonalMessage());
            if (DialogResult.Yes == dialogResult)
                return this.SubmitAndSaveClaimRequests_V5(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            return (DataSet)null;
        }

        /// <summary>
        /// Submit and Save ClaimRequest for each SeClaimMessageID
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V5(
          int businessID,
          string orgNo,
          DataSet ds,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            // Only the accumulated result lives outside the loop here. Unlike the V3 and V4
            // versions, there is no shared working set and no position counter.
            DataSet dsTotal2 = new DataSet();

            // Create an empty clone table
            foreach (DataRow row in (InternalDataCollectionBase)ds.Tables["SEClaimMessage"].Rows)
            {
                // A fresh schema-only clone for each claim means every web-service call sees
                // exactly one SEClaimMessage row plus its treatments, so that row is at index 0 of
                // the clone.
                DataSet dataSet = ds.Clone();

                dataSet.Tables["SEClaimMessage"].ImportRow(row);

                // Import related childRows
                foreach (DataRow childRow in row.GetChildRows("SEClaimMessageTreatments"))
                    dataSet.Tables["SEClaimMessageTreatments"].ImportRow(childRow);


                // Finds the patient row through a filter such as PatientID = 42, built from the
                // caller's column name. The first match supplies country, personal number, EU
                // certificate and passport number.
                DataRow[] dataRowArray = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + row["PatientActor_ID"]?.ToString());
                if (dataRowArray.Length != 0)
                {
                    DataRow patientRow = dataRowArray[0];
                    string country = patientRow[columnNameCountry].ToString();
                    string personalNo = patientRow[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = patientRow[columnNameEuCertificate].ToString();
                    string passportNo = patientRow[columnNamePassportNo].ToString();
                    // ClinicID and CreatedDate are unboxed directly and must be Int32 and
                    // DateTime; a mismatch throws here, outside the try block, and ends the batch.
                    int clinicID = (int)row["ClinicID"];
                    DateTime createdDate = (DateTime)row["CreatedDate"];
                    // Send it to the Webservice
                    try
                    {

                        // Holds back submission whenever the service counts any earlier claim for
                        // this clinic and personal number relative to CreatedDate.
                        if (OpusGlobal.Instance().DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true) == 0)
                        {
                            // Index 0 is passed because the per-claim clone holds only this claim.
                            // The returned set replaces the clone and is what gets merged.
                            dataSet = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V5(businessID, orgNo, 0, dataSet, country, personalNo, euCertificate, passportNo);
                        }
                        else
                        {
                            row.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                            // The error is also copied onto the clone's single claim row, so it
                            // travels into the merged result the caller receives and is not only
                            // on the source row.
                            dataSet.Tables["SEClaimMessage"].Rows[0].RowError = row.RowError;

                        }
                    }
                    catch (OpusException e)
                    {
                        this.HandleError((Exception)e);
                        row.RowError = ((Exception)e).Message;
                        // Copies the OpusException message onto the clone's claim row in the same
                        // way, so the returned data carries the reason for the failure.
                        dataSet.Tables["SEClaimMessage"].Rows[0].RowError = row.RowError;
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            dsTotal2.Merge(dataSet);
                            return dsTotal2;
                        }
                    }
                }
                // Each claim's clone is merged exactly once, whether it was submitted, held back,
                // or left unsubmitted because no patient matched.
                dsTotal2.Merge(dataSet);
            }
            // With an empty claim table nothing is merged and a DataSet with no tables is
            // returned.
            return dsTotal2;
        }

        public DialogResult TandenSubmitDentalCareContracts_V5(DataSet dsContracts)
        {
            return DialogResult.OK;
        }

        public DialogResult TandenSubmitAndSaveClaimRequest_V5(
          string organizationNumber,
          ref DataSet dsToValidate)
        {
            return DialogResult.Cancel;
        }

        public DataSet ProcessClaimResponses_V5(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet ProcessClaimResponses_V5(int businessID, string clinicID, Guid requestID)
        {
            return new DataSet();
        }

        public DataSet ProcessDentalCareContractResponses_V5(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet GetSeFKResponseMessageByID_V5(int SeFKResponseMessageID)
        {
            return new DataSet();
        }

        public bool DeletePaymentSpecificationByID_V5(int SeFKResponseMessageID)
        {
            return false;
        }

        public bool UpdateClaimIDBySeClaimMessageID_V5(int SeClaimMessageID, string newClaimID)
        {
            return true;
        }

        public Guid TandenTestRoundTrip_V5(string organizationNo, string clinicID, string dentistID)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Tests V5 connectivity only when a customer actor is selected; otherwise it returns
        /// Guid.Empty.
        /// </summary>
        public Guid TandenTestConnectivity_V5(string organizationNo)
        {
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Customer))
                return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity_V5(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            return Guid.Empty;
        }

        public int TandenGetMessage_V5(string organizationNo, string clinicID, int businessID)
        {
            return 0;
        }

        public int TandenGetMessage_V5(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID)
        {
            return 0;
        }

        public FKResponseResultType TandenGetMessage_V5(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID,
          bool saveToDB)
        {
            return new FKResponseResultType();
        }

        public DataSet TandenGetSubmitClaimResponse_V5(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V5(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetTestRoundTripResponse_V5(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V5(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetErrorResponse_V5(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPaymentSpecificationResponse_V5(int businessID)
        {
            return new DataSet();
        }

        public DataSet GetStatisticalVisits_V5(string clinicID)
        {
            return new DataSet();
        }

        internal DataSet GetStatisticalVisitsToSubmit_V5(int seStatisticalVisit_ID)
        {
            return new DataSet();
        }

        /// <summary>
        /// V5 statistical-visit submission with the same order of steps: return early on an empty
        /// view, show the status window, submit only visits whose fetched first table has rows, and
        /// close the window on both the success and the failure path.
        /// </summary>
        internal void SubmitStatisticalVisits_V5(DataView dataView)
        {
            if (dataView.Count < 1)
                return;
            frmSynchronousStatusInfo synchronousStatusInformation = new frmSynchronousStatusInfo(1);
            synchronousStatusInformation.Show();
            try
            {
                foreach (DataRowView dataRowView in dataView)
                {
                    DataSet statisticalVisitsToSubmit = this.GetStatisticalVisitsToSubmit_V5(int.Parse(dataRowView["SeStatisticalVisitID"].ToString()));
                    if (statisticalVisitsToSubmit.Tables[0].Rows.Count > 0)
                        OpusGlobal.Instance().DentalWebService.TandenStatisticalVisitRequest_V5(dataRowView, statisticalVisitsToSubmit);
                }
                synchronousStatusInformation.Close();
            }
            catch (Exception ex)
            {
                synchronousStatusInformation.Close();
                throw ex;
            }
        }

        internal void SetSubmittedStatisticalVisitAsDeleted_V5()
        {
            OpusGlobal.Instance().DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V5();
        }









        public object ValidateRequest_V6(
                           System.Data.DataSet dsClaim,
                           int noOfATBUsage,
                           Decimal ATBAmount,
                           Decimal STBAmount,
                           int STBCause,
                           bool setTeeth,
                           int teethCount,
                           int untreatedTeehCount,
                           bool resetHighCost,
                           bool setPlannedTreatmentDate,
                           DateTime plannedTreatmentDate,
                           FKClaimMode claimMode,
                           Form parent, bool showValidatedOkMsg)
        {
            return (object)null;
        }

        public DataSet TandenCheckPatient_V6()
        {
            return (DataSet)null;
        }

        /// <summary>
        /// Confirmation-gated V6 patient registration through the cached _opusGlb; declining
        /// returns null.
        /// </summary>
        public DataSet RegisterPatient_V6(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet dataSet = (DataSet)null;
            if (DialogResult.Yes == UserMessage.ShowQuestion(this.GetTestimonalMessage()))
                dataSet = this._opusGlb.DentalWebService.TandenRegisterPatient_V6(this._opusGlb.ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            return dataSet;
        }

        public OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type TandenValidateClaimRequest_V6(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            return (OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type)null;
        }

        public Guid TandenPreAssessmentClaimRequest_V6(string organizationNumber, ref DataSet dsToValidate)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Forwards to the V6 save call through _opusGlb; stbAmount defaults to zero.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V6(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type claimResponseType,
          int employeeLicenseID,
          int businessLicenseID,
          int customerID,
          int customerTVRID,
          string recordTextPatient,
          string recordTextTVR,
          int userID,
          Decimal claimAmount,
          Decimal atbAmount,
          bool preassessment,
          Decimal stbAmount = 0.0M)
        {
            return this._opusGlb.DentalWebService.TandenSaveClaimRequest_V6(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        public DataSet TandenSaveClaimRequest_V6(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type claimResponseType)
        {
            return this._opusGlb.DentalWebService.TandenSaveClaimRequest_V6(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Validates with V6 and saves with a zero stb amount only when a response comes back;
        /// otherwise returns dsToValidate.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V6(
          string organizationNumber,
          DataSet dsToValidate,
          int employeeLicenseID,
          int businessLicenseID,
          int customerID,
          int customerTVRID,
          string recordTextPatient,
          string recordTextTVR,
          int userID,
          Decimal claimAmount,
          FKClaimMode claimMode,
          Decimal atbAmount,
          bool preassessment)
        {
            OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type claimResponseType = this.TandenValidateClaimRequest_V6(organizationNumber, ref dsToValidate, claimMode);
            if (claimResponseType != null)
                return this.TandenSaveClaimRequest_V6(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, 0M);
            return dsToValidate;
        }

        public DataSet TandenSubmitAndSaveClaimRequests_V6(
          string organizationNumber,
          ref DataSet dsToValidate,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            DialogResult dialogResult = UserMessage.ShowQuestion(this.GetTestimonalMessage());
            // A single Yes starts the V6 batch for the active business read through _opusGlb; any
            // other answer returns null.
            if (DialogResult.Yes == dialogResult)
                return this.SubmitAndSaveClaimRequests_V6(this._opusGlb.ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            return (DataSet)null;
        }

        /// <summary>
        /// Submit and Save ClaimRequest for each SeClaimMessageID
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V6(
          int businessID,
          string orgNo,
          DataSet ds,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            DataSet dsTotal2 = new DataSet();

            // Create an empty clone table
            foreach (DataRow row in (InternalDataCollectionBase)ds.Tables["SEClaimMessage"].Rows)
            {
                // Per-claim clone, as in the V5 flow: the clone holds one claim and its
                // treatments, so index 0 is that claim.
                DataSet dataSet = ds.Clone();

                dataSet.Tables["SEClaimMessage"].ImportRow(row);

                // Import related childRows
                foreach (DataRow childRow in row.GetChildRows("SEClaimMessageTreatments"))
                    dataSet.Tables["SEClaimMessageTreatments"].ImportRow(childRow);


                DataRow[] dataRowArray = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + row["PatientActor_ID"]?.ToString());
                if (dataRowArray.Length != 0)
                {
                    DataRow patientRow = dataRowArray[0];
                    string country = patientRow[columnNameCountry].ToString();
                    string personalNo = patientRow[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = patientRow[columnNameEuCertificate].ToString();
                    string passportNo = patientRow[columnNamePassportNo].ToString();
                    int clinicID = (int)row["ClinicID"];
                    DateTime createdDate = (DateTime)row["CreatedDate"];
                    // Send it to the Webservice
                    try
                    {
                        // CountPreviousClaims must return zero for the claim to be sent; otherwise
                        // the earlier-claims error is put on both the source row and the clone's
                        // row.
                        if (this._opusGlb.DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true) == 0)
                        {
                            // The V6 call receives position 0 and the clone; its return value
                            // becomes the set that is merged below.
                            dataSet = this._opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V6(businessID, orgNo, 0, dataSet, country, personalNo, euCertificate, passportNo);
                        }
                        else
                        {
                            row.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                            dataSet.Tables["SEClaimMessage"].Rows[0].RowError = row.RowError;

                        }
                    }
                    catch (OpusException e)
                    {
                        this.HandleError((Exception)e);
                        row.RowError = ((Exception)e).Message;
                        // After HandleError has reported it, the OpusException message is copied
                        // onto the clone's claim row before the continue question.
                        dataSet.Tables["SEClaimMessage"].Rows[0].RowError = row.RowError;
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            dsTotal2.Merge(dataSet);
                            return dsTotal2;
                        }
                    }
                }
                // Merging each single-claim clone builds the result one claim at a time, in the
                // order of the input rows.
                dsTotal2.Merge(dataSet);
            }
            return dsTotal2;
        }

        public DialogResult TandenSubmitDentalCareContracts_V6(DataSet dsContracts)
        {
            return DialogResult.OK;
        }

        public DialogResult TandenSubmitAndSaveClaimRequest_V6(
          string organizationNumber,
          ref DataSet dsToValidate)
        {
            return DialogResult.Cancel;
        }

        public DataSet ProcessClaimResponses_V6(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet ProcessClaimResponses_V6(int businessID, string clinicID, Guid requestID)
        {
            return new DataSet();
        }

        public DataSet ProcessDentalCareContractResponses_V6(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet GetSeFKResponseMessageByID_V6(int SeFKResponseMessageID)
        {
            return new DataSet();
        }

        public bool DeletePaymentSpecificationByID_V6(int SeFKResponseMessageID)
        {
            return false;
        }

        public bool UpdateClaimIDBySeClaimMessageID_V6(int SeClaimMessageID, string newClaimID)
        {
            return true;
        }

        public Guid TandenTestRoundTrip_V6(string organizationNo, string clinicID, string dentistID)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Tests V6 connectivity through _opusGlb only when a customer actor is selected; otherwise
        /// it returns Guid.Empty.
        /// </summary>
        public Guid TandenTestConnectivity_V6(string organizationNo)
        {
            if (this._opusGlb.CheckIfCustomerIsSelected(ActorType.Customer))
                return this._opusGlb.DentalWebService.TandenTestConnectivity_V6(this._opusGlb.ActiveBusiness.ActorID, organizationNo);
            return Guid.Empty;
        }

        public int TandenGetMessage_V6(string organizationNo, string clinicID, int businessID)
        {
            return 0;
        }

        public int TandenGetMessage_V6(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID)
        {
            return 0;
        }

        public FKResponseResultType TandenGetMessage_V6(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID,
          bool saveToDB)
        {
            return new FKResponseResultType();
        }

        public DataSet TandenGetSubmitClaimResponse_V6(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V6(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetTestRoundTripResponse_V6(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V6(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetErrorResponse_V6(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPaymentSpecificationResponse_V6(int businessID)
        {
            return new DataSet();
        }

        public DataSet GetStatisticalVisits_V6(string clinicID)
        {
            return new DataSet();
        }

        internal DataSet GetStatisticalVisitsToSubmit_V6(int seStatisticalVisit_ID)
        {
            return new DataSet();
        }

        /// <summary>
        /// V6 statistical-visit submission. The status window is shown only for a non-empty view
        /// and is closed before any exception is rethrown.
        /// </summary>
        internal void SubmitStatisticalVisits_V6(System.Data.DataView dataView)
        {
            if (dataView.Count < 1)
                return;
            frmSynchronousStatusInfo synchronousStatusInformation = new frmSynchronousStatusInfo(1);
            synchronousStatusInformation.Show();
            try
            {
                foreach (DataRowView dataRowView in dataView)
                {
                    DataSet statisticalVisitsToSubmit = this.GetStatisticalVisitsToSubmit_V6(int.Parse(dataRowView["SeStatisticalVisitID"].ToString()));
                    if (statisticalVisitsToSubmit.Tables[0].Rows.Count > 0)
                        this._opusGlb.DentalWebService.TandenStatisticalVisitRequest_V6(dataRowView, statisticalVisitsToSubmit);
                }
                synchronousStatusInformation.Close();
            }
            catch (Exception ex)
            {
                synchronousStatusInformation.Close();
                throw ex;
            }
        }

        internal void SetSubmittedStatisticalVisitAsDeleted_V6()
        {
            this._opusGlb.DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V6();
        }




        public object ValidateRequest_V7(
                                          System.Data.DataSet dsClaim,
                                          int noOfATBUsage,
                                          Decimal ATBAmount,
                                          Decimal STBAmount,
                                          int STBCause,
                                          bool setTeeth,
                                          int teethCount,
                                          int untreatedTeehCount,
                                          bool resetHighCost,
                                          bool setPlannedTreatmentDate,
                                          DateTime plannedTreatmentDate,
                                          FKClaimMode claimMode,
                                          Form parent, bool showValidatedOkMsg)
        {
            return (object)null;
        }

        public DataSet TandenCheckPatient_V7()
        {
            return (DataSet)null;
        }

        /// <summary>
        /// Confirmation-gated V7 patient registration through _opusGlb; returns null unless the
        /// answer is Yes.
        /// </summary>
        public DataSet RegisterPatient_V7(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet dataSet = (DataSet)null;
            if (DialogResult.Yes == UserMessage.ShowQuestion(this.GetTestimonalMessage()))
                dataSet = this._opusGlb.DentalWebService.TandenRegisterPatient_V7(this._opusGlb.ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            return dataSet;
        }

        public OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type TandenValidateClaimRequest_V7(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            return (OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type)null;
        }

        public Guid TandenPreAssessmentClaimRequest_V7(string organizationNumber, ref DataSet dsToValidate)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// The V7 save adds a steAmount argument and drops the default on stbAmount, so callers
        /// must pass both amounts explicitly.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V7(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponseType,
          int employeeLicenseID,
          int businessLicenseID,
          int customerID,
          int customerTVRID,
          string recordTextPatient,
          string recordTextTVR,
          int userID,
          Decimal claimAmount,
          Decimal atbAmount,
          bool preassessment,
          Decimal stbAmount,
          Decimal steAmount)
        {
            return this._opusGlb.DentalWebService.TandenSaveClaimRequest_V7(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount, steAmount);
        }

        /// <summary>
        /// Short V7 save that sends only the data set and the V7 validation response.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V7(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponseType)
        {
            return this._opusGlb.DentalWebService.TandenSaveClaimRequest_V7(dsToValidate, claimResponseType);
        }

        public DataSet TandenSubmitAndSaveClaimRequests_V7(
          string organizationNumber,
          ref DataSet dsToValidate,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            DialogResult dialogResult = UserMessage.ShowQuestion(this.GetTestimonalMessage());
            // One Yes for the whole V7 batch; declining returns null and sends nothing.
            if (DialogResult.Yes == dialogResult)
                return this.SubmitAndSaveClaimRequests_V7(this._opusGlb.ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            return (DataSet)null;
        }

        /// <summary>
        /// Submit and Save ClaimRequest for each SeClaimMessageID
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V7(
          int businessID,
          string orgNo,
          DataSet ds,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            // Holds the merged per-claim results for the V7 batch; it starts without tables and
            // gains them on the first merge.
            DataSet dsTotal2 = new DataSet();

            // Create an empty clone table
            foreach (DataRow row in (InternalDataCollectionBase)ds.Tables["SEClaimMessage"].Rows)
            {
                // Fresh single-claim clone per iteration, so the claim is at index 0 when errors
                // are written to it.
                DataSet dataSet = ds.Clone();

                dataSet.Tables["SEClaimMessage"].ImportRow(row);

                // Import related childRows
                foreach (DataRow childRow in row.GetChildRows("SEClaimMessageTreatments"))
                    dataSet.Tables["SEClaimMessageTreatments"].ImportRow(childRow);


                DataRow[] dataRowArray = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + row["PatientActor_ID"]?.ToString());
                if (dataRowArray.Length != 0)
                {
                    DataRow patientRow = dataRowArray[0];
                    string country = patientRow[columnNameCountry].ToString();
                    string personalNo = patientRow[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = patientRow[columnNameEuCertificate].ToString();
                    string passportNo = patientRow[columnNamePassportNo].ToString();
                    int clinicID = (int)row["ClinicID"];
                    DateTime createdDate = (DateTime)row["CreatedDate"];
                    // Send it to the Webservice
                    try
                    {
                        if (this._opusGlb.DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true) == 0)
                        {
                            // Submitted only after CountPreviousClaims returned zero; the returned
                            // set replaces the clone.
                            dataSet = this._opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V7(businessID, orgNo, 0, dataSet, country, personalNo, euCertificate, passportNo);
                        }
                        else
                        {

                            row.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                            // Puts the earlier-claims message on the clone's row as well as the
                            // source row, so the merged result shows why the claim was held back.
                            dataSet.Tables["SEClaimMessage"].Rows[0].RowError = row.RowError;
                        }
                    }
                    catch (OpusException e)
                    {
                        this.HandleError((Exception)e);
                        row.RowError = ((Exception)e).Message;
                        // The OpusException message goes onto both rows; the user is then asked
                        // whether to continue.
                        dataSet.Tables["SEClaimMessage"].Rows[0].RowError = row.RowError;
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            dsTotal2.Merge(dataSet);
                            return dsTotal2;
                        }
                    }
                }
                // A claim with no matching patient is merged here too, without an error and
                // without having been sent.
                dsTotal2.Merge(dataSet);
            }
            return dsTotal2;
        }

        public DialogResult TandenSubmitDentalCareContracts_V7(DataSet dsContracts)
        {
            return DialogResult.OK;
        }

        public DialogResult TandenSubmitAndSaveClaimRequest_V7(
          string organizationNumber,
          ref DataSet dsToValidate)
        {
            return DialogResult.Cancel;
        }

        public DataSet ProcessClaimResponses_V7(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet ProcessClaimResponses_V7(int businessID, string clinicID, Guid requestID)
        {
            return new DataSet();
        }

        public DataSet ProcessDentalCareContractResponses_V7(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet GetSeFKResponseMessageByID_V7(int SeFKResponseMessageID)
        {
            return new DataSet();
        }

        public bool DeletePaymentSpecificationByID_V7(int SeFKResponseMessageID)
        {
            return false;
        }

        public bool UpdateClaimIDBySeClaimMessageID_V7(int SeClaimMessageID, string newClaimID)
        {
            return true;
        }

        public Guid TandenTestRoundTrip_V7(string organizationNo, string clinicID, string dentistID)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Tests V7 connectivity only for a selected customer; otherwise it returns Guid.Empty.
        /// </summary>
        public Guid TandenTestConnectivity_V7(string organizationNo)
        {
            if (this._opusGlb.CheckIfCustomerIsSelected(ActorType.Customer))
                return this._opusGlb.DentalWebService.TandenTestConnectivity_V7(this._opusGlb.ActiveBusiness.ActorID, organizationNo);
            return Guid.Empty;
        }

        public int TandenGetMessage_V7(string organizationNo, string clinicID, int businessID)
        {
            return 0;
        }

        public int TandenGetMessage_V7(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID)
        {
            return 0;
        }

        public FKResponseResultType TandenGetMessage_V7(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID,
          bool saveToDB)
        {
            return new FKResponseResultType();
        }

        public DataSet TandenGetSubmitClaimResponse_V7(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V7(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetTestRoundTripResponse_V7(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V7(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetErrorResponse_V7(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPaymentSpecificationResponse_V7(int businessID)
        {
            return new DataSet();
        }

        public DataSet GetStatisticalVisits_V7(string clinicID)
        {
            return new DataSet();
        }

        internal DataSet GetStatisticalVisitsToSubmit_V7(int seStatisticalVisit_ID)
        {
            return new DataSet();
        }

        /// <summary>
        /// V7 statistical-visit submission: early return on an empty view, one service request per
        /// visit with rows to submit, and the window closed on both paths.
        /// </summary>
        internal void SubmitStatisticalVisits_V7(System.Data.DataView dataView)
        {
            if (dataView.Count < 1)
                return;
            frmSynchronousStatusInfo synchronousStatusInformation = new frmSynchronousStatusInfo(1);
            synchronousStatusInformation.Show();
            try
            {
                foreach (DataRowView dataRowView in dataView)
                {
                    DataSet statisticalVisitsToSubmit = this.GetStatisticalVisitsToSubmit_V7(int.Parse(dataRowView["SeStatisticalVisitID"].ToString()));
                    if (statisticalVisitsToSubmit.Tables[0].Rows.Count > 0)
                        this._opusGlb.DentalWebService.TandenStatisticalVisitRequest_V7(dataRowView, statisticalVisitsToSubmit);
                }
                synchronousStatusInformation.Close();
            }
            catch (Exception ex)
            {
                synchronousStatusInformation.Close();
                throw ex;
            }
        }

        internal void SetSubmittedStatisticalVisitAsDeleted_V7()
        {
            this._opusGlb.DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V7();
        }



        public object ValidateRequest_V8(
                                          System.Data.DataSet dsClaim,
                                          int noOfATBUsage,
                                          Decimal ATBAmount,
                                          Decimal STBAmount,
                                          int STBCause,
                                          bool setTeeth,
                                          int teethCount,
                                          int untreatedTeehCount,
                                          bool resetHighCost,
                                          bool setPlannedTreatmentDate,
                                          DateTime plannedTreatmentDate,
                                          FKClaimMode claimMode,
                                          Form parent, bool showValidatedOkMsg)
        {
            return (object)null;
        }

        public DataSet TandenCheckPatient_V8()
        {
            return (DataSet)null;
        }

        /// <summary>
        /// Confirmation-gated V8 patient registration through _opusGlb; declining returns null.
        /// </summary>
        public DataSet RegisterPatient_V8(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet dataSet = (DataSet)null;
            if (DialogResult.Yes == UserMessage.ShowQuestion(this.GetTestimonalMessage()))
                dataSet = this._opusGlb.DentalWebService.TandenRegisterPatient_V8(this._opusGlb.ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            return dataSet;
        }

        public OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type TandenValidateClaimRequest_V8(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            return (ValidateClaimResponse6Type)null;
        }

        public Guid TandenPreAssessmentClaimRequest_V8(string organizationNumber, ref DataSet dsToValidate)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Same shape as the V7 save but takes the V8 response type; both the stb and ste amounts
        /// are required.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V8(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type claimResponseType,
          int employeeLicenseID,
          int businessLicenseID,
          int customerID,
          int customerTVRID,
          string recordTextPatient,
          string recordTextTVR,
          int userID,
          Decimal claimAmount,
          Decimal atbAmount,
          bool preassessment,
          Decimal stbAmount,
          Decimal steAmount)
        {
            return this._opusGlb.DentalWebService.TandenSaveClaimRequest_V8(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount, steAmount);
        }

        public DataSet TandenSaveClaimRequest_V8(
          DataSet dsToValidate,
          OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type claimResponseType)
        {
            return this._opusGlb.DentalWebService.TandenSaveClaimRequest_V8(dsToValidate, claimResponseType);
        }


        public DataSet TandenSubmitAndSaveClaimRequests_V8(
          string organizationNumber,
          ref DataSet dsToValidate,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            DialogResult dialogResult = UserMessage.ShowQuestion(this.GetTestimonalMessage());
            // One Yes for the whole V8 batch; any other answer returns null.
            if (DialogResult.Yes == dialogResult)
                return this.SubmitAndSaveClaimRequests_V8(this._opusGlb.ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            return (DataSet)null;
        }

        /// <summary>
        /// Submit and Save ClaimRequest for each SeClaimMessageID
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V8(
          int businessID,
          string orgNo,
          DataSet ds,
          string tableName,
          string columnNamePatientActorID,
          string columnNameCountry,
          string columnNameDisplayedPersonalNo,
          string columnNameEuCertificate,
          string columnNamePassportNo)
        {
            // Holds the merged per-claim results for the V8 batch.
            DataSet dsTotal2 = new DataSet();

            // Create an empty clone table
            foreach (DataRow row in (InternalDataCollectionBase)ds.Tables["SEClaimMessage"].Rows)
            {
                // Fresh single-claim clone per iteration, as in V5 to V7.
                DataSet dataSet = ds.Clone();

                dataSet.Tables["SEClaimMessage"].ImportRow(row);

                // Import related childRows
                foreach (DataRow childRow in row.GetChildRows("SEClaimMessageTreatments"))
                    dataSet.Tables["SEClaimMessageTreatments"].ImportRow(childRow);


                DataRow[] dataRowArray = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + row["PatientActor_ID"]?.ToString());
                if (dataRowArray.Length != 0)
                {
                    DataRow patientRow = dataRowArray[0];
                    string country = patientRow[columnNameCountry].ToString();
                    string personalNo = patientRow[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = patientRow[columnNameEuCertificate].ToString();
                    string passportNo = patientRow[columnNamePassportNo].ToString();
                    int clinicID = (int)row["ClinicID"];
                    DateTime createdDate = (DateTime)row["CreatedDate"];
                    TreatmentPerformedType treatmentPerformedType;
                    DentistRoleType dentistRoleType;
                    // Derives the V8 treatment-performed and provider-role values from the claim
                    // row before the try block, so a failure while reading TreatmentPerformed or
                    // ProviderRole is not caught by the OpusException handler and ends the batch.
                    SetV8Parameters(row, out treatmentPerformedType, out dentistRoleType);
                    // Send it to the Webservice
                    try
                    {
                        if (this._opusGlb.DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true) == 0)
                        {
                            // The V8 call differs from the V7 call only by the two values derived
                            // by SetV8Parameters.
                            dataSet = this._opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V8(businessID, orgNo, 0, dataSet, country, personalNo, euCertificate, passportNo, treatmentPerformedType, dentistRoleType);
                        }
                        else
                        {
                            row.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                            dataSet.Tables["SEClaimMessage"].Rows[0].RowError = row.RowError;
                        }
                    }
                    catch (OpusException e)
                    {
                        this.HandleError((Exception)e);
                        row.RowError = ((Exception)e).Message;
                        // Copies the OpusException message onto the clone's claim row so the
                        // caller's result carries it.
                        dataSet.Tables["SEClaimMessage"].Rows[0].RowError = row.RowError;
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            dsTotal2.Merge(dataSet);
                            return dsTotal2;
                        }
                    }
                }
                // Every processed claim's clone is merged, whatever its outcome.
                dsTotal2.Merge(dataSet);
            }
            return dsTotal2;
        }

        /// <summary>
        /// Maps two small integer codes on the claim row to V8 values. TreatmentPerformed 1, 2 and
        /// 3 become Dentist, DentalHygienist and DentalTechnician; ProviderRole 1 to 4 become
        /// ChiefDentist_County, ChiefDentist_Region, Specialist_Dentist and Substitute. Any other
        /// code keeps the value from the parameterless constructor. Example: TreatmentPerformed 2
        /// with ProviderRole 0 gives DentalHygienist and the default role.
        /// </summary>
        private void SetV8Parameters(DataRow dr,
            out TreatmentPerformedType treatmentPerformedType,
            out DentistRoleType dentistRoleType)
        {
            // Both outputs get their defaults first because out parameters must be assigned on
            // every path, including codes that match nothing.
            treatmentPerformedType = new TreatmentPerformedType();
            dentistRoleType = new DentistRoleType();

            // The column is read as a byte and compared to each code in separate if blocks; a byte
            // holds one value, so at most one block applies.
            byte bTreatmentPerformed = Functions.NotDBNullByte(dr["TreatmentPerformed"]);
            if (bTreatmentPerformed == 1)
            {
                treatmentPerformedType = TreatmentPerformedType.Dentist;
            }

            if (bTreatmentPerformed == 2)
            {
                treatmentPerformedType = TreatmentPerformedType.DentalHygienist;
            }

            if (bTreatmentPerformed == 3)
            {
                treatmentPerformedType = TreatmentPerformedType.DentalTechnician;
            }

            // ProviderRole is handled the same way: one byte, four possible matches, and the
            // default when none applies.
            byte bProviderRole = Functions.NotDBNullByte(dr["ProviderRole"]);
            if (bProviderRole == 1)
            {
                dentistRoleType = DentistRoleType.ChiefDentist_County;
            }
            if (bProviderRole == 2)
            {
                dentistRoleType = DentistRoleType.ChiefDentist_Region;
            }
            if (bProviderRole == 3)
            {
                dentistRoleType = DentistRoleType.Specialist_Dentist;
            }
            if (bProviderRole == 4)
            {
                dentistRoleType = DentistRoleType.Substitute;
            }
        }


        public DialogResult TandenSubmitDentalCareContracts_V8(DataSet dsContracts)
        {
            return DialogResult.OK;
        }

        public DialogResult TandenSubmitAndSaveClaimRequest_V8(
          string organizationNumber,
          ref DataSet dsToValidate)
        {
            return DialogResult.Cancel;
        }

        public DataSet ProcessClaimResponses_V8(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet ProcessClaimResponses_V8(int businessID, string clinicID, Guid requestID)
        {
            return new DataSet();
        }

        public DataSet ProcessDentalCareContractResponses_V8(int businessID, string clinicID)
        {
            return new DataSet();
        }

        public DataSet GetSeFKResponseMessageByID_V8(int SeFKResponseMessageID)
        {
            return new DataSet();
        }

        public bool DeletePaymentSpecificationByID_V8(int SeFKResponseMessageID)
        {
            return false;
        }

        public bool UpdateClaimIDBySeClaimMessageID_V8(int SeClaimMessageID, string newClaimID)
        {
            return true;
        }

        public Guid TandenTestRoundTrip_V8(string organizationNo, string clinicID, string dentistID)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Tests V8 connectivity only for a selected customer; otherwise it returns Guid.Empty.
        /// </summary>
        public Guid TandenTestConnectivity_V8(string organizationNo)
        {
            if (this._opusGlb.CheckIfCustomerIsSelected(ActorType.Customer))
                return this._opusGlb.DentalWebService.TandenTestConnectivity_V8(this._opusGlb.ActiveBusiness.ActorID, organizationNo);
            return Guid.Empty;
        }

        public int TandenGetMessage_V8(string organizationNo, string clinicID, int businessID)
        {
            return 0;
        }

        public int TandenGetMessage_V8(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID)
        {
            return 0;
        }

        public FKResponseResultType TandenGetMessage_V8(
          string organizationNo,
          string clinicID,
          int businessID,
          Guid requestID,
          bool saveToDB)
        {
            return new FKResponseResultType();
        }

        public DataSet TandenGetSubmitClaimResponse_V8(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V8(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetTestRoundTripResponse_V8(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V8(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetErrorResponse_V8(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPaymentSpecificationResponse_V8(int businessID)
        {
            return new DataSet();
        }

        public DataSet GetStatisticalVisits_V8(string clinicID)
        {
            return new DataSet();
        }

        internal DataSet GetStatisticalVisitsToSubmit_V8(int seStatisticalVisit_ID)
        {
            return new DataSet();
        }

        /// <summary>
        /// V8 statistical-visit submission, with the same early return, per-visit row check and
        /// closing of the status window on failure.
        /// </summary>
        internal void SubmitStatisticalVisits_V8(System.Data.DataView dataView)
        {
            if (dataView.Count < 1)
                return;
            frmSynchronousStatusInfo synchronousStatusInformation = new frmSynchronousStatusInfo(1);
            synchronousStatusInformation.Show();
            try
            {
                foreach (DataRowView dataRowView in dataView)
                {
                    DataSet statisticalVisitsToSubmit = this.GetStatisticalVisitsToSubmit_V8(int.Parse(dataRowView["SeStatisticalVisitID"].ToString()));
                    if (statisticalVisitsToSubmit.Tables[0].Rows.Count > 0)
                        this._opusGlb.DentalWebService.TandenStatisticalVisitRequest_V8(dataRowView, statisticalVisitsToSubmit);
                }
                synchronousStatusInformation.Close();
            }
            catch (Exception ex)
            {
                synchronousStatusInformation.Close();
                throw ex;
            }
        }

        internal void SetSubmittedStatisticalVisitAsDeleted_V8()
        {
            this._opusGlb.DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V8();
        }











        public void CheckNecessaryFKParameters()
        { }

        public object ValidateRequest(
            System.Data.DataSet dsClaim,
                           int noOfATBUsage,
                           bool setTeeth,
            int teethCount,
            int untreatedTeehCount,
            bool resetHighCost,
            bool setPlannedTreatmentDate,
            DateTime plannedTreatmentDate,
            FKClaimMode claimMode,
            Form parent)
        { return null; }

        public DataSet TandenCheckPatient()
        { return null; }
        /// <summary>
        /// Unversioned patient registration with the same Yes-only gate, calling the unversioned
        /// TandenRegisterPatient on the web service.
        /// </summary>
        public DataSet RegisterPatient(string orgNo,
                                          string country,
                                          int actorID,
                                          string surname,
                                          string name,
                                          DateTime birthdate,
                                          string displayedPersonalNo,
                                          string euCertificate,
                                          string passportNo)
        {
            DataSet ds = null;

            if (DialogResult.Yes == UserMessage.ShowQuestion(GetTestimonalMessage()))
            {
                ds = OpusGlobal.Instance().DentalWebService.TandenRegisterPatient(OpusGlobal.Instance().ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            }

            return ds;
        }
        public OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type TandenValidateClaimRequest(string organizationNumber,
         ref DataSet dsToValidate, FKClaimMode claimMode)
        { return null; }

        public Guid TandenPreAssessmentClaimRequest(string organizationNumber, ref DataSet dsToValidate)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Saves an unversioned claim through the V8 web-service call, passing zero for the stb and
        /// ste amounts because this overload takes neither.
        /// </summary>
        public DataSet TandenSaveClaimRequest(System.Data.DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type claimResponseType, int employeeLicenseID,
        int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment)
        {
            Decimal stbAmount = 0, steAmount = 0;
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V8(dsToValidate
                , claimResponseType
                , employeeLicenseID
                , businessLicenseID
                , customerID
                , customerTVRID
                , recordTextPatient
                , recordTextTVR
                , userID
                , claimAmount
                , atbAmount
                , preassessment
                , stbAmount
                , steAmount);
            
        }

        /// <summary>
        /// Save overload for the non-versioned ValidateClaimResponseType, forwarded to the
        /// unversioned service call.
        /// </summary>
        public DataSet TandenSaveClaimRequest(System.Data.DataSet dsToValidate, OPUS.DataAccess.Dental.ValidateClaimResponseType claimResponseType)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Validates with TandenValidateClaimRequest and, only when a V8 response comes back, saves
        /// it through the zero-amount TandenSaveClaimRequest overload; otherwise returns
        /// dsToValidate.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest(string organizationNumber,
            System.Data.DataSet dsToValidate,
            int employeeLicenseID,
            int businessLicenseID,
            int customerID,
            int customerTVRID,
            string recordTextPatient,
            string recordTextTVR,
            int userID, 
            decimal claimAmount,
            FKClaimMode claimMode,
            decimal atbAmount,
            bool preassessment)
        {
            OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type claimResponseType = this.TandenValidateClaimRequest(organizationNumber, ref dsToValidate, claimMode);
            if (claimResponseType != null)
                return this.TandenSaveClaimRequest(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
           
            return dsToValidate;
        }

        /// <summary>
        /// Asks for confirmation once; Yes starts SubmitAndSaveClaimRequests with the active
        /// business's actor ID, and anything else returns null.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequests(string organizationNumber, ref System.Data.DataSet dsToValidate, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            DialogResult resultOK = UserMessage.ShowQuestion(GetTestimonalMessage());

           
            if (DialogResult.Yes == resultOK)
                return SubmitAndSaveClaimRequests(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
          
            return null;
        }

        /// <summary>
        /// Submit and Save ClaimRequest for each SeClaimMessageID
        /// </summary>
        private System.Data.DataSet SubmitAndSaveClaimRequests(int businessID,
            string orgNo,
            System.Data.DataSet ds,
            string tableName,
            string columnNamePatientActorID,
            string columnNameCountry,
            string columnNameDisplayedPersonalNo,
            string columnNameEuCertificate,
            string columnNamePassportNo)
        {
            // Create a empty clone table
            DataSet clonedset = ds.Clone();

            // dsTotal2 is main ds2s storage
            DataSet dsTotal2 = new DataSet();

            // Create a index to loop from
            int loopIndex = 0;

            // loop over all rows in the inoutDataClonedSet
            foreach (DataRow row in ds.Tables["SEClaimMessage"].Rows)
            {
                // Insert current row into current clonedTable
                clonedset.Tables["SEClaimMessage"].ImportRow(row);

                // Import related childRows
                foreach (DataRow childRow in row.GetChildRows("SEClaimMessageTreatments"))
                    clonedset.Tables["SEClaimMessageTreatments"].ImportRow(childRow);

                // Get related Patient according to row[PatientActor_ID]
                DataRow[] patientRows = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + row["PatientActor_ID"]?.ToString());

                // If we found a match we continue
                if (patientRows.Length > 0)
                {
                    // Since we filtered on PK there can only be one
                    DataRow patientRow = patientRows[0];

                    // Get required parameters
                    string country = patientRow[columnNameCountry].ToString();
                    string personalNo = patientRow[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = patientRow[columnNameEuCertificate].ToString();
                    string passportNo = patientRow[columnNamePassportNo].ToString();
                    // ClinicID and CreatedDate must be stored as Int32 and DateTime; these
                    // unboxing casts run before the try block, so a mismatch ends the batch.
                    int clinicID = (int)row["ClinicID"];
                    DateTime createdDate = (DateTime)row["CreatedDate"];

                    // Send it to the Webservice
                    try
                    {
                        // Sends the claim only when CountPreviousClaims returns zero; otherwise
                        // the error goes onto the working set's row at loopIndex. The table name
                        // is spelled SeClaimMessage here, and DataSet lookup falls back to a
                        // case-insensitive match when exactly one table matches, which resolves it
                        // to SEClaimMessage.
                        if (OpusGlobal.Instance().DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true) == 0)
                            clonedset = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest(businessID, orgNo, loopIndex, clonedset, country, personalNo, euCertificate, passportNo);
                        else
                            clonedset.Tables["SeClaimMessage"].Rows[loopIndex].RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                    }
                    catch (OpusException e)
                    {
                        // Reports the OpusException through BaseUI.HandleError before its message
                        // is written to the working set's row at loopIndex.
                        this.HandleError(e);

                        // If an exception occures add the RowError-text form the exception
                        clonedset.Tables["SeClaimMessage"].Rows[loopIndex].RowError = e.Message;

                        // Continue cappturing the record OR cancel after an exception
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            // Merge to main ds containing rows with data from exception
                            dsTotal2.Merge(clonedset);
                            // Stopping here returns the result merged so far, including the
                            // current claim's set.
                            return dsTotal2;
                        }
                    }
                }

                // Increment the loopIndex
                loopIndex += 1;

                // Merge to main ds
                dsTotal2.Merge(clonedset);
            }
            // An empty claim table returns a DataSet with no tables.
            return dsTotal2;
        }

        /// <summary>
        /// Submits every row of SeDentalCareContract one at a time after a single confirmation.
        /// Each row must carry the active business's organization number and clinic number, or an
        /// OpusException stops the loop, with earlier rows already sent. Diagnosis codes are
        /// attached only to rows whose SubmitDate is DBNull. Returns the confirmation answer, which
        /// is Yes when the loop completes.
        /// </summary>
        public DialogResult TandenSubmitDentalCareContracts(DataSet dsContracts)
        {
            DialogResult resultOK = UserMessage.ShowQuestion(GetTestimonalMessage());

            // Any answer other than Yes is returned at once and nothing is sent.
            if (resultOK != System.Windows.Forms.DialogResult.Yes)
                return resultOK;

            DataRow dr = null;
            List<string> diagnosis = new List<string>();

            // ActiveBusiness is read as a MainActor for the organization number and as a
            // BusinessBase for the clinic number. If it is not of that type, the as cast yields
            // null and reading the property throws.
            string clinicOrgNo = (OpusGlobal.Instance().ActiveBusiness as OPUS.Data.Main.MainActor).OrgNo;
            // ClinicNo is text and must parse as an integer, so "12" becomes 12; a non-numeric
            // clinic number throws FormatException before any contract is sent.
            int clinicID = int.Parse((OpusGlobal.Instance().ActiveBusiness as OPUS.Data.Main.BusinessBase).ClinicNo);
           
            int drClinicID = 0;


            // Walks the rows by index. An empty table sends nothing and returns Yes; a missing
            // table throws.
            for (int i = 0; i < dsContracts.Tables["SeDentalCareContract"].Rows.Count; i++)
            {
                dr = dsContracts.Tables["SeDentalCareContract"].Rows[i];

                string orgNo = Functions.NotDBNullString(dr["OrganizationNumber"]);
                drClinicID = Functions.NotDBNullInt(dr["ClinicID"]);

                // Either mismatch aborts the batch with a Swedish message saying the active clinic
                // is trying to send another clinic's subscription. Example: a row with ClinicID 7
                // while the active clinic number is 12 throws even when the organization numbers
                // agree.
                if (orgNo != clinicOrgNo || drClinicID != clinicID)
                {
                    throw new OpusException("Aktiv klinik försöker skicka en annan kliniks abonnemang till Försäkringskassan");
                }

                // A DBNull SubmitDate selects the diagnosis lookup; rows that already have a date
                // skip it.
                if (dr["SubmitDate"] == System.DBNull.Value)
                {
                    // Diagnosis rows are found with a filter such as SeDentalCareContract_ID = 5,
                    // built from the contract's SeDentalCareContractID.
                    DataRow[] seDentalCareContractDiagnosis = dsContracts.Tables["SeDentalCareContractDiagnosis"].Select("SeDentalCareContract_ID = " + dr["SeDentalCareContractID"].ToString());
                    foreach (DataRow dgRow in seDentalCareContractDiagnosis)
                    {
                        diagnosis.Add(dgRow["DiagnosisCode"].ToString());
                    }
                }

                // Every row is sent, whether dated or not, with the diagnosis codes gathered for
                // it; dated rows go with an empty list.
                OpusGlobal.Instance().DentalWebService.TandenSubmitDentalCareContract(dr, diagnosis);
                // The shared list is cleared after each call, so codes from one contract never
                // reach the next.
                diagnosis.Clear();
            }
          

            return resultOK;
        }

        public static void PrintExaminationFormReport(int examinationFormID)
        {
            MessageBox.Show("ToDo By KL");
        }

        public DialogResult TandenSubmitAndSaveClaimRequest(string organizationNumber, ref System.Data.DataSet dsToValidate)
        {
            return DialogResult.Cancel;
        }

        /// <summary>
        /// Process ClaimResponses
        /// </summary>
        public DataSet ProcessClaimResponses(int businessID, string clinicID)
        {
            DataSet ds = new DataSet();

            return ds;
        }

        public DataSet ProcessDentalCareContractResponses(int businessID, string clinicID)
        {
            DataSet ds = new DataSet();

            return ds;
        }


        /// <summary>
        /// Fetches the confirmation text from the web service on each call, so every confirmation
        /// gate in this class makes its own service request.
        /// </summary>
        public string GetTestimonalMessage()
        {
            return OpusGlobal.Instance().DentalWebService.GetTestimonalMessage();
        }

        /// <summary>
        /// Gets the commentlevel-image depending on dateTime
        /// </summary>
        /// <param name="dateTime">Last submitted time</param>
        /// <returns>Image</returns>
        public static Image GetFKImage(DateTime? dateTime)
        {
            // Elapsed time is measured from dateTime up to now. Under 24 hours gives the first
            // image, 24 up to 48 hours the yellow one, and 48 hours or more, or no value, the red
            // one. Example: a submission 30 hours ago gives 30 total hours and the yellow image; a
            // time in the future gives negative hours and the first image.
            if (dateTime.HasValue)
            {
                //Green
                if ((DateTime.Now - dateTime).Value.TotalHours < 24)
                    return OPUS.UI.Dental.Properties.Resources.fkassan;

                //Yellow if in inbetween
                if ((DateTime.Now - dateTime).Value.TotalHours < 48)
                    return OPUS.UI.Dental.Properties.Resources.fkassanYellow;

                //Red
                return OPUS.UI.Dental.Properties.Resources.fkassanRed;
            }
            //Red
            return OPUS.UI.Dental.Properties.Resources.fkassanRed;

        }


        /// <summary>
        /// Get list of animation images
        /// </summary>
        /// <returns>ImageList containing animation sequence</returns>
        public static ImageList GetFKAnimationImageList()
        {
            // Returns a new ImageList on each call, holding ten frames in a fixed order: four
            // green frames with names ending 45, 135, 225 and 315, a red question-mark frame, four
            // red frames with the same endings, then a green question-mark frame. Indices 0 to 3
            // and 5 to 8 are therefore the numbered frames.
            return new ImageList()
            {
                Images =
                {
                    Properties.Resources.fkassanGreen45,
                    Properties.Resources.fkassanGreen135,
                    Properties.Resources.fkassanGreen225,
                    Properties.Resources.fkassanGreen315,
                    Properties.Resources.fkassanRedQM,
                    Properties.Resources.fkassanRed45,
                    Properties.Resources.fkassanRed135,
                    Properties.Resources.fkassanRed225,
                    Properties.Resources.fkassanRed315,
                    Properties.Resources.fkassanGreenQM
                }
            };
        }



        public DataSet GetSeFKResponseMessageByID(int SeFKResponseMessageID)
        {
            return new DataSet();
        }

        public bool DeletePaymentSpecificationByID(int SeFKResponseMessageID)
        {
            return false;
        }

        public bool RollBackTVR2008AndSetP100(int SeClaimMEssageID, List<int> jrID)
        {
            return true;
        }

        public bool UpdateClaimIDBySeClaimMessageID(int SeClaimMessageID, string newClaimID)
        {
            return true;
        }

        public Guid TandenTestRoundTrip(string organizationNo, string clinicID, string dentistID)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Unversioned connectivity test, run only when a customer actor is selected; otherwise it
        /// returns Guid.Empty.
        /// </summary>
        public Guid TandenTestConnectivity(string organizationNo)
        {
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Customer))
                return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            return Guid.Empty;
        }

        public int TandenGetMessage(string organizationNo, string clinicID, int businessID)
        {
            return 0;
        }

        public DataSet TandenGetSubmitClaimResponse(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPreAssessmentClaimResponse(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetTestRoundTripResponse(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetSubscriptionDentalcareResponse(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetErrorResponse(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPaymentSpecificationResponse(int businessID)
        {
            return new DataSet();
        }


        /// <summary>
        /// Shows the conditions text in a modal dialog and returns after it closes.
        /// </summary>
        public void OpenSeTVR2008Conditions(Form parentForm, string conditionText)
        {
            frmSeTVR2008Conditions dlgSeTVReport2008Conditions = new frmSeTVR2008Conditions(conditionText);
            dlgSeTVReport2008Conditions.ShowDialog();
        }

        /// <summary>
        /// DtTeeth is read right after the dialog is constructed and before ShowDialog runs, and
        /// the caller receives that table object. Edits made in the dialog reach the caller only if
        /// they go into that same object.
        /// </summary>
        public DataTable OpenSeTVR2008ToothPosition(DataTable dt)
        {
            DataTable retDt = dt;
            frmSeTVR2008ToothPosition dlgSeTVReport2008ToothPosition = new frmSeTVR2008ToothPosition(dt);
            retDt = dlgSeTVReport2008ToothPosition.DtTeeth;
            dlgSeTVReport2008ToothPosition.ShowDialog();
            return retDt;
        }

        public void OpenCertificate(Form parentForm)
        {
            frmCertificate dlgSeCertificate = new frmCertificate();
            dlgSeCertificate.ShowDialog();
        }

        /// <summary>
        /// Pauses performance measurement while the modal certificate list is open and resumes it
        /// once the list closes, so time spent in the dialog is left out.
        /// </summary>
        public void OpenCertificateList(Form parentForm)
        {
            OPUS.BusinessLogic.PerformanceLogger.Instance.PauseMeasurement();
            frmCertificateList dlgSeCertificateList = new frmCertificateList();
            dlgSeCertificateList.ShowDialog();
            OPUS.BusinessLogic.PerformanceLogger.Instance.ResumeMeasurement();
        }

        /// <summary>
        /// Opens the list as a non-modal MDI child of the given form and returns at once.
        /// </summary>
        public void OpenTVR2008List(Form mdiparent)
        {
            frmTVR2008List frmSeTVReport2008List = new frmTVR2008List();
            frmSeTVReport2008List.MdiParent = mdiparent;
            frmSeTVReport2008List.Show();
        }

        /// <summary>
        /// Builds the list form without showing it. Statistical-visit mode uses the constructor
        /// that takes clinicID; otherwise clinicID is not used. The caller decides how to display
        /// the returned form.
        /// </summary>
        public Form GetTVRListForm(bool isStatisticalVisitMode = false, string clinicID = "", bool isStartedFromElderix = false)
        {
            frmTVR2008List frmSeTVReport2008List = null;
            
            if (isStatisticalVisitMode)
            {
                frmSeTVReport2008List = new frmTVR2008List(clinicID);
            }
            else
            {
                frmSeTVReport2008List = new frmTVR2008List();
            }

            frmSeTVReport2008List.IsStartedFromElderix = isStartedFromElderix;

            return frmSeTVReport2008List;
        }
        /// <summary>
        /// Returns a new subscription list form that has not been shown yet.
        /// </summary>
        public Form GetDentalCareContract2008ListForm()
        {
            var frm = new frmSubscription2008List();
            return frm;
        }

        public void OpenPreDefDentalContract()
        {
            frmSePreDefDentalContract frmSePreDefDentalContract = new frmSePreDefDentalContract();           
            frmSePreDefDentalContract.Show();      
        }


        public DialogResult OpenTVR2008(Form mdiparent, int tvrID, PatientHandler patientHandler, FKClaimMode claimMode)
        {
            Form frm = new frmTVR2008(tvrID, patientHandler, claimMode);
            frm.MdiParent = mdiparent;
            return frm.ShowDialog();
        }

        /// <summary>
        /// Opens the claim form for one ID modally and returns its dialog result.
        /// </summary>
        public DialogResult OpenTVR2008(int tvrID, PatientHandler patientHandler, FKClaimMode claimMode)
        {
            frmTVR2008 frmSeTVReport2008 = new frmTVR2008(tvrID, patientHandler, claimMode);
            return frmSeTVReport2008.ShowDialog();
        }


        public DialogResult OpenDentalCareContract2008List(int tvrID, PatientHandler patientHandler, FKClaimMode claimMode)
        {
            var frm = new frmSubscription2008List();
            return frm.ShowDialog();
        }

        /// <summary>
        /// Shows the contract dialog modally. On OK, the chosen predefined contract ID, both ATB
        /// values, start date, diagnosis, STB and STB cause are wrapped in the result; any other
        /// outcome returns Cancel with -1 as the ID.
        /// </summary>
        public OpusDialogResult OpenSeDentalCareContract(int businessID, int patientID)
        {
            frmDentalCareContract dlgDentalCareContract = new frmDentalCareContract(businessID, patientID);

            if (dlgDentalCareContract.ShowDialog() == DialogResult.OK)
            {
                return new OpusDialogResult(
                        DialogResult.OK,
                        dlgDentalCareContract.SePreDefDentalCareContractID,
                        dlgDentalCareContract.ATB1,
                        dlgDentalCareContract.ATB2,
                        dlgDentalCareContract.StartDate,
                        dlgDentalCareContract.Diagnosis,
                        dlgDentalCareContract.STB,
                        dlgDentalCareContract.STBCause);
            }
            else
            {
                return new OpusDialogResult(DialogResult.Cancel, -1);
            }
        }




        /// <summary>
        /// An empty list returns Cancel without showing anything. When the first entry has a
        /// nonzero SeClaimMessageID, only that claim is opened and the other entries are not used.
        /// Otherwise the RecordID of every entry is collected, so three entries with RecordIDs 4, 9
        /// and 11 open a single form for all three.
        /// </summary>
        public DialogResult OpenTVR2008(List<OpusTVR2008ClassType> jrID, PatientHandler patientHandler, FKClaimMode claimMode)
        {
            if (jrID.Count > 0)
            {
                OpusTVR2008ClassType tvrClass = jrID[0];

                if (tvrClass.SeClaimMessageID != 0)
                {
                    return OpenTVR2008(tvrClass.SeClaimMessageID, patientHandler, claimMode);

                }
                else
                {
                    var ids = new List<int>();
                    foreach (var c in jrID)
                    {
                        ids.Add(c.RecordID);
                    }

                    frmTVR2008 frmSeTVReport2008 = new frmTVR2008(ids, patientHandler, claimMode);
                    return frmSeTVReport2008.ShowDialog();
                }
            }
            else
            { 
                return DialogResult.Cancel;
            }
        }

        public void OpenFKPatientActor(Form senderForm, int actorID)
        {
        }

        /// <summary>
        /// Regex the SIOcommentary to get the date value
        /// </summary>
        /// <param name="SioCommentary"></param>
        /// <returns></returns>
        private DateTime? GetPatientRegistrationDateFromSioCommentary(string SioCommentary)
        {
            // Only numeric
            string dateWithNumericValues = Regex.Replace(SioCommentary, @"[^\d]", "");

            // Try parse
            try
            {
                // Strips every non-digit and parses the rest as yyyyMMdd with the invariant
                // culture. A commentary holding one date written as year, month and day keeps
                // exactly eight digits and parses; one that also contains other numbers has the
                // wrong digit count and yields null. A null commentary throws
                // ArgumentNullException from Regex.Replace, which runs before the try.
                return DateTime.ParseExact(dateWithNumericValues, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture);
            }
            catch
            {
                // The bare catch turns every parse failure into null, which callers treat as an
                // unknown registration date.
                return null;
            }
        }

        /// <summary>
        /// Check if ATB should be allowed or not
        /// </summary>
        /// <param name="fkCommentary"></param>
        /// <param name="startDate"></param>
        /// <returns></returns>
        public bool IsATBEnabledCheckByDate(string fkCommentary, DateTime startDate)
        {
            // True only when a date could be read and it is strictly before startDate. An
            // unreadable commentary, or a registration on or after startDate, returns false.
            DateTime? sioRegistryDate = GetPatientRegistrationDateFromSioCommentary(fkCommentary);

            if (sioRegistryDate != null && sioRegistryDate < startDate)
                return true;


            return false;
        }

        /// <summary>
        /// Check if ATB date will force a question from the UI to choose ATB or not
        /// </summary>
        /// <param name="fkCommentary"></param>
        /// <returns></returns>
        public bool WantUseATBIfSioRegisteredAfter2017(string fkCommentary)
        {
            DateTime? sioRegistryDate = GetPatientRegistrationDateFromSioCommentary(fkCommentary);

            // Check if date is valid from SIO commentary and that the registry date is on or after 2017-01-01.
            if (sioRegistryDate != null && sioRegistryDate >= new DateTime(2017, 01, 01))
            {
                // Asks a Yes/Cancel question in Swedish, telling the user to check when the
                // patient was registered and asking whether to use ATB; only Yes returns true.
                return (UserMessage.ShowQuestionYesCancel("Vänligen kontrollera när patienten är registrerad för att välja rätt ATB. Vill du använda ATB?") == DialogResult.Yes);
            }

            // An unreadable date, or one before the cutoff, allows ATB without asking.
            return true;
        }

        /// <summary>
        /// Check if ATB call is acceptable
        /// </summary>
        /// <param name="actorId"></param>
        /// <returns></returns>
        public bool CanUseATB(int actorId)
        {
            // Asks a new TandenFetcher whether the patient already has a claim with ATB waiting
            // for manual handling; only then is the user asked.
            if (new TandenFetcher().HasPatientClaimForManualHandlingWithATB(actorId))
            {
                // The Swedish question says an ATB application for this patient in this period has
                // been sent but not yet approved, and that ATB stays available until it is.
                // Button2 is made the default, and only Yes allows ATB.
                return (UserMessage.ShowQuestionNoYes("Ansökan om ATB för denna patient i denna period är redan inskickad men inte godkänd än. ATB är tillgängliga tills de blir godkända. Vill du använda ATB?", System.Windows.Forms.MessageBoxDefaultButton.Button2) == DialogResult.Yes);
            }

            // Without a pending claim, ATB is allowed without asking.
            return true;
        }


        public object ValidateRequest_V2(DataSet dsClaim, int noOfATBUsage, Decimal ATBAmount, bool setTeeth, int teethCount, int untreatedTeehCount, bool resetHighCost, bool setPlannedTreatmentDate, DateTime plannedTreatmentDate, FKClaimMode claimMode, Form parent, bool showValidatedOkMsg) { return null; }

        public DataSet TandenCheckPatient_V2() { return null; }
        /// <summary>
        /// V2 patient registration behind the same Yes-only confirmation; declining returns null.
        /// </summary>
        public DataSet RegisterPatient_V2(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet ds = null;

            if (DialogResult.Yes == UserMessage.ShowQuestion(GetTestimonalMessage()))
            {
                ds = OpusGlobal.Instance().DentalWebService.TandenRegisterPatient_V2(OpusGlobal.Instance().ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            }

            return ds;
        }
        public OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type TandenValidateClaimRequest_V2(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode) { return null; }

        public Guid TandenPreAssessmentClaimRequest_V2(string organizationNumber, ref DataSet dsToValidate)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Forwards to the V2 save call; unlike V3 and later, there is no stb amount.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V2(System.Data.DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V2(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
        }

        public DataSet TandenSaveClaimRequest_V2(System.Data.DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type claimResponseType)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V2(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Saves through the V2 save call only when V2 validation returns a response; otherwise
        /// dsToValidate is returned.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V2(string organizationNumber, System.Data.DataSet dsToValidate, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type claimResponseType = this.TandenValidateClaimRequest_V2(organizationNumber, ref dsToValidate, claimMode);
            if (claimResponseType != null)
                return this.TandenSaveClaimRequest_V2(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);

            return dsToValidate;
        }

        /// <summary>
        /// One confirmation for the V2 batch; Yes starts SubmitAndSaveClaimRequests_V2, and
        /// anything else returns null.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequests_V2(string organizationNumber, ref System.Data.DataSet dsToValidate, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            DialogResult resultOK = UserMessage.ShowQuestion(GetTestimonalMessage());

            if (DialogResult.Yes == resultOK)
                return SubmitAndSaveClaimRequests_V2(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);

            return null;
        }

        /// <summary>
        /// Submit and Save ClaimRequest for each SeClaimMessageID
        /// </summary>
        private System.Data.DataSet SubmitAndSaveClaimRequests_V2(int businessID, string orgNo, System.Data.DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // Create a empty clone table
            DataSet clonedset = ds.Clone();

            // dsTotal2 is main ds2s storage
            DataSet dsTotal2 = new DataSet();

            // Create a index to loop from
            int loopIndex = 0;

            // loop over all rows in the inoutDataClonedSet
            foreach (DataRow row in ds.Tables["SEClaimMessage"].Rows)
            {
                // Insert current row into current clonedTable
                clonedset.Tables["SEClaimMessage"].ImportRow(row);

                // Import related childRows
                foreach (DataRow childRow in row.GetChildRows("SEClaimMessageTreatments"))
                    clonedset.Tables["SEClaimMessageTreatments"].ImportRow(childRow);

                // Get related Patient according to row[PatientActor_ID]
                DataRow[] patientRows = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + row["PatientActor_ID"]?.ToString());

                // If we found a match we continue
                if (patientRows.Length > 0)
                {
                    // Since we filtered on PK there can only be one
                    DataRow patientRow = patientRows[0];

                    // Get required parameters
                    string country = patientRow[columnNameCountry].ToString();
                    string personalNo = patientRow[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = patientRow[columnNameEuCertificate].ToString();
                    string passportNo = patientRow[columnNamePassportNo].ToString();
                    // ClinicID and CreatedDate are unboxed outside the try, so they must be stored
                    // as Int32 and DateTime.
                    int clinicID = (int)row["ClinicID"];
                    DateTime createdDate = (DateTime)row["CreatedDate"];


                    // Send it to the Webservice
                    try
                    {



                        // Sent only when CountPreviousClaims returns zero, with loopIndex as the
                        // claim's position in the shared working set. A held-back claim's error
                        // goes onto the source row in ds, whereas the unversioned flow writes it
                        // into the working set.
                        if (OpusGlobal.Instance().DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true) == 0)
                            clonedset = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V2(businessID, orgNo, loopIndex, clonedset, country, personalNo, euCertificate, passportNo);
                        else
                            row.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                    }
                    catch (OpusException e)
                    {
                        // Reports the OpusException through HandleError, then stores its message
                        // on the source row before the continue question.
                        this.HandleError(e);

                        // If an exception occures add the RowError-text form the exception
                        row.RowError = e.Message;

                        // Continue cappturing the record OR cancel after an exception
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            // Merge to main ds containing rows with data from exception
                            dsTotal2.Merge(clonedset);
                            // Answering No returns everything merged so far, including the current
                            // working set.
                            return dsTotal2;
                        }
                    }
                }
                // Increment the loopIndex
                loopIndex += 1;

                // Merge to main ds
                dsTotal2.Merge(clonedset);
            }
            // An empty claim table returns a DataSet with no tables.
            return dsTotal2;
        }

        public DialogResult TandenSubmitDentalCareContracts_V2(DataSet dsContracts) { return DialogResult.OK; }

        public DialogResult TandenSubmitAndSaveClaimRequest_V2(string organizationNumber, ref System.Data.DataSet dsToValidate)
        {
            return DialogResult.Cancel;
        }

        /// <summary>
        /// Process ClaimResponses
        /// </summary>
        public DataSet ProcessClaimResponses_V2(int businessID, string clinicID)
        {
            DataSet ds = new DataSet();

            return ds;
        }

        public DataSet ProcessClaimResponses_V2(int businessID, string clinicID, Guid requestID)
        {
            DataSet ds = new DataSet();

            return ds;
        }

        public DataSet ProcessDentalCareContractResponses_V2(int businessID, string clinicID)
        {
            DataSet ds = new DataSet();

            return ds;
        }

        public DataSet GetSeFKResponseMessageByID_V2(int SeFKResponseMessageID)
        {
            return new DataSet();
        }

        public bool DeletePaymentSpecificationByID_V2(int SeFKResponseMessageID)
        {
            return false;
        }

        public bool UpdateClaimIDBySeClaimMessageID_V2(int SeClaimMessageID, string newClaimID)
        {
            return true;
        }

        public Guid TandenTestRoundTrip_V2(string organizationNo, string clinicID, string dentistID)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Checks for a selected customer, then calls the web service's unversioned
        /// TandenTestConnectivity method; with no selected customer it returns Guid.Empty.
        /// </summary>
        public Guid TandenTestConnectivity_V2(string organizationNo)
        {
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Customer))
                return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            return Guid.Empty;
        }

        public int TandenGetMessage_V2(string organizationNo, string clinicID, int businessID)
        {
            return 0;
        }

        public int TandenGetMessage_V2(string organizationNo, string clinicID, int businessID, Guid requestID)
        {
            return 0;
        }

        public FKResponseResultType TandenGetMessage_V2(string organizationNo, string clinicID, int businessID, Guid requestID, bool saveToDB)
        {
            return new FKResponseResultType();
        }

        public DataSet TandenGetSubmitClaimResponse_V2(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V2(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetTestRoundTripResponse_V2(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V2(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetErrorResponse_V2(int businessID)
        {
            return new DataSet();
        }

        public DataSet TandenGetPaymentSpecificationResponse_V2(int businessID)
        {
            return new DataSet();
        }
    }
}
