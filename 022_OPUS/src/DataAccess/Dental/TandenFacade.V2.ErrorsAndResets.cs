/*
 * Resets the treated flags that the dental service's replies set on contracts and claims, and
 * turns stored error replies into error data. The claim reset loads a stored reply by id, turns
 * its bytes back into a message object with BinaryFormatter, and resets each reimbursed claim
 * through the modifier; with no stored reply it resets the claim message by faktID alone. The
 * error lookup reads every unhandled error reply for a business and builds one row per error
 * entry. The remaining methods build a placeholder patient response, wrap an error reply as an
 * OpusException, and run a patient check for each listed actor.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.General;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Resets each reimbursed claim in the payment specification with an empty stamp. Returns
        /// true once at least one claim was reset, and false when reimbursedclaim is null or empty.
        /// </summary>
        private bool ResetPaymentSpecRow_V2(TandenV2.PaymentSpecificationResponseType response, ref TandenModifier mod)
        {
            bool ret = false;
            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {
                    string stamp = "";
                    mod.ResetSeClaimMessageTreated_V2(stamp, response.reimbursedclaim[i].claimid);
                    ret = true;
                }
            }
            return ret;
        }

        /// <summary>
        /// Same as the overload above for the second payment specification type; the static type of
        /// response picks the overload.
        /// </summary>
        private bool ResetPaymentSpecRow_V2(TandenV2.PaymentSpecificationResponse2Type response,ref TandenModifier mod)
        {
            bool ret = false;
            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {
                    string stamp = "";
                    mod.ResetSeClaimMessageTreated_V2(stamp, response.reimbursedclaim[i].claimid);
                    ret = true;
                }
            }
            return ret;
        }

        /// <summary>
        /// Placeholder when no real patient answer exists: not eligible, no ATB or subscription, a
        /// high cost amount of 0 with every date set to 1901-01-01, MinValue as birth date, and the
        /// empty GUID's text as request id.
        /// </summary>
        public virtual TandenV2.CheckPatientResponse2Type GetEmptyPatientResponseType_V2(DateTime birthDate, string orgNo)
        {
            TandenV2.HighCostDetails2Type highCost = new TandenV2.HighCostDetails2Type();
            TandenV2.CheckPatientResponse2Type patientResponse = new TandenV2.CheckPatientResponse2Type();
            highCost.amount = 0;
            highCost.lasttreatmentdate = new DateTime(1901, 1, 1);
            highCost.startdate = new DateTime(1901, 1, 1);
            highCost.enddate = new DateTime(1901, 1, 1);

            patientResponse.atb = null;
            patientResponse.birthdate = DateTime.MinValue;
            patientResponse.eligble = false;
            patientResponse.highcostdetails = highCost;
            patientResponse.organizationnumber = orgNo;
            Guid requestid = Guid.Empty;
            patientResponse.requestid = requestid.ToString();
            patientResponse.subscription = null;
            return patientResponse;
        }

        /// <summary>
        /// Error rows are added for every entry whatever createErrorMessage is; the flag only
        /// decides whether the texts join into the message, one per line, so texts "A" and "B" give
        /// "A\nB\n". A null error array returns an exception with an empty message and no rows.
        /// </summary>
        public OpusException GetOpusException_V2(TandenV2.ErrorResponseType errorResponse, bool createErrorMessage)
        {
            OpusException ex = new OpusException("");
            DataRow row = null;
            string message = "";
            if (errorResponse.error != null)
            {
                if (createErrorMessage)
                {
                    for (int i = 0; i < errorResponse.error.Length; i++)
                        message += errorResponse.error[i].errortext + "\n";
                }
                ex = new OpusException(message);
                for (int i = 0; i < errorResponse.error.Length; i++)
                {
                    row = ex.ErrorTable.NewRow();
                    row["ErrorCode"] = errorResponse.error[i].errorcode;
                    row["Errortext"] = errorResponse.error[i].errortext;
                    row["ErrorDetail"] = errorResponse.error[i].errordetails;
                    ex.ErrorTable.Rows.Add(row);
                }
            }
            return ex;
        }

        public bool ResetSeClaimMessageTreated_V2(int seFKResponseID, int faktID)
        {
            bool ret = false;
            TandenFetcher tanden = new TandenFetcher();
            MemoryStream stream = null;
            object o = null;
            TandenV2.GetMessageResponseType response = null;
            TandenV2.PaymentSpecificationResponseType payReponse = null;
            TandenV2.PaymentSpecificationResponse2Type reponse2 = null;

            tanden.LoginInfo = this.LoginInfo;
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;

            DataSet ds = tanden.GetSeFKResponseMessageByID_V2(seFKResponseID);
            // The contract's treated flag is reset first, whether or not a stored reply is found
            // below.
            tandenModifier.ResetSeDentalContractTreated_V2(faktID);
            if (ds.Tables["SeFkPatientActor"].Rows.Count > 0)
            {
                XmlSerializer xs = new XmlSerializer(typeof(TandenV2.GetMessageResponseType));
                BinaryFormatter fmt = new BinaryFormatter();
                // The binder decides which Type each serialized type name resolves to while the
                // stored bytes are read.
                fmt.Binder = new BusinessLogicSerializationBinder();
                // Only the first row is read; XMLMessage holds the BinaryFormatter bytes of a
                // whole GetMessageResponseType, as the message fetch stores them.
                stream = new MemoryStream((byte[]) ds.Tables["SeFkPatientActor"].Rows[0]["XMLMessage"]);
                o = fmt.Deserialize(stream);
                if (o.GetType() == typeof (GetMessageResponseType))
                {
                    response = (TandenV2.GetMessageResponseType)o;
                }
                else
                {
                    response = (TandenV2.GetMessageResponseType)o;

                }
                // Any item that is not the first payment specification type is cast to the second,
                // so another item type throws InvalidCastException here.
                if (response.Item.GetType() == typeof (TandenV2.PaymentSpecificationResponseType))
                {
                    payReponse = (TandenV2.PaymentSpecificationResponseType) response.Item;
                    ret = ResetPaymentSpecRow_V2(payReponse, ref tandenModifier);
                    stream.Close();

                }
                else
                {
                    reponse2 = (TandenV2.PaymentSpecificationResponse2Type) response.Item;
                    ret = ResetPaymentSpecRow_V2(reponse2, ref tandenModifier);
                    stream.Close();

                }
                reponse2 = null;
                payReponse = null;
            }
            else
            {
                // With no stored reply, the claim message is reset by faktID alone and the result
                // is always true.
                tandenModifier.ResetSeClaimMessageTreated_V2(faktID);
                ret = true;
            }
            return ret;
        }

        /// <summary>
        /// Builds one ErrorResponse row per error entry across all unhandled error replies; a
        /// message with a null error array adds no rows.
        /// </summary>
        public virtual System.Data.DataSet GetErrorResponse_V2(int businessID, Guid requestID)
        {
            TandenFetcher tanden = new TandenFetcher();
            MemoryStream stream = null;
            object o = null;
            TandenV2.GetMessageResponseType response = null;
            TandenV2.ErrorMessageType errorResponse = null;

            tanden.LoginInfo = this.LoginInfo;
            // Rows are limited to the Error response type, so each stored item is read as an
            // ErrorMessageType below.
            DataSet ds = tanden.GetUnhandeledMessagesByBusinessID_V2(businessID, OPUS.Main.FKResoponseType.Error, requestID);
            DataSet errors = new DataSet();
            errors.Tables.Add(new DataTable("ErrorResponse"));
            DataRow row = null;
            errors.Tables["ErrorResponse"].Columns.Add("RequestID", typeof(Guid));
            errors.Tables["ErrorResponse"].Columns.Add("ErrorCode", typeof(string));
            errors.Tables["ErrorResponse"].Columns.Add("ErrorText", typeof(string));
            errors.Tables["ErrorResponse"].Columns.Add("ErrorDetails", typeof(string));
            errors.Tables["ErrorResponse"].Columns.Add("ReceivedTime", typeof (DateTime));
            for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                row = null;
                XmlSerializer xs = new XmlSerializer(typeof(TandenV2.GetMessageResponseType));
                BinaryFormatter fmt = new BinaryFormatter();
                fmt.Binder = new BusinessLogicSerializationBinder();

                stream = new MemoryStream((byte[]) ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                o = fmt.Deserialize(stream);
                if (o.GetType() == typeof(GetMessageResponseType))
                {
                    response = (TandenV2.GetMessageResponseType)o;
                }
                else
                {
                    response = (TandenV2.GetMessageResponseType)o;

                }
                errorResponse = (TandenV2.ErrorMessageType) response.Item;
                stream.Close();
                if (errorResponse.error != null)
                {
                    for (int j = 0; j < errorResponse.error.Length; j++)
                    {
                        row = errors.Tables["ErrorResponse"].NewRow();
                        // The reply's requestid must be GUID text, or the Guid constructor throws
                        // FormatException.
                        row["RequestID"] = new Guid(errorResponse.requestid);
                        row["ErrorCode"] = errorResponse.error[j].errorcode;
                        // The column was added as "ErrorText"; DataRow lookup falls back to a
                        // case-insensitive match, so "Errortext" finds it.
                        row["Errortext"] = errorResponse.error[j].errortext;
                        row["ErrorDetails"] = errorResponse.error[j].errordetails;
                        // Every error entry from one message gets the same stored ReceivedTime.
                        row["ReceivedTime"] = (DateTime) ds.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                        errors.Tables["ErrorResponse"].Rows.Add(row);
                    }
                }
            }
            return errors;
        }

        /// <summary>
        /// Runs one patient check per row that GetPatientFKSubmitInfo returns for the given actors.
        /// </summary>
        public virtual void CheckPatients(List<int> actors, int businessID, string userSSN, string orgNo)
        {
            TandenFetcher FetchPatients = new TandenFetcher {LoginInfo = this.LoginInfo};

            DataSet dsPatient = FetchPatients.GetPatientFKSubmitInfo(actors);
            TandenV2.ItemChoiceType personIDReference;
            string personID;

            foreach (DataRow dr in dsPatient.Tables["Patient"].Rows)
            {
                // The identity kind is reset for each patient because GetPatientIdentity_V2 can
                // change it through ref, and a passport choice must not carry over to the next
                // patient.
                personIDReference = TandenV2.ItemChoiceType.socialsecuritynumber;
                // ActorID is read as text and parsed, so a value that is not an integer throws
                // FormatException.
                personID = GetPatientIdentity_V2(int.Parse(dr["ActorID"].ToString()), ref personIDReference, dr["Country"].ToString(), dr["DisplayedPersonalNo"].ToString(), dr["EuCertificateNo"].ToString(), dr["PassportNo"].ToString());
                TandenCheckPatient_V2(userSSN, businessID, int.Parse(dr["ActorID"].ToString()), personID, personIDReference, orgNo, false);
            }
        }

        /// <summary>
        /// Guid.Empty is passed as the request id, so the reply search is left to the fetcher's
        /// handling of an empty id.
        /// </summary>
        public virtual System.Data.DataSet GetErrorResponse_V2(int businessID)
        {
            return GetErrorResponse_V2(businessID, Guid.Empty);
        }
    }
}
