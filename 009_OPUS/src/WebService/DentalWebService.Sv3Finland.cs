/*
 * Exposes Dental facade operations for claims, user messages, journal reference prices and Sv3
 * forms, treatments and price lists. Every method builds a fresh Dental object, hands it the
 * LoginInfo read from the global session through BaseServer, and returns whatever the facade
 * returns, so no state is kept between calls. Because the class derives from BaseServer, creating
 * it throws VerificationException when no user is logged in, so the methods can assume a login
 * exists.
 */
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.Data.Dental;
using OPUS.Server.Facade;
using OPUS.General;
using OPUS.Global;
using System.Security;




namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
















        #region Patient price settlement




        #endregion




        /// <summary>
        /// LoginInfo must be assigned before the call so the facade works under the current login;
        /// both IDs are passed through unchanged.
        /// </summary>
        public System.Data.DataSet GetClaimInfoByID(Int32 SeClaimMessageID, Int32 fkActorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimInfoByID(SeClaimMessageID, fkActorID);
        }

        /// <summary>
        /// Takes the same inputs as GetClaimInfoByID; the two differ only in which facade method
        /// runs here.
        /// </summary>
        public System.Data.DataSet GetInvoicedClaimInfoByID(Int32 SeClaimMessageID, Int32 fkActorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetInvoicedClaimInfoByID(SeClaimMessageID, fkActorID);
        }

        #region Messages to users

        /// <summary>
        /// The owner's name and personal identity number come from the global ActiveUser, not from
        /// LoginInfo, so an active user must be set as well as a login; the facade takes the name
        /// first, then the number.
        /// </summary>
        public string GetTestimonalMessage()
        {
            System.String personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            string ownerFullName = OpusGlobal.Instance().ActiveUser.FullName;

            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetTestimonalMessage(ownerFullName, personalIdentityNumber);
        }

        #endregion

        /// <summary>
        /// Returns nothing, so the caller gets no result back; the six arguments are forwarded in
        /// the order they arrive.
        /// </summary>
        public void UpdateJournalRecordSetRefPrice(int recordID,
          System.Guid insurancePriceList, string treatmentCode, string diagnosisCode, decimal hon, bool elevatedPrice)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            dental.UpdateJournalRecordSetRefPrice(recordID, insurancePriceList, treatmentCode, diagnosisCode, hon, elevatedPrice);
        }


        #region Sv3-blankett

        public List<string> GetSv3ConnectableUsItems()
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3ConnectableUsItems();
        }

        public DataSet GetSv3FvTreatments(String priceListGuid)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3FvTreatments(priceListGuid);
        }

        public DataSet GetSv3UsTreatments(String priceListGuid)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3UsTreatments(priceListGuid);
        }


        public DataSet GetSv3PriceList()
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3PriceList();
        }

        public System.Data.DataSet GetSv3ActorInfo(string actorId)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3ActorInfo(actorId);
        }

        public System.Data.DataSet GetSv3FormFiById(int sv3FormId)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3FormFiById(sv3FormId);
        }

        /// <summary>
        /// Sv3FormID is optional and defaults to 0, so a call with only the treatment ID, such as
        /// GetSv3TreatmentFiById(12), forwards (12, 0) to the facade.
        /// </summary>
        public System.Data.DataSet GetSv3TreatmentFiById(Int32 Sv3TreatmentID, Int32 Sv3FormID = 0)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3TreatmentFiById(Sv3TreatmentID, Sv3FormID);
        }

        /// <summary>
        /// The caller's DataSet goes to the facade and the facade's returned DataSet comes back,
        /// which need not be the same object that was passed in.
        /// </summary>
        public System.Data.DataSet InsertSv3FormFi(System.Data.DataSet dataSetToUse)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.InsertSv3FormFi(dataSetToUse);
        }

        public System.Data.DataSet InsertSv3TreatmentFi(System.Data.DataSet dataSetToUse)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.InsertSv3TreatmentFi(dataSetToUse);
        }

        /// <summary>
        /// invoiceId and paymentId are nullable and passed on as given, so a null reaches the
        /// facade unchanged when either is absent.
        /// </summary>
        public System.Data.DataSet GetSv3FormData(Int32 sv3RemittanceId, Int32? invoiceId, Int32? paymentId)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSv3FormData(sv3RemittanceId, invoiceId, paymentId);
        }
        #endregion

        #region Försäkringskassan



        #endregion




    }
}
