/*
 * Builds and reads application receipt (AppRec v1.1) messages as an object tree rooted in _appRec,
 * navigated by the base class's TargetStack as a cursor. PushAppRec clears the stack and pushes
 * the root. Target* and Add* methods then push nested nodes (Sender or Receiver, their HCP, then
 * Inst, HCProf, Dept or HCPerson), and Get* and Add* methods work on nodes looked up with
 * GetTarget. Read-only interface members save the stack under restorePoint, navigate, read and
 * restore it, so a caller's cursor survives. SetApprecInfo fills a whole receipt, with the
 * original message's sender placed as the receipt's receiver. Error codes are walked by one
 * enumerator field shared by both GetNextError overloads.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec
{
    using AppRec = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses.AppRec;

    public class AppRecHandler11 : MessageHandler, IAppRecHandler, IApprecInfoConsumer
    {
        /// <summary>
        /// Root of the message tree; every PushAppRec call puts this object at the bottom of the
        /// target stack.
        /// </summary>
        AppRec _appRec;
        /// <summary>
        /// Cursor into __ErrorCollection shared by both GetNextError overloads; null means the next
        /// call starts from the first error.
        /// </summary>
        IEnumerator _enumError;
        /// <summary>
        /// Key under which read-only members save and restore the target stack around navigation
        /// that would otherwise clear it.
        /// </summary>
        private const string restorePoint = "AppRecHandlerRestorePoint";

        /// <summary>
        /// When the base lookup throws for an unknown code or code system, falls back to a CV
        /// carrying only the raw value, so building a message does not fail on such codes.
        /// </summary>
        protected override CV GetCV(string code, string V)
        {
            try
            {
                return base.GetCV(code, V);
            }
            catch
            {
                return new CV() { __V = V };
            }
        }

        /// <summary>
        /// Same fallback as the string overload, keyed by a KithCode instead of a code-system
        /// string.
        /// </summary>
        protected override CV GetCV(MessageCode.KithCode code, string V)
        {
            try
            {
                return base.GetCV(code, V);
            }
            catch
            {
                return new CV() { __V = V };
            }
        }

        /// <summary>
        /// Falls back to a CS holding only the raw value when the base lookup throws.
        /// </summary>
        protected override CS GetCS(MessageCode.KithCode code, string V)
        {
            try
            {
                return base.GetCS(code, V);
            }
            catch
            {
                return new CS() { __V = V };
            }
        }

        #region Constructors
        /// <summary>
        /// Starts an empty receipt; AddAppRec must still be called to create the header, sender and
        /// receiver.
        /// </summary>
        internal AppRecHandler11()
        {
            _appRec = new AppRec();
            PushAppRec();
        }

        /// <summary>
        /// Parses an existing receipt from XML and leaves the cursor on the root.
        /// </summary>
        internal AppRecHandler11(Stream xmlStream, bool verifySchema)
        {
            // Third argument is passed as false; its meaning lies in the base DeserializeMessage.
            _appRec = DeserializeMessage<AppRec>(xmlStream, verifySchema, false);
            PushAppRec();
        }

        #endregion

        #region Overrides
        protected override object RootNode
        {
            get { return _appRec; }
        }
        protected override System.Xml.Schema.XmlSchemaSet SchemaSet
        {
            get
            {
                // Builds a new schema set on every read, holding only the AppRec v1.1 schema; the
                // resolver handles references from that schema.
                System.Xml.Schema.XmlSchemaSet schemas = new System.Xml.Schema.XmlSchemaSet();
                schemas.XmlResolver = new XmlResourceResolver();
                schemas.Add(Namespaces.AppRec_v11.schema);
                return schemas;
            }
        }

        protected override string SerializeToNamespace
        {
            get { return "http://www.kith.no/xmlstds/apprec/2012-02-15"; }
        }

        protected override string XsltResourceName()
        {
            return "Apprec11.xslt";
        }

        protected override string SchemaLocation
        {
            get { return "AppRec-v1.1.xsd"; }
        }

        #endregion

        #region IAppRecHandler Members
        /// <summary>
        /// Reads the status code, and for any status other than Ok joins the display names of all
        /// errors into one string, one per line. Example: errors with display names "A" and "B"
        /// give "A", a line break, then "B". For Ok, error stays null.
        /// </summary>
        public AppRecCommon.Status GetStatus(out string error)
        {
            string msgTypeE;
            string MIGVersionS;
            string softwareNameAS;
            string softwareVersionAS;
            string idI;
            string statusE;
            DateTime genDateDT;

            GetAppRec(out msgTypeE, out MIGVersionS, out softwareNameAS, out softwareVersionAS, out genDateDT, out idI, out statusE);
            AppRecCommon.Status status = AppRecCommon.GetStatusEnum(statusE);

            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            error = null;
            if (status != AppRecCommon.Status.Ok)
            {
                string errorCode;
                string errorKodeverk;
                string errorDn;
                // The first error is read outside the loop so no line break comes before it; if
                // there are no errors, Append of a null display name adds nothing and error
                // becomes an empty string.
                GetNextError(out errorCode, out errorKodeverk, out errorDn);
                sb.Append(errorDn);
                while (GetNextError(out errorCode, out errorKodeverk, out errorDn))
                {
                    sb.AppendLine();
                    sb.Append(errorDn);
                }
                error = sb.ToString();
            }
            return status;
        }

        /// <summary>
        /// Resets the cursor to the root, then copies the header fields; coded fields are returned
        /// as their code values.
        /// </summary>
        public void GetAppRec(out string msgType, out string MIGVersion, out string softwareName,out string softwareVersion,out DateTime genDate, out string id, out string status)
        {
            AppRec appRec = PushAppRec();
            msgType = GetCSValue(appRec.__MsgType);
            MIGVersion = appRec.__MIGversion;
            softwareName = appRec.__SoftwareName;
            softwareVersion = appRec.__SoftwareVersion;
            genDate = appRec.__GenDate;
            id = appRec.__Id;
            status = GetCSValue(appRec.__Status);
        }

        /// <summary>
        /// Writes the receipt header and creates fresh Sender and Receiver nodes, replacing any
        /// that existed. Each call assigns a new GUID as the message id. The sender role is COP for
        /// a copy recipient and PRIM otherwise; the receiver role is always AVS.
        /// </summary>
        public void AddAppRec(string softwareName, string softwareVersion, DateTime genDate, string status, bool isCopyRecipient)
        {
            // A handler built by deserialization can have a null root; this creates one so the
            // header can be written.
            if (_appRec == null)
            {
                _appRec = new AppRec();
            }
            AppRec appRec = PushAppRec();
            appRec.__MsgType = GetCS(MessageCode.KithCode.code_8279_MeldingensFunksjon, "APPREC");
            appRec.__MIGversion = "v1.1 2012-02-15";
            appRec.__SoftwareName = softwareName;
            appRec.__SoftwareVersion = softwareVersion;
            appRec.GenDate = GetDateTime(genDate);
            appRec.__Id = Guid.NewGuid().ToString();
            // Status is stored as a code from system 8258, so the caller passes its code value,
            // for example "1" as the enum overload at the end maps it.
            appRec.__Status = GetCS(Messages.MessageCodes.MessageCode.KithCode.code_8258_StatusForMottakAvMelding, status);
            appRec.__Sender = new Sender();
            appRec.__Sender.__Role = new Role();
            if(isCopyRecipient)
            {
                appRec.__Sender.__Role.__V = "COP";
                appRec.__Sender.__Role.__DN = "Kopimottaker";
            }
            else
            {
                appRec.__Sender.__Role.__V = "PRIM";
                appRec.__Sender.__Role.__DN = "Primærmottaker";
            }
            appRec.__Receiver = new Receiver();
            appRec.__Receiver.__Role = new Role();
            appRec.__Receiver.__Role.__V = "AVS";
            appRec.__Receiver.__Role.__DN = "Avsender";
        }

        /// <summary>
        /// Throws MandatoryTagMissingException when the receipt has no OriginalMsgId. Otherwise it
        /// leaves the cursor on that node above the root.
        /// </summary>
        public void GetOriginalMsgId(out string msgType, out DateTime issueDate, out string id)
        {
            id = null;
            msgType = null;
            OriginalMsgId originalMsgId = PushAppRec().__OriginalMsgId;
            if (originalMsgId == null)
            {
                throw new MandatoryTagMissingException("OriginalMsgId");
            }
            PushTarget(originalMsgId);
            msgType = GetCSValue(originalMsgId.__MsgType);
            issueDate = originalMsgId.__IssueDate;
            id = originalMsgId.__Id;
        }

        /// <summary>
        /// Replaces any existing OriginalMsgId; the message type is coded from system 8279.
        /// </summary>
        public void AddOriginalMsgId(string msgType, DateTime issueDate, string id)
        {
            AppRec appRec = PushAppRec();
            appRec.__OriginalMsgId = new OriginalMsgId();
            appRec.__OriginalMsgId.__MsgType = GetCS(MessageCode.KithCode.code_8279_MeldingensFunksjon, msgType);
            appRec.__OriginalMsgId.IssueDate = GetDateTime(issueDate);
            appRec.__OriginalMsgId.__Id = id;
        }


        /// <summary>
        /// Returns the next error's code and code system on each call, and false once the list is
        /// used up. At that point _enumError is cleared so the following call starts again at the
        /// first error. False also comes back when the receipt has no error list.
        /// </summary>
        public bool GetNextError(out string error, out string errorKodeverk)
        {
            errorKodeverk = null;
            error = null;
            AppRec appRec = PushAppRec();
            if (appRec.__ErrorCollection == null)
            {
                return false;
            }
            if (_enumError == null)
            {
                _enumError = appRec.__ErrorCollection.GetEnumerator();
            }
            if (!_enumError.MoveNext())
            {
                _enumError = null;
                return false;
            }
            error = GetCVValue((CV)_enumError.Current);
            errorKodeverk = GetCVKodeverk((CV)_enumError.Current);
            return true;
        }

        /// <summary>
        /// Same walk as the two-value overload and the same shared enumerator, so mixing the
        /// overloads continues one sequence. This one also returns the display name.
        /// </summary>
        public bool GetNextError(out string error, out string errorKodeverk, out string errorDN)
        {
            errorKodeverk = null;
            error = null;
            errorDN = null;
            AppRec appRec = PushAppRec();

            if (appRec.__ErrorCollection == null)
            {
                return false;
            }
            if (_enumError == null)
            {
                _enumError = appRec.__ErrorCollection.GetEnumerator();
            }

            if (!_enumError.MoveNext())
            {
                _enumError = null;
                return false;
            }

            error = GetCVValue((CV)_enumError.Current);
            errorKodeverk = GetCVKodeverk((CV)_enumError.Current);
            errorDN = GetCVDN((CV)_enumError.Current);

            return true;
        }

        /// <summary>
        /// Appends one coded error, creating the list on first use. With no code system given, the
        /// code is taken from system 8221; otherwise errorKodeverk names the system used for the
        /// lookup.
        /// </summary>
        public void AddError(string error, string errorKodeverk)
        {
            AppRec appRec = PushAppRec();
            if (appRec.__ErrorCollection == null)
            {
                appRec.__ErrorCollection = new CVCollection();
            }
            if (errorKodeverk == null)
            {
                appRec.__ErrorCollection.Add(GetCV(MessageCode.KithCode.code_8221_FeilmeldingerForApplikasjonskvittering,error));
            }
            else
            {
                appRec.__ErrorCollection.Add(GetCV(errorKodeverk, error));
            }
        }

        /// <summary>
        /// Reads the specialty of the HCP found by GetTarget and reports whether an Inst child and
        /// an HCProf child exist; GetTopOrg, GetPerson and the other private readers use these
        /// flags to choose a branch.
        /// </summary>
        public void GetHCP(out string medSpeciality, out bool inst, out bool hcProf)
        {
            hcProf = false;
            inst = false;
            HCP hcp = GetTarget<HCP>();
            medSpeciality = GetCVValue(hcp.__MedSpeciality);
            if (hcp.__Inst != null)
            {
                inst = true;
            }
            else
            {
                inst = false;
            }
            if (hcp.__HCProf != null)
            {
                hcProf = true;
            }
            else
            {
                hcProf = false;
            }
        }

        /// <summary>
        /// Pushes the existing Sender and a new HCP onto a freshly reset stack, so the following
        /// AddAddress, AddInst or AddHCProf calls attach to the sender. AddAppRec must run first,
        /// since it creates __Sender.
        /// </summary>
        public void AddSender(string medSpeciality)
        {
            Sender sender = PushAppRec().__Sender;
            PushTarget(sender);
            HCP hcp = new HCP();
            // The specialty is left unset when null or empty, rather than coded as an empty value.
            if (!String.IsNullOrEmpty(medSpeciality))
            {
                hcp.__MedSpeciality = GetCV(MessageCode.KithCode.code_8451_Fagomraade, medSpeciality);
            }
            PushTarget(hcp);
            sender.__HCP = hcp;
        }

        /// <summary>
        /// Mirror of AddSender for the Receiver node; AddAppRec must have created __Receiver.
        /// </summary>
        public void AddReceiver(string medSpeciality)
        {
            Receiver receiver = PushAppRec().__Receiver;
            PushTarget(receiver);
            HCP hcp = new HCP();
            if (!String.IsNullOrEmpty(medSpeciality))
            {
                hcp.__MedSpeciality = GetCV(MessageCode.KithCode.code_8451_Fagomraade, medSpeciality);
            }
            PushTarget(hcp);
            receiver.__HCP = hcp;
        }

        /// <summary>
        /// Returns false with all outputs null when the current HCP has no address. County, country
        /// and district are returned as code values.
        /// </summary>
        public bool GetAddress(out string type, out string streetAdr, out string postalCode, out string city, out string county, out string country, out string cityDistr)
        {
            cityDistr = null;
            country = null;
            county = null;
            city = null;
            postalCode = null;
            streetAdr = null;
            type = null;
            HCP hcp = GetTarget<HCP>();
            Address address = hcp.__Address;
            if (address == null)
            {
                return false;
            }
            type = GetCSValue(address.__Type);
            streetAdr = address.__StreetAdr;
            postalCode = address.__PostalCode;
            city = address.__City;
            county = GetCSValue(address.__County);
            country = GetCSValue(address.__Country);
            cityDistr = GetCSValue(address.__CityDistr);
            return true;
        }

        /// <summary>
        /// Creates the address on first use and overwrites all its fields except district; its tele
        /// addresses are kept.
        /// </summary>
        public void AddAddress(string type, string streetAdr, string postalCode, string city, string county, string country)
        {
            HCP hcp = GetTarget<HCP>();
            if (hcp.__Address == null)
            {
                hcp.__Address = new Address();
            }
            hcp.__Address.__Type = GetCS(MessageCode.KithCode.code_3401_Adressetype, type);
            hcp.__Address.__StreetAdr = streetAdr;
            hcp.__Address.__PostalCode = postalCode;
            hcp.__Address.__City = city;
            hcp.__Address.__County = GetCS(MessageCode.KithCode.code_3402_Kommunenummer, county);
            hcp.__Address.__Country = GetCS(MessageCode.KithCode.code_9043_Landkoder, country);
        }

        /// <summary>
        /// Walks tele addresses using a cursor stored on the HCP node itself (hcp.enumTele), so
        /// each HCP keeps its own position across calls.
        /// </summary>
        public bool GetNextTeleAddress(out string address)
        {
            address = null;
            HCP hcp = GetTarget<HCP>();
            Address cAddress = hcp.__Address;
            if (cAddress == null)
            {
                return false;
            }

            URL teleAddress = GetNext<URL>(cAddress.__TeleAddressCollection, ref hcp.enumTele);
            if (teleAddress == null)
            {
                return false;
            }
            address = GetURLValue(teleAddress);
            return true;
        }

        /// <summary>
        /// Appends one URL to the current HCP's address, creating the address and list as needed.
        /// </summary>
        public void AddTeleAddress(string address)
        {
            HCP hcp = GetTarget<HCP>();
            if (hcp.__Address == null)
            {
                hcp.__Address = new Address();
            }
            if (hcp.__Address.__TeleAddressCollection == null)
            {
                hcp.__Address.__TeleAddressCollection = new URLCollection();
            }
            hcp.__Address.__TeleAddressCollection.Add(GetURL(address));
        }

        public void GetHCProf(out string type, out string name, out string id, out string typeId)
        {
            HCProf hcProf = GetTarget<HCProf>();
            type = GetCSValue(hcProf.__Type);
            name = hcProf.__Name;
            id = hcProf.__Id;
            typeId = GetCSValue(hcProf.__TypeId);
        }

        /// <summary>
        /// Attaches a new HCProf to the current HCP, replacing any earlier one, and pushes it so
        /// AddAdditionalId calls that follow attach to it.
        /// </summary>
        public void AddHCProf(string type, string name, string id, string typeId)
        {
            HCP parent = GetTarget<HCP>();
            HCProf hcProf = new HCProf();
            hcProf.__Type = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, type);
            hcProf.__Name = name;
            hcProf.__Id = id;
            hcProf.__TypeId = GetCS(MessageCode.KithCode.code_8116_IdTypeForPersoner, typeId);
            PushTarget(hcProf);
            parent.__HCProf = hcProf;
        }

        public void GetInst(out string name, out string id, out string typeId)
        {
            Inst inst = GetTarget<Inst>();
            name = inst.__Name;
            id = inst.__Id;
            typeId = GetCSValue(inst.__TypeId);
        }

        /// <summary>
        /// Attaches a new Inst to the current HCP and pushes it, so AddDept, AddHCPerson and
        /// AddAdditionalId calls that follow target it.
        /// </summary>
        public void AddInst(string name, string id, string typeId)
        {
            HCP hcp = GetTarget<HCP>();
            Inst inst = new Inst();
            inst.__Name = name;
            inst.__Id = id;
            inst.__TypeId = GetCS(MessageCode.KithCode.code_9051_IdTyperForOrganisatoriskeEnheter, typeId);
            PushTarget(inst);
            hcp.__Inst = inst;
        }

        public void GetDept(out string type, out string name, out string id, out string typeId)
        {
            Dept dept = GetTarget<Dept>();
            type = GetCSValue(dept.__Type);
            name = dept.__Name;
            id = dept.__Id;
            typeId  = GetCSValue(dept.__TypeId);
        }

        /// <summary>
        /// Appends a Dept to the current Inst and pushes it. The caller calls StepOut afterwards so
        /// the next sibling is added to the Inst and not nested under the dept.
        /// </summary>
        public void AddDept(string type, string name, string id, string typeId)
        {
            Inst inst = GetTarget<Inst>();
            Dept dept = new Dept();
            // The type argument is not stored; the department type is set to null.
            dept.__Type = null;
            dept.__Name = name;
            dept.__Id = id;
            dept.__TypeId = GetCS(MessageCode.KithCode.code_9051_IdTyperForOrganisatoriskeEnheter, typeId);
            PushTarget(dept);
            if (inst.__DeptCollection == null)
            {
                inst.__DeptCollection = new DeptCollection();
            }
            inst.__DeptCollection.Add(dept);
        }

        public void GetHCPerson(out string name, out string id, out string typeId)
        {
            HCPerson hcPerson = GetTarget<HCPerson>();
            name = hcPerson.__Name;
            id = hcPerson.__Id;
            typeId = GetCSValue(hcPerson.__TypeId);
        }

        /// <summary>
        /// Appends an HCPerson to the current Inst and pushes it; the same StepOut rule as AddDept
        /// applies.
        /// </summary>
        public void AddHCPerson(string name, string id, string typeId)
        {
            Inst inst = GetTarget<Inst>();
            HCPerson hcPerson = new HCPerson();
            hcPerson.__Name = name;
            hcPerson.__Id = id;
            hcPerson.__TypeId = GetCS(MessageCode.KithCode.code_8116_IdTypeForPersoner, typeId);
            PushTarget(hcPerson);
            if (inst.__HCPersonCollection == null)
            {
                inst.__HCPersonCollection = new HCPersonCollection();
            }
            inst.__HCPersonCollection.Add(hcPerson);
        }

        /// <summary>
        /// Walks the additional ids of whichever node GetTarget finds implementing
        /// IAdditionalIdCollectionParent. Reaching the end resets the enumerator, so the next call
        /// starts again at the first id. A null enumerator counts as no ids.
        /// </summary>
        public bool GetNextAdditionalId(out string id, out string type)
        {
            type = null;
            id = null;

            IEnumerator IEnumAdditionalId = GetTarget<IAdditionalIdCollectionParent>().AdditionalIdEnumerator;
            if (IEnumAdditionalId == null)
            {
                return false;
            }
            if (!IEnumAdditionalId.MoveNext())
            {
                IEnumAdditionalId.Reset();
                return false;
            }
            AdditionalId additionalId = (AdditionalId)IEnumAdditionalId.Current;
            id = additionalId.__Id;
            type = GetCSValue(additionalId.__Type);
            return true;
        }

        /// <summary>
        /// Adds an id coded from system 8268 to the current node that holds additional ids, whether
        /// Inst, Dept, HCPerson or HCProf, depending on what was last pushed.
        /// </summary>
        public void AddAdditionalId(string id, string type)
        {
            IAdditionalIdCollectionParent parent = GetTarget<IAdditionalIdCollectionParent>();
            AdditionalId additionalId = new AdditionalId();
            additionalId.__Id = id;
            additionalId.__Type = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon, type);
            if (parent.AdditionalIdCollection == null)
            {
                parent.AdditionalIdCollection = new AdditionalIdCollection();
            }
            parent.AdditionalIdCollection.Add(additionalId);
        }


        /// <summary>
        /// Resets the cursor and pushes Sender, then its HCP. False means a node was missing, and
        /// the stack then stops at the last node found.
        /// </summary>
        public bool TargetSender()
        {
            Sender sender = PushAppRec().__Sender;
            if(sender == null)
            {
                return false;
            }
            PushTarget(sender);
            HCP hcp = sender.__HCP;
            if(hcp == null)
            {
                return false;
            }
            PushTarget(hcp);
            return true;
        }

        public bool TargetReceiver()
        {
            Receiver receiver = PushAppRec().__Receiver;
            if (receiver == null)
            {
                return false;
            }
            PushTarget(receiver);
            HCP hcp = receiver.__HCP;
            if (hcp == null)
            {
                return false;
            }
            PushTarget(hcp);
            return true;
        }

        /// <summary>
        /// Pushes the current HCP's Inst; false when the HCP has none.
        /// </summary>
        public bool TargetInst()
        {
            Inst inst = GetTarget<HCP>().__Inst;
            if (inst == null)
            {
                return false;
            }
            PushTarget(inst);
            return true;
        }

        public bool TargetHCProf()
        {
            HCProf hcProf = GetTarget<HCP>().__HCProf;
            if (hcProf == null)
            {
                return false;
            }
            PushTarget(hcProf);
            return true;
        }

        /// <summary>
        /// Pops a Dept left on top by the previous call, so GetTarget finds the Inst and the next
        /// dept takes its place. The cursor lives in inst.enumDept, so each Inst tracks its own
        /// position.
        /// </summary>
        public bool TargetNextDept()
        {
            StepOutIfCurrentTargetTypeOf<Dept>();
            Inst inst = GetTarget<Inst>();
            return TargetNext(inst.__DeptCollection, ref inst.enumDept);
        }

        /// <summary>
        /// Same stepping as TargetNextDept, for the Inst's persons, using inst.enumHCPerson.
        /// </summary>
        public bool TargetNextHCPerson()
        {
            StepOutIfCurrentTargetTypeOf<HCPerson>();
            Inst inst = GetTarget<Inst>();
            return TargetNext(inst.__HCPersonCollection, ref inst.enumHCPerson);
        }
        #endregion

        #region IKithMessage Members

        public MessageType MessageType
        {
            get { return MessageType.APPREC; }
        }

        public void Validate()
        {
            // Validation is not available for this message type, as in AppRecHandler.
            throw new NotSupportedException();
        }

        public MessageVersion MessageVersion
        {
            get { return MessageVersion.v11; }
        }

        public string ExternalMessageTypeId
        {
            get { return MessageType.APPREC.ToString(); }
        }

        /// <summary>
        /// A receipt carries no patient, so the patient identity members return null.
        /// </summary>
        public DateTime? DateOfBirth
        {
            get { return null; }
        }

        public string Personnummer
        {
            get { return null; }
        }

        public string Fodselsnummer
        {
            get { return null; }
        }

        /// <summary>
        /// GetAppRec clears the stack through PushAppRec, so it is saved first and restored
        /// afterwards to leave the caller's cursor where it was.
        /// </summary>
        public string MessageId
        {
            get
            {
                SaveTargetStack(restorePoint);
                string msgType;
                string MIGVersION;
                string softwareName;
                string softwareVersion;
                string id;
                string status;
                DateTime genDate;
                GetAppRec(out msgType, out MIGVersION, out softwareName, out softwareVersion, out genDate, out id, out status);
                RestoreTargetStack(restorePoint);
                return id;
            }
        }

        /// <summary>
        /// Returns the id of the message this receipt answers; GetOriginalMsgId throws when the
        /// receipt has no OriginalMsgId.
        /// </summary>
        public string RefToParent
        {
            get
            {
                SaveTargetStack(restorePoint);
                string idO;
                string msgTypeO;
                DateTime issueDateDT;
                GetOriginalMsgId(out msgTypeO, out issueDateDT, out idO);
                RestoreTargetStack(restorePoint);
                return idO;
            }
        }

        public string RefToConversation
        {
            get { return null; }
        }

        public DateTime MessageDate
        {
            get
            {
                SaveTargetStack(restorePoint);
                string msgType;
                string MIGVersION;
                string softwareName;
                string softwareVersion;
                string id;
                string status;
                DateTime genDate;
                GetAppRec(out msgType, out MIGVersION, out softwareName, out softwareVersion, out genDate, out id, out status);
                RestoreTargetStack(restorePoint);
                return genDate;
            }
        }

        /// <summary>
        /// The result of TargetSender is not checked; GetTopOrg reads from whatever HCP GetTarget
        /// then finds.
        /// </summary>
        public void SenderTopOrg(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetSender();
            GetTopOrg(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        public void SenderOrgAndDept(out string nameOrg, out string nameDept)
        {
            SaveTargetStack(restorePoint);
            TargetSender();
            GetOrgAndDept(out nameOrg, out nameDept);
            RestoreTargetStack(restorePoint);
        }

        public void SenderIds(out OrgInst orgInst)
        {
            SaveTargetStack(restorePoint);
            TargetSender();
            orgInst = GetAllOrgIdsFromHCP();
            RestoreTargetStack(restorePoint);
        }

        public void SenderPerson(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetSender();
            GetPerson(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        public void ReceiverTopOrg(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetReceiver();
            GetTopOrg(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);

        }

        public void ReceiverOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            SaveTargetStack(restorePoint);
            TargetReceiver();
            GetOrgAndDeptWithHER(out nameOrg, out nameDept, out idDept);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Only the receiver's own organisation is returned; others is always a new empty list.
        /// </summary>
        public void RecipientIds(out OrgInst orgInst, out List<OrgInst> others)
        {
            SaveTargetStack(restorePoint);
            TargetReceiver();
            orgInst = GetAllOrgIdsFromHCP();
            others = new List<OrgInst>();
            RestoreTargetStack(restorePoint);
        }

        public void ReceiverPerson(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetReceiver();
            GetPerson(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Reports true with no name or birth date, since receipts hold no patient data.
        /// </summary>
        public bool Patient(out string name, out DateTime? birthDate)
        {
            name = null;
            birthDate = null;
            return true;
        }
        #endregion

        #region Private Members
        /// <summary>
        /// Clears the whole target stack before pushing the root, so any caller loses its current
        /// position; read-only members guard against this with SaveTargetStack. Throws when no root
        /// exists.
        /// </summary>
        AppRec PushAppRec()
        {
            TargetStack.Clear();
            if (_appRec == null)
            {
                throw new MandatoryTagMissingException("AppRec");
            }
            TargetStack.Push(_appRec);
            return _appRec;
        }

        /// <summary>
        /// Returns the Inst's name, id and id type. When the Inst has no name, it takes the first
        /// Dept with a non-empty name instead. If no dept has a name, the outputs hold the last
        /// dept read. Example: depts named "" and "X" give "X" with that dept's id. Without an
        /// Inst, all outputs are null.
        /// </summary>
        protected void GetTopOrg(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;
            string medSpeciality;
            bool inst;
            bool hcProf;
            GetHCP(out medSpeciality, out inst, out hcProf);
            if (!inst)
            {
                return;
            }
            TargetInst();
            GetInst(out name, out id, out typeId);
            if(String.IsNullOrEmpty(name))
            {
                // The empty loop runs the per-Inst dept cursor to its end, dropping any position
                // left by earlier use, so the loop below begins at the first dept.
                while (TargetNextDept())
                { }
                while (TargetNextDept())
                {
                    string deptType;
                    GetDept(out deptType, out name, out id, out typeId);
                    if (!String.IsNullOrEmpty(name))
                    {
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Returns the Inst's name and only the first Dept's name; nameDept stays null when there
        /// are no depts or no Inst.
        /// </summary>
        protected void GetOrgAndDept(out string nameOrg, out string nameDept)
        {
            nameOrg = null;
            nameDept = null;
            string id;
            string typeId;
            string medSpeciality;
            bool inst;
            bool hcProf;
            GetHCP(out medSpeciality, out inst, out hcProf);
            if (!inst)
            {
                return;
            }
            TargetInst();
            GetInst(out nameOrg, out id, out typeId);
            // Drains the dept cursor so the single TargetNextDept below lands on the first dept.
            while (TargetNextDept())
            { }
            if (TargetNextDept())
            {
                string deptType;
                GetDept(out deptType, out nameDept, out id, out typeId);
            }
        }

        /// <summary>
        /// Returns the Inst's name plus the first Dept's name and its HER id. The id is taken from
        /// the dept's own id when its type is "HER", otherwise from the first of its additional ids
        /// typed "HER". idDept stays null when none matches.
        /// </summary>
        protected void GetOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            nameOrg = null;
            nameDept = null;
            idDept = null;
            string id = null;
            string typeId = null;
            string medSpeciality;
            bool inst;
            bool hcProf;
            GetHCP(out medSpeciality, out inst, out hcProf);
            if (!inst)
            {
                return;
            }
            TargetInst();
            GetInst(out nameOrg, out id, out typeId);
            while (TargetNextDept())
            { }
            if (TargetNextDept())
            {
                string deptType;
                GetDept(out deptType, out nameDept, out id, out typeId);
                if(typeId == "HER")
                {
                    idDept = id;
                    return;
                }
                // With the first dept on the cursor, these walks read that dept's additional ids;
                // the empty loop resets the enumerator so the search starts at the first id.
                while (GetNextAdditionalId(out id, out typeId))
                { }
                while (GetNextAdditionalId(out id, out typeId))
                {
                    if (typeId == "HER")
                    {
                        idDept = id;
                        return;
                    }
                }
            }
        }

        /// <summary>
        /// Collects the Inst's name and ids (its own id plus additional ids) into one OrgIdent,
        /// then builds one OrgIdent per Dept in the same way. Returns null when the HCP has no
        /// Inst.
        /// </summary>
        protected OrgInst GetAllOrgIdsFromHCP()
        {
            string id;
            string typeId;
            string name;
            string medSpeciality;
            bool inst;
            bool hcProf;
            GetHCP(out medSpeciality, out inst, out hcProf);
            if (!inst)
            {
                return null;
            }

            TargetInst();
            GetInst(out name, out id, out typeId);
            List<Identifier> ids = new List<Identifier>();

            if (typeId != null && id != null)
            {
                ids.Add(new Identifier(id, typeId));
            }
            // Arguments are passed in swapped order, so typeId receives the id and id receives the
            // type. Identifier(typeId, id) below therefore gets the id first, the same order as
            // Identifier(id, typeId) above.
            while (GetNextAdditionalId(out typeId, out id))
            {
            }
            while (GetNextAdditionalId(out typeId, out id))
            {
                if (typeId != null && id != null)
                {
                    ids.Add(new Identifier(typeId, id));
                }
            }
            OrgIdent orgInst = new OrgIdent(name, ids);
            List<OrgIdent> others = new List<OrgIdent>();

            // Drains the dept cursor so the next loop visits every dept from the first.
            while (TargetNextDept())
            { }
            while (TargetNextDept())
            {
                string deptType;
                GetDept(out deptType,out name,out id, out typeId);
                ids = new List<Identifier>();
                if (id != null && typeId != null)
                {
                    ids.Add(new Identifier(id, typeId));
                }
                // Inside the dept loop the current target is that dept, so these reads return the
                // dept's additional ids and not the Inst's.
                while (GetNextAdditionalId(out typeId, out id))
                {
                }
                while (GetNextAdditionalId(out typeId, out id))
                {
                    if (id != null && typeId != null)
                    {
                        ids.Add(new Identifier(typeId, id));
                    }
                }
                others.Add(new OrgIdent(name, ids));
            }
            return new OrgInst(orgInst, others);
        }

        /// <summary>
        /// With an Inst, returns the first HCPerson with a non-empty name, or the last person read,
        /// or nulls when there are no persons. Without an Inst, reads the HCP's HCProf.
        /// </summary>
        protected void GetPerson(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;
            string medSpeciality;
            bool inst;
            bool hcProf;
            GetHCP(out medSpeciality, out inst, out hcProf);

            if (inst)
            {
                TargetInst();
                while (TargetNextHCPerson())
                { }
                while (TargetNextHCPerson())
                {
                    GetHCPerson(out name, out id, out typeId);
                    if (!String.IsNullOrEmpty(name))
                    {
                        return;
                    }
                }
            }
            else
            {
                TargetHCProf();
                string type;
                GetHCProf(out type, out name, out id, out typeId);
            }
        }
        #endregion


        #region IApprecInfoConsumer Members

        /// <summary>
        /// Maps the enum to status codes: ok to "1", avvist to "2", ok_feil_i_delmelding to "3".
        /// Any other value leaves the status null before calling the string overload.
        /// </summary>
        public void AddAppRec(string softwareName, string softwareVersion, DateTime genDate, AppRecCommon.AppRecStatus status, bool isCopyRecipient)
        {
            string statusString = null;
            switch (status)
            {
                case AppRecCommon.AppRecStatus.ok:
                    statusString = "1";
                    break;
                case AppRecCommon.AppRecStatus.avvist:
                    statusString = "2";
                    break;
                case AppRecCommon.AppRecStatus.ok_feil_i_delmelding:
                    statusString = "3";
                    break;
            }
            AddAppRec(softwareName, softwareVersion, genDate, statusString, isCopyRecipient);
        }
        public bool UseRecipientForApprec { get; set; } = false;
        /// <summary>
        /// Reads the tree directly without the target stack, so the cursor is untouched. Collects
        /// every receiver Dept id whose id type is "HER". Only when there are no depts at all does
        /// it fall back to the Inst's id if that is typed HER. Example: depts typed HER and ENH
        /// give one id; depts with none typed HER give an empty list.
        /// </summary>
        public List<string> GetReceiverIdList()
        {
            List<string> result = new List<string>();

            if (_appRec.__Receiver is null)
                return result;

            DeptCollection deptCollection = _appRec.__Receiver.__HCP?.__Inst?.__DeptCollection;

            if (deptCollection is not null)
            {
                foreach (Dept dept in deptCollection)
                {
                    if (dept.__TypeId is not null && dept.__TypeId.__V == "HER")
                        result.Add(dept.__Id);
                }
            }

            if (deptCollection is null || deptCollection.Count == 0)
            {
                if (_appRec.__Receiver.__HCP?.__Inst?.__TypeId?.__V == "HER")
                {
                    result.Add(_appRec.__Receiver.__HCP.__Inst.__Id);
                }
            }
            return result;
        }

        /// <summary>
        /// Same rule as GetReceiverIdList, applied to the Sender: dept HER ids first, and the Inst
        /// HER id only when there are no depts.
        /// </summary>
        public List<string> GetSenderIdList()
        {
            List<string> result = new List<string>();

            if (_appRec.__Sender is null)
                return result;

            DeptCollection deptCollection = _appRec.__Sender.__HCP?.__Inst?.__DeptCollection;

            if (deptCollection is not null)
            {
                foreach (Dept dept in deptCollection)
                {
                    if (dept.__TypeId is not null && dept.__TypeId.__V == "HER")
                        result.Add(dept.__Id);
                }
            }

            if (deptCollection is null || deptCollection.Count == 0)
            {
                if (_appRec.__Sender.__HCP?.__Inst?.__TypeId?.__V == "HER")
                {
                    result.Add(_appRec.__Sender.__HCP.__Inst.__Id);
                }
            }
            return result;
        }

        /// <summary>
        /// Fills a receipt whose header already exists. The original message's sender becomes the
        /// receipt's receiver and the original recipient becomes its sender. The order matters:
        /// each AddReceiver or AddSender resets the cursor onto its own HCP, and SetHCP must run
        /// right after it to fill that HCP.
        /// </summary>
        public void SetApprecInfo(HcpInfo sender, HcpInfo recipient, MessageInfo messageInfo)
        {
            AddOriginalMsgId(messageInfo.ExternalMessageTypeId, messageInfo.MessageDate, messageInfo.OriginalMsgId);

            AddReceiver(sender.MedSpeciality);

            SetHCP(this, sender);

            AddSender(recipient.MedSpeciality);

            SetHCP(this, recipient);

        }

        /// <summary>
        /// Adds the address, the Inst with its ids, depts and persons, and the HCProf to the HCP
        /// currently on the cursor. Depts, Persons and every non-Inst AdditionalIdList are
        /// enumerated without null checks, so they must be non-null. After AddInst the Inst is on
        /// the cursor, so the first additional ids attach to it.
        /// </summary>
        private void SetHCP(IAppRecHandler appRec, HcpInfo info)
        {
            if (info.Addresss != null)
            {
                ApprecAddress a = info.Addresss;
                appRec.AddAddress(a.type, a.streetAdr, a.postalCode, a.city, a.county, a.country);
            }
            if (info.Inst != null)
            {
                InstInfo iinfo = info.Inst;
                appRec.AddInst(iinfo.Name, iinfo.Id, iinfo.TypeId);
                if (iinfo.AdditionalIdList != null)
                {
                    foreach (HcpInfoId id in iinfo.AdditionalIdList)
                    {
                        appRec.AddAdditionalId(id.Id, id.Type);
                    }
                }

                foreach (DeptInfo di in iinfo.Depts)
                {
                    appRec.AddDept(di.Type, di.Name, di.Id, di.TypeId);
                    foreach (HcpInfoId id in di.AdditionalIdList)
                    {
                        appRec.AddAdditionalId(id.Id, id.Type);
                    }
                    // Pops the dept just added so the next AddDept or AddHCPerson finds the Inst
                    // and not this dept.
                    appRec.StepOut();
                }

                foreach (PersonInfo pi in iinfo.Persons)
                {
                    appRec.AddHCPerson(pi.Name, pi.Id, pi.TypeId);
                    foreach (HcpInfoId id in pi.AdditionalIdList)
                    {
                        appRec.AddAdditionalId(id.Id, id.Type);
                    }
                    appRec.StepOut();
                }
            }

            if (info.Prof != null)
            {
                ProfInfo pinfo = info.Prof;
                // AddHCProf looks up the HCP through GetTarget, which may have an Inst pushed
                // above it, and pushes the new HCProf so the ids below attach to it.
                appRec.AddHCProf(pinfo.Type, pinfo.Name, pinfo.Id, pinfo.TypeId);
                foreach (HcpInfoId id in pinfo.AdditionalIdList)
                {
                    appRec.AddAdditionalId(id.Id, id.Type);
                }
            }
        }

        #endregion
    }
}
