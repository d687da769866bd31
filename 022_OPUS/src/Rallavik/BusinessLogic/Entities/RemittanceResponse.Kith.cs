// RemittanceResponse.ToKITHXml, moved here unchanged from RemittanceResponse.cs: it builds the epicrisis
// through 037's EpikriseHandler, which waits for 037's MessageSerializer and the handlers behind it (their XML classes are not in the first commit).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Extensions;
using static OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Properties;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise;
using OPUS.DataAccess.Main;

namespace OPUS.BusinessLogic.Entities
{
    public partial class RemittanceResponse : ExternalMessage
    {
        /// <summary>
        /// Creats a epikrise xml message based on the values in the remittanceResponse object
        /// </summary>
        /// <param name="header"></param>
        /// <returns></returns>
        public String ToKITHXml(MessageHeaderInfo header)
        {
            EpikriseHandler epikrise = new EpikriseHandler();
            epikrise.CreateEpikrise();
            // The report target and the request target are opened one inside the other, and the
            // diagnosis target inside those. The two StepOut calls after the diagnosis close the
            // diagnosis and the request and leave the writer in the report.
            epikrise.AddServRprtTarget(RemittanceInfo.ServRprt_ServType, RemittanceInfo.ServRprt_IssueDate, RemittanceInfo.ServRprt_ApprDate, RemittanceInfo.ServRprt_Status, null, null, "Epikrise tannhelse", RemittanceInfo.ServRprt_ServProvId);
            epikrise.AddServReqTarget(RemittanceInfo.ServReq_ServType, RemittanceInfo.ServReq_IssueDate, null, null, RemittanceInfo.ServReq_MsgDescr, RemittanceInfo.ServReq_ID);

            // Oral diagnostics MUST have a diagnosis code in order to be valid.
            if (RemittanceInfo.MainConceptCode != null)
            {
                // The code written is the main concept code with every dot removed, so a value
                // such as "K04.1" goes out as "K041". The code system "7110" is used for every
                // diagnosis this method writes.
                epikrise.AddDiagnosisTarget(RemittanceInfo.MainConceptCode.Replace(".", ""), "7110");
            }
            else
            {
                // The discharge summary must always carry a diagnosis. When the remittance gives
                // no main concept code, this fixed code is written so that the document stays
                // valid.
                epikrise.AddDiagnosisTarget("K040", "7110");
            }

            // Every Add...Target call opens a child element and moves the writer into it. Each
            // StepOut closes one level. The number of StepOut calls after a group must equal the
            // number of Add calls in that group, or later elements end up nested under the wrong
            // parent.
            epikrise.StepOut();
            epikrise.StepOut();

            // This is the event block: the event, the service, the related provider, the HCP and
            // the professional. Five levels are opened here and the three StepOut calls below
            // close only the innermost three. The remaining levels are closed later by the comment
            // and sender sections.
            epikrise.AddEventTarget(RemittanceInfo.ServRprt_ServType, null, null, null, null, null, "1");
            epikrise.AddReportedEvent(ReportedEventStartDate, ReportedEventEndDate);
            epikrise.AddService(null, null, "3");
            epikrise.AddRelServProviderTarget("AHP", null);
            epikrise.AddHCPTarget(null, null, null);
            epikrise.AddHCProfTarget(null, null, RemittanceInfo.ReferringTreaterName, null, null);
            epikrise.StepOut();
            epikrise.StepOut();
            epikrise.StepOut();

            // Finner
            if (CAVE != "")
            {
                epikrise.AddInfItemTarget("CAVE", null, null, null);
                epikrise.AddObservationTarget(CAVE, null);
                epikrise.StepOut();
                epikrise.StepOut();
            }

            // Funn
            if (Findings != "")
            {
                epikrise.AddInfItemTarget("FUNN", null, null, null);
                epikrise.AddObservationTarget(Findings, null);
                epikrise.StepOut();
                epikrise.StepOut();
            }

            // Tidligere sykdommer
            if (EarlierDiseases != "")
            {
                epikrise.AddInfItemTarget("ANAM", null, null, null);
                epikrise.AddObservationTarget(EarlierDiseases, null);
                epikrise.StepOut();
                epikrise.StepOut();
            }

            // Tilleggs og hoved diagnoser
            if (Diagnosis.Count > 0)
            {
                // The first diagnosis in the list is written as the main diagnosis ("H"). Every
                // later entry is written as a secondary diagnosis ("B"). Reordering the collection
                // changes which code is sent as the main one.
                epikrise.AddInfItemTarget("H", null, null, null);
                // This observation carries no text of its own; the code is held in the coded
                // description nested inside it. That gives three levels, so three StepOut calls
                // follow.
                epikrise.AddObservationTarget(null, null);
                epikrise.AddCodedDescrTarget(Diagnosis[0].Code, "7110");
                epikrise.StepOut();
                epikrise.StepOut();
                epikrise.StepOut();

                for (int i = 1; i < Diagnosis.Count; i++)
                {
                    epikrise.AddInfItemTarget("B", null, null, null);
                    epikrise.AddObservationTarget(null, null);
                    epikrise.AddCodedDescrTarget(Diagnosis[i].Code, "7110");
                    epikrise.StepOut();
                    epikrise.StepOut();
                    epikrise.StepOut();
                }
            }

            // Legemidler
            if (Pharmaceuticals.Count > 0)
            {
                foreach (var p in Pharmaceuticals)
                {
                    epikrise.AddInfItemTarget("MEDB", null, null, null);

                    // One flag decides the format for the whole list, not for each entry. With the
                    // flag set, only the free text of each entry is sent and the structured fields
                    // are ignored.
                    if (IsPharmaceuticalsUnstructured)
                    {
                        epikrise.AddObservationTarget(p.PharmaceuticalsUnstructured, null);
                    }
                    else
                    {
                        // Despite its name, this variable gathers every optional suffix: the usage
                        // area and the discontinuation date. Each suffix begins with ", ". With
                        // usage area "smerte" and a date, the suffix reads ", smerte,
                        // Seponeringsdato 01.02.2020", using the current culture's short date
                        // format.
                        var seponeringsdato = string.Empty;

                        if (!string.IsNullOrWhiteSpace(p.UsageArea))
                        {
                            seponeringsdato += ", " + p.UsageArea;
                        }

                        // A date equal to DateTime.MinValue is treated the same as no date, so a
                        // default value never prints a discontinuation date.
                        if (p.DiscontinuationDate.HasValue &&
                            p.DiscontinuationDate.GetValueOrDefault() > DateTime.MinValue)
                        {
                            seponeringsdato += ", Seponeringsdato " +
                                               p.DiscontinuationDate.Value.ToShortDateString();
                        }

                        // The fields are joined in a fixed order. Strength and unit are separated
                        // by a space and the other fields by ", ". For example, "Paracet, tablett,
                        // 1x3, 500 mg, aktiv" is followed by the suffix built above.
                        epikrise.AddObservationTarget(p.Name + ", " + p.Form + ", " + p.Dosage + ", " +
                                                      p.Strenght + " " + p.Unit + ", " + p.Status +
                                                      seponeringsdato, null);
                    }
                    epikrise.StepOut();
                    epikrise.StepOut();
                }
            }

            // Aktuelle kommentarer
            if (ReasonForRemittance != "")
            {
                // These comment headings are the same codes the reader in GetDataFromKITHXML looks
                // for: AH is the reason for remittance, FO the treatments done, VU the judgment
                // and IP the information to the patient.
                epikrise.AddCommentTarget("AH", ReasonForRemittance);
                epikrise.StepOut();
            }

            if (ResponseTreatments != "")
            {
                epikrise.AddCommentTarget("FO", ResponseTreatments);
                epikrise.StepOut();
            }

            if (ResponseJudgment != "")
            {
                epikrise.AddCommentTarget("VU", ResponseJudgment);
                epikrise.StepOut();
            }

            if (InformationToPatient != "")
            {
                epikrise.AddCommentTarget("IP", InformationToPatient);
                epikrise.StepOut();
            }

            // This closes the comment container that encloses the comment entries. The sender
            // block that follows must start one level higher.
            epikrise.StepOut();  // Out of Comment

            // Om avsender
            epikrise.AddServProviderTarget(null);
            epikrise.AddHCPTarget(null, null, null);

            // For a service sender, the department HER-id is written as the institution and the
            // service as a department inside it. Otherwise the institution is written with an
            // "Enh" id type. The reader reverses this when it finds a service HER-id in the
            // department.
            if (RemittanceInfo.IsService)
            {
                epikrise.AddInstTarget(RemittanceInfo.DepartmentName, null, RemittanceInfo.DepartmentHerId, "Her");
            }
            else
            {
                epikrise.AddInstTarget(RemittanceInfo.InstName, null, RemittanceInfo.InstNumber, "Enh");
            }

            if (RemittanceInfo.IsService)
            {
                epikrise.AddDeptTarget(null, RemittanceInfo.ServiceName, RemittanceInfo.ServiceHerIdNumber, "Her"); 
                epikrise.StepOut();
            }
            else if (RemittanceInfo.DepartmentName != "" && RemittanceInfo.DepartmentHerId != "")
            {
                epikrise.AddDeptTarget(null, RemittanceInfo.DepartmentName, RemittanceInfo.DepartmentHerId, RemittanceInfo.DepartmentTypeId);
                epikrise.StepOut();
            }

            if (RemittanceInfo.ReferringTreaterName != null)
            {
                epikrise.AddHCPersonTarget(RemittanceInfo.ReferringTreaterName, RemittanceInfo.ReferringTreaterId, RemittanceInfo.ReferringTreaterTypeId);
                epikrise.StepOut();
            }

            // These three StepOut calls close the HCP, the provider and the remaining event-level
            // container. Together with the closings above, this brings the writer back to the
            // message level before the receivers are written.
            epikrise.StepOut();  // Out of HCP
            epikrise.StepOut();  // Out of ServProvider
            epikrise.StepOut();  // Out of Requester
            
            // Om Mottaker
            foreach (var recipient in MsgHeadInfo.MessageOriginalRecipients)
            {
                epikrise.AddRequesterTarget(null);
                epikrise.AddHCPTarget(null, null, null);

                if (recipient.IsService)
                {
                    epikrise.AddInstTarget(recipient.DepartmentName, null, recipient.DepartmentId, "Her");
                }
                else
                {
                    epikrise.AddInstTarget(recipient.InstName, null, recipient.InstOrgNo, recipient.InstTypeId);
                }

                if (recipient.IsService)
                {
                    epikrise.AddDeptTarget(null, recipient.ServiceName, recipient.ServiceHerIdNumber, "Her");
                    epikrise.StepOut();
                }
                else if (!String.IsNullOrEmpty(recipient.DepartmentName) && !String.IsNullOrEmpty(recipient.DepartmentId))
                {
                    epikrise.AddDeptTarget(null, recipient.DepartmentName, recipient.DepartmentId, recipient.DepartmentTypeId);
                    epikrise.StepOut();
                }

                if (!String.IsNullOrEmpty(recipient.PersonName))
                {
                    epikrise.AddHCPersonTarget(recipient.PersonName, recipient.PersonId, recipient.PersonTypeId);
                    epikrise.StepOut();
                }
                epikrise.StepOut();
                epikrise.StepOut();
                epikrise.StepOut();
            }

            // Om Kopimottagere
            if (RemittanceInfo.CopyRecipients.Count > 0)
            {
                for (int i = 0; i < RemittanceInfo.CopyRecipients.Count; i++)
                {
                    // Each copy recipient opens four levels: destination, HCP, institution and
                    // person. The person is always written, even when its fields are empty, which
                    // is why four StepOut calls follow.
                    epikrise.AddCopyDestTarget("COP");
                    epikrise.AddHCPTarget(null, null, null);
                    epikrise.AddInstTarget(RemittanceInfo.CopyRecipients[i].InstName, null, RemittanceInfo.CopyRecipients[i].InstOrgNo, "enh");
                    if (!String.IsNullOrEmpty(RemittanceInfo.CopyRecipients[i].DepartmentId))
                    {
                        epikrise.AddDeptTarget(null, RemittanceInfo.CopyRecipients[i].DepartmentName, RemittanceInfo.CopyRecipients[i].DepartmentId, RemittanceInfo.CopyRecipients[i].DepartmentTypeId);
                        epikrise.StepOut();
                    }
                    epikrise.AddHCPersonTarget(RemittanceInfo.CopyRecipients[i].PersonName, RemittanceInfo.CopyRecipients[i].PersonId, RemittanceInfo.CopyRecipients[i].PersonTypeId);
                    epikrise.StepOut();
                    epikrise.StepOut();
                    epikrise.StepOut();
                    epikrise.StepOut();
                }
            }

			// Vedlegg
			foreach (Attachements attachment in header.ListOfAttachements)
			{
				// Each attachment's base64 payload is wrapped in a complete Base64Container XML
				// document with its own declaration and namespace. The wrapped text is passed to
				// the writer as a UTF-8 stream, so the payload string must already be valid base64
				// text.
				string Inner = "<?xml version=\"1.0\" encoding=\"utf-8\"?><Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\" xmlns=\"http://www.kith.no/xmlstds/base64container\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\">";
				Inner += attachment.Base64Container + "</Base64Container>";
				MemoryStream ms = new MemoryStream(Encoding.UTF8.GetBytes(Inner));
				epikrise.AddRefDocStreamTarget(attachment.IssueDate, attachment.MsgType, null, attachment.MimeType, attachment.FileName, null, null, ms);		
				epikrise.StepOut();
			}

            // Om Pasienter
            string[] pname = RemittanceInfo.PatientName.Split(new char[] { ',' });
            // The full patient name is passed unchanged. The split result above is not used by the
            // writer.
            epikrise.AddPatientTarget(null, null, null, RemittanceInfo.PatientName, null, null, RemittanceInfo.PatientSSN, RemittanceInfo.PatientNumberType);
            if (RemittanceInfo.FastLegeName != "" && RemittanceInfo.FastLegeName != null)
            {
                epikrise.AddPatRelHCPTarget("FLE", null, null);
                epikrise.AddHCPTarget(null, null, null);
                // An empty HPR number is turned into null, and the "HPR" id type is written only
                // when a number exists. This keeps a type from being written without an id.
                string hprNum = String.IsNullOrEmpty(RemittanceInfo.FastLegeHPR) ? null : RemittanceInfo.FastLegeHPR;
                string hprType = String.IsNullOrEmpty(hprNum) ? null : "HPR";
                epikrise.AddHCProfTarget(null, null, RemittanceInfo.FastLegeName, hprNum, hprType);
                epikrise.StepOut();
                epikrise.StepOut();
                epikrise.StepOut();
            }

            string postcode = !string.IsNullOrWhiteSpace(RemittanceInfo.PatientPostcode) ? RemittanceInfo.PatientPostcode : null;
            string pcity = !string.IsNullOrWhiteSpace(RemittanceInfo.PatientCity) ? RemittanceInfo.PatientCity : null;

            // The home address is written when any one part is present. Postcode and city fall
            // back to null when they are blank or whitespace, so they are omitted rather than sent
            // empty.
            if (RemittanceInfo.PatientAddress1 != "" || !string.IsNullOrWhiteSpace(postcode) || !string.IsNullOrWhiteSpace(pcity))
            {
                epikrise.AddAddressTarget("H", RemittanceInfo.PatientAddress1, postcode, RemittanceInfo.PatientCity, null, null, null, null);
                epikrise.StepOut();
                epikrise.StepOut();
            }

            // Create stream and serialize EpikriseHandler
            Stream entireMessageStream = epikrise.SerializeMessage();
            // Build content based on stream
            return new StreamReader(entireMessageStream, Encoding.GetEncoding("ISO-8859-1")).ReadToEnd();
        }
    }
}
