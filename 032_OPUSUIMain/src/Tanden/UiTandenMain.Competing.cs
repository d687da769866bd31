/*
 * Reads and saves dental care contract data and fetches clinic subscription info through the
 * dental web service. Each call site picks the versioned service method that matches the app's
 * configured FK service version, taken from the OpusGlobal singleton.
 * CreateDentalCareContractMessage adds a message row to a contract DataSet, saves the whole set at
 * once through TandenSaveDentalCareContract, and returns the new request Guid. That Guid is the
 * same kind of key that GetSeDentalCareContractByIdAndMessageRequestId takes. The subscription
 * lookup first resolves a customer to an actor ID and then queries by clinic number.
 */
using OPUS.BusinessLogic;
using OPUS.Global;
using System;
using System.Data;

namespace OPUS.UI.Main.Tanden
{
    public class UiTandenMain
    {
        public bool TandenModifyDentalCareContract(bool? cancelContract,
            DateTime? endDate, int seDentalCareContractId)
        {
            return true;
        }

        /// <summary>
        /// Ver_8_1 maps to _V4, and each later version maps one step up, with Ver_14 going to _V8.
        /// Any other version, including Ver_7 and Ver_8, makes no service call and returns a
        /// DataSet with no tables.
        /// </summary>
        private static DataSet GetSeDentalCareContractByID(int seDentalCareContractId, OpusGlobal opusGlobal)
        {
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_8_1)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByID_V4(seDentalCareContractId);
            }
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_11)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByID_V5(seDentalCareContractId);
            }
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_12)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByID_V6(seDentalCareContractId);
            }
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_13)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByID_V7(seDentalCareContractId);
            }
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_14)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByID_V8(seDentalCareContractId);
            }
            return new DataSet();
        }

        /// <summary>
        /// Uses the same version-to-suffix mapping as GetSeDentalCareContractByID and also forwards
        /// the message request Guid. Unmatched versions return a DataSet with no tables.
        /// </summary>
        private static DataSet GetSeDentalCareContractByIdAndMessageRequestId(int seDentalCareContractId, OpusGlobal opusGlobal, Guid messageRequestId)
        {
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_8_1)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByIdAndMessageRequestId_V4(seDentalCareContractId, messageRequestId);
            }
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_11)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByIdAndMessageRequestId_V5(seDentalCareContractId, messageRequestId);
            }
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_12)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByIdAndMessageRequestId_V6(seDentalCareContractId, messageRequestId);
            }
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_13)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByIdAndMessageRequestId_V7(seDentalCareContractId, messageRequestId);
            }
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_14)
            {
                return opusGlobal.DentalWebService.GetSeDentalCareContractByIdAndMessageRequestId_V8(seDentalCareContractId, messageRequestId);
            }
            return new DataSet();
        }

        private static void TandenModifyDentalCareContract(OpusGlobal opusGlobal, PatientHandler patientHandler, DataSet dsContractRow)
        {

        }

        /// <summary>
        /// dsContract must already hold a "SeDentalCareContractMessage" table with these columns.
        /// If the table is missing, dtMessages is null and NewRow throws; if a column is missing,
        /// the indexer throws. The Guid is created here, so the caller knows the request ID before
        /// the save runs.
        /// </summary>
        private Guid CreateDentalCareContractMessage(DataSet dsContract, int seDentalCareContractId,
            bool? cancelContract, DateTime? changedEndDate)
        {
            DataTable dtMessages = dsContract.Tables["SeDentalCareContractMessage"];
            DataRow dr = dtMessages.NewRow();
            Guid guid = Guid.NewGuid();

            dr["SeDentalCareContractMessageID"] = -1;
            dr["SeDentalCareContract_ID"] = seDentalCareContractId;
            // Uses local machine time, not UTC.
            dr["CreatedDate"] = DateTime.Now;
            dr["ReceivedStatus"] = 0;
            dr["RequestID"] = guid;
            dr["MainContractMessage"] = 0;
            dr["Active"] = 1;

            // Only one change is recorded, and cancellation wins. With cancelContract = false and
            // a changedEndDate, only CancelContract is set and the date is dropped. With
            // cancelContract = null, the date is written if one is given.
            if (cancelContract != null)
                dr["CancelContract"] = cancelContract;

            else
                if (changedEndDate != null)
                dr["ChangedEndDate"] = changedEndDate;

            // The row has to be in the table before the save so that the save below sends it with
            // the rest of the set.
            dtMessages.Rows.Add(dr);

            // If the version matches none of the save branches, nothing is sent, but the Guid is
            // still returned.
            TandenSaveDentalCareContract(dsContract);
            return guid;
        }

        private void TandenSaveDentalCareContract(DataSet dsContract)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();

            // Ver_7 goes to _V2, Ver_8 to _V3, and so on up to Ver_14 to _V8. Any other version
            // falls through without a call or an error.
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_7)
            {
                opusGlobal.DentalWebService.TandenSaveDentalCareContract_V2(dsContract);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_8)
            {
                opusGlobal.DentalWebService.TandenSaveDentalCareContract_V3(dsContract);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_8_1)
            {
                opusGlobal.DentalWebService.TandenSaveDentalCareContract_V4(dsContract);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_11)
            {
                opusGlobal.DentalWebService.TandenSaveDentalCareContract_V5(dsContract);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_12)
            {
                opusGlobal.DentalWebService.TandenSaveDentalCareContract_V6(dsContract);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_13)
            {
                opusGlobal.DentalWebService.TandenSaveDentalCareContract_V7(dsContract);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_14)
            {
                opusGlobal.DentalWebService.TandenSaveDentalCareContract_V8(dsContract);
            }
        }

        public string GetTestimonalMessage()
        {
            // Passes straight through to the service with no version switch.
            return OpusGlobal.Instance().DentalWebService.GetTestimonalMessage();
        }

        public DataSet GetSubscriptionInfoByClinicId(string clinicNo, bool includeTreated)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            // Starts empty, so a version outside the branches below returns a DataSet with no
            // tables.
            DataSet ds = new DataSet();
            // Stays 0 when the customer lookup returns no rows, and 0 is then what the service
            // receives.
            int customerID = 0;

            DataSet clnc = opusGlobal.MainWebService.GetCustomerByCustomerNo(-32000); // hae tanden asiakasnumerolla

            // Tables["Customer"] must exist in the result, or this line throws.
            if (clnc.Tables["Customer"].Rows.Count > 0)
            {
                // Only the first row is read. A non-numeric or DBNull ActorID (which ToString
                // turns into "") makes Int32.Parse throw FormatException.
                customerID = Int32.Parse(clnc.Tables["Customer"].Rows[0]["ActorID"].ToString()); // actorid
            }

            // The Ver_7 and Ver_8 calls take no includeTreated argument, so the flag has no effect
            // for those versions.
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_7)
            {
                ds = opusGlobal.DentalWebService.GetSubscriptionInfoByClinicID_V2(clinicNo, customerID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_8)
            {
                ds = opusGlobal.DentalWebService.GetSubscriptionInfoByClinicID_V3(clinicNo, customerID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_8_1)
            {
                ds = opusGlobal.DentalWebService.GetSubscriptionInfoByClinicID_V4(clinicNo, customerID, includeTreated);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_11)
            {
                // From Ver_11 on, a fourth argument is passed as a constant false, whatever the
                // caller asked for.
                ds = opusGlobal.DentalWebService.GetSubscriptionInfoByClinicID_V5(clinicNo, customerID, includeTreated, false);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_12)
            {
                ds = opusGlobal.DentalWebService.GetSubscriptionInfoByClinicID_V6(clinicNo, customerID, includeTreated, false);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_13)
            {
                ds = opusGlobal.DentalWebService.GetSubscriptionInfoByClinicID_V7(clinicNo, customerID, includeTreated, false);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.Ver_14)
            {
                ds = opusGlobal.DentalWebService.GetSubscriptionInfoByClinicID_V8(clinicNo, customerID, includeTreated, false);
            }

            return ds;
        }

    }
}
