// Remittance.ToKITHXml/ToInternalXml, moved here unchanged from Remittance.cs: they build the referral
// through 037's Henvisning11Handler, which waits for 037's MessageSerializer and the handlers behind it (their XML classes are not in the first commit).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using Rallavik.BusinessLogic.Helpers;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11;

namespace OPUS.BusinessLogic.Entities
{
    public partial class Remittance : ExternalMessage, ICloneable
    {
        /// <summary>
        /// Based on the remittance information. Serializes the data to an xml string. Uses MessageTools.
        /// </summary>
        /// <param name="header">The header.</param>
        /// <returns>The serialized message.</returns>
        public string ToKITHXml(MessageHeaderInfo header)
        {

            var msgHandler = new Henvisning11Handler();
            msgHandler.CreateHenvisning("TEST");

            // For cancel (C) and modify (M) messages, the ServReq id points at the original
            // referral, not at this one.
            if (_remInfo.ServReq_ServType == "C" || _remInfo.ServReq_ServType == "M")
            {
                msgHandler.AddServReqTarget(RemittanceInfo.ServReq_ServType, RemittanceInfo.ServReq_IssueDate, null, null, null, RemittanceInfo.ServReq_MsgDescr, RemittanceInfo.OriginalRemittacne_ServReq_ID);
            }
            else
            {
                msgHandler.AddServReqTarget(RemittanceInfo.ServReq_ServType, RemittanceInfo.ServReq_IssueDate, null, null, null, RemittanceInfo.ServReq_MsgDescr, RemittanceInfo.ServReq_ID);
            }

            // A stored sex code of 0 is sent as 9 in the KITH message. This changes RemittanceInfo
            // itself, so later reads see 9, and ToKiInternalXml then rejects it as out of range.
            if (RemittanceInfo.PatientSex == "0")
            {
                RemittanceInfo.PatientSex = "9";
            }
            msgHandler.AddPatientTarget(null, RemittanceInfo.PatientSex, null, null, RemittanceInfo.PatientName,
                                        null, RemittanceInfo.PatientSSN, RemittanceInfo.PatientNumberType);

            if (!string.IsNullOrEmpty(RemittanceInfo.FindingsDesc))
            {
                msgHandler.AddInfItemTarget("FUNN", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.FindingsDesc, null);
                msgHandler.StepOut();
            }
            if (!string.IsNullOrEmpty(RemittanceInfo.EarlierDiseases))
            {
                msgHandler.AddInfItemTarget("ANAM", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.EarlierDiseases, null);
                msgHandler.StepOut();
            }
            if (!string.IsNullOrEmpty(RemittanceInfo.Cave))
            {
                msgHandler.AddInfItemTarget("CAVE", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.Cave, null);
                msgHandler.StepOut();
            }

            if (RemittanceInfo.Pharmaceuticals != null)
            {
                for (int i = 0; i < RemittanceInfo.Pharmaceuticals.Count; i++)
                {
                    string usage = "";
                    if (!string.IsNullOrWhiteSpace(RemittanceInfo.Pharmaceuticals[i].UsageArea))
                    {
                        usage = ", " + RemittanceInfo.Pharmaceuticals[i].UsageArea;
                    }
                    // Dates at DateTime.MinValue count as unset.
                    if (RemittanceInfo.Pharmaceuticals[i].DiscontinuationDate != null && RemittanceInfo.Pharmaceuticals[i].DiscontinuationDate > DateTime.MinValue)
                    {
                        usage = usage + ", Seponeringsdato " + RemittanceInfo.Pharmaceuticals[i].DiscontinuationDate.Value.ToShortDateString();
                    }
                    msgHandler.AddInfItemTarget("MEDB", null, null, null);
                    msgHandler.AddObservation(RemittanceInfo.Pharmaceuticals[i].Name + ", " +
                                                RemittanceInfo.Pharmaceuticals[i].Form + " " +
                                                RemittanceInfo.Pharmaceuticals[i].Strenght + " " +
                                                RemittanceInfo.Pharmaceuticals[i].Unit + ", " +
                                                RemittanceInfo.Pharmaceuticals[i].Dosage + ", " +
                                                RemittanceInfo.Pharmaceuticals[i].Status + usage 
                                                ,null);

                    msgHandler.StepOut();
                }
            }
            if (!string.IsNullOrWhiteSpace(PharmaceuticalsASMedb))
            {
                msgHandler.AddInfItemTarget("MEDB", null, null, null);
                msgHandler.AddObservation(PharmaceuticalsASMedb, null);
                msgHandler.StepOut();
            }

            string typeId = "HPR",
                   id = RemittanceInfo.FastLegeHPR;

            if (string.IsNullOrEmpty(RemittanceInfo.FastLegeHPR))
            {
                id = null;
                typeId = null;
            }
            // The PatRelHCP/HCP/HCProf block is always written, even without a regular doctor, so
            // it needs exactly three StepOut calls to get back to the patient level.
            msgHandler.AddPatRelHCPTarget("FLE", null, null);
            msgHandler.AddHCPTarget(null, null, null);
            msgHandler.AddHCProfTarget("LE", RemittanceInfo.FastLegeName, id, typeId);
            msgHandler.StepOut();
            msgHandler.StepOut();
            msgHandler.StepOut();

            string postalCode = null,
                   address1 = !string.IsNullOrEmpty(RemittanceInfo.PatientAddress1) ? RemittanceInfo.PatientAddress1 : null,
                   zipCode = !string.IsNullOrEmpty(RemittanceInfo.PatientPostcode) ? RemittanceInfo.PatientPostcode : null,
                   city = !string.IsNullOrEmpty(RemittanceInfo.PatientCity) ? RemittanceInfo.PatientCity : null,
                   municipalityCode = !string.IsNullOrEmpty(RemittanceInfo.PatientMunicipalityCode) ? RemittanceInfo.PatientMunicipalityCode : null;

            msgHandler.AddAddress("H", address1, zipCode, city, municipalityCode, postalCode);
            msgHandler.TargetAddress();

            //PatientPhone
            msgHandler.AddTeleAddress("tel:" + RemittanceInfo.PatientPhone);
            msgHandler.AddTeleAddress("tel:" + RemittanceInfo.PatientPhone2);

            // These two StepOut calls close the address and patient targets so that Requester is
            // added at the message level.
            msgHandler.StepOut();
            msgHandler.StepOut();

            // A service sender is written as an Inst with a HER id and the service as its Dept.
            // Otherwise a personal referrer is written under the organisation, and the extra
            // StepOut closes HCPerson before the Dept.
            if (RemittanceInfo.IsService)
            {
                msgHandler.AddRequesterTarget();
                msgHandler.AddHCPTarget();
                msgHandler.AddInstTarget(RemittanceInfo.DepartmentName, RemittanceInfo.DepartmentHerId, "Her");
            }
            else
            {
                msgHandler.AddRequesterTarget();
                msgHandler.AddHCPTarget(null, null, null);
                msgHandler.AddInstTarget(RemittanceInfo.InstName, RemittanceInfo.InstNumber, "Enh");
                msgHandler.AddHCPersonTarget(RemittanceInfo.ReferringTreaterName, RemittanceInfo.ReferringTreaterHerId, "Her");
                msgHandler.StepOut();
            }

            if (RemittanceInfo.IsService)
            {
                msgHandler.AddDeptTarget(null, RemittanceInfo.ServiceName, RemittanceInfo.ServiceHerIdNumber, "Her");
                msgHandler.StepOut();
            }
            else if (!string.IsNullOrEmpty(RemittanceInfo.DepartmentHerId))
            {
                msgHandler.AddDeptTarget(null, RemittanceInfo.DepartmentName, RemittanceInfo.DepartmentHerId, "Her");
                msgHandler.StepOut();
            }
            // Three levels are closed, Inst, HCP and Requester, so the next target starts at the
            // message level; every branch above must leave the handler at Inst depth.
            msgHandler.StepOut();
            msgHandler.StepOut();
            msgHandler.StepOut();


            for (int i = 0; i < header.MessageOriginalRecipients.Count; i++)
            {
                if (header.MessageOriginalRecipients[i].IsService)
                {
                    msgHandler.AddServProviderTarget();
                    msgHandler.AddHCPTarget();
                    msgHandler.AddInstTarget(header.MessageOriginalRecipients[i].DepartmentName, header.MessageOriginalRecipients[i].DepartmentOrgNo, "Her");
                }
                else
                {

                    msgHandler.AddServProviderTarget();
                    msgHandler.AddHCPTarget();
                    msgHandler.AddInstTarget(header.MessageOriginalRecipients[i].InstName, header.MessageOriginalRecipients[i].InstOrgNo, "Enh");
                    msgHandler.AddHCPersonTarget(header.MessageOriginalRecipients[i].PersonName, header.MessageOriginalRecipients[i].PersonHerId, "Her");
                    msgHandler.StepOut();
                }

                if (header.MessageOriginalRecipients[i].IsService)
                {
                    msgHandler.AddDeptTarget(null, header.MessageOriginalRecipients[i].ServiceName, header.MessageOriginalRecipients[i].ServiceHerIdNumber, "Her");
                    msgHandler.StepOut();
                }
                else if (!string.IsNullOrEmpty(header.MessageOriginalRecipients[i].DepartmentId))
                {
                    msgHandler.AddDeptTarget(null, header.MessageOriginalRecipients[i].DepartmentName, header.MessageOriginalRecipients[i].DepartmentId, "Her");
                    msgHandler.StepOut();
                }
                // Each recipient closes Inst, HCP and ServProvider, matching what was opened
                // above.
                msgHandler.StepOut();
                msgHandler.StepOut();
                msgHandler.StepOut();
            }

            if (header.MessageCopyRecipients.Count > 0)
            {
                for (int j = 0; j < header.MessageCopyRecipients.Count; j++)
                {
                    if (header.MessageCopyRecipients[j].IsService)
                    {
                        msgHandler.AddCopyDestTarget("COP");
                        msgHandler.AddHCPTarget();
                        msgHandler.AddInstTarget(header.MessageCopyRecipients[j].DepartmentName, header.MessageCopyRecipients[j].DepartmentOrgNo, "Her");
                    }
                    else
                    {
                        msgHandler.AddCopyDestTarget("COP");
                        msgHandler.AddHCPTarget();
                        msgHandler.AddInstTarget(header.MessageCopyRecipients[j].InstName, header.MessageCopyRecipients[j].InstOrgNo, "enh");
                        msgHandler.AddHCPersonTarget(header.MessageCopyRecipients[j].PersonName, header.MessageCopyRecipients[j].PersonHerId, "Her");
                        msgHandler.StepOut();
                    }

                    if (header.MessageCopyRecipients[j].IsService)
                    {
                        msgHandler.AddDeptTarget(null, header.MessageCopyRecipients[j].ServiceName, header.MessageCopyRecipients[j].ServiceHerIdNumber, "Her");
                        msgHandler.StepOut();
                    }
                    else if (!string.IsNullOrEmpty(header.MessageCopyRecipients[j].DepartmentId))
                    {
                        msgHandler.AddDeptTarget(null, header.MessageCopyRecipients[j].DepartmentName, header.MessageCopyRecipients[j].DepartmentId, "Her");
                        msgHandler.StepOut();
                    }
                    msgHandler.StepOut();
                    msgHandler.StepOut();
                    msgHandler.StepOut();
                }
            }

            foreach (Attachements attachment in header.ListOfAttachements)
            {
                // The attachment payload is wrapped in a Base64Container document with the
                // namespace it expects before it is streamed in.
                string base64containerString = "<?xml version=\"1.0\" encoding=\"utf-8\"?><Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\" xmlns=\"http://www.kith.no/xmlstds/base64container\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\">";
                base64containerString = base64containerString + attachment.Base64Container + "</Base64Container>";

                var memStream = new System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(base64containerString));

                msgHandler.AddRefDocStreamTarget(attachment.IssueDate, attachment.MsgType, null, attachment.MimeType, attachment.FileName, null, null, memStream);
                msgHandler.StepOut();
            }

