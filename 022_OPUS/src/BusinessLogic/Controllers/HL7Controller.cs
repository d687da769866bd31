/*
 * Builds HL7 order, patient-update and patient-merge messages for one patient and sends them to a
 * PACS endpoint, keeping a database record of each send. Callers first load context with
 * SetPatientData, SetUserData, SetOpusData and StalsaNixData. GetMessageTypeToSend then compares
 * the patient with the latest stored message and picks an order, an update or a merge.
 * SaveInitialRecord stores a row and keeps its returned id in _messageId. The message builders put
 * that id in the MSH segment, and SaveMessage and the journal and status updates key on it, so
 * SaveInitialRecord must run before them. SendMessage sends the built text to the server and port
 * read when the controller is constructed.
 */
using System;
using System.Data;
using OPUS.DataAccess.Main;
using OPUS.General;
using static OPUS.BusinessLogic.Entities.HL7Message;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Controllers
{
    public class HL7Controller
    {
        /// <summary>
        /// Replaced by each message builder with a snapshot of the patient fields, the message type
        /// and the built message text.
        /// </summary>
        private HL7Data _hl7Data = new HL7Data();
        /// <summary>
        /// Public so callers can inspect the segment data behind the last built message of each
        /// kind; each field is overwritten the next time a message of that kind is built.
        /// </summary>
        public HL7OrderMsg.OrderMessageData OrderMsgData;
        public HL7UpdatePatientMsg.UpdatePatientData UpdatePatientData;
        public HL7MergePatientMsg.MergePatientData MegrePatientData;

        private HL7Fetcher _hl7Fetcher;
        private HL7Modifier _hl7Modifier;
        private SectraPacsFetcher _sectraPacsFetcher;

        /// <summary>
        /// These start as empty objects, so the builders never meet a null holder; until the
        /// matching Set method runs, their strings are null and their numbers zero.
        /// </summary>
        private PatientData _patientData = new PatientData();
        private UserData _userData = new UserData();
        private OpusData _opusData = new OpusData();
        private JournalData _journalData = new JournalData();

        private SectraPacsController _sectra;
        /// <summary>
        /// Zero until SaveInitialRecord stores the id returned from the database; it is the message
        /// id in every MSH segment and the key for every later save and update.
        /// </summary>
        private int _messageId;
        /// <summary>
        /// Stay null unless the external-service lookup in SetSectraData finds exactly one row.
        /// </summary>
        private string _sectraServer;
        private string _sectraPort;

        public string SectraServer
        {
            get { return _sectraServer; }
        }

        public string SectraPort
        {
            get { return _sectraPort; }
        }

        /// <summary>
        /// Every fetcher and modifier gets the same login. SetSectraData runs here, so the PACS
        /// address is read once per controller and is not refreshed later.
        /// </summary>
        public HL7Controller(LoginInfo loginInfo)
        {
            _hl7Fetcher = new HL7Fetcher { LoginInfo = loginInfo };
            _hl7Modifier = new HL7Modifier { LoginInfo = loginInfo };
            _sectraPacsFetcher = new SectraPacsFetcher { LoginInfo = loginInfo };
            _sectra = new SectraPacsController();
            SetSectraData();
        }

        public bool NeedToSendHl7Message(int actorId)
        {
            return true;
        }

        public HL7MessageType GetMessageToSend()
        {
            return HL7MessageType.OrderMessage;
        }

        /// <summary>
        /// Convert.ToInt32 returns 0 for a null port string and throws FormatException for
        /// non-numeric text; the int result from the PACS controller is returned unchanged.
        /// </summary>
        public int SendMessage(string msg)
        {
            return _sectra.SendMessage(msg, _sectraServer, Convert.ToInt32(_sectraPort));
        }

        /// <summary>
        /// None, and any value not listed, falls to the default branch and yields an empty string.
        /// </summary>
        public string GetTestMessage(HL7MessageType msgType)
        {
            switch (msgType)
            {
                case HL7MessageType.OrderMessage:
                    var ors = new HL7OrderMsg();
                    return ors.GetTestMessage();
                case HL7MessageType.UpdatePatient:
                    var up = new HL7UpdatePatientMsg();
                    return up.GetTestMessage();
                case HL7MessageType.MergePatient:
                    var mp = new HL7MergePatientMsg();
                    return mp.GetTestMessage();
                default:
                    return "";
            }
        }

        #region Segments
        /// <summary>
        /// Maps the message type to the HL7 message-type field; for example, UpdatePatient gives
        /// ADT^A08, and None leaves the field empty. The timestamp is taken when the segment is
        /// built, not when it is sent.
        /// </summary>
        private MSHData GetMSHData(string companyName, int messageId, string sendingApplication, HL7MessageType msgType)
        {
            var msgTypeStr = "";
            switch (msgType)
            {
                case HL7MessageType.OrderMessage:
                    msgTypeStr = "ORM^O01";
                    break;
                case HL7MessageType.UpdatePatient:
                    msgTypeStr = "ADT^A08";
                    break;
                case HL7MessageType.MergePatient:
                    msgTypeStr = "ADT^A40";
                    break;
            }
            return new MSHData
            {
                CompanyName = companyName,
                MessageId = messageId,
                SendingApplication = sendingApplication,
                Timestamp = DateTime.Now,
                MessageType = msgTypeStr
            };
        }
        private PIDData GetPIDData(DateTime dateOfBirth, string firstname, string lastname, string displayedPersonalNo, int sex)
        {
            return new PIDData
            {
                DateOfBirth = dateOfBirth,
                Firstname = firstname,
                Lastname = lastname,
                DisplayedPersonalNo = displayedPersonalNo,
                Sex = sex
            };
        }
        private PV1Data GetPV1Data(string username)
        {
            return new PV1Data
            {
                UserName = username
            };
        }
        private OBRData GetOBRData(string universalServiceId, string accessionNumber,
            string universaServiceTextPart, string location, string dicomModalityType, DateTime scheduled)
        {
            return new OBRData
            {
                UniversalServiceId = universalServiceId,
                AccessionNumber = accessionNumber,
                UniversaServiceTextPart = universaServiceTextPart,
                Location = location,
                DICOMModalityType = dicomModalityType,
                Scheduled = scheduled
            };
        }
        private ORCData GetORCData(DateTime transactionDateTime, DateTime orderEffectiveDateTime)
        {
            return new ORCData
            {
                TransactionDateTime = transactionDateTime,
                OrderEffectiveDateTime = orderEffectiveDateTime
            };
        }

        private MRGData GetMRGData(string priorDisplayedPersonalNo)
        {
            return new MRGData
            {
                PriorDisplayedPersonalNo = priorDisplayedPersonalNo
            };
        }
        #endregion

        /// <summary>
        /// Creates a Order Message (ORM^O01) object and returns the HL7 Message
        /// </summary>
        /// <param name="transactionDateTime"></param>
        /// <param name="universalServiceId"></param>
        /// <param name="accessionNumber"></param>
        /// <param name="universalServiceTextPart"></param>
        /// <param name="location"></param>
        /// <param name="dicomModality"></param>
        /// <param name="scheduled"></param>
        /// <returns>HL7 order message</returns>
        public string GetOrderMessage(DateTime transactionDateTime, string universalServiceId, string accessionNumber,
            string universalServiceTextPart, string location, string dicomModality, DateTime scheduled)
        {
            // The order effective time is set equal to the transaction time, so both ORC
            // timestamps carry the same value.
            DateTime orderEffectiveDateTime = transactionDateTime;
            // The patient, user, company and product fields come from the values stored earlier by
            // the Set methods, and the message id comes from SaveInitialRecord.
            OrderMsgData = new HL7OrderMsg.OrderMessageData
            {
                MshData = GetMSHData(_opusData.CompanyName, this._messageId, _opusData.ProductInfo, HL7MessageType.OrderMessage),
                PidData = GetPIDData(_patientData.BirthDate, _patientData.Firstname, _patientData.Lastname, _patientData.DisplayedPersonalNo, _patientData.Sex),
                Pv1Data = GetPV1Data(_userData.Fullname),
                OrcData = GetORCData(transactionDateTime, orderEffectiveDateTime),
                ObrData = GetOBRData(universalServiceId, accessionNumber, universalServiceTextPart, location, dicomModality, scheduled),
                Zds = "ZDS|"
            };

            var oa = new HL7OrderMsg();
            var hl7Message = oa.GetMessage(OrderMsgData);

            _hl7Data = new HL7Data
            {
                ActorId = _patientData.ActorId,
                Firstname = _patientData.Firstname,
                Lastname = _patientData.Lastname,
                BirthDate = _patientData.BirthDate,
                Ssn = _patientData.DisplayedPersonalNo,
                Sex = _patientData.Sex,
                CreatedDate = DateTime.Now,
                MessageType = (int)HL7MessageType.OrderMessage,
                Message = hl7Message
            };

            return hl7Message;
        }

        /// <summary>
        /// Creates a Update Patient Message message (ADT^A08) object and returns the HL7 Message
        /// </summary>
        /// <returns>HL7 update message</returns>
        public string GetUpdatePatientMessage()
        {
            // The update message carries only the MSH and PID segments, built from the current
            // patient data, so the changed details go out under the current message id.
            UpdatePatientData = new HL7UpdatePatientMsg.UpdatePatientData
            {
                MshData = GetMSHData(_opusData.CompanyName, this._messageId, _opusData.ProductInfo, HL7MessageType.UpdatePatient),
                PidData = GetPIDData(_patientData.BirthDate, _patientData.Firstname, _patientData.Lastname, _patientData.DisplayedPersonalNo, _patientData.Sex)
            };

            var oa = new HL7UpdatePatientMsg();
            var hl7Message = oa.GetMessage(UpdatePatientData);

            _hl7Data = new HL7Data
            {
                ActorId = _patientData.ActorId,
                Firstname = _patientData.Firstname,
                Lastname = _patientData.Lastname,
                BirthDate = _patientData.BirthDate,
                Ssn = _patientData.DisplayedPersonalNo,
                Sex = _patientData.Sex,
                CreatedDate = DateTime.Now,
                MessageType = (int)HL7MessageType.UpdatePatient,
                Message = hl7Message
            };
            
            return hl7Message;
        }

        /// <summary>
        /// Creates a Merge Patient message (ADT^A40) object and returns the HL7 Message
        /// </summary>
        /// <param name="oldDisplayedPersonalNo"></param>
        /// <returns>HL7 Merge Patient message</returns>
        public string GetMergePatientMessage(string oldDisplayedPersonalNo)
        {
            // oldDisplayedPersonalNo goes into the MRG segment as the prior number while PID
            // carries the current one; GetMessageTypeToSend supplies this value through its
            // priorSSN ref parameter.
            MegrePatientData = new HL7MergePatientMsg.MergePatientData
            {
                MshData = GetMSHData(_opusData.CompanyName, this._messageId, _opusData.ProductInfo, HL7MessageType.MergePatient),
                PidData = GetPIDData(_patientData.BirthDate, _patientData.Firstname, _patientData.Lastname, _patientData.DisplayedPersonalNo, _patientData.Sex),
                MrgData = GetMRGData(oldDisplayedPersonalNo)
            };

            var oa = new HL7MergePatientMsg();
            var hl7Message = oa.GetMessage(MegrePatientData);

            _hl7Data = new HL7Data
            {
                ActorId = _patientData.ActorId,
                Firstname = _patientData.Firstname,
                Lastname = _patientData.Lastname,
                BirthDate = _patientData.BirthDate,
                Ssn = _patientData.DisplayedPersonalNo,
                Sex = _patientData.Sex,
                CreatedDate = DateTime.Now,
                MessageType = (int)HL7MessageType.MergePatient,
                Message = hl7Message
            };

            return hl7Message;
        }

        #region Database functions
        public void SaveInitialRecord()
        {
            // Stores the current patient details with the current time and keeps the returned id.
            // Call it after SetPatientData and before building or saving messages.
            _messageId = _hl7Modifier.SaveInitialRecord(_patientData.ActorId, _patientData.Firstname, _patientData.Lastname,
                _patientData.DisplayedPersonalNo, _patientData.BirthDate, _patientData.Sex, DateTime.Now);
        }

        public void SaveMessage(HL7MessageType messageType, string message)
        {
            // Writes the text under the id from SaveInitialRecord; the message type is stored as
            // its int value: 0 to 2, or -1 for None.
            _hl7Modifier.SaveMessage(_messageId, (int) messageType, message, 0);
        }

        public int SaveInitialJournalRecord(HL7MessageType messageType, string text, int requestId)
        {
            // Links the journal entry to the user, the patient, the BLID/ELID pair from
            // StalsaNixData, the current message id and the request; returns the new journal id
            // for UpdateJournalRecord.
            return _hl7Modifier.SaveInitialJournalRecord(_userData.UserId, _patientData.ActorId, _journalData.BLID,
                _journalData.ELID, text, DateTime.Now, this._messageId, requestId);
        }

        public void UpdateInitialRecord(int status)
        {
            _hl7Modifier.UpdateInitialRecord(_messageId, DateTime.Now, status);
        }

        public void UpdateJournalRecord(int journalId, string text)
        {
            _hl7Modifier.UpdateJournalRecord(journalId, text);
        }
        #endregion

        /// <summary>
        /// The integer values are what gets stored as the message type, so renumbering them would
        /// change the meaning of rows already saved.
        /// </summary>
        public enum HL7MessageType
        {
            None = -1,
            OrderMessage = 0,
            UpdatePatient = 1, 
            MergePatient = 2
        }

        // Based on the database. Finds out which message that should be send and to which patient
        public HL7MessageType GetMessageTypeToSend(int actorId, string firstname, string lastname, DateTime birthDate, string ssn, int sex, ref string priorSSN)
        {
            // Only the first row of the HL7Message table is read, so the fetcher's row order
            // decides which stored message counts as the latest.
            var ds = _hl7Fetcher.GetLatestMessage(actorId);
            // A patient with no stored message gets a plain order.
            if (ds.Tables["HL7Message"].Rows.Count == 0)
            {
                return HL7MessageType.OrderMessage;
            }

            DataRow currentRow = ds.Tables["HL7Message"].Rows[0];

            var dbFirstname = currentRow["Firstname"].ToString();
            var dbLastname = currentRow["Lastname"].ToString();
            var dbBirthDate = Convert.ToDateTime(currentRow["BirthDate"]);
            var dbSex = Convert.ToInt16(currentRow["Sex"]);
            // priorSSN is set from the stored row on every path past this point, so the caller
            // gets the old number even when no merge is chosen.
            priorSSN = currentRow["SSN"].ToString();

            // Only the incoming names are trimmed; the stored names are compared exactly as read.
            firstname = firstname.Trim();
            lastname = lastname.Trim();

            // A changed personal number takes precedence over every other difference; for example,
            // a new number plus a new name yields MergePatient.
            if (ssn != priorSSN)
            {
                return HL7MessageType.MergePatient;
            }

            // Unchanged details mean the order can go out without a patient update first.
            if (firstname == dbFirstname && lastname == dbLastname && sex == dbSex && birthDate == dbBirthDate && ssn == priorSSN)
            {
                return HL7MessageType.OrderMessage;
            }

            // A name or sex difference gives UpdatePatient. A birth date that differs while the
            // names, sex and number all match falls through to None below.
            if (firstname != dbFirstname || lastname != dbLastname || sex != dbSex)
            {
                return HL7MessageType.UpdatePatient;
            }

            return HL7MessageType.None;
        }

        #region Handle data needed for the messages
        /// <summary>
        /// Names are trimmed on the way in, matching the trimming of incoming names in
        /// GetMessageTypeToSend.
        /// </summary>
        public void SetPatientData(int actorId, string firstname, string lastname, DateTime birthDate, string displayedPersonalNo, int sex)
        {
            PatientData pd = new PatientData
            {
                ActorId = actorId,
                Firstname = firstname.Trim(),
                Lastname = lastname.Trim(),
                BirthDate = birthDate,
                DisplayedPersonalNo = displayedPersonalNo,
                Sex = sex
            };

            this._patientData = pd;
        }

        public void SetUserData(int userId, string fullname)
        {
            UserData ud = new UserData
            {
                UserId = userId,
                Fullname = fullname
            };

            this._userData = ud;
        }

        public void SetOpusData(string companyName, string productName, string productVersion)
        {
            OpusData od = new OpusData
            {
                CompanyName = companyName,
                ProductName = productName,
                ProductVersion = productVersion
            };

            this._opusData = od;
        }

        /// <summary>
        /// Holds the BLID and ELID that SaveInitialJournalRecord later writes.
        /// </summary>
        public void StalsaNixData(int blid, int elid)
        {
            JournalData jd = new JournalData
            {
                BLID = blid,
                ELID = elid
            };

            this._journalData = jd;
        }

        /// <summary>
        /// With zero or several ExternalService rows, the server and port stay null.
        /// </summary>
        private void SetSectraData()
        {
            var res = _sectraPacsFetcher.GetSectaPacsExternalService();
            if (res.Tables["ExternalService"].Rows.Count == 1)
            {
                var service = res.Tables["ExternalService"].Rows[0];
                _sectraServer = service["URL"].ToString();
                _sectraPort = service["Port"].ToString();
            }
        }
        #endregion

        public class PatientData
        {
            public int ActorId;
            public string Firstname;
            public string Lastname;
            public DateTime BirthDate;
            public string DisplayedPersonalNo;
            public int Sex;
        }

        public class UserData
        {
            public int UserId;
            public string Fullname;
        }

        public class OpusData
        {
            public string CompanyName;
            public string ProductName;
            public string ProductVersion;

            /// <summary>
            /// Joins name and version with a single space; for example, name X and version 2.1 give
            /// "X 2.1". This is the sending application in MSH.
            /// </summary>
            public string ProductInfo
            {
                get { return String.Format("{0} {1}", this.ProductName, this.ProductVersion); }
            }
        }

        public class JournalData
        {
            public int BLID;
            public int ELID;
        }
    }
}
