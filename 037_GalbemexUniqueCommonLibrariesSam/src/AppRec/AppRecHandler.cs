/*
 * Builds and reads an application receipt (AppRec) held as an XML-serializable object tree rooted
 * in _appRec. The tree is either created empty or deserialized from a stream, optionally checked
 * against the AppRec 2004-11-21 schema. Navigation uses the base class target stack. PushAppRec
 * clears the stack and pushes the root, the Target* and Add* methods push child nodes (Sender or
 * Receiver, then HCP, then Inst or HCProf, then Dept or HCPerson), and the Get* methods read from
 * whatever node is current, so call order decides where data is written or read. Building a
 * receipt starts with AddAppRec, which creates Sender and Receiver; party details, the original
 * message id and errors follow, for example through SetApprecInfo. The ICompleteMessage members
 * save the stack under one fixed key, navigate, read and restore it, so the caller's position
 * survives them.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml.Schema;
using System.Xml.XPath;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec
{
  
    /// <summary>
    /// Handler for one AppRec message. Every method that calls PushAppRec resets the navigation
    /// position to the message root.
    /// </summary>
    public class AppRecHandler : MessageHandler, IAppRecHandler, IKithMessage, ICompleteMessage, IMessage, IApprecInfoConsumer
    {
        /// <summary>
        /// Root of the message tree. PushAppRec throws MandatoryTagMissingException while this is
        /// null; AddAppRec recreates it in that case.
        /// </summary>
        private XmlClasses.AppRec _appRec;
        /// <summary>
        /// Position in the error list, shared by both GetNextError overloads and by GetStatus. It
        /// is set back to null only when a walk runs past the last error, so a walk that stops
        /// early resumes at the next error on the following call.
        /// </summary>
        private IEnumerator _enumError = null;
        private const string restorePoint = "AppRecHandlerRestorePoint";
#region internal methods
        /// <summary>
        /// Looks up a coded value against a code list named by a string. If the base lookup throws
        /// for any reason, it returns a CV that carries only the raw value, so unknown codes never
        /// abort building or reading.
        /// </summary>
        protected override global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV GetCV(string code, string V)
        {
            try
            {
                return base.GetCV(code, V);
            }
            catch
            {
                return new Kith.XmlClasses.CV { __V = V };
            }
        }           
        /// <summary>
        /// Same fallback as the string overload, for code lists given as a KithCode enum value.
        /// </summary>
        protected override global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV GetCV(MessageCode.KithCode code, string V)
        {
            try
            {
                return base.GetCV(code, V);
            }
            catch
            {
                return new Kith.XmlClasses.CV { __V = V };
            }
        }
        /// <summary>
        /// Same fallback for simple codes (CS): on any failure the result holds only the raw value,
        /// with no display name.
        /// </summary>
        protected override global::Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS GetCS(MessageCode.KithCode code, string V)
        {
            try
            {
                return base.GetCS(code, V);
            }
            catch
            {
                return new Kith.XmlClasses.CS { __V = V };
            }
        }           

        public bool UseRecipientForApprec { get; set; }

        /// <summary>
        /// Starts an empty message tree and positions the target stack on its root.
        /// </summary>
        internal AppRecHandler()
        {
            _appRec = new XmlClasses.AppRec();
            PushAppRec();
        }          
        
        /// <summary>
        /// Parses the stream into the message tree; verifySchema is passed on to the base
        /// deserializer, and PushAppRec then positions the target stack on the root.
        /// </summary>
        internal AppRecHandler(Stream xmlStream, bool verifySchema)
        {
            _appRec = DeserializeMessage<Messages.AppRec.XmlClasses.AppRec>(xmlStream,verifySchema,false);
            PushAppRec();
        }
       
        protected override object RootNode
        {
            get { return _appRec; }
        }

        /// <summary>
        /// Builds a new schema set on every access, holding only the AppRec 2004-11-21 schema, with
        /// XmlResourceResolver used to resolve schema references.
        /// </summary>
        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                XmlSchemaSet schemaSet = new XmlSchemaSet();
                schemaSet = new XmlSchemaSet();
                schemaSet.XmlResolver = new XmlResourceResolver();
                schemaSet.Add(Namespaces.AppRec_v1_2004_11_21.schema);
                return schemaSet;
            }
        }

        protected override string SerializeToNamespace
        {
            get { return "http://www.kith.no/xmlstds/apprec/2004-11-21"; }
        }

        protected override string XsltResourceName()
        {
            return "Apprec.xslt";
        }

        protected override string SchemaLocation
        {
            get { return "AppRec-v1-2004-11-21.xsd"; }
        }

        /// <summary>
        /// Converts the status code to AppRecCommon.Status. For any status other than Ok, it joins
        /// the display names of all errors with line breaks. With errors "A" and "B", the first
        /// call yields "A", the loop yields "B", and the third call returns false and resets the
        /// iterator, giving "A\r\nB" on Windows. Because GetAppRec runs first, the target stack
        /// ends up reset to the root.
        /// </summary>
        public AppRecCommon.Status GetStatus(out string error)
        {
            string MsgType, MIGVersion, softwareName, softwareVersion, id, status;
            DateTime genDate;
            GetAppRec(out MsgType, out MIGVersion, out softwareName, out softwareVersion, out genDate, out id, out status);

            AppRecCommon.Status st = AppRecCommon.GetStatusEnum(status);
            StringBuilder sb = new StringBuilder();
            error = null;
            if(st != AppRecCommon.Status.Ok)
            {
                string errorCode, errorKodeverk, errorDn;
                // This first call is made without checking its result, so the first error is never
                // prefixed with a line break. With no error collection, errorDn stays null, Append
                // adds nothing, and error ends up as an empty string rather than null.
                GetNextError(out errorCode, out errorKodeverk, out errorDn);
                sb.Append(errorDn);
                while(GetNextError(out errorCode, out errorKodeverk, out errorDn))
                {
                    sb.AppendLine();
                    sb.Append(errorDn);
                }
                error = sb.ToString();
            }
            return st;
        }



        /// <summary>
        /// Reads the header fields of the receipt. The message type and status come back as the
        /// plain code values of their CS elements. PushAppRec clears any navigation the caller had
        /// set up.
        /// </summary>
        public void GetAppRec(out string msgType, out string MIGVersion, out string softwareName, out string softwareVersion, out DateTime genDate, out string id, out string status)
        {
            XmlClasses.AppRec appRec = PushAppRec();
            msgType = GetCSValue(appRec.__MsgType);
            MIGVersion = appRec.__MIGversion;
            softwareName = appRec.__SoftwareName;
            softwareVersion = appRec.__SoftwareVersion;
            genDate = appRec.__GenDate;
            id = appRec.__Id;
            status = GetCSValue(appRec.__Status);
        }

        /// <summary>
        /// Fills the header and creates fresh Sender and Receiver nodes. Any HCP added to them
        /// earlier is dropped, so AddSender, AddReceiver and SetApprecInfo must come after this
        /// call. The message type is always APPREC, and the status string is resolved in code list
        /// 8258.
        /// </summary>
        public void AddAppRec(string softwareName, string softwareVersion, DateTime genDate, string status, bool isCopyRecipient)
        {
            if (_appRec == null)
            {
                _appRec = new XmlClasses.AppRec();
            }

            XmlClasses.AppRec appRec = PushAppRec();
            appRec.__MsgType = GetCS(MessageCode.KithCode.code_8279_MeldingensFunksjon, "APPREC");
            appRec.__MIGversion = "1.0 2004-11-21";
            appRec.__SoftwareName = softwareName;
            appRec.__SoftwareVersion = softwareVersion;
            appRec.GenDate = GetDateTime(genDate);
            // Every call generates a new GUID, so calling this twice gives the receipt a different
            // id.
            appRec.__Id = Guid.NewGuid().ToString();
            appRec.__Status = GetCS(MessageCode.KithCode.code_8258_StatusForMottakAvMelding, status);

            //Add sender
            appRec.__Sender = new Sender();
            appRec.__Sender.__Role = new Role();
            // The sender role depends on whether the receipt comes from a copy recipient (COP) or
            // from the requester (REQ). The receiver role is always RECEIVER.
            if(isCopyRecipient)
            {
                appRec.__Sender.__Role.__V = "COP";
                appRec.__Sender.__Role.__DN = "Kopimottaker";
            }
            else
            {
                appRec.__Sender.__Role.__V = "REQ";
                appRec.__Sender.__Role.__DN = "Rekvirent";
            }

            //Add receiver
            appRec.__Receiver = new Receiver();
            appRec.__Receiver.__Role = new Role();
            appRec.__Receiver.__Role.__V = "RECEIVER";
            appRec.__Receiver.__Role.__DN = "Mottaker";
        }

        /// <summary>
        /// Reads the reference to the message being acknowledged and throws
        /// MandatoryTagMissingException when it is absent. The out parameters id and msgType are
        /// nulled first, so they are defined even when the exception is thrown.
        /// </summary>
        public void GetOriginalMsgId(out string msgType, out DateTime issueDate, out string id)
        {
            id = null; msgType = null;
            OriginalMsgId originalMsgId = PushAppRec().__OriginalMsgId;
            if (originalMsgId == null)
            {
                throw new MandatoryTagMissingException("OriginalMsgId");
            }
            // Leaves OriginalMsgId as the current target, so after this call the caller's position
            // is the OriginalMsgId node, not the root.
            PushTarget(originalMsgId);

            msgType = GetCSValue(originalMsgId.__MsgType);
            issueDate = originalMsgId.__IssueDate;
            id = originalMsgId.__Id;

        }

        /// <summary>
        /// Replaces any existing OriginalMsgId. The message type is resolved against code list
        /// 8279, the same list used for the receipt's own type.
        /// </summary>
        public void AddOriginalMsgId(string msgType, DateTime issueDate, string id)
        {
            XmlClasses.AppRec appRec = PushAppRec();
            appRec.__OriginalMsgId = new OriginalMsgId();
            appRec.__OriginalMsgId.__MsgType = GetCS(MessageCode.KithCode.code_8279_MeldingensFunksjon, msgType);
            appRec.__OriginalMsgId.IssueDate = GetDateTime(issueDate);
            appRec.__OriginalMsgId.__Id = id;
        }


        //Når status er avvist eller ok med feil

        public bool GetNextError(out string error, out string errorKodeverk)
        {
            errorKodeverk = null;
            error = null;


            // PushAppRec resets the target stack on every call, but iteration state lives in
            // _enumError, so repeated calls still advance through the list.
            XmlClasses.AppRec appRec = PushAppRec();
            if (appRec.__ErrorCollection == null)
            {
                return false;
            }

            // A new enumerator is taken only at the start of a walk; later calls continue from the
            // shared position.
            if (_enumError == null)
            {
                _enumError = appRec.__ErrorCollection.GetEnumerator();
            }

            // Clearing the enumerator on exhaustion lets the next call start again from the first
            // error.
            if (!_enumError.MoveNext())
            {
                _enumError = null;
                return false;
            }

            error = GetCVValue((Kith.XmlClasses.CV)(_enumError.Current));
            errorKodeverk = GetCVKodeverk((Kith.XmlClasses.CV)(_enumError.Current));

            return true;
        }
        /// <summary>
        /// Same walk as the two-value overload, sharing the same _enumError position, and it also
        /// returns the display name. Mixing the two overloads advances one common iterator.
        /// </summary>
        public bool GetNextError(out string error, out string errorKodeverk, out string errorDN)
        {
            errorKodeverk = null;
            error = null;
            errorDN = null;


            XmlClasses.AppRec appRec = PushAppRec();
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

            error = GetCVValue((Kith.XmlClasses.CV)(_enumError.Current));
            errorKodeverk = GetCVKodeverk((Kith.XmlClasses.CV)(_enumError.Current));
            // The display name is what GetStatus joins into its error text.
            errorDN = GetCVDN((Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV)(_enumError.Current));


            return true;
        }

        /// <summary>
        /// Appends one error, creating the collection on first use. Duplicates are kept.
        /// </summary>
        public void AddError(string error, string errorKodeverk)
        {
            XmlClasses.AppRec appRec = PushAppRec();
            if (appRec.__ErrorCollection == null)
            {
                appRec.__ErrorCollection = new CVCollection();
            }
            // A null code list means the default list 8221 for application receipt errors.
            // Otherwise the named list is used, falling back to a bare value if the lookup fails.
            if (errorKodeverk == null)
            {
                appRec.__ErrorCollection.Add(GetCV(MessageCode.KithCode.code_8221_FeilmeldingerForApplikasjonskvittering, error));
            }
            else
            {
                appRec.__ErrorCollection.Add(GetCV(errorKodeverk, error));
            }
        }

        //HCP for Sender og Receiver
        public void GetHCP(out string medSpeciality, out bool inst, out bool hcProf)
        {
            // Requires an HCP as the current target, for example after TargetSender or
            // TargetReceiver. The two flags only report whether Inst or HCProf child nodes exist;
            // they do not move the target.
            hcProf = inst = false;
            HCP hCP = GetTarget<HCP>();
            medSpeciality = GetCVValue(hCP.__MedSpeciality);
            if(hCP.__Inst != null)
            {
                inst = true;
            }
            if(hCP.__HCProf != null)
            {
                hcProf = true;
            }
        }

        /// <summary>
        /// Pushes Sender and then a new HCP, so AddAddress, AddInst and AddHCProf that follow write
        /// to the sender. An empty or null specialty leaves MedSpeciality unset. Any HCP the sender
        /// already had is replaced.
        /// </summary>
        public void AddSender(string medSpeciality)
        {
            XmlClasses.AppRec appRec = PushAppRec();
            Sender sender = appRec.__Sender;
            PushTarget(sender);
            HCP HCP = new HCP();
            if (!(string.IsNullOrEmpty(medSpeciality)))
            {
                HCP.__MedSpeciality = GetCV(MessageCode.KithCode.code_8451_Fagomraade, medSpeciality);
            }
            PushTarget(HCP);
            // Sender comes from AddAppRec or from the parsed message; without it this assignment
            // dereferences null.
            sender.__HCP = HCP;
        }

        /// <summary>
        /// Mirror of AddSender for the receiver: it leaves the receiver's new HCP as the current
        /// target for the calls that follow.
        /// </summary>
        public void AddReceiver(string medSpeciality)
        {
            XmlClasses.AppRec appRec = PushAppRec();
            Receiver receiver = appRec.__Receiver;
            PushTarget(receiver);    
            HCP HCP = new HCP();
            if (!(string.IsNullOrEmpty(medSpeciality)))
            {
                HCP.__MedSpeciality = GetCV(MessageCode.KithCode.code_8451_Fagomraade, medSpeciality);
            }
            PushTarget(HCP);
            receiver.__HCP = HCP;
        }  

        /// <summary>
        /// Returns false, with every out value null, when the current HCP has no address. The coded
        /// fields come back as their plain code values.
        /// </summary>
        public bool GetAddress(out string type, out string streetAdr, out string postalCode, out string city, out string county, out string country, out string cityDistr)
        {
            cityDistr = null; country = null; county = null; city = null; postalCode = null; streetAdr = null; type = null;
            XmlClasses.Address address = GetTarget<HCP>().__Address;
            if(address == null)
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
        /// Creates the address only when missing, so tele addresses added earlier are kept while
        /// the other fields are overwritten. Type, county and country are resolved against code
        /// lists 3401, 3402 and 9043; city district is not written here.
        /// </summary>
        public void AddAddress(string type, string streetAdr, string postalCode, string city, string county, string country)
        {
            HCP target = GetTarget<HCP>();
            if (target.__Address == null)
            {
                target.__Address = new Address();
            }
            target.__Address.__Type = GetCS(MessageCode.KithCode.code_3401_Adressetype, type);
            target.__Address.__StreetAdr = streetAdr;
            target.__Address.__PostalCode = postalCode;
            target.__Address.__City = city;
            target.__Address.__County = GetCS(MessageCode.KithCode.code_3402_Kommunenummer, county);
            target.__Address.__Country = GetCS(MessageCode.KithCode.code_9043_Landkoder, country);
        }

        /// <summary>
        /// Get next tele address of current target, caller needs to step in before. Returns false if there is no more tele addresses
        /// </summary>
        public bool GetNextTeleAddress(out string address)
        {
            address = null;
            HCP HCP = GetTarget<HCP>();
            Address adr = HCP.__Address;
            if (adr == null)
            {
                return false;
            }
            // The tele-address position is stored on the HCP node itself, so each HCP has its own
            // walk, and that walk is independent of the target stack.
            Kith.XmlClasses.URL url = MessageHandlerTargetingBase.GetNext<Kith.XmlClasses.URL>(adr.__TeleAddressCollection, ref HCP.enumTele);
            if(url == null)
            {
                return false;
            }
            address = GetURLValue(url);
            return true;
        }

        /// <summary>
        /// Add tele address to current target, caller needs to step in and add address before
        /// </summary>
        public void AddTeleAddress(string address)
        {
            HCP HCP = GetTarget<HCP>();
            if (HCP.__Address == null)
            {
                HCP.__Address = new Address();
            }
            // The collection is created on first use, so calling this without AddAddress still
            // works; the address then has only tele entries.
            if(HCP.__Address.__TeleAddressCollection == null)
            {
                HCP.__Address.__TeleAddressCollection = new URLCollection();
            }
            HCP.__Address.__TeleAddressCollection.Add(GetURL(address));


        }


        /// <summary>
        /// Requires an HCProf as the current target, for example after TargetHCProf.
        /// </summary>
        public void GetHCProf(out string type, out string name, out string id, out string typeId)
        {
            HCProf hCProf = GetTarget<HCProf>();
            type = GetCSValue(hCProf.__Type);
            name = hCProf.__Name;
            id = hCProf.__Id;
            typeId = GetCSValue(hCProf.__TypeId);
        }

        /// <summary>
        /// Replaces any existing health professional on the current HCP and makes the new node the
        /// current target. Type and id type are resolved in code lists 9060 and 8116.
        /// </summary>
        public void AddHCProf(string type, string name, string id, string typeId)
        {
            HCP target = GetTarget<HCP>();
            HCProf hCProf = new HCProf();
            hCProf.__Type = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, type);
            hCProf.__Name = name;
            hCProf.__Id = id;
            hCProf.__TypeId = GetCS(MessageCode.KithCode.code_8116_IdTypeForPersoner, typeId);
            PushTarget(hCProf);
            target.__HCProf = hCProf;
        }

        /// <summary>
        /// Requires an Inst as the current target, for example after TargetInst.
        /// </summary>
        public void GetInst(out string name, out string id, out string typeId)
        {
            Inst inst = GetTarget<Inst>();
            name = inst.__Name;
            id = inst.__Id;
            typeId = GetCSValue(inst.__TypeId);
        }

        /// <summary>
        /// Replaces any existing institution on the current HCP and makes it the current target, so
        /// AddDept, AddHCPerson and AddAdditionalId that follow attach to it. The id type is
        /// resolved in code list 9051.
        /// </summary>
        public void AddInst(string name, string id, string typeId)
        {
            HCP target = GetTarget<HCP>();
            Inst inst = new Inst();
            inst.__Name = name;
            inst.__Id = id;
            inst.__TypeId = GetCS(MessageCode.KithCode.code_9051_IdTyperForOrganisatoriskeEnheter,typeId);
            PushTarget(inst);
            target.__Inst = inst;

        }

        /// <summary>
        /// Requires a Dept as the current target, for example after TargetNextDept returned true.
        /// </summary>
        public void GetDept(out string type, out string name, out string id, out string typeId)
        {
            Dept dept = GetTarget<Dept>();
            type = GetCSValue(dept.__Type);
            name = dept.__Name;
            id = dept.__Id;
            typeId = GetCSValue(dept.__TypeId);
        }

        /// <summary>
        /// Appends a department to the current Inst and makes it the current target. The caller has
        /// to step out again before adding a sibling. The department's Type is written as null.
        /// </summary>
        public void AddDept(string type, string name, string id, string typeId)
        {
            Inst target = GetTarget<Inst>();
            Dept dept = new Dept();
            dept.__Type = null;
            dept.__Name = name;
            dept.__Id = id;
            dept.__TypeId = GetCS(MessageCode.KithCode.code_9051_IdTyperForOrganisatoriskeEnheter,typeId);
            PushTarget(dept);
            if (target.__DeptCollection == null)
            {
                target.__DeptCollection = new DeptCollection();
            }
            target.__DeptCollection.Add(dept);
        }

        /// <summary>
        /// Requires an HCPerson as the current target, for example after TargetNextHCPerson
        /// returned true.
        /// </summary>
        public void GetHCPerson(out string name, out string id, out string typeId)
        {
            HCPerson person = GetTarget<HCPerson>();
            name = person.__Name;
            id = person.__Id;
            typeId = GetCSValue(person.__TypeId);
        }

        /// <summary>
        /// Appends a person to the current Inst, creating the collection on first use, and makes
        /// the person the current target.
        /// </summary>
        public void AddHCPerson(string name, string id, string typeId)
        {
            Inst target = GetTarget<Inst>();
            HCPerson person = new HCPerson();
            person.__Name = name;
            person.__Id = id;
            person.__TypeId = GetCS(MessageCode.KithCode.code_8116_IdTypeForPersoner,typeId);
            PushTarget(person);
            if (target.__HCPersonCollection == null)
            {
                target.__HCPersonCollection = new HCPersonCollection();
            }
            target.__HCPersonCollection.Add(person);
        }

        /// <summary>
        /// Walks the additional ids of the current target through the enumerator that target
        /// exposes. It returns false when there is none.
        /// </summary>
        public bool GetNextAdditionalId(out string id, out string type)
        {
            type = null;
            id = null;
            IEnumerator enumAddId = GetTarget<IAdditionalIdCollectionParent>().AdditionalIdEnumerator;
            if (enumAddId == null)
            {
                return false;
            }
            if (!enumAddId.MoveNext())
            {
                // Reset on exhaustion is what makes the calling pattern of one draining loop
                // followed by a second loop work. The draining loop ends by resetting, so the
                // second loop starts again at the first id, whatever position an earlier partial
                // walk left behind.
                enumAddId.Reset();
                return false;
            }
            AdditionalId additionalId = (AdditionalId)(enumAddId.Current);
            id = additionalId.__Id;
            type = GetCSValue(additionalId.__Type);
            return true;
        }

        /// <summary>
        /// Attaches an id to whichever current target holds additional ids (Inst, Dept, HCPerson or
        /// HCProf as used in SetHCP). Type is resolved in code list 8268, and the collection is
        /// created on first use.
        /// </summary>
        public void AddAdditionalId(string id, string type)
        {
            IAdditionalIdCollectionParent parent = GetTarget<IAdditionalIdCollectionParent>();
            XmlClasses.AdditionalId additionalId = new XmlClasses.AdditionalId();
            additionalId.__Id = id;
            additionalId.__Type = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon,type);
            if (parent.AdditionalIdCollection == null)
            {
                parent.AdditionalIdCollection = new AdditionalIdCollection();
            }
            parent.AdditionalIdCollection.Add(additionalId);
        }

        #endregion   internal methods





#region Targeting support


        /// <summary>
        /// Resets to the root, then pushes Sender and its HCP. On false the stack is left partly
        /// built (root alone, or root plus Sender), so callers should check the result before
        /// calling HCP readers.
        /// </summary>
        public bool TargetSender()
        { 
            XmlClasses.AppRec appRec = PushAppRec();
            Sender sender = appRec.__Sender;
            if (sender == null)
            {
                return false;
            }
            PushTarget(sender);
            HCP HCP = sender.__HCP;
            if (HCP == null)
            {
                return false;
            }
            PushTarget(HCP);
            return true;
        }

        /// <summary>
        /// Same as TargetSender for the receiver side, with the same partial-stack state on false.
        /// </summary>
        public bool TargetReceiver()
        {
            XmlClasses.AppRec appRec = PushAppRec();
            Receiver receiver = appRec.__Receiver;
            if (receiver == null)
            {
                return false;
            }
            PushTarget(receiver);
            HCP HCP = receiver.__HCP;
            if (HCP == null)
            {
                return false;
            }
            PushTarget(HCP);
            return true;

        }

        /// <summary>
        /// Pushes the current HCP's institution. It returns false and leaves the stack unchanged
        /// when there is none.
        /// </summary>
        public bool TargetInst()
        {
            XmlClasses.Inst inst = GetTarget<HCP>().__Inst;
            if (inst == null)
            { 
                return false;
            }
            PushTarget(inst);
            return true;
        }

        /// <summary>
        /// Pushes the current HCP's health professional, or returns false without changing the
        /// stack.
        /// </summary>
        public bool TargetHCProf()
        {
            HCProf hcProf = GetTarget<HCP>().__HCProf;
            if(hcProf == null)
            {
                return false;
            }
            PushTarget(hcProf);
            return true;
        }

        /// <summary>
        /// Steps out of a Dept first so that repeated calls move between sibling departments
        /// instead of nesting. The position is kept in the Inst's enumDept field.
        /// </summary>
        public bool TargetNextDept()
        {
            StepOutIfCurrentTargetTypeOf<Dept>();
            Inst inst = GetTarget<Inst>();
            return TargetNext(inst.__DeptCollection, ref inst.enumDept) ;
        }

        /// <summary>
        /// Same stepping as TargetNextDept for persons, using the Inst's enumHCPerson position.
        /// </summary>
        public bool TargetNextHCPerson()
        {
            StepOutIfCurrentTargetTypeOf<HCPerson>();
            Inst inst = GetTarget<Inst>();
            return TargetNext(inst.__HCPersonCollection, ref inst.enumHCPerson);
        }
    #endregion

#region IKithmessage methods

        /// <summary>
        /// Validation is not offered through this interface and always throws.
        /// </summary>
        public void Validate()
        {
            throw new NotSupportedException();
        }        

        #endregion
#region ICompleteMessage methods
        public MessageType MessageType
        {
            get { return MessageType.APPREC; }
        }

        public MessageVersion MessageVersion
        {
            get { return MessageVersion.v10; }
        }

        public string ExternalMessageTypeId
        {
            get { return "APPREC"; }
        }


        /// <summary>
        /// A receipt carries no patient data, so this and the two identity number properties always
        /// return null.
        /// </summary>
        public DateTime? DateOfBirth
        {
            get { return null; }
        }

        public String Personnummer
        {
            get { return null; }
        }
        public String Fodselsnummer
        {
            get { return null; }
        }

        /// <summary>
        /// Save, read, restore: GetAppRec resets the stack to the root, so without the save and
        /// restore a caller's navigation would be lost.
        /// </summary>
        public string MessageId
        {
            get
            {
                SaveTargetStack(restorePoint);
                string MsgType, MIGVersion, softwareName, softwareVersion, id, status;
                DateTime genDate;
                GetAppRec(out MsgType, out MIGVersion, out softwareName, out softwareVersion, out genDate, out id, out status);
                RestoreTargetStack(restorePoint);
                return id;
            }
        }

        /// <summary>
        /// Returns the id of the acknowledged message. GetOriginalMsgId throws
        /// MandatoryTagMissingException when the reference is absent, and in that case the restore
        /// line is not reached.
        /// </summary>
        public string RefToParent
        {
            get
            {
                SaveTargetStack(restorePoint);
                string id, type;
                DateTime issueDate;
                GetOriginalMsgId(out type, out issueDate, out id);
                RestoreTargetStack(restorePoint);
                return id;
            }
        }

        public string RefToConversation
        {
            get
            {
                return null;
            }
        }

        /// <summary>
        /// Returns the receipt's generation time, using the same save and restore around GetAppRec
        /// as MessageId.
        /// </summary>
        public DateTime MessageDate
        {
            get {
                SaveTargetStack(restorePoint);
                string MsgType, MIGVersion, softwareName, softwareVersion, id, status;
                DateTime genDate;
                GetAppRec(out MsgType, out MIGVersion, out softwareName, out softwareVersion, out genDate, out id, out status);
                RestoreTargetStack(restorePoint);
                return genDate;
            }
        }

        //Rekvirent
        public void SenderTopOrg(out string name, out string id, out string typeId)
        {
            // The result of TargetSender is not checked here, so the readers below rely on the
            // sender having an HCP.
            SaveTargetStack(restorePoint);
            TargetSender();
            GetTopOrg(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        //Rekvirent
        public void SenderOrgAndDept(out string nameOrg, out string nameDept)
        {
            // Reads the sender's institution name and one department name, leaving the caller's
            // position unchanged.
            SaveTargetStack(restorePoint);
            TargetSender();
            GetOrgAndDept(out nameOrg, out nameDept);
            RestoreTargetStack(restorePoint);
        }        

        //Rekvirent
        public void SenderIds(out OrgInst orgInst)
        {
            // Returns null when the sender's HCP has no institution, because GetAllOrgIdsFromHCP
            // returns null in that case.
            SaveTargetStack(restorePoint);
            TargetSender();
            orgInst = GetAllOrgIdsFromHCP();
            RestoreTargetStack(restorePoint);
        }

        //Rekvirent
        public void SenderPerson(out string name, out string id, out string typeId)
        {
            // Reads the sender's contact person: a named HCPerson under the institution, or the
            // health professional when there is no institution.
            SaveTargetStack(restorePoint);
            TargetSender();
            GetPerson(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        //Utfører
        public void ReceiverTopOrg(out string name, out string id, out string typeId)
        {
            // Receiver counterpart of SenderTopOrg.
            SaveTargetStack(restorePoint);
            TargetReceiver();
            GetTopOrg(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        //Utfører
        public void ReceiverOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            // Reads the receiver institution's name and department, plus the department's HER id
            // when one is found.
            SaveTargetStack(restorePoint);
            TargetReceiver();
            GetOrgAndDeptWithHER(out nameOrg, out nameDept, out idDept);
            RestoreTargetStack(restorePoint);
        }
        


        //Utfører
        public void RecipientIds(out OrgInst orgInst, out List<OrgInst> others)
        {
            // others is always an empty list; only the receiver's own organisation is reported.
            SaveTargetStack(restorePoint);
            TargetReceiver();
            orgInst = GetAllOrgIdsFromHCP();
            others = new List<OrgInst>();
            RestoreTargetStack(restorePoint);
        }

        //Utfører
        public void ReceiverPerson(out string name, out string id, out string typeId)
        {
            // Receiver counterpart of SenderPerson.
            SaveTargetStack(restorePoint);
            TargetReceiver();
            GetPerson(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }
        
        // No API for patient, returns true
        public bool Patient(out string name, out DateTime? birthDate)
        {
            name = null; birthDate = null;
            return true;
        }
#endregion
#region Internal stuff

        /// <summary>
        /// Every navigation entry point goes through here. Clearing first guarantees that the stack
        /// holds only the root afterwards, and a null root raises MandatoryTagMissingException.
        /// </summary>
        private XmlClasses.AppRec PushAppRec()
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
        /// Returns the institution's name, id and id type. When the institution name is empty, it
        /// instead takes the first department reached whose name is non-empty, together with that
        /// department's id and id type. If no department qualifies, the values come from the last
        /// department visited. With no institution all three stay null.
        /// </summary>
        protected void GetTopOrg(out string name, out string id, out string typeId)
        {
            name = id = typeId = null;
            string medSpec;
            bool inst;
            bool hcProf;
            GetHCP(out medSpec, out inst, out hcProf);
            if (!inst)
            {
                return;
            }
            TargetInst();
            GetInst(out name, out id, out typeId);
            if (string.IsNullOrEmpty(name))
            {
                while (TargetNextDept()) ; //Jump to last dept
                while (TargetNextDept())
                {
                    string type;
                    GetDept(out type, out name, out id, out typeId);
                    // The loop stops at the first named department, so its id and id type are the
                    // ones returned with the name.
                    if (!string.IsNullOrEmpty(name))
                    {
                        break;
                    }
                }
            }
        }

        //Returns inst name and lowermost org name
        protected void GetOrgAndDept(out string nameOrg, out string nameDept)
        {
            // When there is no institution, both names stay null. The institution's id and id type
            // are read into locals and then discarded.
            nameOrg = nameDept = null;
            string id = null;
            string typeId = null;
            bool hcProf, inst;
            string medSpec;
            GetHCP(out medSpec, out inst, out hcProf);
            if (!inst)
            {
                return;
            }
            TargetInst();
            GetInst(out nameOrg, out id, out typeId);
            while (TargetNextDept()) ; //Jump to last dept
            // Takes only the one department reached by this single step after the drain loop; its
            // id and id type are discarded.
            if (TargetNextDept())
            {
                string type;
                GetDept(out type, out nameDept, out id, out typeId);
            }
        }

        //Returns inst name and lowermost org name
        protected void GetOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            // idDept stays null unless a HER id is found on the department itself or among its
            // additional ids.
            nameOrg = nameDept = idDept = null;
            string id = null;
            string typeId = null;
            bool hcProf, inst;
            string medSpec;
            GetHCP(out medSpec, out inst, out hcProf);
            if (!inst)
            {
                return;
            }
            TargetInst();
            GetInst(out nameOrg, out id, out typeId);
            while (TargetNextDept()) ; //Jump to last dept
            if (TargetNextDept())
            {
                string type;
                GetDept(out type, out nameDept, out id, out typeId);
                // The department's own id is preferred when its id type is HER.
                if (typeId == "HER")
                {
                    idDept = id;
                }
                else
                {
                    while (GetNextAdditionalId(out id, out typeId)) ;
                    // The target is the department just reached, so these are that department's
                    // additional ids. The drain loop above resets the enumerator, so this loop
                    // scans from the first id and stops at the first one of type HER.
                    while (GetNextAdditionalId(out id, out typeId))
                    {
                        if (typeId == "HER")
                        {
                            idDept = id;
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Builds an OrgInst from the current HCP: the institution's name with all of its complete
        /// identifiers, plus one OrgIdent per department. It returns null when there is no
        /// institution.
        /// </summary>
        protected OrgInst GetAllOrgIdsFromHCP()
        {
            string name, id, typeId, medSpec;
            bool inst, hcProf;
            GetHCP(out medSpec, out inst, out hcProf);
            if (!inst)
            {
                return null;
            }
            TargetInst();
            GetInst(out name, out id, out typeId);
            List<Identifier> ids = new List<Identifier>();
            // Only pairs where both id and type are present are kept. For example, an institution
            // with id 123 of type HER and an additional id 456 of type ENH gives [(123, HER),
            // (456, ENH)].
            if(id != null && typeId != null)
            {
                ids.Add(new Identifier(id, typeId)); 
            }

            while (GetNextAdditionalId(out id, out typeId)) ;
            // While the Inst is the current target, this reads the institution's additional ids,
            // starting from the first because the drain loop reset them.
            while (GetNextAdditionalId(out id, out typeId))
            {
                if (id != null && typeId != null)
                {
                    ids.Add(new Identifier(id, typeId));
                }
            }
            // The OrgIdent for the institution is built before the department walk, because that
            // walk reuses the name, id and typeId variables.
            OrgIdent topOrgIdent = new OrgIdent(name, ids);
            List<OrgIdent> orgIdentList = new List<OrgIdent>();
            //NB no inverted hierachy
            while (TargetNextDept()) ; //Jump to last dept
            // For each department the target is that Dept, so the inner loops collect that
            // department's own additional ids into a fresh list.
            while (TargetNextDept())
            {
                string type;
                GetDept(out type, out name, out id, out typeId);
                ids = new List<Identifier>();
                if (id != null && typeId != null)
                {
                    ids.Add(new Identifier(id, typeId));
                }
                while (GetNextAdditionalId(out id, out typeId)) ;
                while (GetNextAdditionalId(out id, out typeId))
                {
                    if (id != null && typeId != null)
                    {
                        ids.Add(new Identifier(id, typeId));
                    }
                }
                orgIdentList.Add(new OrgIdent(name, ids));
            }
            return new OrgInst(topOrgIdent, orgIdentList);
        }

        /// <summary>
        /// With an institution, it returns the first HCPerson reached whose name is non-empty; if
        /// none is named, the values come from the last person visited, or stay null when there are
        /// none. Without an institution, it reads the health professional instead.
        /// </summary>
        protected void GetPerson(out string name, out string id, out string typeId)
        {
            name = id = typeId = null;
            string medSpec;
            bool inst;
            bool hcProf;
            GetHCP(out medSpec, out inst, out hcProf);
            if (inst)
            {
                TargetInst();
                while (TargetNextHCPerson()) ; //Jump to last HCPers
                // Each step overwrites the out values, which is why an unnamed last person can end
                // up as the result.
                while (TargetNextHCPerson())
                {
                    GetHCPerson(out name, out id, out typeId);
                    if (!string.IsNullOrEmpty(name))
                    {
                        return;
                    }
                }
            }
            else
            {
                // The result of TargetHCProf is not checked, so an HCP that has neither an
                // institution nor a professional depends on what GetTarget<HCProf> does.
                TargetHCProf();
                string type;
                GetHCProf(out type, out name, out id, out typeId);
                return;
            }
        }

        #endregion

        /// <summary>
        /// Maps the status enum to codes in list 8258: ok to 1, avvist to 2, ok_feil_i_delmelding
        /// to 3. Any other value passes a null status to the string overload.
        /// </summary>
        public void AddAppRec(string softwareName, string softwareVersion, DateTime genDate,AppRecCommon.AppRecStatus status, bool isCopyRecipient)
        {
            string statusValue = null;
            switch (status)
            {
                case AppRecCommon.AppRecStatus.ok:
                    statusValue = "1";
                    break;
                case AppRecCommon.AppRecStatus.avvist:
                    statusValue = "2";
                    break;
                case AppRecCommon.AppRecStatus.ok_feil_i_delmelding:
                    statusValue = "3";
                    break;
            }
            AddAppRec(softwareName, softwareVersion, genDate, statusValue, isCopyRecipient);
        }




        /// <summary>
        /// Returns the HER ids of the receiver institution's departments. Only when there are no
        /// departments at all does it fall back to the institution's own id if that is of type HER.
        /// With departments present but none of type HER, the list is empty even if the institution
        /// has a HER id.
        /// </summary>
        public List<string> GetReceiverIdList()
        {
            List<string> ids = new List<string>();
            // This reads the message directly without using the target stack. A sender or receiver
            // without HCP or Inst gives an empty list.
            Receiver receiver = _appRec.__Receiver;
            if (receiver == null)
            {
                return ids;
            }
            var orgs = receiver.__HCP?.__Inst?.__DeptCollection;
            if (orgs != null)
            {
                foreach (Dept org in orgs)
                {
                    if (org.__TypeId != null && org.__TypeId.__V == "HER")
                    {
                        ids.Add(org.__Id);
                    }
                }
            }
            // Zero departments and a missing collection are handled alike, so an empty collection
            // parsed from XML still reaches the institution fallback.
            if (orgs == null || orgs.Count == 0)
            {
                if (receiver.__HCP?.__Inst?.__TypeId != null && receiver.__HCP.__Inst.__TypeId.__V == "HER")
                {
                    ids.Add(receiver.__HCP.__Inst.__Id);
                }
            }
            return ids;
        }

        /// <summary>
        /// Same rules as GetReceiverIdList, applied to the sender side.
        /// </summary>
        public List<string> GetSenderIdList()
        {
            List<string> ids = new List<string>();
            Sender sender = _appRec.__Sender;
            if (sender == null)
            {
                return ids;
            }
            var orgs = sender.__HCP?.__Inst?.__DeptCollection;
            if (orgs != null)
            {
                foreach (Dept org in orgs)
                {
                    if (org.__TypeId != null && org.__TypeId.__V == "HER")
                    {
                        ids.Add(org.__Id);
                    }
                }
            }
            if (orgs == null || orgs.Count == 0)
            {
                if (sender.__HCP?.__Inst?.__TypeId != null && sender.__HCP.__Inst.__TypeId.__V == "HER")
                {
                    ids.Add(sender.__HCP.__Inst.__Id);
                }
            }
            return ids;
        }

        /// <summary>
        /// Fills the parties of a receipt for a received message. AddAppRec must run first so that
        /// Sender and Receiver exist. The original message's sender becomes this receipt's
        /// receiver, and its recipient becomes this receipt's sender.
        /// </summary>
        public void SetApprecInfo(HcpInfo sender, HcpInfo recipient, MessageInfo messageInfo)
        {
            AddOriginalMsgId(messageInfo.ExternalMessageTypeId, messageInfo.MessageDate, messageInfo.OriginalMsgId);           
            // AddReceiver leaves the receiver's new HCP as the current target, and SetHCP writes
            // into that target. AddSender then resets to the root before building the other side.
            AddReceiver(sender.MedSpeciality);
            SetHCP(this, sender);
            AddSender(recipient.MedSpeciality);
            SetHCP(this, recipient);
        }

        /// <summary>
        /// Writes one party into the current HCP through the public interface in this order:
        /// address, institution with its ids, departments, persons, professional. Only
        /// info.Inst.AdditionalIdList is checked for null. Depts, Persons and every other
        /// AdditionalIdList used here must be non-null, or the foreach throws.
        /// </summary>
        private void SetHCP(IAppRecHandler appRec, HcpInfo info)
        {
            
            // The address is added while the HCP is still the current target, before AddInst moves
            // the target down.
            if (info.Addresss != null)
            {
                var a = info.Addresss;
                appRec.AddAddress(a.type, a.streetAdr, a.postalCode, a.city, a.county, a.country);
            }

            if (info.Inst != null)
            {
                var inst = info.Inst;
                // After AddInst the Inst is current, so the additional ids that follow attach to
                // the institution.
                appRec.AddInst(inst.Name, inst.Id, inst.TypeId);
                if (inst.AdditionalIdList != null)
                {
                    foreach (var idx in inst.AdditionalIdList)
                    {
                        appRec.AddAdditionalId(idx.Id, idx.Type);
                    }
                }
                // Each AddDept makes the department current, so its additional ids attach to it.
                foreach (var dept in inst.Depts)
                {
                    appRec.AddDept(dept.Type, dept.Name, dept.Id, dept.TypeId);
                    foreach (var idx in dept.AdditionalIdList)
                    {
                        appRec.AddAdditionalId(idx.Id, idx.Type);
                    }
                    // Stepping out after each department returns the target to the institution
                    // before the next department or person is added.
                    appRec.StepOut();
                }
                foreach (var person in inst.Persons)
                {
                    appRec.AddHCPerson(person.Name, person.Id, person.TypeId);
                    foreach (var idx in person.AdditionalIdList)
                    {
                        appRec.AddAdditionalId(idx.Id, idx.Type);
                    }
                    appRec.StepOut();

                }
            }
            // AddHCProf makes the professional current, so the ids below are attached to the
            // professional.
            if (info.Prof != null)
            {
                var prof = info.Prof;
                appRec.AddHCProf(prof.Type, prof.Name, prof.Id, prof.TypeId);
                foreach (var idx in prof.AdditionalIdList)
                {
                    appRec.AddAdditionalId(idx.Id, idx.Type);
                }
            }
        }
    }
}
