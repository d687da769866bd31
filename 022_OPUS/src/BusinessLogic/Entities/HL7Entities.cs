/*
 * Builds HL7 v2 text messages by filling pipe-delimited segment templates with values from small
 * data classes. HL7MergePatientMsg composes a patient merge message from an MSH header, a PID
 * segment for the current patient and an MRG segment carrying the prior identifier, and uses
 * HL7Message to render each segment. The data classes derive formatted fields such as hyphen-free
 * identifiers, Last^First names and one-letter gender codes. They also fix constants such as the
 * encoding characters, processing ID and HL7 version. The rendered segments are joined into one
 * string.
 */
using System;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Entities
{
    #region HL7 Message Generation

    public class HL7MergePatientMsg
    {
        /// <summary>
        /// Input for GetMessage; all three parts must be set, because rendering dereferences each
        /// of them.
        /// </summary>
        public class MergePatientData
        {
            public MSHData MshData;
            public PIDData PidData;
            public MRGData MrgData;
        }

        private class MergePatientMessage
        {
            public string MSH;
            public string PID;
            public string MRG;
        }

        public HL7MergePatientMsg() { }

        /// <summary>
        /// Renders each segment through HL7Message, then joins them in MSH, PID, MRG order.
        /// </summary>
        public string GetMessage(MergePatientData mpData)
        {
            HL7Message hl7Message = new HL7Message();
            MergePatientMessage mergePatientMessage = new MergePatientMessage
            {
                MSH = hl7Message.GetMSH(mpData.MshData),
                PID = hl7Message.GetPID(mpData.PidData),
                MRG = hl7Message.GetMRG(mpData.MrgData)
            };
            return MessageToString(mergePatientMessage);
        }

        private string MessageToString(MergePatientMessage data)
        {
            List<String> msgStr = new List<String>();
            msgStr.Add(data.MSH);
            msgStr.Add(data.PID);
            msgStr.Add(data.MRG);

            // The separator is Environment.NewLine, so it depends on the platform the code runs
            // on.
            return string.Join(Environment.NewLine, msgStr);
        }

        /// <summary>
        /// Builds a fixed sample ADT^A40 merge message from hard-coded values and renders it
        /// through GetMessage; Sex 1 becomes M in the PID segment.
        /// </summary>
        public string GetTestMessage()
        {
            MSHData mshData = new MSHData
            {
                SendingApplication = "Salud Dental Suite",
                CompanyName = "Two-Ten Health",
                Timestamp = new DateTime(2023, 6, 30, 13, 51, 0),
                MessageId = 1176167,
                MessageType = "ADT^A40"
            };
            PIDData pidData = new PIDData
            {
                DisplayedPersonalNo = "251285-44472",
                Firstname = "Testulf",
                Lastname = "Testulfsen",
                DateOfBirth = new DateTime(1985, 12, 25),
                Sex = 1
            };
            MRGData mrgData = new MRGData
            {
                PriorDisplayedPersonalNo = "255285-00563"
            };

            MergePatientData mpData = new MergePatientData
            {
                MshData = mshData,
                PidData = pidData,
                MrgData = mrgData
            };
            return GetMessage(mpData);
        }
    }

    public class HL7Message
    {
        #region Templates
        /// <summary>
        /// Fields are separated by | and components by ^. Each {Name} placeholder is filled by the
        /// matching Get method, and positions left empty between pipes stay empty fields. A
        /// placeholder and its Replace key must match character for character, or the placeholder
        /// text is sent as is.
        /// </summary>
        private const String MSHTemplate = "MSH|{Encoding}|{SendingApplication}|{CompanyName}|||{Timestamp}||{MessageType}|{MessgeId}|{ProcessingID}|{Version}||||||||";
        private const string PIDTemplate = "PID|||{PatientIdentification}||{PatientName}||{DateOfBirth}|{Gender}||||||||||||||||||||||";
        private const string PV1Template = "PV1||||||||{UserName}||||||||||||||||||||||||||||||||||||||||||||";
        private const string ORCTemplate = "ORC|{OrderControl}||||{OrderStatus}||||{TransactionDateTime}||||||{OrderEffectiveDateTime}|||||||||";
        private const string OBRTemplate = "OBR|{SetId}|||{UniversalServiceId}||||||||||||||{AccessionNumber}|{OBR19}|{UniversalServiceTextPart}|{Location}|||{DICOMModalityType}|||{ScheduledTime}||||||||||||||||||";
        public const String ZDSTemplate = "ZDS|";
        public const string MRGTemplate = "MRG|{PriorPatientIdentification}||||||";
        #endregion

        public class HL7Data
        {
            public int ActorId;
            public String Firstname;
            public String Lastname;
            public DateTime BirthDate;
            public String Ssn;
            public int Sex;
            public DateTime CreatedDate;
            public int MessageType;
            public String Message;
        }
        public string GetMSH(MSHData data)
        {
            // If Replace is given a null value, it removes the placeholder, leaving an empty
            // field. The timestamp keeps minutes but drops seconds, so 13:51 ends the field in
            // 1351.
            return MSHTemplate
                .Replace("{Encoding}", data.Encoding)
                .Replace("{SendingApplication}", data.SendingApplication)
                .Replace("{CompanyName}", data.CompanyName)
                .Replace("{Timestamp}", data.Timestamp.ToString("yyyyMMddHHmm"))
                .Replace("{MessageType}", data.MessageType)
                .Replace("{MessgeId}", data.MessageId.ToString())
                .Replace("{ProcessingID}", data.ProcessingID)
                .Replace("{Version}", data.Version);
        }
        public string GetPID(PIDData data)
        {
            // PIDData computes PatientIdentification, PatientName and Gender; building PatientName
            // throws if Firstname or Lastname is null.
            return PIDTemplate
                .Replace("{PatientIdentification}", data.PatientIdentification)
                .Replace("{PatientName}", data.PatientName)
                .Replace("{DateOfBirth}", data.DateOfBirth.ToString("yyyyMMdd"))
                .Replace("{Gender}", data.Gender);
        }

        public string GetPV1(PV1Data data)
        {
            // The leading ^ puts the trimmed user name in the second component of its field; a
            // null UserName throws.
            return PV1Template
                .Replace("{UserName}", "^" + data.UserName.Trim());
        }
        public string GetORC(ORCData data)
        {
            // ORCData fixes order control and status, and both times are rendered to the minute.
            return ORCTemplate
                .Replace("{OrderControl}", data.OrderControl)
                .Replace("{OrderStatus}", data.OrderStatus)
                .Replace("{TransactionDateTime}", data.TransactionDateTime.ToString("yyyyMMddHHmm"))
                .Replace("{OrderEffectiveDateTime}", data.OrderEffectiveDateTime.ToString("yyyyMMddHHmm"));
        }
        public string GetOBR(OBRData data)
        {
            // ScheduledTime already begins with ^^^, so the scheduled time lands in the fourth
            // component of its field.
            return OBRTemplate
                .Replace("{SetId}", data.SetId.ToString())
                .Replace("{UniversalServiceId}", data.UniversalServiceId)
                .Replace("{AccessionNumber}", data.AccessionNumber)
                .Replace("{OBR19}", data.OBR19)
                .Replace("{UniversalServiceTextPart}", data.UniversaServiceTextPart)
                .Replace("{Location}", data.Location)
                .Replace("{DICOMModalityType}", data.DICOMModalityType)
                .Replace("{ScheduledTime}", data.ScheduledTime);
        }
        public string GetMRG(MRGData data)
        {
            return MRGTemplate
                .Replace("{PriorPatientIdentification}", data.PriorPatientIdentification);
        }

        public string GetZDS()
        {
            // Returned as the bare segment name with no fields.
            return ZDSTemplate;
        }
    }

    public class MSHData
    {
        public string SendingApplication;
        public string CompanyName;
        public DateTime Timestamp;
        public int MessageId;
        public string MessageType;

        /// <summary>
        /// The standard HL7 component, repetition, escape and subcomponent separators, written
        /// right after MSH| as field 2.
        /// </summary>
        public string Encoding => "^~\\&";
        public string ProcessingID => "P";
        public string Version => "2.3.1";
    }

    public class PIDData
    {
        public string DisplayedPersonalNo;
        public string Firstname;
        public string Lastname;
        public DateTime DateOfBirth;
        public int Sex;

        /// <summary>
        /// Strips every hyphen, so 123456-78901 becomes 12345678901; a null DisplayedPersonalNo
        /// throws.
        /// </summary>
        public string PatientIdentification => DisplayedPersonalNo.Replace("-", "");
        public string PatientName => Lastname.Trim() + "^" + Firstname.Trim();
        public string Gender => SexToGender();
        private string SexToGender()
        {
            // Any code other than 1 or 2, including the default 0, is sent as U.
            switch (Sex)
            {
                case 1:
                    return "M"; // Male
                case 2:
                    return "F"; // Female
                default:
                    return "U"; // Unknown
            }
        }

    }

    public class PV1Data
    {
        public string UserName;
    }

    public class ORCData
    {
        public string OrderControl => "NW";
        public string OrderStatus => "SC";
        public DateTime TransactionDateTime;
        public DateTime OrderEffectiveDateTime;
    }

    public class OBRData
    {
        public int SetId => 1;
        public string UniversalServiceId;
        public string OBR19 => "1";
        public string AccessionNumber;
        public string UniversaServiceTextPart;
        public string Location;
        public string DICOMModalityType;
        public DateTime Scheduled;
        /// <summary>
        /// Formatted to the minute; if Scheduled is never set, it renders DateTime.MinValue.
        /// </summary>
        public String ScheduledTime => "^^^" + Scheduled.ToString("yyyyMMddHHmm");
    }

    public class MRGData
    {
        public string PriorDisplayedPersonalNo;

        /// <summary>
        /// Strips hyphens the same way PIDData does, so prior and current identifiers are formatted
        /// alike.
        /// </summary>
        public string PriorPatientIdentification => PriorDisplayedPersonalNo.Replace("-", "");
    }
    #endregion
}
