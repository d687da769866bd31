using System;
using System.Collections.Generic;
using System.Data;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.General;
using OPUS.Main;
using System.Windows.Forms;
using OPUS.DataAccess.Dental.TandenV2;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        /// <summary>
        /// Each call builds a fresh TandenFacade and copies this session's LoginInfo onto it before
        /// use, so the data layer runs under the caller's session. Dropping the assignment would
        /// run the call with no session.
        /// </summary>
        public DataSet GetTreatmentPeriodStart(int actorID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetTreatmentPeriodStart(actorID);
        }

        /// <summary>
        /// Processes the stored claim responses for one business and clinic and returns the
        /// resulting DataSet unchanged. No error handling here, so exceptions reach the caller.
        /// </summary>
        public DataSet ProcessClaimResponses(int businessID, string clinicID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.ProcessClaimResponses(businessID, clinicID);
        }
        public DataSet ProcessDentalCareContractResponses(int businessID, string clinicID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.ProcessDentalCareContractResponses(businessID, clinicID);
        }

        // Dental Examination Fi
        public DataSet GetDentalExaminationById(int ExaminationID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetDentalExaminationById(ExaminationID);
        }

        public DataSet GetDentalExaminationFIById(int ExaminationID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetDentalExaminationFIById(ExaminationID);
        }
        /// <summary>
        /// The caller's DataSet is passed straight through, and the DataSet the facade returns is
        /// handed back unchanged.
        /// </summary>
        public DataSet InsertDentalExaminationFI(global::System.Data.DataSet dataSetToUse)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.InsertDentalExaminationFI(dataSetToUse);
        }

        public DataSet GetSeDentalCareContractByID(int ID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetSeDentalCareContractByID(ID);
        }

        public DataSet GetSePreDefDentalContractByBusinessID(int businessID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetSePreDefDentalContractByBusinessID(businessID);
        }
        public DataSet GetCorrectionRowForStatusL(int seClaimMessageID, int fkActorID)
        {
            TandenFacade ttFacade = new TandenFacade();
            ttFacade.LoginInfo = LoginInfo;
            return ttFacade.GetCorrectionRowForStatusL(seClaimMessageID, fkActorID);
        }

        /// <summary>
        /// Uses TandenFetcher rather than TandenFacade, but follows the same pattern: new instance,
        /// copy the session, then call.
        /// </summary>
        public DataSet GetClaimInfoByID(int SeClaimMessageID, int fkActorID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            return fetcher.GetClaimInfoByID(SeClaimMessageID, fkActorID);
        }

        public DataSet GetInvoicedClaimInfoByID(int SeClaimMessageID, int fkActorID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            return fetcher.GetInvoicedClaimInfoByID(SeClaimMessageID, fkActorID);
        }

        /// <summary>
        /// The text is fixed Swedish wording with the user's name and personal identity number put
        /// in front. Only the two arguments vary; null arguments are concatenated as empty text.
        /// </summary>
        public string GetTestimonalMessage(string fullName, string personalIdentityNumber)
        {
            return
                "Användare: " + fullName + " " + personalIdentityNumber +
                "\n\n" +
                "Jag försäkrar att de uppgifter jag har registrerat är riktiga och fullständiga.\n" +
                "Om uppgifterna ändras måste jag meddela Försäkringskassan.\n" +
                "Jag vet att det kan vara straffbart att lämna felaktiga uppgifter, att utelämna\n" +
                "något eller att inte meddela Försäkringskassan om uppgifterna jag lämnat ändras.\n" +
                "Företaget jag arbetar för har F-skattsedel.\n" +
                "\n" +
                "Vill du fortsätta?";
        }

        /// <summary>
        /// Looks up the reference price for a treatment and diagnosis in the given price list, then
        /// stores that price, a cap and a confirmation flag on the journal record. If the lookup
        /// returns no rows, the record is left untouched.
        /// </summary>
        public void UpdateJournalRecordSetRefPrice(int recordID, Guid insurancePriceList, string treatmentCode, string diagnosisCode, decimal hon, bool elevatedPrice)
        {
            DataSet ds = new RecordFetcher().GetPrices(
                insurancePriceList,
                treatmentCode,
                diagnosisCode
                );

            // Only the first table and its first row are read; any further rows are ignored.
            if (ds.Tables != null && ds.Tables[0].Rows.Count > 0)
            {
                decimal referencePrice;
                
                // With elevatedPrice, ReferencePrice2 is preferred and ReferencePrice is used only
                // when ReferencePrice2 reads as empty text (for example DBNull). decimal.Parse
                // uses the current culture and throws on text it cannot read.
                if (elevatedPrice)
                {
                    string referencePrice2 = ds.Tables[0].Rows[0]["ReferencePrice2"].ToString();
                    if (referencePrice2 != "")
                    {
                        referencePrice = decimal.Parse(referencePrice2);
                    }
                    else
                    {
                        referencePrice = decimal.Parse(ds.Tables[0].Rows[0]["ReferencePrice"].ToString());
                    }
                }
                else
                {
                    referencePrice = decimal.Parse(ds.Tables[0].Rows[0]["ReferencePrice"].ToString());
                }

                int refPriceConfirmed;
                // The confirmation flag simply mirrors elevatedPrice: 1 when set, 0 otherwise.
                if (elevatedPrice)
                {
                    refPriceConfirmed = 1;
                }
                else
                {
                    refPriceConfirmed = 0;
                }

                decimal cap;
                // The cap is the lower of the fee and the reference price. Example: hon 850 and
                // reference 700 give cap 700; hon 500 gives cap 500.
                if (hon < referencePrice)
                {
                    cap = hon;
                }
                else
                {
                    cap = referencePrice;
                }
                // Unlike most calls here, neither RecordFetcher nor RecordModifier gets LoginInfo,
                // and exceptions are not caught.
                new RecordModifier().UpdateRecordSetRefPrice(recordID, referencePrice, cap, refPriceConfirmed);
            }
        }

        /// <summary>
        /// On any exception the error is logged through HandleError and Guid.Empty is returned, so
        /// callers must treat Guid.Empty as failure.
        /// </summary>
        public Guid SaveFile(string title, string type, string author, DateTime created, string comments, Byte[] blob)
        {
            try
            {
                RecordModifier rMod = new RecordModifier();
                rMod.LoginInfo = this.LoginInfo;
                return rMod.SaveFile(title, type, author, created, comments, blob);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return Guid.Empty;
            }
        }


        // DeleteFile(ref sqlConn, ref sqlTrans, ...
        public bool DeleteFile(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTrans, Guid GUID)
        {
            // The connection and transaction are passed by ref and belong to the caller, who
            // commits or rolls back. A false result also covers an exception that was logged.
            try
            {
                RecordModifier rMod = new RecordModifier();
                rMod.LoginInfo = this.LoginInfo;
                return rMod.DeleteFile(ref sqlConn, ref sqlTrans, GUID);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return false;
            }
        }

        // Sv3Finland
        public List<String> GetSv3ConnectableUsItems()
        {
            // Finnish Sv3 calls follow the facade pattern with the session copied across;
            // exceptions are not caught.
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.GetSv3ConnectableUsItems();
        }
        public DataSet GetSv3FvTreatments(string priceListGuid)
        {
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.GetSv3FvTreatments(priceListGuid);
        }
        public DataSet GetSv3UsTreatments(string priceListGuid)
        {
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.GetSv3UsTreatments(priceListGuid);
        }
        public DataSet GetSv3PriceList()
        {
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.GetSv3PriceList();
        }
        public DataSet GetSv3ActorInfo(string actorId)
        {
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.GetSv3ActorInfo(actorId);
        }

        public DataSet GetSv3FormFiById(int sv3FormId)
        {
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.GetSv3FormFiById(sv3FormId);
        }
        /// <summary>
        /// Sv3FormID defaults to 0 when the caller leaves it out; that 0 is passed on unchanged.
        /// </summary>
        public DataSet GetSv3TreatmentFiById(int Sv3TreatmentID, int Sv3FormID = 0)
        {
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.GetSv3TreatmentFiById(Sv3TreatmentID, Sv3FormID);
        }

        public DataSet InsertSv3FormFi(global::System.Data.DataSet dataSetToUse)
        {
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.InsertSv3FormFi(dataSetToUse);
        }
        public DataSet InsertSv3TreatmentFi(global::System.Data.DataSet dataSetToUse)
        {
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.InsertSv3TreatmentFi(dataSetToUse);
        }
        /// <summary>
        /// invoiceId and paymentId may be null and are passed on unchanged.
        /// </summary>
        public DataSet GetSv3FormData(int sv3RemittanceId, int? invoiceId, int? paymentId)
        {
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.GetSv3FormData(sv3RemittanceId, invoiceId, paymentId);
        }


        public DataSet GetIsClaimMessageByID(int id)
        {
            SjukraFacade sjukraFacade = new SjukraFacade();
            sjukraFacade.LoginInfo = LoginInfo;
            return sjukraFacade.GetIsClaimMessageByID(id);
        }

        public DataSet SjukraSubmitAndSaveClaimRequest(DataSet ds, int businessID)
        {
            SjukraFacade sjukraFacade = new SjukraFacade();
            sjukraFacade.LoginInfo = LoginInfo;
            return sjukraFacade.SjukraSubmitAndSaveClaimRequest(ds, businessID);
        }

        /// <summary>
        /// This update goes through SaveClaimRequest, the same save path used for claim requests.
        /// </summary>
        public DataSet UpdateIsClaimMessage(DataSet dsToUpdate)
        {
            SjukraFacade sjukraFacade = new SjukraFacade();
            sjukraFacade.LoginInfo = LoginInfo;
            return sjukraFacade.SaveClaimRequest(dsToUpdate);
        }

        /// <summary>
        /// Both IDs and the content are passed straight to TandenFacade; nothing is checked or
        /// changed here.
        /// </summary>
        public ReceiptType FileSendAttachment(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType,
                                                   byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.FileSendAttachment(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId);
        }
    }
}
