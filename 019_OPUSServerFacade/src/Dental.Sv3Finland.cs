/*
 * Server-side dental entry points that each build a data-access object per call, hand it this
 * instance's LoginInfo and return its result. Claim lookups go to TandenFetcher. The
 * reference-price update reads a price row through RecordFetcher, picks the price and cap, and
 * writes them back through RecordModifier. File save and delete also use RecordModifier but turn
 * exceptions into HandleError plus a default result. The Sv3 methods forward to a fresh
 * Sv3FinlandFacade, so no state is kept between calls and no call order is required.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.General;
using OPUS.Main;
using System.Windows.Forms;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {


        // Dental Examination Fi




        public DataSet GetClaimInfoByID(int SeClaimMessageID, int fkActorID)
        {
            // There is no try/catch here, unlike SaveFile and DeleteFile, so exceptions from the
            // fetcher reach the caller; the same holds for the invoiced variant and for every Sv3
            // method below.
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

        public string GetTestimonalMessage(string fullName, string personalIdentityNumber)
        {
            // The result is "Användare: ", the name, a space and the identity number, then a blank
            // line. After that come fixed Swedish declaration lines, each ended by \n, a blank
            // line and a closing yes/no question. Arguments are not checked, and a null one is
            // concatenated as an empty string.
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

        public void UpdateJournalRecordSetRefPrice(int recordID, Guid insurancePriceList, string treatmentCode, string diagnosisCode, decimal hon, bool elevatedPrice)
        {
            // Prices are looked up by price list, treatment code and diagnosis code. Only the
            // first row of the first table is read, and when that table has no rows nothing is
            // updated.
            DataSet ds = new RecordFetcher().GetPrices(
                insurancePriceList,
                treatmentCode,
                diagnosisCode
                );

            if (ds.Tables != null && ds.Tables[0].Rows.Count > 0)
            {
                decimal referencePrice;
                
                // With elevatedPrice, ReferencePrice2 is preferred and ReferencePrice is the
                // fallback when it reads as empty; a DBNull value converts to an empty string.
                // decimal.Parse uses the current culture, and an empty or non-numeric value throws
                // FormatException, which this method does not catch.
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
                // The confirmed flag mirrors elevatedPrice: it is 1 whenever the elevated path was
                // taken, whether or not ReferencePrice2 actually held a value, and 0 otherwise.
                if (elevatedPrice)
                {
                    refPriceConfirmed = 1;
                }
                else
                {
                    refPriceConfirmed = 0;
                }

                decimal cap;
                // The cap is the smaller of the fee and the reference price. For example, hon 850
                // with reference 700 gives a cap of 700, and hon 500 gives a cap of 500. When the
                // two are equal the reference price is used, which is the same amount.
                if (hon < referencePrice)
                {
                    cap = hon;
                }
                else
                {
                    cap = referencePrice;
                }
                // A fresh RecordModifier writes the reference price, the cap and the confirmed
                // flag for recordID in one call.
                new RecordModifier().UpdateRecordSetRefPrice(recordID, referencePrice, cap, refPriceConfirmed);
            }
        }

        public Guid SaveFile(string title, string type, string author, DateTime created, string comments, Byte[] blob)
        {
            // Any exception is passed to HandleError and swallowed, and the method then returns
            // Guid.Empty instead of an id from RecordModifier.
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
            // The connection and transaction are passed by ref, so RecordModifier can replace
            // either reference and the caller sees the replacement. A false result comes either
            // from RecordModifier or from an exception that was sent to HandleError.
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
            // Each Sv3 method creates its own Sv3FinlandFacade and copies LoginInfo onto it before
            // the single forwarded call. Arguments and results pass through unchanged.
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
        /// Sv3FormID defaults to 0 and is forwarded exactly as given.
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
        /// invoiceId and paymentId may be null and are forwarded without substitution.
        /// </summary>
        public DataSet GetSv3FormData(int sv3RemittanceId, int? invoiceId, int? paymentId)
        {
            Sv3FinlandFacade facade = new Sv3FinlandFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.GetSv3FormData(sv3RemittanceId, invoiceId, paymentId);
        }





    }
}
