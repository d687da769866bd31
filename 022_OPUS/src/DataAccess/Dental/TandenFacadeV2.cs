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
            tandenModifier.ResetSeDentalContractTreated_V2(faktID);
            if (ds.Tables["SeFkPatientActor"].Rows.Count > 0)
            {
                XmlSerializer xs = new XmlSerializer(typeof(TandenV2.GetMessageResponseType));
                BinaryFormatter fmt = new BinaryFormatter();
                fmt.Binder = new BusinessLogicSerializationBinder();
                stream = new MemoryStream((byte[]) ds.Tables["SeFkPatientActor"].Rows[0]["XMLMessage"]);
                o = fmt.Deserialize(stream);
                if (o.GetType() == typeof (GetMessageResponseType))
                {
                    response = (TandenV2.GetMessageResponseType)(GetMessageResponseType)o;
                }
                else
                {
                    response = (TandenV2.GetMessageResponseType)o;

                }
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
                tandenModifier.ResetSeClaimMessageTreated_V2(faktID);
                ret = true;
            }
            return ret;
        }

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

        public virtual System.Data.DataSet GetErrorResponse_V2(int businessID)
        {
            return GetErrorResponse_V2(businessID, Guid.Empty);
        }
        public virtual System.Data.DataSet GetErrorResponse_V2(int businessID, Guid requestID)
        {
            TandenFetcher tanden = new TandenFetcher();
            MemoryStream stream = null;
            object o = null;
            TandenV2.GetMessageResponseType response = null;
            TandenV2.ErrorMessageType errorResponse = null;

            tanden.LoginInfo = this.LoginInfo;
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
                    response = (TandenV2.GetMessageResponseType)(GetMessageResponseType)o;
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
                        row["RequestID"] = new Guid(errorResponse.requestid);
                        row["ErrorCode"] = errorResponse.error[j].errorcode;
                        row["Errortext"] = errorResponse.error[j].errortext;
                        row["ErrorDetails"] = errorResponse.error[j].errordetails;
                        row["ReceivedTime"] = (DateTime) ds.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                        errors.Tables["ErrorResponse"].Rows.Add(row);
                    }
                }
            }
            return errors;
        }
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

        public OpusException GetOpusException_V2(System.Web.Services.Protocols.SoapException errorResponse, bool createErrorMessage)
        {
            OpusException ex = new OpusException(errorResponse.Message,errorResponse);
            ex.ExceptionType = OpusExceptionType.WebService;
            ex.ExceptionSubType = OpusExceptionSubType.FKTVR2008;
            DataRow row = null;
            XmlNode response = null;

            for (int i = 0; i < errorResponse.Detail.ChildNodes.Count; i++)
            {
                if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
                {
                    response = errorResponse.Detail.ChildNodes[i];
                }
            }
            if (response != null)
            {
                for (int i = 0; i < response.ChildNodes.Count; i++)
                {
                    if (response.ChildNodes[i].Name == "error")
                    {
                        row = ex.ErrorTable.NewRow();
                        for (int j = 0; j < response.ChildNodes[i].ChildNodes.Count; j++)
                        {
                            if (response.ChildNodes[i].ChildNodes[j].Name == "error-code" && response.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                row["ErrorCode"] = response.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                            if (response.ChildNodes[i].ChildNodes[j].Name == "error-text" && response.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                row["ErrorText"] = response.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                            if (response.ChildNodes[i].ChildNodes[j].Name == "error-details" && response.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                row["ErrorDetail"] = response.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                        }
                        ex.ErrorTable.Rows.Add(row);
                    }
                }
            }
            return ex;
        }
        private bool VerifyData_V2(string orgNr, string userID, string clinicID, string dentistID)
        {
            string badInput = "Ett fel har inträffat som gör att ingen information kan skickas till Försäkringskassan!\n";

            if (orgNr.Trim() == "")
            {
                throw new OpusException(badInput + "(Organisationsnummer måste anges i företagets registerkort)",
                                        OpusExceptionType.Tanden);
            }
            if (userID.Trim() == "")
            {
                throw new OpusException(badInput + "(Opusanvändare saknar personnummer)", OpusExceptionType.Tanden);
            }
            if (clinicID.Trim() == "")
            {
                throw new OpusException(badInput + "(Klinik ID måste anges för aktiv klinik)",
                                        OpusExceptionType.Tanden);
            }
            if (dentistID.Trim() == "")
            {
                throw new OpusException(badInput + "(Personnummer för aktiv behandlare måste anges)",
                                        OpusExceptionType.Tanden);
            }
            return true;
        }
        private int GetFirstErrorMessageCode_V2(System.Web.Services.Protocols.SoapException errorResponse)
        {

            XmlNode response = null;
            for (int i = 0; i < errorResponse.Detail.ChildNodes.Count; i++)
            {
                if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
                {
                    response = errorResponse.Detail.ChildNodes[i];
                }
            }
            if (response != null)
            {
                for (int i = 0; i < response.ChildNodes.Count; i++)
                {
                    if (response.ChildNodes[i].Name == "error")
                    {
                        for (int j = 0; j < response.ChildNodes[i].ChildNodes.Count; j++)
                        {
                            if (response.ChildNodes[i].ChildNodes[j].Name == "error-code" && response.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                if (response.ChildNodes[i].ChildNodes[j].FirstChild.Value == null)
                                {
                                    return 0;
                                }
                                if (Functions.IsInteger(response.ChildNodes[i].ChildNodes[j].FirstChild.Value))
                                {
                                    return Int32.Parse(response.ChildNodes[i].ChildNodes[j].FirstChild.Value);
                                }
                                return 0;
                            }
                        }

                    }
                }
            }
            return 0;
        }
        public virtual DataSet GetSeFKResponseMessageByID_V2(int messageID)
        {
            try
            {
                TandenFetcher tw = new TandenFetcher { LoginInfo = this.LoginInfo };

                return tw.GetSeFKResponseMessageByID_V2(messageID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual void CheckPatients(List<int> actors, int businessID, string userSSN, string orgNo)
        {
            TandenFetcher FetchPatients = new TandenFetcher {LoginInfo = this.LoginInfo};

            DataSet dsPatient = FetchPatients.GetPatientFKSubmitInfo(actors);
            TandenV2.ItemChoiceType personIDReference;
            string personID;

            foreach (DataRow dr in dsPatient.Tables["Patient"].Rows)
            {
                personIDReference = TandenV2.ItemChoiceType.socialsecuritynumber;
                personID = GetPatientIdentity_V2(int.Parse(dr["ActorID"].ToString()), ref personIDReference, dr["Country"].ToString(), dr["DisplayedPersonalNo"].ToString(), dr["EuCertificateNo"].ToString(), dr["PassportNo"].ToString());
                TandenCheckPatient_V2(userSSN, businessID, int.Parse(dr["ActorID"].ToString()), personID, personIDReference, orgNo, false);
            }
        }

        public virtual DataSet GetSeFKPatientByActorID_V2(int actorID)
        {
            try
            {
                var tw = new TandenFetcher { LoginInfo = LoginInfo };

                return tw.GetSeFKPatientByActorID_V2(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetSeDentalCareContractByActorID_V2(int actorID)
        {
            try
            {
                var tw = new TandenFetcher { LoginInfo = LoginInfo };

                return tw.GetSeDentalCareContractByActorID_V2(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetSeFKATBByActorID_V2(int actorID)
        {
            try
            {
                var tw = new TandenFetcher { LoginInfo = LoginInfo };

                return tw.GetSeFKATBByActorID_V2(actorID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetSeFKPatientByActors_V2(DataSet ds, string PatientTableName, string patientPK)
        {
            try
            {
                var tw = new TandenFetcher { LoginInfo = LoginInfo };

                return tw.GetSeFKPatientByActors_V2(ds, PatientTableName, patientPK);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet CheckTVRRecord_V2(int seClaimMessageID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.CheckTVRRecord_V2(seClaimMessageID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetSeDentalCareContractByID_V2(int ID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.GetSeDentalCareContractByID_V2(ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetSeDentalCareContractByBusiness_V2(int businessID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.GetSeDentalCareContractByBusiness_V2(businessID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        private static readonly object LockerV7 = new object();

        public virtual DataSet CheckUniqueBusinessClinicID_V2(string clinicID, int businessID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.CheckUniqueBusinessClinicID_V2(clinicID, businessID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetDentalConractInfoByID_V2(int fkActorID, List<string> ID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.GetDentalConractInfoByID_V2(fkActorID, ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetClaimInvoiceInfoByID_V2(int fkActorID, List<string> claims)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};

                return tw.GetClaimInvoiceInfoByID_V2(fkActorID, claims);
            }
            catch (Exception)
            {
                return null;
            }
        }

        private static readonly object LockerV8 = new object();

        public int GetFaktIDByFKResponseMessageID_V2(int SeFKResponseMessageID)
        {
            try
            {
                var tw = new TandenFetcher {LoginInfo = LoginInfo};
                return tw.GetFaktIDByFKResponseMessageID_V2(SeFKResponseMessageID);
            }
            catch (Exception)
            {
                return -1;
            }
        }

        public DataSet GetDentalCareContractBypatientID_V2(int patientID, OPUS.Main.DentalCareContractCreationType type)
        {
            try
            {
                return new TandenFetcher {LoginInfo = LoginInfo}.GetSeDentalCareContractByPatientID_V2(patientID, type);
            }
            catch (Exception)
            {
                return new DataSet();
            }
        }
        public DataSet GetCertificateList()
        {
            try
            {
                return new CertificateFetcher { LoginInfo = LoginInfo }.GetCertificateList();
            }
            catch
            {
                return null;
            }
        }

        private static readonly object _locker_V3 = new object();
        private static readonly object _locker_V4 = new object();
        private static readonly object LockerV5 = new object();
        private static readonly object LockerV6 = new object();
    }
}
