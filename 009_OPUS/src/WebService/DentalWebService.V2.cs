/*
 * Exposes dental claim, patient-check, contract, subscription and response-message operations as
 * instance methods of the partial DentalWebService class. Each method builds a new
 * Server.Facade.Dental, gives it this service's LoginInfo, forwards its arguments and returns
 * whatever the facade returns. Because a fresh facade is built on every call, the facade carries
 * no state from one call to the next. Many methods also read the active user's
 * PersonalIdentityNumber, and some read the active business's OrgNo and ActorID, at call time and
 * insert them into the facade call. Methods that take SqlConnection and SqlTransaction by ref pass
 * the caller's connection and transaction into the facade and give back any reassigned reference,
 * so the caller's later database work can stay on the same connection and transaction.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.Server.Facade;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {

        /// <summary>
        /// HÄMTA FRÅN DATAVAROBASE MED STL_FAKT_ID
        /// </summary>
        public DataSet GetFK32005ByClaimID_V8(string contractID, int fkActorID)
        {
            // A facade is built per call and handed this service's LoginInfo before use, so it
            // runs under the same login as the service; every method below repeats this step.
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            // Both arguments pass through unchanged and the facade's DataSet is returned as is,
            // with no null check or filtering here.
            return svFacade.GetFK32005ByClaimID_V8(contractID, fkActorID);
        }

        /// <summary>
        /// The ids string is forwarded as one value, without splitting or validation here, and the
        /// facade's bool is returned directly.
        /// </summary>
        public bool CheckHasBeenPreAssessment_V8(string ids)
        {
            var svFacade = new Server.Facade.Dental {LoginInfo = LoginInfo};
            return svFacade.CheckHasBeenPreAssessment_V8(ids);
        }

        #region V2 Tanden

        #region Update in Tanden mainly

        #region Update SeFkPatientActor

        /// <summary>
        /// Both RecordMessageType values go to the facade in one call for the same patient, so this
        /// method cannot update only one of them.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V2(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            svFacade.UpdateSeFkPatientActorRecordMessage_V2(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        #endregion

        #region Update SeClaimMessage

        /// <summary>
        /// The connection and transaction are passed by ref, so any objects the facade assigns to
        /// them end up in the caller's variables. The caller keeps ownership of opening, committing
        /// and rolling back, and must go on using the references it holds after this returns.
        /// </summary>
        public void UpdateSeClaimMessageActive_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            svFacade.UpdateSeClaimMessageActive_V2(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// updatedDataSet is handed over as the same instance, and the ref connection and
        /// transaction let the update join a transaction the caller controls.
        /// </summary>
        public void UpdateSeClaimMessageTreated_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            svFacade.UpdateSeClaimMessageTreated_V2(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// The same list instance reaches the facade, and nothing here checks its count, so an
        /// empty list is still forwarded.
        /// </summary>
        public void UpdateSeContractMessageTreated_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            svFacade.UpdateSeContractMessageTreated_V2(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// Despite its lower-case name, this forwards to the facade's UpdateSeClaimMessage_V2,
        /// passing resetTreatments unchanged alongside the caller's connection and transaction.
        /// </summary>
        public void updateSeClaimMessage_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            svFacade.UpdateSeClaimMessage_V2(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Forwards to the facade's UpdateSeDentalCareContractMessage_V2 with the caller's
        /// connection and transaction by ref.
        /// </summary>
        public void updateSeDentalCareContractMessage_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            svFacade.UpdateSeDentalCareContractMessage_V2(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// All correction values keep their order on the way to the facade. correctionPATDR_ID and
        /// correctionFKDR_ID are both int and sit next to each other, so swapping them at a call
        /// site still compiles but sends the wrong values.
        /// </summary>
        public void UpdateSeClaimMessageCorrection(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            svFacade.UpdateSeClaimMessageCorrection(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

        #endregion

        #region Delete and Set records in Värdebase and Tanden

        /// <summary>
        /// This signature takes no connection or transaction, so the deletion cannot join a
        /// caller's transaction through this method; the facade's bool is the only outcome
        /// reported.
        /// </summary>
        public bool DeletePaymentSpecificationByID_V2(int SeFkResponseMessageID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.DeletePaymentSpecificationByID_V2(SeFkResponseMessageID);
        }

        /// <summary>
        /// Like DeletePaymentSpecificationByID_V2, this runs outside any caller transaction and
        /// returns the facade's bool as is; the facade method has the same spelling.
        /// </summary>
        public bool DeleteDentalContractMesssageByID_V2(int SeDentalCareContractMessageID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.DeleteDentalContractMesssageByID_V2(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// The whole ID list goes to the facade in a single call, not one call per id, and a single
        /// bool comes back for the batch.
        /// </summary>
        public bool SetPatient100ByJournalID_V2(List<int> ID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.SetPatient100ByJournalID_V2(ID);
        }

        /// <summary>
        /// newClaimID is forwarded as given; nothing here checks it for null or empty before the
        /// facade sees it.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V2(int SeClaimMessageID, string newClaimID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.UpdateClaimIDBySeClaimMessageID_V2(SeClaimMessageID, newClaimID);
        }

        /// <summary>
        /// The Guid list and the caller's connection and transaction go to the facade together, so
        /// recording handled responses can be committed or rolled back with the caller's other
        /// work.
        /// </summary>
        public void SaveHandledFKResponseMessages_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            svFacade.SaveHandledFKResponseMessages_V2(ref sqlConn, ref sqlTransaction, requestID);
        }

        #endregion

        #region Check Patients

        /// <summary>
        /// Virtual, so a derived class can replace it. The caller names the table and the five
        /// columns inside ds, which lets the facade read patient data from a DataSet of any layout;
        /// the active user's number is inserted as the first facade argument, ahead of businessID.
        /// </summary>
        public virtual DataSet TandenCheckPatients_V2(int businessID, string orgNo, DataSet ds, string tableName, 
                                                      string columnNamePatientActorID, string columnNameCountry, 
                                                      string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            // Read from the OpusGlobal instance when the method runs, so the value follows
            // whichever user is active at that moment, not when the service was created.
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenCheckPatients_V2(svUser, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, 
                                                   columnNameEuCertificate, columnNamePassportNo);
        }

        /// <summary>
        /// Single-patient form of the check: the patient's identifiers come as separate values
        /// instead of column names, and override24 is forwarded unchanged.
        /// </summary>
        public DataSet TandenCheckPatient_V2(int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override24)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenCheckPatient_V2(svUser, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);
        }

        /// <summary>
        /// Unlike the DataSet overload, this one takes no business values from the caller and
        /// returns nothing; organisation number and business ID come from the active business
        /// instead.
        /// </summary>
        public virtual void TandenCheckPatients_V2(List<int> actors)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // OrgNo and ActorID are read from the same active business. The facade receives them
            // in the order actors, businessID, svUser, orgNo, which differs from the DataSet
            // overload, where the user comes first.
            var orgNo = OpusGlobal.Instance().ActiveBusiness.OrgNo;
            var businessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
           
            svFacade.TandenCheckPatients_V2(actors, businessID, svUser, orgNo);
        }

        #endregion

        #endregion

        #region Validate and save Tanden

        /// <summary>
        /// The active user is inserted after businessID here, whereas the check and validate
        /// methods put it first; a change to the facade signature must keep this order.
        /// </summary>
        public DataSet TandenRegisterPatient_V2(int businessID, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertficate, string passportNo)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenRegisterPatient_V2(businessID, svUser, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertficate, passportNo);
        }

        /// <summary>
        /// dsToValidate is passed by ref, so a DataSet the facade assigns replaces the caller's
        /// reference. The returned ValidateClaimResponse2Type is the type TandenSaveClaimRequest_V2
        /// takes, so its result can be handed straight to that method.
        /// </summary>
        public DataAccess.Dental.TandenV2.ValidateClaimResponse2Type TandenValidateClaimRequest_V2(int businessID, string organizationNumber, ref DataSet dsToValidate, 
                                                                                            string country, string displayedPersonalNo, string euCertificate, string passportNo, 
                                                                                            FKClaimMode claimMode)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            // The active user goes first, then the caller's arguments in their declared order,
            // with claimMode last.
            return svFacade.TandenValidateClaimRequest_V2(svUser, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

        /// <summary>
        /// Takes the same identity inputs as TandenValidateClaimRequest_V2 but has no claimMode and
        /// returns the facade's Guid instead of a response object; dsToValidate is again by ref.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V2(int businessID, string organizationNumber, ref DataSet dsToValidate,
                                                              string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenPreAssessmentClaimRequest_V2(svUser, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Nothing here checks contractRow for null. The facade receives both the diagnosis list
        /// and values taken from the active session.
        /// </summary>
        public Guid TandenSubmitDentalCareContract_V2(DataRow contractRow, List<string> diagnosisList, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            // userGuid holds the active user's PersonalIdentityNumber, and clinicID holds the
            // active business's ActorID, the same source TandenCheckPatients_V2 uses for
            // businessID.
            var userGuid = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            var clinicID = OpusGlobal.Instance().ActiveBusiness.ActorID;

            return svFacade.TandenSubmitDentalCareContract_V2(contractRow, diagnosisList, userGuid, clinicID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// ds is by ref, so the caller sees any DataSet the facade assigns; the Guid result is
        /// returned unchanged.
        /// </summary>
        public Guid TandenUpdateSubscription_V2(int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            
            return svFacade.TandenUpdateSubscription_V2(svUser, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Only the DataSet is forwarded; no active user or business value is added, so the save
        /// relies on what the DataSet and LoginInfo carry.
        /// </summary>
        public DataSet TandenSaveDentalCareContract_V2(DataSet dsToSave)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.TandenSaveDentalCareContract_V2(dsToSave);
        }

        /// <summary>
        /// userID and the other IDs come from the caller, not from the active session, and are
        /// forwarded with recordText and codeX unchanged.
        /// </summary>
        public void TandenCreateSeTVR2008StartTreatmentRecord_V2(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            svFacade.TandenCreateSeTVR2008StartTreatmentRecord_V2(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
        }

        /// <summary>
        /// dtmCreateDate and dtmReferenceDate are adjacent DateTime parameters, so swapping them at
        /// a call site compiles but stores the dates the wrong way round.
        /// </summary>
        public void TandenCreateSeTVR2008HighCostRecord_V2(int employeeLicenseID, int businessLicenseID, int customerID, int userID,
                                                            DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            svFacade.TandenCreateSeTVR2008HighCostRecord_V2(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }

        /// <summary>
        /// Full overload of the save. claimAmount and atbAmount are adjacent decimals here, whereas
        /// in TandenValidateAndSaveClaimRequest_V2 claimMode sits between them, so argument lists
        /// cannot be copied from one call to the other.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V2(DataSet dsToValidate, DataAccess.Dental.TandenV2.ValidateClaimResponse2Type claimResponseType, 
                                                                          int employeeLicenseID, int businessLicenseID, 
                                                                          int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };

            return serviceFacade.TandenSaveClaimRequest_V2(dsToValidate, claimResponseType, 
                                                           employeeLicenseID, businessLicenseID, 
                                                           customerID, customerTVRID, recordTextPatient, recordTextTVR,
                                                           userID, claimAmount, atbAmount, preassessment);
        }

        /// <summary>
        /// Short overload that passes only the DataSet and the validation result; none of the
        /// licence, customer, record-text or amount values are supplied from here.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V2(DataSet dsToValidate, DataAccess.Dental.TandenV2.ValidateClaimResponse2Type claimResponseType)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };

            return serviceFacade.TandenSaveClaimRequest_V2(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Takes the inputs of both TandenValidateClaimRequest_V2 and the full
        /// TandenSaveClaimRequest_V2 except the response object, so validation and save happen in
        /// one facade call. dsToValidate is not by ref here, so a DataSet the facade assigns does
        /// not reach the caller; only the returned DataSet does.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V2(int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, 
                                                            int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, 
                                                            int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenValidateAndSaveClaimRequest_V2(svUser, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo,
                                                        employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR,
                                                        userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        /// <summary>
        /// currentRow is forwarded unchanged, and nothing here checks it against the rows in
        /// dsToValidate.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest_V2(int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, 
                                                          string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenSubmitAndSaveClaimRequest_V2(svUser, businessID, organizationNumber, currentRow, dsToValidate, 
                                                                       country, displayedPersonalNo, euCertificate, passportNo);
        }

        #endregion

        #region Process and Get from databases

        #region ProcessResponseMessages

        /// <summary>
        /// clinicID and dentistID are strings passed through as given; the Guid the facade returns
        /// is returned here.
        /// </summary>
        public Guid TandenTestRoundTrip_V2(int businessID, string organizationNo, string clinicID, string dentistID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenTestRoundTrip_V2(svUser, businessID, organizationNo, clinicID, dentistID);
        }

        /// <summary>
        /// Needs only the business and organisation values besides the active user, and returns the
        /// facade's Guid.
        /// </summary>
        public Guid TandenTestConnectivity_V2(int businessID, string organizationNo)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenTestConnectivity_V2(svUser, businessID, organizationNo);
        }

        /// <summary>
        /// First of three TandenGetMessage_V2 overloads. This one has no requestID and returns an
        /// int from the facade.
        /// </summary>
        public int TandenGetMessage_V2(int businessID, string organizationNo, string clinicID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenGetMessage_V2(svUser, businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// Adds requestID to the first overload and still returns an int.
        /// </summary>
        public int TandenGetMessage_V2(int businessID, string organizationNo, string clinicID, Guid requestID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenGetMessage_V2(svUser, businessID, organizationNo, clinicID, requestID);
        }
        
        /// <summary>
        /// Adding saveToDB changes the return type to FKResponseResultType; C# allows this because
        /// the parameter lists differ.
        /// </summary>
        public FKResponseResultType TandenGetMessage_V2(int businessID, string organizationNo, string clinicID, Guid requestID, bool saveToDB)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var svUser = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return svFacade.TandenGetMessage_V2(svUser, businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        /// <summary>
        /// This and the following response getters take only businessID and read no active user;
        /// the DataSet comes straight from the facade.
        /// </summary>
        public DataSet TandenGetPreAssessmentClaimResponse_V2(int businessID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.TandenGetPreAssessmentClaimResponse_V2(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V2(int businessID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.TandenGetTestRoundTripResponse_V2(businessID);
        }

        public DataSet TandenGetErrorResponse_V2(int businessID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.TandenGetErrorResponse_V2(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V2(int businessID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.TandenGetSubscriptionDentalcareResponse_V2(businessID);
        }

        public DataSet TandenGetPaymentSpecificationResponse_V2(int businessID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.TandenGetPaymentSpecificationResponse_V2(businessID);
        }

        /// <summary>
        /// seFKResponseID and faktID are both int, so argument order must be kept; the facade's
        /// bool is returned.
        /// </summary>
        public bool ResetSeClaimMessageTreated_V2(int seFKResponseID, int faktID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.ResetSeClaimMessageTreated_V2(seFKResponseID, faktID);
        }

        #endregion

        #region GetSeFKResponseMessages

        /// <summary>
        /// Sends the updated DataSet to the facade and returns the DataSet the facade produces, so
        /// callers should use the returned instance.
        /// </summary>
        public DataSet UpdateSePreDefDentalContract_V2(DataSet updatedDataSet)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.UpdateSePreDefDentalContract_V2(updatedDataSet);
        }

        #region SELECTs

        /// <summary>
        /// Single-id lookup; the facade's DataSet is returned without a check for an empty or null
        /// result.
        /// </summary>
        public DataSet GetSeFKResponseMessageByID_V2(int messageID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.GetSeFKResponseMessageByID_V2(messageID);
        }

        public DataSet GetSeFKPatientByActorID_V2(int actorID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo};
            return svFacade.GetSeFKPatientByActorID_V2(actorID);
        }

        public DataSet GetSeDentalCareContractByActorID_V2(int actorID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo};
            return svFacade.GetSeDentalCareContractByActorID_V2(actorID);
        }

        public DataSet GetSeFKATBByActorID_V2(int actorID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo};
            return svFacade.GetSeFKATBByActorID_V2(actorID);
        }

        /// <summary>
        /// The caller names the table and key column inside ds, so the facade can collect actor IDs
        /// from any DataSet layout.
        /// </summary>
        public DataSet GetSeFKPatientByActors_V2(DataSet ds, string PatientTableName, string patientPK)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.GetSeFKPatientByActors_V2(ds, PatientTableName, patientPK);
        }

        /// <summary>
        /// clinicID is a string here, unlike CountPreviousClaims_V2, which takes an int ClinicID.
        /// </summary>
        public DataSet GetClaimMessageByClinicID_V2(string clinicID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo};
            return svFacade.GetClaimMessageByClinicID_V2(clinicID);
        }

        /// <summary>
        /// includeTreated is forwarded unchanged; this method adds no filtering of its own.
        /// </summary>
        public DataSet GetClaimMessageInfoByClinicID_V2(string clinicID, int fkActorID, bool includeTreated)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo};
            return svFacade.GetClaimMessageInfoByClinicID_V2(clinicID, fkActorID, includeTreated);
        }

        public DataSet GetSubscriptionInfoByClinicID_V2(string clinicID, int fkActorID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo};
            return svFacade.GetSubscriptionInfoByClinicID_V2(clinicID, fkActorID);
        }

        public DataSet GetPaymentSpecificationByRequestID_V2(Guid requestID)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetPaymentSpecificationByRequestID_V2(requestID);
        }

        public int GetFaktIDByFKResponseMessageID_V2(int SeFKResponseMessageID)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetFaktIDByFKResponseMessageID_V2(SeFKResponseMessageID);
        }

        /// <summary>
        /// The list of claim strings goes to the facade in one call along with fkActorID.
        /// </summary>
        public DataSet GetClaimInvoiceInfoByID_V2(int fkActorID, List<string> claims)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetClaimInvoiceInfoByID_V2(fkActorID, claims);
        }

        /// <summary>
        /// Same shape as GetClaimInvoiceInfoByID_V2: an actor ID plus a list of string IDs,
        /// forwarded in one call.
        /// </summary>
        public DataSet GetDentalConractInfoByID_V2(int fkActorID, List<string> ID)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetDentalConractInfoByID_V2(fkActorID, ID);
        }

        public DataSet GetPaymentSpecificationByMessageID_V2(int messageID)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetPaymentSpecificationByMessageID_V2(messageID);
        }

        public DataSet GetClaimMessageByID_V2(int id)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetClaimMessageByID_V2(id);
        }

        /// <summary>
        /// GetClaimMessageByRecordID_V2 and GetNewClaimMessageByRecordID_V2 take the same list type
        /// but call different facade methods, so choosing the method chooses the query.
        /// </summary>
        public DataSet GetClaimMessageByRecordID_V2(List<int> recordID)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetClaimMessageByRecordID_V2(recordID);
        }

        public DataSet GetNewClaimMessageByRecordID_V2(List<int> recordID)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetNewClaimMessageByRecordID_V2(recordID);
        }

        /// <summary>
        /// ClinicID is an int here although the claim-message lookups take clinicID as a string;
        /// onlyNonSubmitted is forwarded unchanged.
        /// </summary>
        public int CountPreviousClaims_V2(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.CountPreviousClaims_V2(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        #endregion

        #endregion

        #region ProcessResponses / GetSeFKResponseMessages

        /*
         * Syftet med processandet är att skapa DataSets i förhållande till svaren som kommer, för clientens ska hanteras. 
         * DataSets är normaliserade (i förhållande till svarens innehåll) i förhållande till de interacting parts som ska hantera den. 
         * Detta innebär att den typ av specifikation av fakturarad som skickas i retur inte nödvändigtvis matchar det som finns i den normaliserade databasen. 
         * Vissa svar kan innehålla in och utgående information, men det kan också vara olika typer av information etc, etc. 
         * Svaren kan bifogas med en specifikation som kanske måste skrivas ut till patienten etc etc.
         */

        #endregion

        #region GetSeDentalCareContractMessages

        public DataSet GetDentalExaminationById_V2(int ExaminationID)
        {
            // Builds the facade as elsewhere and returns the DataSet for the given ExaminationID
            // without further checks.
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetDentalExaminationById_V2(ExaminationID);
        }

        public DataSet GetSeDentalCareContractByID_V2(int ID)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetSeDentalCareContractByID_V2(ID);
        }

        /// <summary>
        /// Looks up by businessID only; no active user value is read.
        /// </summary>
        public DataSet GetSePreDefDentalContractByBusinessID_V2(int businessID)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetSePreDefDentalContractByBusinessID_V2(businessID);
        }

        /// <summary>
        /// Both int IDs go through in their declared order, first SeClaimMessageID, then fkActorID.
        /// </summary>
        public DataSet GetClaimInfoByID_V2(int SeClaimMessageID, int fkActorID)
        {
            var serviceFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return serviceFacade.GetClaimInfoByID_V2(SeClaimMessageID, fkActorID);
        }
        #endregion

        #endregion

        #endregion




        /// <summary>
        /// Reverses and saves a claim request to tandenP/Värderbase
        /// </summary>
        /// <param name="sqlCon">Denna facade metoden ska göra både databasanrop och webbtjänstanrop som hänger ihop. Databasen måste anropas med
        /// samma databas, som uppkopplingen och Transaktionen ligger i efter det att webbtjänstanropet har gjorts. Därför måste
        /// uppkopplingen stickas in i facade metoden. Returneras inte den uppdaterade uppkopplingen kommer NEDAN att anropa databasen mha clientens uppkoppling 
        /// och inte samma uppkoppling som skapades innan webbtjänstanropet gjordes</param>
        /// <param name="trans">Se ovan</param>
        /// <returns>A dataset with the result of the reversal</returns>
        public DataSet TandenReverseAndSaveClaimRequest_V8(int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            // The active user's PersonalIdentityNumber is read through the _opusGlb field rather
            // than OpusGlobal.Instance(), stored in surName and passed as the first facade
            // argument.
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            var surName = _opusGlb.ActiveUser.PersonalIdentityNumber;

            // The connection and transaction go by ref, so whatever the facade assigns to them is
            // what the caller holds afterwards.
            return svFacade.TandenReverseAndSaveClaimRequest_V8(surName, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
        }

        /// <summary>
        /// GET TANDEN-SUBSCRIPTION-CERTIFICATE
        /// </summary>
        public X509Certificate2 GetTandenCertificate_V8(int businessID)
        {
            // Whatever certificate object the facade returns for businessID is returned as is;
            // nothing here checks it for null.
            var svFacade = new Server.Facade.Dental {LoginInfo = LoginInfo};
            return svFacade.GetTandenCertificate_V8(businessID);
        }

        public DataSet TandenGetSubmitClaimResponse_V2(int businessID)
        {
            // Takes only businessID, like the other response getters, and returns the facade's
            // DataSet.
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.TandenGetSubmitClaimResponse_V2(businessID);
        }

        public DataSet ProcessClaimResponses_V2(int businessID, string clinicID)
        {
            // First of two ProcessClaimResponses_V2 overloads; this one has no requestID.
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.ProcessClaimResponses_V2(businessID, clinicID);
        }

        public DataSet ProcessClaimResponses_V2(int businessID, string clinicID, Guid requestID)
        {
            // Adds requestID, so the facade receives a specific request to process.
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.ProcessClaimResponses_V2(businessID, clinicID, requestID);
        }

        public DataSet ProcessDentalCareContractResponses_V2(int businessID, string clinicID)
        {
            // Same parameters as the first ProcessClaimResponses_V2 overload, but calls the
            // facade's contract-response method instead.
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.ProcessDentalCareContractResponses_V2(businessID, clinicID);
        }
    }
}
