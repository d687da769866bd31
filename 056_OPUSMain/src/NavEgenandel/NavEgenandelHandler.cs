/*
 * Builds a free-card inquiry for the active patient, hands it to Sykemelding.SendToGalbemex and
 * polls for the answer in the background. GetEgenandelXml serializes the inquiry body and a
 * MsgHead envelope separately, then splices the body into a placeholder in the envelope and leaves
 * the result in _xml. While building the envelope it also stores the patient and receiver details
 * that later steps read. SendToPartnerAndCheckReply must therefore run afterwards: it sends _xml
 * with the receiver fields, then starts a BackgroundWorker that polls by _messageID, overwrites
 * _xml with each reply and reports the outcome. The button passed in is re-enabled when sending is
 * switched off or fails, and after a timeout or error if the same patient is still active.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Extensions;
using OPUS.Data.Main;
using OPUS.Main.Properties;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.General;
using OPUS.Helfo;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.XmlClasses;
using Rallavik.ERecept.Mappers;
// the envelope is 037's MsgHead (KITH msghead 2006-05-24): its coded value and URL under the names the handler uses
using CS1 = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS;
using URL1 = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.URL;
using Patient = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.XmlClasses.Patient;
using Address = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.XmlClasses.Address;

namespace OPUS.Main.NavEgenandel
{
    /// <summary>
    /// Each instance gets one message ID, so the request it builds and every poll for the reply
    /// share that ID.
    /// </summary>
    public class NavEgenandelHandler
    {
        private int _patientID;
        private string _patientName;
        /// <summary>
        /// Holds the outgoing request after GetEgenandelXml; each poll clears it and refills it
        /// with the reply text.
        /// </summary>
        private string _xml = "";
        /// <summary>
        /// Set by the worker before it cancels: -1 when the reply status is Error and 0 when every
        /// poll found no reply. BgWorker_Completed picks the warning text from it.
        /// </summary>
        private int _cancelResult;
        /// <summary>
        /// Filled from the first receiver row in FillSioReceiverOrganization. If no row exists it
        /// stays empty and is sent empty.
        /// </summary>
        private string _receiverName = "";
        private string _receiverOrgNo = "";
        private OpusButton _helfoButton;
        /// <summary>
        /// Created once per instance and used both as MsgId in the envelope and as the key for
        /// polling the reply.
        /// </summary>
        private Guid _messageID = Guid.NewGuid();
        private OpusGlobal _objGlobal = OpusGlobal.Instance();
        private const string MessageTypeForesporsel = "EgenandelForesporselV2";

        #region Get messages

        /// <summary>
        /// Serializes by the object's runtime type, so a derived instance is written with its own
        /// members. The UTF-8 writer makes the declaration say utf-8 instead of the utf-16 a plain
        /// StringWriter would give.
        /// </summary>
        public string GetXml<T>(T obj)
        {
            XmlSerializer xmlSerializer = new XmlSerializer(obj.GetType());
            Utf8StringWriter stringWriterUtf8 = new Utf8StringWriter();

            xmlSerializer.Serialize(stringWriterUtf8, obj);
            return stringWriterUtf8.ToString();
        }

        /// <summary>
        /// The obj argument only supplies its runtime type and is not otherwise read; a null obj
        /// throws before any parsing.
        /// </summary>
        public static T GetObjectFromXml<T>(T obj, string xml)
        {
            XmlSerializer xmlSerializer = new XmlSerializer(obj.GetType());

            using (StringReader stringReader = new StringReader(xml))
                return (T)xmlSerializer.Deserialize(stringReader);
        }

        /// <summary>
        /// The caller's personal number goes into the inquiry body, while the envelope's patient
        /// ident comes from the active customer's displayed number.
        /// </summary>
        public void GetEgenandelXml(string personalNo)
        {
            EgenandelForesporselV2 egenandelForespoersel = new EgenandelForesporselV2();
            FrikortParamType frikortParamType = new FrikortParamType { BorgerFnr = personalNo, Dato = DateTime.Now, TjenestetypeKode = TjenestetypeKode.TB };
            egenandelForespoersel.Item = frikortParamType;

            MsgHead msgHead = GetMainRequest(_messageID);

            string egenandelXml = GetXml(egenandelForespoersel);
            // Remove xml declaration
            int start = egenandelXml.IndexOf("<EgenandelForesporselV2");
            // Drops everything before the root tag so the body can sit inside the envelope. If the
            // tag were missing, IndexOf would return -1 and Substring would throw.
            egenandelXml = egenandelXml.Substring(start);

            // Content gets a plain text marker because a serialized string would have its angle
            // brackets escaped. The raw body XML replaces the marker after serialization.
            Document doc = new Document
            {
                RefDoc = new RefDoc
                {
                    IssueDate = new TS { V = EDIDateTime(DateTime.Now) },
                    MsgType = new CS1 { V = "XML", DN = "XML-instans" },
                    Description = MessageTypeForesporsel,
                    Item = "MyPlaceMarker",
                    Id = _objGlobal.ActiveCustomer.ActorID.ToString()
                }
            };

            msgHead.Items = new object[] { doc };

            string headXml = GetXml(msgHead);

            // Combine xml with placeholder with Egenandel xml.
            _xml = headXml.Replace("MyPlaceMarker", "\n" + egenandelXml);
        }

        /// <summary>
        /// Assembles sender, receiver and patient. The fill calls also store _patientID,
        /// _patientName, _receiverName and _receiverOrgNo, which sending and reply handling read
        /// later.
        /// </summary>
        private MsgHead GetMainRequest(Guid messageID)
        {
            Employee sendingEmployee = _objGlobal.ActiveEmployee;
            Business sendingBusiness = _objGlobal.ActiveBusiness;

            // MsgInfo
            MsgInfo msgInfo = new MsgInfo { MsgId = messageID.ToString() };
            MsgHead msgHead = new MsgHead { MsgInfo = msgInfo };

            Sender senderObj = new Sender
            {
                ComMethod = new CS1 { V = "EDI", DN = "EDI" },
                Organisation = new Organisation()
            };

            Receiver receiverObj = new Receiver
            {
                ComMethod = new CS1 { V = "EDI", DN = "EDI" },
                Organisation = new Organisation()
            };

            Patient patientObj = new Patient();

            FillSenderOrganization(senderObj.Organisation, sendingBusiness, sendingEmployee);
            FillSioReceiverOrganization(receiverObj.Organisation);
            FillPatient(patientObj);

            msgHead.MsgInfo.Sender = senderObj;
            msgHead.MsgInfo.Receiver = receiverObj;
            msgHead.MsgInfo.Patient = patientObj;
            return msgHead;
        }

        private void FillPatient(Patient patientObj)
        {
            // Casting through object compiles whatever the declared type is, but fails at run time
            // if the active customer is not a Patient.
            var patient = (OPUS.Data.Main.Patient)(object)_objGlobal.ActiveCustomer;

            // Kept for ShowReply and BgWorker_Completed, which run later; the completion handler
            // compares this ID with whichever customer is active by then.
            _patientID = patient.ActorID;
            _patientName = patient.FirstName + " " + patient.LastName;

            // Ident
            Ident ident = GetIdentFNR(patient.DisplayedPersonalNo);

            // Address
            string address = patient.Address1;
            // The second address line is appended after a comma, e.g. "A" and "B" become "A, B".
            if (!string.IsNullOrWhiteSpace(patient.Address2))
                address += ", " + patient.Address2;

            patientObj.Address = new Address
            {
                Type = new CS1 { DN = "Bostedsadresse", V = "H" },
                StreetAdr = address,
                PostalCode = patient.PostalCode,
                City = patient.City
            };

            patientObj.Ident = new[] { ident };
            patientObj.GivenName = patient.FirstName;
            patientObj.FamilyName = patient.LastName;
            patientObj.DateOfBirth = patient.BirthDate;
            // Without this flag the serializer leaves out the value-type DateOfBirth.
            patientObj.DateOfBirthSpecified = true;

            // Any value other than 1 or 2 maps to unspecified in GetSex.
            int sex = OpusConvertDBNull.NullToInt(patient.Sex);
            patientObj.Sex = GetSex(sex);

            // Tlf.
            var teleComSet = new List<TeleCom>();
            if (!string.IsNullOrWhiteSpace(patient.PhoneHome))
                teleComSet.Add(AddTeleCom(KITHEnums.TypeTeleComCodes.H, patient.PhoneHome));
            if (!string.IsNullOrWhiteSpace(patient.PhoneMobile))
                teleComSet.Add(AddTeleCom(KITHEnums.TypeTeleComCodes.MC, patient.PhoneMobile));

            // TeleCom stays null when neither number exists, so no empty element is written.
            if (teleComSet.Count > 0)
                patientObj.TeleCom = teleComSet.ToArray();
        }

        /// <summary>
        /// Fills the sending business with the active employee as its healthcare professional.
        /// Idents are added only for fields that have values, so either ident array may be empty.
        /// </summary>
        private void FillSenderOrganization(Organisation organisation, Business business, Employee employee)
        {
            // Ident
            List<Ident> businessIdents = GetBusinessIdents(business);
            List<Ident> employeeIdents = GetEmployeeIdents(employee);

            // HealthcareProfessional
            organisation.HealthcareProfessional = new HealthcareProfessional
            {
                Ident = employeeIdents.ToArray(),
                GivenName = employee.FirstName,
                FamilyName = employee.LastName,
                TypeHealthcareProfessional = new CS1 { V = "TL", DN = "Tannlege" }
            };

            // Address
            string address = business.Address1;
            if (!string.IsNullOrWhiteSpace(business.Address2))
                address += ", " + business.Address2;

            organisation.Address = new Address
            {
                Type = new CS1 { V = "H", DN = "Bostedsadresse" },
                StreetAdr = address,
                PostalCode = business.PostalCode,
                City = business.City
            };

            // Telecom
            var teleComSet = new List<TeleCom>();
            if (!string.IsNullOrWhiteSpace(business.PhoneWork))
                teleComSet.Add(AddTeleCom(KITHEnums.TypeTeleComCodes.WD, business.PhoneWork));

            if (!string.IsNullOrWhiteSpace(business.PhoneMobile))
                teleComSet.Add(AddTeleCom(KITHEnums.TypeTeleComCodes.MC, business.PhoneMobile));

            organisation.Ident = businessIdents.ToArray();
            organisation.OrganisationName = business.DisplayedName;
            organisation.TypeOrganisation = new CV { V = "110", S = "2.16.578.1.12.4.1.1.9040", DN = "Tannlege / tannlegesenter" };

            if (teleComSet.Count > 0)
                organisation.TeleCom = teleComSet.ToArray();
        }

        /// <summary>
        /// Only the first row of the lookup is used. With no rows the organisation stays empty and
        /// the receiver fields keep their empty defaults, which SendToPartnerAndCheckReply then
        /// passes on.
        /// </summary>
        private void FillSioReceiverOrganization(Organisation organisation)
        {
            var businessController = new MainActorController();
            DataSet ds = businessController.GetSioActorInfo();

            if (ds.Tables[0].Rows.Count > 0)
            {
                var dr = ds.Tables[0].Rows[0];

                _receiverName = OpusConvertDBNull.NullToString(dr["DisplayedName"]);
                _receiverOrgNo = OpusConvertDBNull.NullToString(dr["OrgNo"]);

                List<Ident> idents = GetSioIdents(_receiverOrgNo);

                organisation.OrganisationName = _receiverName;
                organisation.Ident = idents.ToArray();
            }
        }

        #region Utilities

        private string RemoveWhiteSpace(string str)
        {
            // Drops every whitespace character, including inner ones.
            return new string(str.ToCharArray().Where(c => !Char.IsWhiteSpace(c)).ToArray());
        }

        private List<Ident> GetBusinessIdents(Business business)
        {
            var idents = new List<Ident>();

            // The EmailExtranet value is sent as the HER-typed ident.
            if (!string.IsNullOrWhiteSpace(business.EmailExtranet))
                idents.Add(new Ident { Id = business.EmailExtranet, TypeId = new CV { V = "HER", S = "2.16.578.1.12.4.1.1.9051", DN = "identifikator fra helsetjenesteenhetsregisteret (her-id)" } });

            if (!string.IsNullOrWhiteSpace(business.OrgNo))
                idents.Add(new Ident { Id = business.OrgNo, TypeId = new CV { V = "ENH", S = "2.16.578.1.12.4.1.1.9051", DN = "Organisasjonsnummeret i Enhetsregister (Brønnøysund)" } });

            return idents;
        }

        private List<Ident> GetEmployeeIdents(Employee employee)
        {
            var idents = new List<Ident>();

            if (!string.IsNullOrWhiteSpace(employee.EmailExtranet))
                idents.Add(new Ident { Id = employee.EmailExtranet, TypeId = new CV { V = "HER", S = "2.16.578.1.12.4.1.1.8116", DN = "Identifikator fra Helsetjenesteenhetsregisteret" } });

            string personalNo = employee.DisplayedPersonalNo;
            // Only values longer than 11 characters are added. For example, "123456-78901" (12
            // characters) passes and GetIdentFNR strips the dash to 11 digits, while an undashed
            // 11-digit value is skipped.
            if (!string.IsNullOrWhiteSpace(personalNo) && personalNo.Length > 11)
                idents.Add(GetIdentFNR(personalNo));

            return idents;
        }

        private List<Ident> GetSioIdents(string orgNo)
        {
            var idents = new List<Ident>();
            // Without an organisation number the receiver falls back to a local ident with Id "1".
            if (string.IsNullOrWhiteSpace(orgNo))
                idents.Add(new Ident { Id = "1", TypeId = new CV { V = "LOK", S = "2.16.578.1.12.4.1.1.9051", DN = "Lokal identifikator uten nærmere angivelse" } });
            else
                idents.Add(new Ident { Id = orgNo, TypeId = new CV { V = "ENH", S = "2.16.578.1.12.4.1.1.9051", DN = "Organisasjonsnummeret i Enhetsregister (Brønnøysund)" } });

            return idents;
        }

        private Ident GetIdentFNR(string displayedPersonalNo)
        {
            // Only dashes are removed; spaces or other separators stay in the Id.
            return new Ident { Id = displayedPersonalNo.Replace("-", ""), TypeId = new CV { V = "FNR", S = "2.16.578.1.12.4.1.1.8116", DN = "Fødselsnummer" } };
        }

        private CS1 GetSex(int sex)
        {
            // 0: Ikke spesifisert, 1: Mann, 2: Kvinne

            if (sex == 1)
                return new CS1 { V = "1", DN = "Mann" };
            if (sex == 2)
                return new CS1 { V = "2", DN = "Kvinne" };

            return new CS1 { V = "0", DN = "Ikke spesifisert" };
        }

        private TeleCom AddTeleCom(KITHEnums.TypeTeleComCodes typeTeleComCode, string number)
        {
            var teleCom = new TeleCom();
            teleCom.TypeTelecom = new CS1();
            teleCom.TeleAddress = new URL1();

            teleCom.TypeTelecom.V = typeTeleComCode.GetDescription();
            // Whitespace is stripped, e.g. "22 33 44 55" becomes "tel:22334455".
            teleCom.TeleAddress.V = "tel:" + RemoveWhiteSpace(number);

            return teleCom;
        }

        /// <summary>
        /// Returns "" for a blank code, a null or empty result, a null name, or any exception from
        /// the lookup, which is swallowed. The code is trimmed before the call.
        /// </summary>
        private string GetCountyName(string countyCode)
        {
            if (string.IsNullOrWhiteSpace(countyCode))
                return "";

            try
            {
                DataSet municipalityDs = _objGlobal.MainWebService.GetMunicipalityInfo(countyCode.Trim());
                if (municipalityDs != null && municipalityDs.Tables["Municipality"].Rows.Count > 0)
                {
                    DataRow row = municipalityDs.Tables["Municipality"].Rows[0];
                    if (row["KommuneNavn"] != DBNull.Value)
                        return (string)row["KommuneNavn"];
                }
            }
            catch { }

            return "";
        }

        /// <summary>
        /// Local time with no offset and no fractional seconds.
        /// </summary>
        private String EDIDateTime(DateTime date)
        {
            return date.ToString("yyyy-MM-ddTHH:mm:ss");
        }

        #endregion

        #endregion

        #region Send message to Norsk Helsenett

        /// <summary>
        /// Returns true as soon as the message is handed over and polling has started. The reply
        /// outcome is reported later by the worker, not through this return value.
        /// </summary>
        public bool SendToPartnerAndCheckReply(OpusButton helfoButton)
        {
            _helfoButton = helfoButton;

            var globalSetting = new OpusSetting(false);
            // Sending happens only when the first setting of group 9004 has the value "1";
            // otherwise the button is re-enabled and false returned.
            var setting = globalSetting.GetSettingGroup(9004)[0];

            if (!setting.IsValueEmpty && setting.Value.ToString() == "1")
            {
                string sharedPath = "";
                int deleteAfterDays = 0;
                string adapterID = "";
                string receiverId = "";

                // The four settings of group 9005 are read by position: shared path, days before
                // deletion, adapter ID and receiver ID. Empty ones keep the defaults above.
                GroupSetting gs = globalSetting.GetSettingGroup(9005);
                setting = gs[0];
                if (!setting.IsValueEmpty)
                    sharedPath = setting.Value.ToString();

                setting = gs[1];
                // int.Parse throws on a non-numeric value.
                if (!setting.IsValueEmpty)
                    deleteAfterDays = int.Parse(setting.Value.ToString());

                setting = gs[2];
                if (!setting.IsValueEmpty)
                    adapterID = setting.Value.ToString();

                setting = gs[3];
                if (!setting.IsValueEmpty)
                    receiverId = setting.Value.ToString();

                // A non-empty return string means the send failed; it is shown to the user.
                string errorMessage = Sykemelding.SendToGalbemex
                    (sharedPath, deleteAfterDays, adapterID, receiverId, _xml, _receiverOrgNo, _receiverName, MessageTypeForesporsel);

                if (!string.IsNullOrWhiteSpace(errorMessage))
                {
                    UserMessage.ShowError("Feil ved sending til HELFO:\n\n" + errorMessage);
                    _helfoButton.Enabled = true;
                    return false;
                }

                // Wait for answer on message
                WaitForReply();

                return true;
            }

            _helfoButton.Enabled = true;
            return false;
        }

        /// <summary>
        /// Returns immediately. Polling runs on a worker thread, and the outcome arrives through
        /// ShowReply or BgWorker_Completed.
        /// </summary>
        private void WaitForReply()
        {
            var bgWorker = new BackgroundWorker();
            bgWorker.DoWork += BgWorker_DoWork;
            bgWorker.RunWorkerCompleted += BgWorker_Completed;
            bgWorker.RunWorkerAsync();
        }

        private void BgWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            var helfoController = new HelfoController();

            // Wait 3 seconds each round.
            // Total wait = 93 secs.
            for (int i = 0; i <= 90; i += 3)
            {
                // Sleeping before each check gives the reply time to arrive. With i stepping 0, 3
                // … 90 there are 31 checks.
                Thread.Sleep(3000);

                // Cleared so only the text CheckEgenandelSvarStatus writes for this poll remains.
                // The request XML is no longer needed once sent.
                _xml = "";
                EgenandelSvarStatus result = helfoController.CheckEgenandelSvarStatus(_messageID, ref _xml);

                if (result != EgenandelSvarStatus.NoReply)
                {
                    if (result == EgenandelSvarStatus.Error)
                    {
                        // Setting Cancel makes RunWorkerCompleted report Cancelled, which is how
                        // the completion handler learns of an error or timeout.
                        e.Cancel = true;
                        _cancelResult = -1;
                        return;
                    }

                    // Any status other than NoReply and Error counts as an answer; ShowReply tells
                    // HasFreeCard apart from the rest.
                    ShowReply(result);
                    return;
                }
            }

            e.Cancel = true;
            _cancelResult = 0;
        }

        private void ShowReply(EgenandelSvarStatus status)
        {
            var patientController = new PatientController();

            // For HasFreeCard, history is saved and the record updated only when the patient ID is
            // positive. Any other answered status updates the record with false and informs the
            // user whatever the ID.
            if (status == EgenandelSvarStatus.HasFreeCard)
            {
                if (_patientID > 0)
                {
                    _objGlobal.MainWebService.SaveCustomerHistoryOriginalData(_patientID, _objGlobal.ActiveUser.UserID);
                    patientController.UpdateNoFreeCardDates(_patientID, true);

                    UserMessage.ShowInformation
                        (string.Format(Resources.OPUS_Helfo_PatientHasFreeCard, _patientName));
                }
            }
            else
            {
                patientController.UpdateNoFreeCardDates(_patientID, false);

                UserMessage.ShowInformation
                    (string.Format(Resources.OPUS_Helfo_PatientDoesNotHaveFreeCard, _patientName));
            }
        }

        private void BgWorker_Completed(object sender, RunWorkerCompletedEventArgs e)
        {
            if (e.Cancelled || e.Error != null)
            {
                string message = "";

                // An exception thrown in DoWork also lands here through e.Error and gets the error
                // text, even if _cancelResult is still 0.
                if (_cancelResult == 0 && e.Error == null)
                    message = string.Format(Resources.OPUS_Helfo_FreeCardNoReply, _patientName);
                else
                    message = string.Format(Resources.OPUS_Helfo_FreeCardErrorReply, _patientName);

                UserMessage.ShowWarning(message);

                // The button is re-enabled only while the same patient is still active; after
                // switching patients it stays as it is.
                if (_patientID == _objGlobal.ActiveCustomer.ActorID)
                    _helfoButton.Enabled = true;
            }
        }

        #endregion
    }
}