            if (!string.IsNullOrEmpty(RemittanceInfo.CurrentProblem))
            {
                msgHandler.AddReasonAsTextTarget("Prob", RemittanceInfo.CurrentProblem);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Prob", null);
            }
            msgHandler.StepOut();

            if (!string.IsNullOrEmpty(RemittanceInfo.WhishedTreatment))
            {
                msgHandler.AddReasonAsTextTarget("Utred", RemittanceInfo.WhishedTreatment);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Utred", null);
            }
            msgHandler.StepOut();

            if (!string.IsNullOrEmpty(RemittanceInfo.Family))
            {
                msgHandler.AddReasonAsTextTarget("Fa", RemittanceInfo.Family);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Fa", null);
            }
            msgHandler.StepOut();


            if (RemittanceInfo.Diagnosis.Count > 0)
            {
                for (int i = 0; i < RemittanceInfo.Diagnosis.Count; i++)
                {
                    // Each diagnosis is sent with its code only, always under the code system
                    // 7110; the display name is dropped.
                    msgHandler.AddDiagnosisTarget(RemittanceInfo.Diagnosis[i].Code, "7110");
                    msgHandler.StepOut();
                }
            }

            // ReqServ is always written as N, whatever the ServReq type.
            msgHandler.AddReqServTarget("N", null, null, RemittanceInfo.Priority, null);
            msgHandler.StepOut();

