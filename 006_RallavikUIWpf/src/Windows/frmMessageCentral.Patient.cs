// For CheckAndActivatePatientFromExternalMessage and RegisterDialogue (frmMessageCentral.MessageActions.cs): the
// patient a referral or dialogue names, found by birth date and personal number as the patient register stores them
// (0 when none); the type's name for the inactive-patient question; the check that a dialogue is connected to a
// department and treater before it is registered (as Dialogue.RecieverInformationDescription tells the user); the journal
// row of a received dialogue (code 22951, oKodeDialogRecieved of 007's MainOpus) and its audit.
using System;
using System.Windows;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.Global;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmMessageCentral
    {
        /// <summary>
        /// Returns the patient's actor ID for a referral, or 0 when the referral has no personal
        /// number or its number type is none of the three accepted types.
        /// </summary>
        private int GetPatientIdFromRemittanceInfo(OPUS.BusinessLogic.Entities.RemittanceInfo remittanceInfo)
        {
            string numberType = remittanceInfo.PatientNumberType;
            // Both checks run before the split, so the helper is never called with an empty number
            // or an unknown type.
            if (string.IsNullOrEmpty(remittanceInfo.PatientSSN) || (numberType != "FNR" && numberType != "HNR" && numberType != "DNR"))
            {
                return 0;
            }
            // The helper returns two parts: the first is parsed as a date and the second is passed
            // as the patient number, and the lookup uses both together.
            string[] SSNandPatientNo = GetPatientSSNAndPatinetNoFromXml(numberType, remittanceInfo.PatientSSN);
            // DateTime.Parse throws a FormatException when the first part is not a readable date,
            // and nothing here catches it, so the exception reaches the caller.
            return new PatientFetcherBase().getPatientActorID(DateTime.Parse(SSNandPatientNo[0]), SSNandPatientNo[1]);
        }

        /// <summary>
        /// Looks up the patient a dialogue names by birth date and personal number. It returns 0
        /// when either is missing, and DateTime.MinValue counts as an unset birth date.
        /// </summary>
        private int GetPatitentIdFromDialogue(OPUS.BusinessLogic.Entities.Dialogue dialogue)
        {
            if (dialogue.PatientBirthDate == DateTime.MinValue || string.IsNullOrEmpty(dialogue.PatientSSN))
            {
                return 0;
            }
            // Only the date part of the birth date is passed, so any time of day in the stored
            // value does not affect the match.
            return new PatientFetcherBase().getPatientActorID(dialogue.PatientBirthDate.Date, dialogue.PatientSSN);
        }

        /// <summary>
        /// Gives the localized resource name for four message types. Any other enum value falls
        /// back to its member name through ToString.
        /// </summary>
        private static string GetExternalMessageTypeAsStringByExternalMessageType(OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum messageType)
        {
            switch (messageType)
            {
                case OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.Remittance:
                    return Properties.Resources.frmMessageCentral_MessageType_Remittance;
                case OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.RemittanceResponse:
                    return Properties.Resources.frmMessageCentral_MessageType_RemittanceResponse;
                case OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.TIMEBOOKING:
                    return Properties.Resources.frmMessageCentral_MessageType_Timebooking;
                case OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.TIMEREQUEST:
                    return Properties.Resources.frmMessageCentral_MessageType_TimeRequest;
                default:
                    return messageType.ToString();
            }
        }

        /// <summary>
        /// Returns true only when both the business and the employee IDs are non-zero. Otherwise it
        /// shows the resource warning before returning false.
        /// </summary>
        private bool CheckDialogueBelongToEmployee(OPUS.BusinessLogic.Entities.Dialogue dialogue)
        {
            if (dialogue.Business_ID == 0 || dialogue.Employee_ID == 0)
            {
                MessageBox.Show(Properties.Resources.frmMessageCentral_CheckEmpBusMessage_Dialogue);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Builds the journal record for a received dialogue from the active business, customer and
        /// employee, and returns it without saving it.
        /// </summary>
        private DataRecord SaveReceivedDialogueToJournal(OPUS.BusinessLogic.Entities.Dialogue dialogue)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            DataRecord rec = new DataRecord();
            rec.Code = OPUS.Original.MainOpus.oKodeDialogRecieved;
            rec.CodeX = 1;
            rec.Status = "U";
            rec.BusinessLicenseID = opusGlobal.ActiveBusiness.BLID;
            // An active customer must be set. With none, reading ActorID throws a
            // NullReferenceException.
            rec.CustomerID = opusGlobal.ActiveCustomer.ActorID;
            rec.EmployeeLicenseID = opusGlobal.ActiveEmployee.ELID;
            // The record text is the resource text, one space, then the sender's name.
            rec.RecordText = Properties.Resources.frmMessageCentralDialogueReceived_JournalText + " " + dialogue.SenderName;
            return rec;
        }

        /// <summary>
        /// Adds one informational Insert audit entry for registering a dialogue, tied to the active
        /// employee, business and customer. All three must be set before this is called, or reading
        /// their ActorID throws.
        /// </summary>
        private void AuditRegisterDialogue()
        {
            var global = OpusGlobal.Instance();

            global.AuditAddRecord(null, new OpusAuditEventArgs(global.ActiveEmployee.ActorID,
                                                               global.ActiveBusiness.ActorID,
                                                               global.ActiveCustomer.ActorID,
                                                               OPUS.Main.AuditTable.UNKNOWN,
                                                               0, 0,
                                                               OPUS.Main.AuditType.Insert,
                                                               OPUS.Main.AuditEvent.RecordInserted,
                                                               OPUS.Main.AuditSeverity.Information,
                                                               "Register dialogue", false));
        }
    }
}
