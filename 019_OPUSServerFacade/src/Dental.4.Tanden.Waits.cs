// Members of Dental moved unchanged out of Dental.4.Tanden.cs: they wait for 022 Tanden facade members still left out or FK schema types written nowhere (see the project file).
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
            public DataSet GetSeFKResponseMessageByID_V4(int messageID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeFKResponseMessageByID_V4(messageID);
            }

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
            /// Patient data is looked up for the patients in the given table of ds, with patientPK
            /// naming the key column.
            /// </summary>
            public DataSet GetSeFKPatientByActors_V4(DataSet ds, string PatientTableName, string patientPK)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeFKPatientByActors_V4(ds, PatientTableName, patientPK);
            }

            public DataSet GetClaimMessageByClinicID_V4(string clinicID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetClaimMessageByClinicID_V4(clinicID);
            }

            public DataSet GetClaimMessageInfoByClinicID_V4(string clinicID, int fkActorID, bool includeTreated)
                {
                    TandenFacade tFacade = new TandenFacade();
                    tFacade.LoginInfo = this.LoginInfo;

                    return tFacade.GetClaimMessageInfoByClinicID_V4(clinicID, fkActorID, includeTreated);
                }

            public DataSet GetSubscriptionInfoByClinicID_V4(string clinicID, int fkActorID, bool includeTreated)
                {
                    TandenFacade tFacade = new TandenFacade();
                    tFacade.LoginInfo = this.LoginInfo;

                    return tFacade.GetSubscriptionInfoByClinicID_V4(clinicID, fkActorID, includeTreated);
                }

            public int GetFaktIDByFKResponseMessageID_V4(int SeFKResponseMessageID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetFaktIDByFKResponseMessageID_V4(SeFKResponseMessageID);
            }

            /// <summary>
            /// claims is passed through as given. Nothing here checks it for empty or null.
            /// </summary>
            public DataSet GetClaimInvoiceInfoByID_V4(int fkActorID, List<string> claims)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetClaimInvoiceInfoByID_V4(fkActorID, claims);
            }

            public DataSet GetDentalConractInfoByID_V4(int fkActorID, List<string> ID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetDentalConractInfoByID_V4(fkActorID, ID);
            }

            public DataSet GetClaimMessageByID_V4(int id)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetClaimMessageByID_V4(id);
            }

            public DataSet GetClaimMessageByRecordID_V4(List<int> recordID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetClaimMessageByRecordID_V4(recordID);
            }

            public DataSet GetNewClaimMessageByRecordID_V4(List<int> recordID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetNewClaimMessageByRecordID_V4(recordID);
            }

            /// <summary>
            /// onlyNonSubmitted is passed through to decide which earlier claims are counted. The
            /// returned count comes straight from the facade.
            /// </summary>
            public int CountPreviousClaims_V4(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.CountPreviousClaims_V4(ClinicID, PatientID, date, onlyNonSubmitted);
            }

            public DataSet ProcessClaimResponses_V4(int businessID, string clinicID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.ProcessClaimResponses_V4(businessID, clinicID);
            }

            /// <summary>
            /// This overload adds a request ID. The other overload with the same name passes only
            /// the business and clinic.
            /// </summary>
            public DataSet ProcessClaimResponses_V4(int businessID, string clinicID, Guid requestID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.ProcessClaimResponses_V4(businessID, clinicID, requestID);
            }

            public DataSet ProcessDentalCareContractResponses_V4(int businessID, string clinicID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.ProcessDentalCareContractResponses_V4(businessID, clinicID);
            }

            public DataSet GetDentalExaminationById_V4(int ExaminationID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetDentalExaminationById_V4(ExaminationID);
            }

            public DataSet GetSeDentalCareContractByID_V4(int ID)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeDentalCareContractByID_V4(ID);
            }

            public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V4(int seDentalCareContractId, Guid messageGuid)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.GetSeDentalCareContractByIdAndMessageRequestId_V4(seDentalCareContractId, messageGuid);
            }

            /// <summary>
            /// The row and the dataset are handed to the facade, which may change them. Nothing is
            /// returned.
            /// </summary>
            public void TandenStatisticalVisitRequest_V4(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, 
                                string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;
                tFacade.TandenStatisticalVisitRequest_V4(strUserSSN, businessID, organizationNo, clinicID, country, displayedPersonalNo, euCertificate, passportNo, row, dataset);
            }

            /// <summary>
            /// Returns the int the facade produces for the new statistical visit.
            /// </summary>
            public int CreateStatisticalVisit_V4(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;
                return tFacade.CreateStatisticalVisit_V4(patinetID, rid, clinicID, teethCount, untreatedTeethCount, cause); 
            }

            public void CreateStatisticalVisitTreatment_V4(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;
                tFacade.CreateStatisticalVisitTreatment_V4(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);
            }

			/// <summary>
			/// The connection and transaction belong to the caller and are passed by ref, so the
			/// facade may replace either one. After the call the caller must use the returned
			/// instances to commit or roll back.
			/// </summary>
			public DataSet TandenReverseAndSaveClaimRequest_V4(string strUserSSN, int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                return tFacade.TandenReverseAndSaveClaimRequest_V4(strUserSSN, businessID, organizationNumber, dsToReverse, ref  sqlCon, ref trans);
            }

            public void UpdateAfterChangedEndDateOfDentalCareContract_V4(int actorID, int seDentalCareContractId, DateTime endDate)
            {
                TandenFacade tFacade = new TandenFacade();
                tFacade.LoginInfo = this.LoginInfo;

                tFacade.UpdateAfterChangedEndDateOfDentalCareContract_V4(actorID, seDentalCareContractId, endDate);
            }

        /// <summary>
        /// Both record-message settings for the patient are forwarded in the same call.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V5(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            tFacade.UpdateSeFkPatientActorRecordMessage_V5(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// Runs inside the caller's connection and transaction. Both are by ref and may come back
        /// replaced, and committing stays with the caller. The same holds for the other _V5 update
        /// methods that take sqlConn and sqlTransaction.
        /// </summary>
        public void UpdateSeClaimMessageActive_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            tFacade.UpdateSeClaimMessageActive_V5(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// Shares the caller's transaction, so this update is committed or rolled back together
        /// with the caller's other work.
        /// </summary>
        public void UpdateSeClaimMessageTreated_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            tFacade.UpdateSeClaimMessageTreated_V5(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        public void UpdateSeContractMessageTreated_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            tFacade.UpdateSeContractMessageTreated_V5(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        public void UpdateSeClaimMessage_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            tFacade.UpdateSeClaimMessage_V5(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Forwards to the facade method spelled UpdateSeDentalcareContractMessage_V5, which
        /// differs in letter case from this method's name.
        /// </summary>
        public void UpdateSeDentalCareContractMessage_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            tFacade.UpdateSeDentalcareContractMessage_V5(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// All the correction fields are written for a single claim message within the caller's
        /// transaction. setTreated is passed through together with them in the same call.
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
        /// The list of IDs is passed through unchanged, and the bool result comes from the facade.
        /// </summary>
        public bool SetPatient100ByJournalID_V5(List<int> ID)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.SetPatient100ByJournalID_V5(ID);
        }

        public bool UpdateClaimIDBySeClaimMessageID_V5(int SeClaimMessageID, string newClaimID)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.UpdateClaimIDBySeClaimMessageID_V5(SeClaimMessageID, newClaimID);
        }

        public bool DeletePaymentSpecificationByID_V5(int SeFKResponseMessageID)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.DeletePaymentSpecificationByID_V5(SeFKResponseMessageID);
        }

        public bool DeleteDentalContractMesssageByID_V5(int SeDentalCareContractMessageID)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.DeleteDentalContractMesssageByID_V5(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// Records the given request IDs as handled inside the caller's transaction. Nothing is
        /// final until the caller commits.
        /// </summary>
        public void SaveHandledFKResponseMessages_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            tFacade.SaveHandledFKResponseMessages_V5(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// certExpireDate and certificateInfo are by-ref outputs the facade may fill. Read them
        /// only after the call returns, together with the bool result.
        /// </summary>
        public bool TandenGetCertificateInfo_V5(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.GetCertificateInfo_V5(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
        }

        /// <summary>
        /// This is the only virtual method here, so a subclass can change how a batch of patients
        /// is checked. The column-name arguments tell the facade which columns of the table to read
        /// for each patient.
        /// </summary>
        public virtual DataSet TandenCheckPatients_V5(string strUserSSN, int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenCheckPatients_V5(strUserSSN, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

        /// <summary>
        /// override34 is passed through unchanged to the facade.
        /// </summary>
        public DataSet TandenCheckPatient_V5(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override34)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenCheckPatient_V5(strUserSSN, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override34);
        }

        public DataSet TandenRegisterPatient_V5(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;
            return tFacade.TandenRegisterPatient_V5(businessID, strUserSSN, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// As with validation, dsToValidate is by ref and may be replaced. The returned Guid
        /// identifies the request that was sent.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V5(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenPreAssessmentClaimRequest_V5(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// dsToValidate is by ref and may be replaced. Unlike the claim pre-assessment, this one
        /// returns an int.
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V5(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenPreAssessmentSTBRequest_V5(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
        }

        public Guid TandenSubmitDentalCareContract_V5(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            // Forwards to TandenSubmitDentalcareContract_V5, whose name differs in letter case.
            // The returned Guid comes from that call.
            return tFacade.TandenSubmitDentalcareContract_V5(contractRow, diagnosisList, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        public Guid TandenModifyDentalCareContract_V5(DataRow contractRow, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenModifyDentalCareContract_V5(contractRow, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// ds is by ref and may come back as a different DataSet.
        /// </summary>
        public Guid TandenUpdateSubscription_V5(string strUserSSN, int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenUpdateSubscription_V5(strUserSSN, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
        }

        public DataSet TandenSaveDentalCareContract_V5(DataSet dsToSave)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            // The facade method here is named SaveDentalCareContract_V5, without the Tanden
            // prefix.
            return tFacade.SaveDentalCareContract_V5(dsToSave);
        }

        /// <summary>
        /// dsToValidate is by ref, so the caller's variable may point to a different DataSet
        /// afterwards. Re-read it after the call and do not keep the old reference.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type TandenValidateClaimRequest_V5(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            TandenFacade tFacade = new TandenFacade();
            tFacade.LoginInfo = this.LoginInfo;

            return tFacade.TandenValidateClaimRequest_V5(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }
    }
}