            string msgDoc;
            using (var stream = msgHandler.SerializeMessage())
            {
                // The serialized stream is read as ISO-8859-1, so the returned string is only
                // right if the handler writes in that encoding.
                var reader = new System.IO.StreamReader(stream, System.Text.Encoding.GetEncoding("ISO-8859-1"));
                msgDoc = reader.ReadToEnd();
            }

            return msgDoc;
        }
        /// <summary>
        /// To the internal XML.
        /// </summary>
        /// <param name="header">The header.</param>
        /// <returns>The serialized message.</returns>
        public string ToInternalXml(MessageHeaderInfo header)
        {
            var msgHandler = new Henvisning11Handler();
            msgHandler.CreateHenvisning("TEST");
            msgHandler.AddServReqTarget(RemittanceInfo.ServReq_ServType, RemittanceInfo.ServReq_IssueDate, null, null, null, RemittanceInfo.ServReq_MsgDescr, RemittanceInfo.ServReq_ID);
            if (RemittanceInfo.PatientSex == "0")
            {
                RemittanceInfo.PatientSex = "9";
            }
            msgHandler.AddPatientTarget(null, RemittanceInfo.PatientSex, null, null, RemittanceInfo.PatientName,
                                        null, RemittanceInfo.PatientSSN, RemittanceInfo.PatientNumberType);
            if (!string.IsNullOrEmpty(RemittanceInfo.FindingsDesc))
            {
                msgHandler.AddInfItemTarget("FUNN", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.FindingsDesc, null);
                msgHandler.StepOut();
            }
            if (!string.IsNullOrEmpty(RemittanceInfo.EarlierDiseases))
            {
                msgHandler.AddInfItemTarget("ANAM", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.EarlierDiseases, null);
                msgHandler.StepOut();
            }
            if (!string.IsNullOrEmpty(RemittanceInfo.Cave))
            {
                msgHandler.AddInfItemTarget("CAVE", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.Cave, null);
                msgHandler.StepOut();
            }

            if (RemittanceInfo.Pharmaceuticals != null)
            {
                for (int i = 0; i < RemittanceInfo.Pharmaceuticals.Count; i++)
                {
                    msgHandler.AddInfItemTarget("MEDB", null, null, null);
                    msgHandler.AddObservation(RemittanceInfo.Pharmaceuticals[i].Name + ", " +
                                              RemittanceInfo.Pharmaceuticals[i].Form + " " +
                                              RemittanceInfo.Pharmaceuticals[i].Strenght + " " +
                                              RemittanceInfo.Pharmaceuticals[i].Unit + ", " +
                                              RemittanceInfo.Pharmaceuticals[i].Dosage + ",    " +
                                              RemittanceInfo.Pharmaceuticals[i].Status
                                              , null);

                    msgHandler.StepOut();
                }

            }
            if (!string.IsNullOrWhiteSpace(PharmaceuticalsASMedb))
            {
                msgHandler.AddInfItemTarget("MEDB", null, null, null);
                msgHandler.AddObservation(PharmaceuticalsASMedb, null);
                msgHandler.StepOut();
            }

            string typeId = "HPR", id = RemittanceInfo.FastLegeHPR;

            if (string.IsNullOrEmpty(RemittanceInfo.FastLegeHPR))
            {
                id = null;
                typeId = null;
            }
            msgHandler.AddPatRelHCPTarget("FLE", null, null);
            msgHandler.AddHCPTarget(null, null, null);
            msgHandler.AddHCProfTarget("LE", RemittanceInfo.FastLegeName, id, typeId);
            msgHandler.StepOut();
            msgHandler.StepOut();
            msgHandler.StepOut();



            string postalCode = null,
                   address1 = !string.IsNullOrEmpty(RemittanceInfo.PatientAddress1) ? RemittanceInfo.PatientAddress1 : null,
                   zipCode = !string.IsNullOrEmpty(RemittanceInfo.PatientPostcode) ? RemittanceInfo.PatientPostcode : null,
                   city = !string.IsNullOrEmpty(RemittanceInfo.PatientCity) ? RemittanceInfo.PatientCity : null,
                   municipalityCode = !string.IsNullOrEmpty(RemittanceInfo.PatientMunicipalityCode) ? RemittanceInfo.PatientMunicipalityCode : null,

                   patientPhone = !string.IsNullOrEmpty(RemittanceInfo.PatientPhone) ? "tel:" + RemittanceInfo.PatientPhone : null,
                   patientPhone2 = !string.IsNullOrEmpty(RemittanceInfo.PatientPhone2) ? "tel:" + RemittanceInfo.PatientPhone2 : null;

            msgHandler.AddAddress("H", address1, zipCode, city, municipalityCode, postalCode);
            msgHandler.TargetAddress();

            if (!string.IsNullOrEmpty(patientPhone))
            {
                msgHandler.AddTeleAddress(patientPhone);
            }
            if (!string.IsNullOrEmpty(patientPhone2))
            {
                msgHandler.AddTeleAddress(patientPhone2);
            }

            msgHandler.StepOut();
            msgHandler.StepOut();

            if (RemittanceInfo.IsService)
            {
                msgHandler.AddRequesterTarget();
                msgHandler.AddHCPTarget();
                msgHandler.AddInstTarget(RemittanceInfo.DepartmentName, RemittanceInfo.DepartmentHerId, "Her");
            }
            else
            {
                msgHandler.AddRequesterTarget();
                msgHandler.AddHCPTarget(null, null, null);
                msgHandler.AddInstTarget(RemittanceInfo.InstName, RemittanceInfo.InstNumber, "Enh");
                // The internal format uses local ids ("Lok") for persons and departments instead
                // of HER ids.
                msgHandler.AddHCPersonTarget(RemittanceInfo.ReferringTreaterName, RemittanceInfo.ReferringTreaterId, "Lok");
                msgHandler.StepOut();
            }

            if (RemittanceInfo.IsService)
            {
                msgHandler.AddDeptTarget(null, RemittanceInfo.ServiceName, RemittanceInfo.ServiceHerIdNumber, "Her");
                msgHandler.StepOut();
            }
            else if (!string.IsNullOrEmpty(RemittanceInfo.DepartmentHerId))
            {
                msgHandler.AddDeptTarget(null, RemittanceInfo.DepartmentName, RemittanceInfo.DepartmentActorId, "Lok");
                msgHandler.StepOut();
            }
            msgHandler.StepOut();
            msgHandler.StepOut();
            msgHandler.StepOut();

            for (int i = 0; i < header.MessageOriginalRecipients.Count; i++)
            {
                if (header.MessageOriginalRecipients[i].IsService)
                {
                    msgHandler.AddServProviderTarget();
                    msgHandler.AddHCPTarget();
                    msgHandler.AddInstTarget(header.MessageOriginalRecipients[i].DepartmentName, header.MessageOriginalRecipients[i].DepartmentOrgNo, "Her");
                }
                else
                {
                    msgHandler.AddServProviderTarget();
                    msgHandler.AddHCPTarget();
                    msgHandler.AddInstTarget(header.MessageOriginalRecipients[i].InstName, header.MessageOriginalRecipients[i].InstOrgNo, "Enh");
                    msgHandler.AddHCPersonTarget(header.MessageOriginalRecipients[i].PersonName, header.MessageOriginalRecipients[i].PersonId, "Lop");
                    msgHandler.StepOut();
                }

                if (header.MessageOriginalRecipients[i].IsService)
                {
                    msgHandler.AddDeptTarget(null, header.MessageOriginalRecipients[i].ServiceName, header.MessageOriginalRecipients[i].ServiceHerIdNumber, "Her");
                    msgHandler.StepOut();
                }
                else if (!string.IsNullOrEmpty(header.MessageOriginalRecipients[i].DepartmentActorId))
                {
                    msgHandler.AddDeptTarget(null, header.MessageOriginalRecipients[i].DepartmentName, header.MessageOriginalRecipients[i].DepartmentActorId, "Lok");
                    msgHandler.StepOut();
                }
                msgHandler.StepOut();
                msgHandler.StepOut();
                msgHandler.StepOut();
            }


            if (header.MessageCopyRecipients.Count > 0)
            {
                for (int j = 0; j < header.MessageCopyRecipients.Count; j++)
                {
                    if (header.MessageCopyRecipients[j].IsService)
                    {
                        msgHandler.AddCopyDestTarget("COP");
                        msgHandler.AddHCPTarget();
                        msgHandler.AddInstTarget(header.MessageCopyRecipients[j].DepartmentName, header.MessageCopyRecipients[j].DepartmentOrgNo, "Her");
                    }
                    else
                    {
                        msgHandler.AddCopyDestTarget("COP");
                        msgHandler.AddHCPTarget();
                        msgHandler.AddInstTarget(header.MessageCopyRecipients[j].InstName, header.MessageCopyRecipients[j].InstOrgNo, "enh");
                        msgHandler.AddHCPersonTarget(header.MessageCopyRecipients[j].PersonName, header.MessageCopyRecipients[j].PersonId, "Lok");
                        msgHandler.StepOut();
                    }

                    if (header.MessageCopyRecipients[j].IsService)
                    {
                        msgHandler.AddDeptTarget(null, header.MessageCopyRecipients[j].ServiceName, header.MessageCopyRecipients[j].ServiceHerIdNumber, "Her");
                        msgHandler.StepOut();
                    }
                    else if (!string.IsNullOrEmpty(header.MessageCopyRecipients[j].DepartmentActorId))
                    {
                        msgHandler.AddDeptTarget(null, header.MessageCopyRecipients[j].DepartmentName, header.MessageCopyRecipients[j].DepartmentActorId, "Lok");
                        msgHandler.StepOut();
                    }
                    msgHandler.StepOut();
                    msgHandler.StepOut();
                    msgHandler.StepOut();
                }
            }

            foreach (Attachements attachment in header.ListOfAttachements)
            {
                string base64containerString = "<?xml version=\"1.0\" encoding=\"utf-8\"?><Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\" xmlns=\"http://www.kith.no/xmlstds/base64container\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\">";
                base64containerString = base64containerString + attachment.Base64Container + "</Base64Container>";

                var memStream = new System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(base64containerString));

                msgHandler.AddRefDocStreamTarget(attachment.IssueDate, attachment.MsgType, null, attachment.MimeType, attachment.FileName, null, null, memStream);
                msgHandler.StepOut();
            }


