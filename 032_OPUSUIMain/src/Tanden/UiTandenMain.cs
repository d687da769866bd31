/*
 * Modifies or cancels a dental care contract from the desktop UI. After the user confirms, it
 * loads the contract and checks four things: the contract belongs to the active clinic, it has a
 * DentalCareContractID, it has subscription rows, and all of those rows have a SubmitDate. It then
 * adds a contract message row with a fresh request ID, saves it, reloads the contract by that ID
 * and sends the modification through the dental web service. Every web service call is routed by
 * the configured FKServiceVersion to a method whose suffix is one higher, for example V3 to _V4,
 * read from the OpusGlobal.Instance() singleton.
 */
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic.Enums;
using OPUS.Data.Main;
using OPUS.WebService;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main.Tanden
{
    public class UiTandenMain
    {
        /// <summary>
        /// Returns true only when the modification was sent. Every early exit shows an error dialog
        /// and returns false, and nothing is written before the message row is created. When both
        /// endDate and cancelContract are given, endDate wins, both for the message row and for the
        /// local EndDate.
        /// </summary>
        public bool TandenModifyDentalCareContract(bool? cancelContract, DateTime? endDate, int seDentalCareContractId)
        {
            // The confirmation text comes from the web service, and any answer other than Yes
            // stops the method before anything is loaded.
            if (UserMessage.ShowQuestion(GetTestimonalMessage()) != DialogResult.Yes)
                return false;

            var og = OpusGlobal.Instance();

            // On FKServiceVersion V1 or V2 this returns an empty DataSet, because the helper only
            // handles V3 to V7.
            var dsContract = GetSeDentalCareContractByID(seDentalCareContractId, og);

            var dtContract = dsContract.Tables["SeDentalCareContract"];
            if (dtContract.Rows.Count < 1)
            {
                UserMessage.ShowError("Hittade ingen rad i databasen som matchar abonnemangsnumret: " + seDentalCareContractId +
                                      ".");
                return false;
            }

            var drContract = dtContract.Rows[0];

            var organizationNumber = og.ActiveBusiness.OrgNo;
            // int.Parse throws if the active business's ClinicNo is not numeric, so there is no
            // dialog in that case.
            var clinicNumber = int.Parse(og.ActiveBusiness.ClinicNo);

            var orgNo = drContract["OrganizationNumber"].NotDBNullString();
            var clinicNo = drContract["ClinicID"].NotDBNullInt();
            // Dashes are removed before the organisation numbers are compared, so "556677-8899"
            // matches "5566778899". The clinic ID must also match exactly.
            if (orgNo.Replace("-", "") != organizationNumber.Replace("-", "") || clinicNo != clinicNumber)
            {
                UserMessage.ShowError("Aktiv klinik försöker skicka en annan kliniks abonnemang till Försäkringskassan.");
                return false;
            }

            // Without the externally assigned DentalCareContractID there is no contract to modify
            // on the service side, so the method stops here.
            if (drContract["DentalCareContractID"] == DBNull.Value)
            {
                UserMessage.ShowError(
                    "Abonnemanget saknar abonnemangsnummer från Försäkringskassan. Möjligen är abonnemanget inte registrerat hos Försäkringskassan.");
                return false;
            }

            // Subscription info is fetched for the whole clinic, treated rows included, and then
            // filtered in memory to this contract with a DataTable.Select expression built from
            // the integer ID.
            var rowList = GetSubscriptionInfoByClinicId(clinicNo.ToString(), true).Tables[0].Select("SeDentalCareContractId = " + seDentalCareContractId);
            if (rowList.Length < 1)
            {
                UserMessage.ShowError("Hittade ingen abonnemangsinformation i databasen som matchar abonnemangsnumret: " + seDentalCareContractId +
                                      ".");
                return false;
            }

            // A single row with no SubmitDate blocks the change. Pending unsent messages must go
            // out first.
            foreach (var drsc in rowList)
            {
                if (drsc["SubmitDate"] == DBNull.Value)
                {
                    UserMessage.ShowError(
                        "Abonnemanget har meddelanden som inte skickats till Försäkringskassan, och kan därför inte ändras. Skicka abonnemanget till Försäkringskassan och försök igen.");
                    return false;
                }
            }

            PatientHandler patientHandler;
            // The contract's patient may differ from the customer open in the UI. The open
            // customer's handler is reused only when the actor IDs match, and otherwise a new
            // PatientHandler is built for that actor.
            var actorId = int.Parse(drContract["PatientActor_ID"].ToString());
            if (actorId == og.ActiveCustomer.ActorID)
                patientHandler = (PatientHandler)og.ActiveCustomerHandler;
            else
                patientHandler = new PatientHandler(actorId, false);

            // The message row is saved inside this call. The saved request ID is what lets the
            // next query find the contract together with this new message.
            var requestId = CreateDentalCareContractMessage(dsContract, seDentalCareContractId, cancelContract,
                                                            endDate);
            // An empty result here means the just-saved message could not be read back, and the
            // method stops before anything is sent.
            var dsContractUpdated = GetSeDentalCareContractByIdAndMessageRequestId(seDentalCareContractId, og, requestId);
            if (dsContractUpdated.Tables[0].Rows.Count < 1)
            {
                UserMessage.ShowError("Ett fel inträffade när abonnemangsinformationen skulle hämtas för abonnemangsnummer: " + seDentalCareContractId +
                                      ".");
                return false;
            }

            // Passes the first row of the reloaded data, along with the patient's country code,
            // displayed personal number, EU certificate number and passport number, to the
            // versioned modify call.
            TandenModifyDentalCareContract(og, patientHandler, dsContractUpdated);

            // The local EndDate is updated and saved again only after the send. With endDate null
            // and cancelContract false or null, the local contract row is left unchanged.
            if (endDate != null)
            {
                dtContract.Rows[0]["EndDate"] = endDate;
                TandenSaveDentalCareContract(dsContract);
            }
            else if (cancelContract != null && (bool) cancelContract)
            {
                // A cancellation without an explicit end date records the current local time as
                // the end date.
                dtContract.Rows[0]["EndDate"] = DateTime.Now;
                TandenSaveDentalCareContract(dsContract);
            }

            return true;
        }

        /// <summary>
        /// Maps V3 to V7 onto the _V4 to _V8 lookups. Any other version falls through to an empty
        /// DataSet.
        /// </summary>
        private static DataSet GetSeDentalCareContractByID(int seDentalCareContractId, OpusGlobal opusGlobal)
        {
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V3)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByID_V4(seDentalCareContractId);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V4)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByID_V5(seDentalCareContractId);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V5)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByID_V6(seDentalCareContractId);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V6)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByID_V7(seDentalCareContractId);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V7)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByID_V8(seDentalCareContractId);
            }

            return new DataSet();
        }

        /// <summary>
        /// Uses the same version mapping as GetSeDentalCareContractByID, but narrows the result to
        /// the given message request ID. Unmatched versions return an empty DataSet.
        /// </summary>
        private static DataSet GetSeDentalCareContractByIdAndMessageRequestId(int seDentalCareContractId, OpusGlobal opusGlobal, System.Guid messageRequestId)
        {
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V3)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByIdAndMessageRequestId_V4(seDentalCareContractId, messageRequestId);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V4)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByIdAndMessageRequestId_V5(seDentalCareContractId, messageRequestId);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V5)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByIdAndMessageRequestId_V6(seDentalCareContractId, messageRequestId);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V6)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByIdAndMessageRequestId_V7(seDentalCareContractId, messageRequestId);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V7)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByIdAndMessageRequestId_V8(seDentalCareContractId, messageRequestId);
            }

            return new DataSet();
        }

        /// <summary>
        /// Uses independent if statements rather than else-if. Since the version is a single value,
        /// at most one branch runs, and on V1 or V2 nothing is sent. The first row of the first
        /// table is always the one sent.
        /// </summary>
        private static void TandenModifyDentalCareContract(OpusGlobal opusGlobal, PatientHandler patientHandler, DataSet dsContractRow)
        {
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V3)
            {
                opusGlobal.DentalWebService.TandenModifyDentalCareContract_V4(dsContractRow.Tables[0].Rows[0], patientHandler.Data.CountryCode,
                                                                            patientHandler.Data.DisplayedPersonalNo, patientHandler.Data.EUCertificateNo,
                                                                            patientHandler.Data.PassportNo);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V4)
            {
                opusGlobal.DentalWebService.TandenModifyDentalCareContract_V5(dsContractRow.Tables[0].Rows[0], patientHandler.Data.CountryCode,
                                                                            patientHandler.Data.DisplayedPersonalNo, patientHandler.Data.EUCertificateNo,
                                                                            patientHandler.Data.PassportNo);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V5)
            {
                opusGlobal.DentalWebService.TandenModifyDentalCareContract_V6(dsContractRow.Tables[0].Rows[0], patientHandler.Data.CountryCode,
                                                                            patientHandler.Data.DisplayedPersonalNo, patientHandler.Data.EUCertificateNo,
                                                                            patientHandler.Data.PassportNo);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V6)
            {
                opusGlobal.DentalWebService.TandenModifyDentalCareContract_V7(dsContractRow.Tables[0].Rows[0], patientHandler.Data.CountryCode,
                                                                            patientHandler.Data.DisplayedPersonalNo, patientHandler.Data.EUCertificateNo,
                                                                            patientHandler.Data.PassportNo);
            }
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V7)
            {
                opusGlobal.DentalWebService.TandenModifyDentalCareContract_V8(dsContractRow.Tables[0].Rows[0], patientHandler.Data.CountryCode,
                                                                            patientHandler.Data.DisplayedPersonalNo, patientHandler.Data.EUCertificateNo,
                                                                            patientHandler.Data.PassportNo);
            }
        }
        
        /// <summary>
        /// Appends one message row to the SeDentalCareContractMessage table of the given DataSet
        /// and then saves that whole DataSet. It returns the new GUID, which the caller uses to
        /// re-query. ReceivedStatus and MainContractMessage start at 0 and Active at 1.
        /// </summary>
        private Guid CreateDentalCareContractMessage(DataSet dsContract, int seDentalCareContractId, bool? cancelContract, DateTime? changedEndDate)
        {
            var dt = dsContract.Tables["SeDentalCareContractMessage"];

            // NewRow gives a row with this table's schema, so the column names below must exist in
            // it or the assignments throw.
            var dr = dt.NewRow();
            var requestId = Guid.NewGuid();

            dr["SeDentalCareContractMessageID"] = -1;
            dr["SeDentalCareContract_ID"] = seDentalCareContractId;
            dr["CreatedDate"] = DateTime.Now;
            dr["ReceivedStatus"] = 0;
            dr["RequestID"] = requestId;
            dr["MainContractMessage"] = 0;
            dr["Active"] = 1;
            // ChangedEndDate takes precedence here: when it is non-null,
            // CancelContract is left unset on the message row.
            if(changedEndDate != null)
            {
                dr["ChangedEndDate"] = changedEndDate;
            }
            else if(cancelContract != null)
            {
                dr["CancelContract"] = cancelContract;
            }

            dt.Rows.Add(dr);

            // Saving here, before returning, is required:
            // GetSeDentalCareContractByIdAndMessageRequestId reads the message back from the
            // server by its RequestID.
            TandenSaveDentalCareContract(dsContract);

            return requestId;
        }

        /// <summary>
        /// Unlike the lookups, the save covers V1 to V7, mapped to _V2 to _V8. Any other version
        /// saves nothing and raises no error.
        /// </summary>
        private void TandenSaveDentalCareContract(DataSet dsContract)
        {
            var og = OpusGlobal.Instance();
            if (og.App.FKServiceVersion == FKServiceVersion.V1)
            {
                og.DentalWebService.TandenSaveDentalCareContract_V2(dsContract);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V2)
            {
                og.DentalWebService.TandenSaveDentalCareContract_V3(dsContract);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V3)
            {
                og.DentalWebService.TandenSaveDentalCareContract_V4(dsContract);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V4)
            {
                og.DentalWebService.TandenSaveDentalCareContract_V5(dsContract);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V5)
            {
                og.DentalWebService.TandenSaveDentalCareContract_V6(dsContract);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V6)
            {
                og.DentalWebService.TandenSaveDentalCareContract_V7(dsContract);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V7)
            {
                og.DentalWebService.TandenSaveDentalCareContract_V8(dsContract);
            }
        }

        /// <summary>
        /// Supplies the text of the yes/no dialog that opens TandenModifyDentalCareContract.
        /// </summary>
        public string GetTestimonalMessage()
        {
            return OpusGlobal.Instance().DentalWebService.GetTestimonalMessage();
        }

        /// <summary>
        /// Returns the subscription DataSet for a clinic, used above to check that every message
        /// has a SubmitDate. Unknown versions return an empty DataSet with no tables, so the
        /// caller's Tables[0] would fail.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicId(string clinicNo, bool includeTreated)
        {
            //Search for subscriptions
            var og = OpusGlobal.Instance();

            var ds = new DataSet();
            var clinicConsultantID = 0;
            // The ActorID of the customer with customer number -32000 is passed to the service as
            // clinicConsultantID. If that customer is missing, 0 is passed instead.
            var clinicConsultantDataSet = og.MainWebService.GetCustomerByCustomerNo(-32000);
            if (clinicConsultantDataSet.Tables["Customer"].Rows.Count > 0)
            {
                clinicConsultantID = int.Parse(clinicConsultantDataSet.Tables["Customer"].Rows[0]["ActorID"].ToString());
            }
            if (og.App.FKServiceVersion == FKServiceVersion.V1)
            {
                // V1 and V2 take no includeTreated argument, so on those versions the flag has no
                // effect.
                ds = og.DentalWebService.GetSubscriptionInfoByClinicID_V2(clinicNo, clinicConsultantID);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V2)
            {
                ds = og.DentalWebService.GetSubscriptionInfoByClinicID_V3(clinicNo, clinicConsultantID);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V3)
            {
                ds = og.DentalWebService.GetSubscriptionInfoByClinicID_V4(clinicNo, clinicConsultantID, includeTreated);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V4)
            {
                // From V4 onward a fourth argument is always passed as false.
                ds = og.DentalWebService.GetSubscriptionInfoByClinicID_V5(clinicNo, clinicConsultantID, includeTreated, false);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V5)
            {
                ds = og.DentalWebService.GetSubscriptionInfoByClinicID_V6(clinicNo, clinicConsultantID, includeTreated, false);
            }
            else if(og.App.FKServiceVersion == FKServiceVersion.V6)
            {
                ds = og.DentalWebService.GetSubscriptionInfoByClinicID_V7(clinicNo, clinicConsultantID, includeTreated, false);
            }
            else if (og.App.FKServiceVersion == FKServiceVersion.V7)
            {
                ds = og.DentalWebService.GetSubscriptionInfoByClinicID_V8(clinicNo, clinicConsultantID, includeTreated, false);
            }

            return ds;
        }
    }
}
