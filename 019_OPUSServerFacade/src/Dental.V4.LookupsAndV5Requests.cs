/*
 * Hands dental insurance operations from the Dental facade on to a TandenFacade. Each method
 * builds a new TandenFacade, copies this instance's LoginInfo onto it, passes its arguments
 * through and returns whatever comes back without changing it. No TandenFacade is kept between
 * calls, so methods share no state here apart from LoginInfo, which is read from this instance
 * each time. Methods taking a SqlConnection and SqlTransaction by ref let the caller run several
 * updates in one transaction it supplies, and the caller sees any reassignment the callee makes.
 * Most methods call a target of the same name; a few call a renamed target or fix one argument.
 */
using System;
using System.Data;
using System.Xml.Serialization;
using System.Collections.Generic;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Dental;
using OPUS.Main;
using Rallavik.BusinessLogic;
using System.Data.SqlClient;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
            /// <summary>
            /// Sends one attachment and returns the V4 receipt type from the TandenFacade
            /// unchanged. The content arrives as a byte array and is passed on as is, together with
            /// the transaction id, end flag, request Guid and an X509Certificate2 of the same type
            /// that GetTandenCertificate_V4 returns.
            /// </summary>
            public OPUS.DataAccess.Dental.TandenV4.ReceiptType FileSendAttachment_V4(int businessID, string clinicId, string orgNumber, 
                string userId, string filename, string contentType, byte[] base64Content, string externalId, 
                string transactionid, bool endflag, Guid requestId, System.Security.Cryptography.X509Certificates.X509Certificate2 cert)
            {
                // A new TandenFacade is created for every call, so nothing set on it here outlives
                // this method.
                TandenFacade tFacade = new TandenFacade();
                // LoginInfo is assigned before the call so the new facade carries this instance's
                // LoginInfo while the forwarded operation runs. The same two steps open every
                // method below.
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.FileSendAttachment_V4(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
            }

            /// <summary>
            /// Returns the bool from the TandenFacade call. The response message id and the fakt id
            /// are passed in that order.
            /// </summary>
            public bool ResetSeClaimMessageTreated_V4(int seFKResponseID, int faktID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.ResetSeClaimMessageTreated_V4(seFKResponseID, faktID);
            }

            /// <summary>
            /// Takes the whole changed DataSet and returns the DataSet the TandenFacade gives back.
            /// Callers should use the returned set, since it may be a different object from the one
            /// passed in.
            /// </summary>
            public DataSet UpdateSePreDefDentalContract_V4(DataSet updatedDataSet)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.UpdateSePreDefDentalContract_V4(updatedDataSet);
            }

            /// <summary>
            /// Looks up by request Guid only. The message id is fixed at -1, so
            /// GetPaymentSpecificationByRequestID_V4(g) becomes GetPaymentSpecificationByID_V4(g,
            /// -1).
            /// </summary>
            public DataSet GetPaymentSpecificationByRequestID_V4(Guid requestID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetPaymentSpecificationByID_V4(requestID, -1);
            }

            /// <summary>
            /// Mirrors the method above with the other key fixed:
            /// GetPaymentSpecificationByMessageID_V4(42) becomes
            /// GetPaymentSpecificationByID_V4(Guid.Empty, 42). Both public lookups share one target
            /// method.
            /// </summary>
            public DataSet GetPaymentSpecificationByMessageID_V4(int messageID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;
                
                return tFacade.GetPaymentSpecificationByID_V4(Guid.Empty, messageID);
            }

            public DataSet GetSePreDefDentalContractByBusinessID_V4(int businessID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSePreDefDentalContractByBusinessID_V4(businessID);
            }

            /// <summary>
            /// The DentalCareContractCreationType value is passed through unchanged next to the
            /// patient id.
            /// </summary>
            public DataSet GetDentalCareContractByPatientID_V4(int patientID, DentalCareContractCreationType type)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetDentalCareContractByPatientID_V4(patientID, type);
            }

            /// <summary>
            /// Returns nothing, so any outcome of the correction is visible only through what the
            /// TandenFacade does or throws.
            /// </summary>
            public void CorrectClaimAmountResult_V4(Guid requestID, int patientActorID, decimal amount)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                tFacade.CorrectClaimAmountResult_V4(requestID, patientActorID, amount);
            }

            /// <summary>
            /// Returns the int count from the TandenFacade for the given request Guid.
            /// </summary>
            public int CountInvoiceByRequestID_V4(Guid requestID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.CountInvoiceByRequestID_V4(requestID);
            }

            /// <summary>
            /// includeTreatments is passed straight through. Whether treatment rows appear in the
            /// result is decided by the target method.
            /// </summary>
            public DataSet GetClaimMessageByRequestID_V4(Guid requestID, bool includeTreatments)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetClaimMessageByRequestID_V4(requestID, includeTreatments);
            }

            /// <summary>
            /// Returns the int count for one patient id as computed by the TandenFacade.
            /// </summary>
            public int CountUnsubmittedDentalContractMsg_V4(int patientID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.CountUnsubmittedDentalContractMsg_V4(patientID);
            }

            /// <summary>
            /// Returns the X509Certificate2 from the TandenFacade for a business id.
            /// FileSendAttachment_V4 takes a certificate of this type.
            /// </summary>
            public System.Security.Cryptography.X509Certificates.X509Certificate2 GetTandenCertificate_V4(int businessID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetTandenCertificate_V4(businessID);
            }

















































            /// <summary>
            /// Response message lookup by int message id, returning the DataSet from the
            /// TandenFacade.
            /// </summary>
            public DataSet GetSeFKResponseMessageByID_V4(int messageID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeFKResponseMessageByID_V4(messageID);
            }

            /// <summary>
            /// Same actor id lookup pattern as the two methods after it. Each differs only in the
            /// TandenFacade method it calls.
            /// </summary>
            public DataSet GetSeFKPatientByActorID_V4(int actorID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeFKPatientByActorID_V4(actorID);
            }

            public DataSet GetSeDentalCareContractByActorID_V4(int actorID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeDentalCareContractByActorID_V4(actorID);
            }

            public DataSet GetSeFKATBByActorID_V4(int actorID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeFKATBByActorID_V4(actorID);
            }

            /// <summary>
            /// Batch form of GetSeFKPatientByActorID_V4. It passes a caller's DataSet plus the name
            /// of its patient table and key column, so the target can find the actor ids inside
            /// that set, and returns the resulting DataSet.
            /// </summary>
            public DataSet GetSeFKPatientByActors_V4(DataSet ds, string PatientTableName, string patientPK)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeFKPatientByActors_V4(ds, PatientTableName, patientPK);
            }




            /// <summary>
            /// Turns a response message id into an int fakt id by calling the TandenFacade. The
            /// result can go to ResetSeClaimMessageTreated_V4, which takes both ids.
            /// </summary>
            public int GetFaktIDByFKResponseMessageID_V4(int SeFKResponseMessageID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetFaktIDByFKResponseMessageID_V4(SeFKResponseMessageID);
            }

            /// <summary>
            /// Takes an actor id and a list of claim strings. The list reference is passed on as
            /// is, so any change the callee makes to it is visible to the caller.
            /// </summary>
            public DataSet GetClaimInvoiceInfoByID_V4(int fkActorID, List<string> claims)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetClaimInvoiceInfoByID_V4(fkActorID, claims);
            }

            /// <summary>
            /// Same shape as GetClaimInvoiceInfoByID_V4 but for contract ids. The list reference is
            /// passed on without copying.
            /// </summary>
            public DataSet GetDentalConractInfoByID_V4(int fkActorID, List<string> ID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetDentalConractInfoByID_V4(fkActorID, ID);
            }









            /// <summary>
            /// Lookup by contract id alone. The next method narrows the same lookup by a message
            /// Guid.
            /// </summary>
            public DataSet GetSeDentalCareContractByID_V4(int ID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeDentalCareContractByID_V4(ID);
            }

            /// <summary>
            /// Passes both the int contract id and the message Guid, in that order, to the
            /// TandenFacade.
            /// </summary>
            public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V4(int seDentalCareContractId, Guid messageGuid)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeDentalCareContractByIdAndMessageRequestId_V4(seDentalCareContractId, messageGuid);
            }


            /// <summary>
            /// Returns the int produced by the TandenFacade for the new statistical visit. The
            /// parameter spelled patinetID is passed in the first position, like the patientID of
            /// the treatment method below.
            /// </summary>
            public int CreateStatisticalVisit_V4(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;
                // Tooth counts and cause are forwarded unchanged; any checks on them happen in the
                // target method.
                return tFacade.CreateStatisticalVisit_V4(patinetID, rid, clinicID, teethCount, untreatedTeethCount, cause); 
            }

            /// <summary>
            /// Adds one treatment line. It takes a record id with diagnosis, treatment, tooth and
            /// position strings, and returns nothing.
            /// </summary>
            public void CreateStatisticalVisitTreatment_V4(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;
                tFacade.CreateStatisticalVisitTreatment_V4(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);
            }


            /// <summary>
            /// Forwards the actor id, contract id and new end date so the TandenFacade can update
            /// what depends on that date.
            /// </summary>
            public void UpdateAfterChangedEndDateOfDentalCareContract_V4(int actorID, int seDentalCareContractId, DateTime endDate)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                tFacade.UpdateAfterChangedEndDateOfDentalCareContract_V4(actorID, seDentalCareContractId, endDate);
            }

        /// <summary>
        /// First of the V5 members. This one takes two RecordMessageType values for a patient, one
        /// for start of treatment and one for high cost.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V5(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            tFacade.UpdateSeFkPatientActorRecordMessage_V5(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// The connection and transaction are passed by ref and handed on by ref. Any reassignment
        /// made by the TandenFacade therefore reaches the caller's variables, and the update runs
        /// inside whatever transaction the caller holds.
        /// </summary>
        public void UpdateSeClaimMessageActive_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            tFacade.UpdateSeClaimMessageActive_V5(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// Passes a changed DataSet inside the caller's connection and transaction, by ref as in
        /// UpdateSeClaimMessageActive_V5.
        /// </summary>
        public void UpdateSeClaimMessageTreated_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            tFacade.UpdateSeClaimMessageTreated_V5(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Takes a list of int ids for the same treated update on contract messages, inside the
        /// caller's transaction.
        /// </summary>
        public void UpdateSeContractMessageTreated_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            tFacade.UpdateSeContractMessageTreated_V5(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// resetTreatments is forwarded together with the DataSet. What it resets is left to the
        /// TandenFacade.
        /// </summary>
        public void UpdateSeClaimMessage_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            tFacade.UpdateSeClaimMessage_V5(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Calls UpdateSeDentalcareContractMessage_V5, whose name differs from this method's only
        /// in the case of "care". A search for this public name will not find the target.
        /// </summary>
        public void UpdateSeDentalCareContractMessage_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            tFacade.UpdateSeDentalcareContractMessage_V5(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Takes the message id, an auto flag, the amount, two int ids, a short type and a
        /// set-treated flag. All are passed in the same order inside the caller's transaction, so
        /// the parameter order must match the target exactly.
        /// </summary>
        public void UpdateSeClaimMessageCorrection_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID,
            bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType,
            bool setTreated)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            tFacade.UpdateSeClaimMessageCorrection_V5(ref sqlConn, ref sqlTransaction, seClaimMessageID,
                correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType,
                setTreated);

        }

        /// <summary>
        /// Returns the bool from the TandenFacade for a list of journal ids. The list reference is
        /// passed on as is.
        /// </summary>
        public bool SetPatient100ByJournalID_V5(List<int> ID)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.SetPatient100ByJournalID_V5(ID);
        }

        /// <summary>
        /// Replaces the claim id string on one message and returns the bool the TandenFacade
        /// reports.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V5(int SeClaimMessageID, string newClaimID)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.UpdateClaimIDBySeClaimMessageID_V5(SeClaimMessageID, newClaimID);
        }

        /// <summary>
        /// Deletes by response message id and returns the TandenFacade's bool result unchanged.
        /// </summary>
        public bool DeletePaymentSpecificationByID_V5(int SeFKResponseMessageID)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.DeletePaymentSpecificationByID_V5(SeFKResponseMessageID);
        }

        /// <summary>
        /// Deletes one contract message by id. The triple "s" in the name is repeated exactly in
        /// the target method, so both names must be changed together.
        /// </summary>
        public bool DeleteDentalContractMesssageByID_V5(int SeDentalCareContractMessageID)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.DeleteDentalContractMesssageByID_V5(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// Records a list of request Guids as handled, inside the caller's connection and
        /// transaction.
        /// </summary>
        public void SaveHandledFKResponseMessages_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            tFacade.SaveHandledFKResponseMessages_V5(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// Calls GetCertificateInfo_V5, without the Tanden prefix. Results come back in two ways:
        /// the expiry date and info strings through the ref parameters, and a bool as the return
        /// value.
        /// </summary>
        public bool TandenGetCertificateInfo_V5(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.GetCertificateInfo_V5(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
        }



        /// <summary>
        /// Passes the full set of patient identity values, including name, birth date, personal
        /// number, EU certificate and passport number, and returns the DataSet from the
        /// TandenFacade.
        /// </summary>
        public DataSet TandenRegisterPatient_V5(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.TandenRegisterPatient_V5(businessID, strUserSSN, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// dsToValidate is by ref, so the TandenFacade may replace the caller's DataSet. Callers
        /// should read the variable again after the call. The request Guid is returned.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V5(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenPreAssessmentClaimRequest_V5(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Same inputs as the claim pre-assessment plus a cause string. It returns an int rather
        /// than a Guid, and the DataSet is passed by ref in the same way.
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V5(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenPreAssessmentSTBRequest_V5(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
        }

        /// <summary>
        /// Sends a single contract DataRow with a list of diagnosis strings. It calls
        /// TandenSubmitDentalcareContract_V5, which differs in case, and returns the Guid it gives
        /// back.
        /// </summary>
        public Guid TandenSubmitDentalCareContract_V5(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenSubmitDentalcareContract_V5(contractRow, diagnosisList, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Like the submit method but without a diagnosis list. It returns the Guid from
        /// TandenModifyDentalCareContract_V5.
        /// </summary>
        public Guid TandenModifyDentalCareContract_V5(DataRow contractRow, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenModifyDentalCareContract_V5(contractRow, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// The DataSet is passed by ref, so the caller's variable may point to a new set
        /// afterwards. The returned value is a Guid.
        /// </summary>
        public Guid TandenUpdateSubscription_V5(string strUserSSN, int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenUpdateSubscription_V5(strUserSSN, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Calls SaveDentalCareContract_V5, without the Tanden prefix, and returns its DataSet.
        /// </summary>
        public DataSet TandenSaveDentalCareContract_V5(DataSet dsToSave)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.SaveDentalCareContract_V5(dsToSave);
        }


            /// <summary>
            /// Overload that limits processing to one request Guid. The overload below leaves the
            /// Guid out and passes only business and clinic.
            /// </summary>
            public DataSet ProcessClaimResponses_V4(int businessID, string clinicID, Guid requestID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.ProcessClaimResponses_V4(businessID, clinicID, requestID);
            }

            /// <summary>
            /// Two-argument form. It calls the TandenFacade overload that has no request Guid.
            /// </summary>
            public DataSet ProcessClaimResponses_V4(int businessID, string clinicID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.ProcessClaimResponses_V4(businessID, clinicID);
            }

            /// <summary>
            /// Returns the examination DataSet from the TandenFacade for an int examination id.
            /// </summary>
            public DataSet GetDentalExaminationById_V4(int ExaminationID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetDentalExaminationById_V4(ExaminationID);
            }

            /// <summary>
            /// Here the clinic id is an int and the patient id a string, the reverse of most
            /// methods in this class. onlyNonSubmitted and the date are passed through unchanged.
            /// </summary>
            public int CountPreviousClaims_V4(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.CountPreviousClaims_V4(ClinicID, PatientID, date, onlyNonSubmitted);
            }

            /// <summary>
            /// Takes a list of record ids. GetClaimMessageByRecordID_V4 below has the same
            /// signature but calls a different TandenFacade method.
            /// </summary>
            public DataSet GetNewClaimMessageByRecordID_V4(List<int> recordID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetNewClaimMessageByRecordID_V4(recordID);
            }

            public DataSet GetClaimMessageByRecordID_V4(List<int> recordID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetClaimMessageByRecordID_V4(recordID);
            }

            /// <summary>
            /// Single-id lookup, returning the claim message DataSet for one int id.
            /// </summary>
            public DataSet GetClaimMessageByID_V4(int id)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetClaimMessageByID_V4(id);
            }

            /// <summary>
            /// includeTreated is forwarded unchanged together with the clinic and actor ids.
            /// </summary>
            public DataSet GetSubscriptionInfoByClinicID_V4(string clinicID, int fkActorID, bool includeTreated)
                {
                    TandenFacade tFacade = new TandenFacade();
                    tFacade.LoginInfo = this.LoginInfo;

                    return tFacade.GetSubscriptionInfoByClinicID_V4(clinicID, fkActorID, includeTreated);
                }

            /// <summary>
            /// Same three arguments as GetSubscriptionInfoByClinicID_V4, aimed at claim messages.
            /// </summary>
            public DataSet GetClaimMessageInfoByClinicID_V4(string clinicID, int fkActorID, bool includeTreated)
                {
                    TandenFacade tFacade = new TandenFacade();
                    tFacade.LoginInfo = this.LoginInfo;

                    return tFacade.GetClaimMessageInfoByClinicID_V4(clinicID, fkActorID, includeTreated);
                }

            public DataSet GetClaimMessageByClinicID_V4(string clinicID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetClaimMessageByClinicID_V4(clinicID);
            }

            /// <summary>
            /// Contract counterpart of the two-argument ProcessClaimResponses_V4 overload, with the
            /// same business and clinic inputs.
            /// </summary>
            public DataSet ProcessDentalCareContractResponses_V4(int businessID, string clinicID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.ProcessDentalCareContractResponses_V4(businessID, clinicID);
            }

			/// <summary>
			/// dsToReverse is passed by value while the connection and transaction go by ref. The
			/// reverse-and-save step therefore runs in the caller's transaction, and the resulting
			/// DataSet is returned.
			/// </summary>
			public DataSet TandenReverseAndSaveClaimRequest_V4(string strUserSSN, int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.TandenReverseAndSaveClaimRequest_V4(strUserSSN, businessID, organizationNumber, dsToReverse, ref  sqlCon, ref trans);
            }

            /// <summary>
            /// Takes one DataRowView together with its DataSet and the patient identity strings. It
            /// returns nothing, so results show up only through changes made to the passed objects
            /// or through exceptions.
            /// </summary>
            public void TandenStatisticalVisitRequest_V4(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, 
                                string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;
                tFacade.TandenStatisticalVisitRequest_V4(strUserSSN, businessID, organizationNo, clinicID, country, displayedPersonalNo, euCertificate, passportNo, row, dataset);
            }

        /// <summary>
        /// Returns the V5 validation response object, not a DataSet. dsToValidate is by ref, and
        /// claimMode selects the FKClaimMode passed to the TandenFacade.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type TandenValidateClaimRequest_V5(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenValidateClaimRequest_V5(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

        /// <summary>
        /// Checks one patient by actor id. override34 is forwarded unchanged, and the target
        /// decides its effect.
        /// </summary>
        public DataSet TandenCheckPatient_V5(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override34)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenCheckPatient_V5(strUserSSN, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override34);
        }

        /// <summary>
        /// The one virtual member shown, so a subclass can replace this batch check. The caller
        /// names the table and the five columns that hold actor id, country, personal number, EU
        /// certificate and passport number in ds.
        /// </summary>
        public virtual DataSet TandenCheckPatients_V5(string strUserSSN, int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenCheckPatients_V5(strUserSSN, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }
    }
}
