/*
 * Builds the text of an HL7 patient-update message from two segments. GetMessage asks HL7Message
 * for an MSH segment built from MshData and a PID segment built from PidData, and keeps both in
 * the private UpdatePatient holder. MessageToString then joins the two. GetTestMessage fills a
 * fixed sample header and patient and runs them through the same GetMessage path.
 */
using System;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Entities
{
    public class HL7UpdatePatientMsg
    {
        public class UpdatePatientData
        {
            public MSHData MshData;
            public PIDData PidData;
        }

        private class UpdatePatient
        {
            public string MSH;
            public string PID;
        }

        public HL7UpdatePatientMsg() { }

        /// <summary>
        /// Only MSH and PID are sent; the message type in MshData decides how the receiver treats
        /// it.
        /// </summary>
        public string GetMessage(UpdatePatientData upiData)
        {
            // A null upiData throws NullReferenceException here, before any segment is built.
            HL7Message hl7Message = new HL7Message();
            UpdatePatient updatePatient = new UpdatePatient
            {
                MSH = hl7Message.GetMSH(upiData.MshData),
                PID = hl7Message.GetPID(upiData.PidData)
            };
            return MessageToString(updatePatient);

        }

        private string MessageToString(UpdatePatient data)
        {
            List<String> msgStr = new List<String>();
            msgStr.Add(data.MSH);
            msgStr.Add(data.PID);

            // MSH always comes first, then PID. Environment.NewLine makes the separator depend on
            // the platform, for example CR LF on Windows.
            return string.Join(Environment.NewLine, msgStr);
        }

        public string GetTestMessage()
        {
            MSHData mshData = new MSHData
            {
                SendingApplication = "Salud Dental Suite",
                CompanyName = "Two-Ten Health",
                Timestamp = new DateTime(2023, 6, 30, 13, 23, 0),
                MessageId = 1176165,
                MessageType = "ADT^A08"
            };
            PIDData pidData = new PIDData
            {
                DisplayedPersonalNo = "255285-00563",
                Firstname = "Testulf",
                Lastname = "Testulfsen",
                DateOfBirth = new DateTime(1985, 12, 25),
                Sex = 1
            };

            UpdatePatientData upiData = new UpdatePatientData
            {
                MshData = mshData,
                PidData = pidData
            };
            return GetMessage(upiData);
        }
    }
}