            if (!string.IsNullOrEmpty(RemittanceInfo.CurrentProblem))
            {
                msgHandler.AddReasonAsTextTarget("Prob", RemittanceInfo.CurrentProblem);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Prob", null);
            }
            msgHandler.StepOut();

            if (!string.IsNullOrEmpty(RemittanceInfo.WhishedTreatment))
            {
                msgHandler.AddReasonAsTextTarget("Utred", RemittanceInfo.WhishedTreatment);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Utred", null);
            }
            msgHandler.StepOut();

            if (!string.IsNullOrEmpty(RemittanceInfo.Family))
            {
                msgHandler.AddReasonAsTextTarget("Fa", RemittanceInfo.Family);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Fa", null);
            }
            msgHandler.StepOut();

            if (RemittanceInfo.Diagnosis.Count > 0)
            {
                for (int i = 0; i < RemittanceInfo.Diagnosis.Count; i++)
                {
                    msgHandler.AddDiagnosisTarget(RemittanceInfo.Diagnosis[i].Code, "7110");
                    msgHandler.StepOut();
                }
            }

            msgHandler.AddReqServTarget("N", null, null, RemittanceInfo.Priority, null);
            msgHandler.StepOut();

            string msgDoc;
            using (var stream = msgHandler.SerializeMessage())
            {
                var reader = new System.IO.StreamReader(stream, System.Text.Encoding.GetEncoding("ISO-8859-1"));
                msgDoc = reader.ReadToEnd();
            }

            return msgDoc;
        }
    }
}
