/*
 * Builds an HL7 order message from one data object per segment. GetMessage passes each structured
 * part to a fresh HL7Message builder for MSH, PID, PV1, ORC and OBR, and takes the ZDS text as
 * given. MessageToString then joins the six segments with Environment.NewLine in that fixed order.
 * GetTestMessage fills a fixed sample and sends it down the same path, and no state is kept
 * between calls.
 */
using System;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Entities
{
    public class HL7OrderMsg
    {
        /// <summary>
        /// All five structured parts must be non-null, because each builder reads fields of its
        /// argument straight away.
        /// </summary>
        public class OrderMessageData
        {
            public MSHData MshData;
            public PIDData PidData;
            public PV1Data Pv1Data;
            public ORCData OrcData;
            public OBRData ObrData;
            /// <summary>
            /// ZDS is passed through as given, not built by GetZDS, so the caller supplies the
            /// finished segment text.
            /// </summary>
            public String Zds;
        }

        /// <summary>
        /// Holds the finished segment strings only between building and joining; it never leaves
        /// this class.
        /// </summary>
        private class OrderMessage
        {
            public string MSH;
            public string PID;
            public string PV1;
            public string ORC;
            public string OBR;
            public String ZDS;
        }

        public HL7OrderMsg() { }

        /// <summary>
        /// Segments are built in field order from MSH to OBR, so a null part or a null required
        /// string, such as the PV1 user name, throws before any text is joined.
        /// </summary>
        public string GetMessage(OrderMessageData omData)
        {
            HL7Message hl7Message = new HL7Message();
            OrderMessage orderMessage = new OrderMessage
            {
                MSH = hl7Message.GetMSH(omData.MshData),
                PID = hl7Message.GetPID(omData.PidData),
                PV1 = hl7Message.GetPV1(omData.Pv1Data),
                ORC = hl7Message.GetORC(omData.OrcData),
                OBR = hl7Message.GetOBR(omData.ObrData),
                ZDS = omData.Zds
            };
            return MessageToString(orderMessage);
        }

        /// <summary>
        /// Six segments in fixed order; a null Zds gives an empty last line instead of an error.
        /// </summary>
        private String MessageToString(OrderMessage data)
        {
            List<String> msgStr = new List<string>();
            msgStr.Add(data.MSH);
            msgStr.Add(data.PID);
            msgStr.Add(data.PV1);
            msgStr.Add(data.ORC);
            msgStr.Add(data.OBR);
            msgStr.Add(data.ZDS);

            return string.Join(Environment.NewLine, msgStr);
        }

        /// <summary>
        /// Traced through the builders, the sample gives MSH timestamp 202306270934, PID identifier
        /// 25528500563 and birth date 19851225, gender M, and OBR scheduled time ^^^202301241057.
        /// </summary>
        public string GetTestMessage()
        {
            MSHData mshData = new MSHData
            {
                SendingApplication = "Salud Dental Suite",
                CompanyName = "Two-Ten Health",
                Timestamp = new DateTime(2023, 6, 27, 09, 34, 0),
                MessageId = 1176006,
                MessageType = "ORM^O01"
            };
            PIDData pidData = new PIDData
            {
                DisplayedPersonalNo = "255285-00563",
                Firstname = "Testulf",
                Lastname = "Testulfsen",
                DateOfBirth = new DateTime(1985, 12, 25), //19851225
                Sex = 1 // Male
            };
            PV1Data pv1Data = new PV1Data
            {
                UserName = "Nordmann Ola"
            };
            ORCData orcData = new ORCData
            {
                TransactionDateTime = new DateTime(2023, 06, 27, 09, 34, 0),
                OrderEffectiveDateTime = new DateTime(2023, 6, 27, 09, 34, 0)
            };
            OBRData obrData = new OBRData
            {
                UniversalServiceId = "1^INTRAORAL",
                AccessionNumber = "NOOFO10000407291",
                UniversaServiceTextPart = "INTRAORAL",
                Location = "3ET_RAD_IO",
                DICOMModalityType = "IO",
                Scheduled = new DateTime(2023, 1, 24, 10, 57, 0)
            };

            // The bare "ZDS|" given here is the same text GetZDS returns, so the sample's last
            // segment has no fields.
            OrderMessageData omData = new OrderMessageData
            {
                MshData = mshData,
                PidData = pidData,
                Pv1Data = pv1Data,
                OrcData = orcData,
                ObrData = obrData,
                Zds = "ZDS|"
            };

            return GetMessage(omData);
        }
    }
}
