/*
 * Wraps a MsgHead envelope and lets callers read and build it through a stack of current targets.
 * Each private Push helper clears the stack and rebuilds the path from the root MsgHead down to
 * MsgInfo, Sender or Receiver, and the Add*Target methods attach new elements and push them so
 * that later calls act on them. Read-only properties and info methods save the stack under one
 * shared name and restore it afterwards, so they can run mid-navigation without moving the
 * caller's target. Payload methods put XML documents into Document.RefDoc.Content and take them
 * out, and schema checking strips that content first. Certificate helpers sign the serialized
 * message and verify signatures, and further methods copy sender, receiver and other-receiver
 * organisation trees into application receipt builders.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Security.Cryptography.X509Certificates;
using System.Text.RegularExpressions;
using System.Xml;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead
{
    using MsgHead = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.XmlClasses.MsgHead;

    /// <summary>
    /// Navigation goes through inherited target-stack members such as TargetOrganisation,
    /// GetNextIdent and the save/restore pair; this class adds the entry points and element
    /// builders specific to MsgHead.
    /// </summary>
    public class MsgHeadHandler : MessageHandler, IMsgHeadHandler
    {

        /// <summary>
        /// The root of the message is set once in a constructor and never replaced, so every Push
        /// helper starts from the same object.
        /// </summary>
        private readonly MsgHead _msgHead;
        /// <summary>
        /// One name serves every save/restore pair in the class; each pair saves before navigating
        /// and restores on each of its return paths.
        /// </summary>
        private const string restorePoint = "MsgHeadHandlerRestorePoint";
        /// <summary>
        /// Hands the MsgHead object to the inherited code as the root it works on.
        /// </summary>
        protected override object RootNode { get { return _msgHead; } }


        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // A new set is built on every read, and the XmlResourceResolver is attached before
                // any Add so the schemas added below are resolved through it.
                XmlSchemaSet schemaSet = new XmlSchemaSet { XmlResolver = new XmlResourceResolver() };
                // The XML signature schema is added alongside MsgHead because the MsgHead carries
                // a Signature element, which Sign fills.
                schemaSet.Add(Namespaces.XmlDSIG.schema);
                schemaSet.Add(Namespaces.MsgHead_2006_05_24.schema);
                return schemaSet;
            }
        }

        /// <summary>
        /// Reads a MsgHead from the stream, checking it against the schema when verifySchema is
        /// true, and leaves the target stack holding only the root.
        /// </summary>
        public MsgHeadHandler(Stream ms, Boolean verifySchema)
        {
            // If the deserialized result is null, PushMsgHead below throws
            // MandatoryTagMissingException rather than leaving a handler without a root.
            _msgHead = DeserializeMessage<MsgHead>(ms, verifySchema);
            PushMsgHead();
        }

        /// <summary>
        /// Starts an empty MsgHead for building; MsgInfo still has to be added with
        /// AddMsgInfoTarget or AddMsgInfoWithMsgIdTarget before sender, receiver or info reads can
        /// succeed.
        /// </summary>
        public MsgHeadHandler()
        {
            _msgHead = new MsgHead();
            PushMsgHead();
        }

        /// <summary>
        /// Clears the whole target stack and pushes the root, so whatever the caller was targeting
        /// is lost; every other Push helper builds on this reset.
        /// </summary>
        private MsgHead PushMsgHead()
        {
            TargetStack.Clear();
            if (_msgHead == null)
                throw new MandatoryTagMissingException("MsgHead");
            TargetStack.Push(_msgHead);
            return _msgHead;
        }

        /// <summary>
        /// Leaves the stack as [MsgHead, MsgInfo] and throws when MsgInfo is absent, as it is in a
        /// newly built handler before MsgInfo is added.
        /// </summary>
        private MsgInfo PushMsgInfo()
        {
            MsgHead msgHead = PushMsgHead();
            if (msgHead.__MsgInfo == null)
                throw new MandatoryTagMissingException("MsgInfo");
            TargetStack.Push(msgHead.__MsgInfo);
            return msgHead.__MsgInfo;
        }

        /// <summary>
        /// Leaves the stack as [MsgHead, MsgInfo, Sender], throwing if either MsgInfo or Sender is
        /// absent.
        /// </summary>
        private void PushSender()
        {
            MsgInfo msgInfo = PushMsgInfo();
            if (msgInfo.__Sender == null)
                throw new MandatoryTagMissingException("MsgInfo.Sender");
            TargetStack.Push(msgInfo.__Sender);
        }

        /// <summary>
        /// Same path as PushSender, but it ends at the Receiver and names Receiver in the
        /// exception.
        /// </summary>
        private void PushReceiver()
        {
            MsgInfo msgInfo = PushMsgInfo();
            if (msgInfo.__Receiver == null)
                throw new MandatoryTagMissingException("MsgInfo.Receiver");
            TargetStack.Push(msgInfo.__Receiver);
        }

        public void Validate()
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// These are fixed values: the handler reports the head message type and version v12
        /// whatever the deserialized content holds.
        /// </summary>
        public MessageType MessageType { get { return MessageType.HODEMELDING; } }

        public MessageVersion MessageVersion { get { return MessageVersion.v12; } }

        /// <summary>
        /// New messages serialize into the 2006-05-24 MsgHead namespace, the same namespace
        /// VerifySchema uses when it reserializes.
        /// </summary>
        protected override string SerializeToNamespace { get { return Namespaces.MsgHead_2006_05_24.Namespace; } }

        public string ExternalMessageTypeId
        {
            get
            {
                // GetMsgInfo resets the stack through PushMsgInfo, so the caller's target is saved
                // first and restored before the MsgInfo type value is returned.
                SaveTargetStack(restorePoint);
                GetMsgInfo(out string type, out string MIGversion, out DateTime genDate, out string msgId, out string processingStatus, out string reqPriority, out string ack, out _, out _);
                RestoreTargetStack(restorePoint);
                return type;
            }
        }
        public DateTime? DateOfBirth
        {
            // Returns null when MsgInfo has no patient; otherwise an FNR ident, when one is
            // present, takes precedence over the birth date stored on the person element.
            get
            {
                SaveTargetStack(restorePoint);
                TargetMsgInfo();
                if (!TargetPatient())
                {
                    RestoreTargetStack(restorePoint);
                    return null;
                }
                // The birth date from the person element is kept as the fallback result if no
                // usable FNR ident is found.
                GetPerson(out _, out _, out _, out DateTime? bDate, out _, out _);

                // use fnr from MsgHead only if it is present
                while (GetNextIdentWithKodeverk(out _, out _, out _)) { } // Jump to last ident
                // Only the exact upper-case type id FNR with a non-empty value is accepted here,
                // and the date is then derived from that number by Converter.ToDateOfBirth instead
                // of being read from the message.
                while (GetNextIdentWithKodeverk(out string fnr, out string typeId, out _)) // Get preceding ident until we fing a fnr
                    if (typeId == "FNR" && !string.IsNullOrEmpty(fnr))
                    {
                        RestoreTargetStack(restorePoint);
                        return Tools.Converter.ToDateOfBirth(fnr);
                    }
                // With no FNR ident, the result is the person's own birth date, which may itself
                // be null.
                RestoreTargetStack(restorePoint);
                return bDate;
            }
        }

        public string Personnummer
        {
            get
            {
                var fodselsnr = Fodselsnummer;
                // The result is the last five characters of an 11-character identifier; any other
                // length, or no identifier at all, gives null. Example: 12345678901 gives 78901.
                if (fodselsnr == null || fodselsnr.Length != 11)
                    return null;
                else
                    return fodselsnr.Substring(6);
            }
        }

        public string Fodselsnummer
        {
            get
            {
                // Returns null when there is no patient, and also when the patient has no ident of
                // type FNR, DNR or HNR.
                SaveTargetStack(restorePoint);
                TargetMsgInfo();
                if (!TargetPatient())
                {
                    RestoreTargetStack(restorePoint);
                    return null;
                }

                // use fnr from MsgHead only if it is present
                while (GetNextIdentWithKodeverk(out _, out _, out _)) { } // Jump to last ident
                string currentFnr = null;
                while (GetNextIdentWithKodeverk(out string fnr, out string typeId, out _)) // Get preceding ident until we fing a fnr
                {
                    // Type ids are compared in upper case, so fnr, Dnr and HNR all match.
                    string typeIdUp = typeId.ToUpper();
                    if (typeIdUp == "FNR" || typeIdUp == "DNR" || typeIdUp == "HNR")
                    {
                        // The first matching ident wins; the ident iteration is then run to its
                        // end before breaking, so it finishes in the same exhausted state as a
                        // loop that found no match.
                        currentFnr = fnr;
                        while (GetNextIdentWithKodeverk(out _, out _, out _)) { } // Jump to last ident
                        break;
                    }
                }

                RestoreTargetStack(restorePoint);
                return currentFnr;
            }
        }

        public string MessageId
        {
            get
            {
                // Follows the same save, read and restore pattern as ExternalMessageTypeId;
                // OriginalMsgId and the receipt helpers reuse this value.
                SaveTargetStack(restorePoint);
                GetMsgInfo(out string type, out string MIGversion, out DateTime genDate, out string msgId, out string processingStatus, out string reqPriority, out string ack, out _, out _);
                RestoreTargetStack(restorePoint);
                return msgId;
            }
        }

        public string RefToParent
        {
            get
            {
                // This is null unless MsgInfo has a ConversationRef element.
                SaveTargetStack(restorePoint);
                GetMsgInfo(out string type, out string MIGversion, out DateTime genDate, out string msgId, out string processingStatus, out string reqPriority, out string ack, out string refToParent, out _);
                RestoreTargetStack(restorePoint);
                return refToParent;
            }
        }

        public string RefToConversation
        {
            get
            {
                // Like RefToParent, this is null whenever MsgInfo carries no ConversationRef.
                SaveTargetStack(restorePoint);
                GetMsgInfo(out string type, out string MIGversion, out DateTime genDate, out string msgId, out string processingStatus, out string reqPriority, out string ack, out _, out string refToConversation);
                RestoreTargetStack(restorePoint);
                return refToConversation;
            }
        }

        public DateTime MessageDate
        {
            get
            {
                // GenDate is returned exactly as stored on MsgInfo, with no time-zone conversion
                // here.
                SaveTargetStack(restorePoint);
                GetMsgInfo(out string type, out string MIGversion, out DateTime genDate, out string msgId, out string processingStatus, out string reqPriority, out string ack, out _, out _);
                RestoreTargetStack(restorePoint);
                return genDate;
            }
        }

        protected override string XsltResourceName()
        {
            // If there is no first document, RefDoc, content or first content element, there is no
            // payload to choose a style sheet from, and null is returned.
            if (_msgHead == null || _msgHead.__DocumentCollection == null ||
                _msgHead.__DocumentCollection.Count == 0 ||
                _msgHead.__DocumentCollection[0] == null ||
                _msgHead.__DocumentCollection[0].__RefDoc == null ||
                _msgHead.__DocumentCollection[0].__RefDoc.__Content == null ||
                _msgHead.__DocumentCollection[0].__RefDoc.__Content.Any == null ||
                _msgHead.__DocumentCollection[0].__RefDoc.__Content.Any.Length == 0 ||
                _msgHead.__DocumentCollection[0].__RefDoc.__Content.Any[0] == null)
                return null;
            try
            {
                // The first payload is re-read as a message of its own, with type auto-detection
                // and no schema check, so that a recognised inner message decides the XSLT
                // resource.
                IMessage message = MessageSerializer.DeserializeMessageAutoDetect(XmlElementToMemoryStream(_msgHead.__DocumentCollection[0].__RefDoc.__Content.Any[0]), false);
                // A payload that parses but is not a MessageHandler falls through to the generic
                // head style sheet, as does any exception thrown while parsing.
                if (message is MessageHandler)
                    return GetXsltResourceName((MessageHandler)message);
            }
            catch (Exception)
            {
                //if the input is not a reckognized messagetype forget the subtype stuff
            }
            // This is the default head style sheet, used when the payload gave no more specific
            // name.
            return "Hodemelding2html.xsl";
        }

        protected override string SchemaLocation { get { return "MsgHead-v1_2.xsd"; } }


        /// <summary>
        /// Reads the sender's top organisation: its name and first ident, or three nulls when the
        /// sender has no organisation.
        /// </summary>
        public void SenderTopOrg(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetSender();
            if (!TargetOrganisation())
            {
                name = null;
                id = null;
                typeId = null;
                RestoreTargetStack(restorePoint);
                return;
            }
            GetOrganisation(out name, out _);
            // Only the first ident is returned; the rest are read to exhaustion so that the ident
            // iteration is finished before the restore.
            GetNextIdent(out id, out typeId);
            while (GetNextIdent(out _, out _)) { } // Jump to last ident
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Returns the name of the sender's organisation and of the nested organisation below it,
        /// which is taken as the department. nameDept is null when there is no lower level, and
        /// both are null when there is no organisation.
        /// </summary>
        public void SenderOrgAndDept(out string nameOrg, out string nameDept)
        {
            SaveTargetStack(restorePoint);
            TargetSender();
            if (!TargetOrganisation())
            {
                nameOrg = null;
                nameDept = null;
                RestoreTargetStack(restorePoint);
                return;
            }
            GetOrganisation(out nameOrg, out _);
            // A second call, made while the top organisation is the target, looks for the next
            // nested organisation level.
            if (!TargetOrganisation())
            {
                nameDept = null;
                RestoreTargetStack(restorePoint);
                return;
            }
            GetOrganisation(out nameDept, out _);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Collects the sender's whole organisation tree, with every complete ident, into an
        /// OrgInst; the result is null when the sender has no organisation.
        /// </summary>
        public void SenderIds(out OrgInst orgInst)
        {
            SaveTargetStack(restorePoint);
            TargetSender();
            orgInst = GetAllOrgIdsFromHCP();
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Finds the first organisation level, searching from the top down, that holds a healthcare
        /// professional, and returns that person's name and first ident; all three outputs stay
        /// null if no level has one.
        /// </summary>
        public void SenderPerson(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;
            SaveTargetStack(restorePoint);
            TargetSender();
            while (TargetOrganisation())
            {
                if (TargetHCP())
                {
                    GetHCP(out string family, out string maidenName, out string given2,
                        out string given1, out string prefix, out DateTime? birthdate, out string position, out _);
                    GetNextIdentWithKodeverk(out id, out typeId, out _);
                    // The name joins prefix, first given name and second given name in that order,
                    // with a space after each non-empty part except the last; the family name is
                    // not used. Example: P, G1, G2 gives "P G1 G2"; with G2 empty it gives "P G1 "
                    // with a trailing space; with every part empty, name stays null.
                    if (!string.IsNullOrEmpty(prefix))
                        name += prefix + " ";
                    if (!string.IsNullOrEmpty(given1))
                        name += given1 + " ";
                    if (!string.IsNullOrEmpty(given2))
                        name += given2;
                    while (GetNextIdentWithKodeverk(out _, out _, out _)) { } // Jump to last ident
                    // The break stops the search at the first professional found, so deeper levels
                    // are not inspected.
                    break;
                }
            }
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Receiver counterpart of SenderTopOrg, with the same null outputs when the receiver has
        /// no organisation.
        /// </summary>
        public void ReceiverTopOrg(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetReceiver();
            if (!TargetOrganisation())
            {
                name = null;
                id = null;
                typeId = null;
                RestoreTargetStack(restorePoint);
                return;
            }
            GetOrganisation(out name, out _);
            GetNextIdent(out id, out typeId);
            while (GetNextIdent(out _, out _)) { } // Jump to last ident
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Returns the receiver's organisation name plus the nested department's name and HER
        /// ident; idDept stays null if the department has no ident of type HER.
        /// </summary>
        public void ReceiverOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            SaveTargetStack(restorePoint);
            TargetReceiver();
            if (!TargetOrganisation())
            {
                nameOrg = null;
                nameDept = null;
                idDept = null;
                RestoreTargetStack(restorePoint);
                return;
            }
            GetOrganisation(out nameOrg, out _);
            if (!TargetOrganisation())
            {
                nameDept = null;
                idDept = null;
            }
            else
            {
                GetOrganisation(out nameDept, out _);
                idDept = null;
                // Every ident is read and each HER match overwrites idDept, so the last HER ident
                // wins; the type comparison is case-sensitive.
                while (GetNextIdent(out string id, out string typeId))
                    if (typeId == "HER")
                        idDept = id;
            }
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Gathers the main receiver's organisation tree, then one OrgInst for each other receiver
        /// in iteration order.
        /// </summary>
        public void RecipientIds(out OrgInst orgInst, out List<OrgInst> others)
        {

            SaveTargetStack(restorePoint);
            TargetReceiver();
            // orgInst is null when the receiver has no organisation.
            orgInst = GetAllOrgIdsFromHCP();
            others = new List<OrgInst>();
            while (TargetNextOtherReceiver()) { } // Jump to last other receiver
            // Each TargetNextOtherReceiver call rebuilds the stack from MsgInfo before pushing the
            // next other receiver, so the target left by the previous GetAllOrgIdsFromHCP does not
            // carry over; an other receiver with no organisation adds a null entry.
            while (TargetNextOtherReceiver())
            {
                others.Add(GetAllOrgIdsFromHCP());
            }
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Runs the same search as SenderPerson, starting from the receiver instead of the sender.
        /// </summary>
        public void ReceiverPerson(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;
            SaveTargetStack(restorePoint);
            TargetReceiver();
            while (TargetOrganisation())
            {
                if (TargetHCP())
                {
                    GetHCP(out string family, out string maidenName, out string given2,
                        out string given1, out string prefix, out DateTime? birthdate, out string position, out _);
                    GetNextIdentWithKodeverk(out id, out typeId, out _);
                    if (!string.IsNullOrEmpty(prefix))
                        name += prefix + " ";
                    if (!string.IsNullOrEmpty(given1))
                        name += given1 + " ";
                    if (!string.IsNullOrEmpty(given2))
                        name += given2;
                    while (GetNextIdentWithKodeverk(out _, out _, out _)) { } // Jump to last ident
                    break;
                }
            }
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Returns false with both outputs null when MsgInfo has no patient; otherwise returns true
        /// with a display name and the birth date as stored.
        /// </summary>
        public bool Patient(out string name, out DateTime? birthDate)
        {
            SaveTargetStack(restorePoint);
            TargetMsgInfo();
            if (!TargetPatient())
            {
                name = null;
                birthDate = null;
                RestoreTargetStack(restorePoint);
                return false;
            }

            GetPatient(out string familyName, out _, out var givenName, out birthDate, out _, out _);

            // The name is the given name then the family name, with one space between them only
            // when both exist. Example: G and F give "G F"; F alone gives "F"; neither gives an
            // empty string, not null.
            name = "";
            if (!string.IsNullOrEmpty(givenName))
                name += givenName;
            if (!string.IsNullOrEmpty(familyName))
            {
                if (!string.IsNullOrEmpty(name))
                    name += " ";
                name += familyName;
            }

            RestoreTargetStack(restorePoint);
            return true;
        }

        /// <summary>
        /// Expects the current target to be a party that can hold an organisation, such as Sender,
        /// Receiver or an other receiver, and returns null if it has none.
        /// </summary>
        protected OrgInst GetAllOrgIdsFromHCP()
        {
            if (!TargetOrganisation())
                return null;

            GetOrganisation(out var orgName, out _);
            while (GetNextIdent(out _, out _)) { } // Jump to last ident

            // After the drain, the loop below collects the idents that have both an id and a type;
            // an ident missing either one is skipped.
            var orgIdents = new List<Identifier>();
            while (GetNextIdent(out string orgId, out string orgType))
            {
                if (orgId != null && orgType != null)
                    orgIdents.Add(new Identifier(orgId, orgType));
            }
            // The top organisation becomes the OrgInst head, with its name and its filtered
            // idents.
            var top = new OrgIdent(orgName, orgIdents);

            var depts = new List<OrgIdent>();
            // Each further successful TargetOrganisation adds one department with its own filtered
            // idents, so a two-level tree yields one top entry and one department entry.
            while (TargetOrganisation())
            {
                GetOrganisation(out orgName, out _);
                while (GetNextIdent(out _, out _)) { } // Jump to last ident

                orgIdents = new List<Identifier>();
                while (GetNextIdent(out string orgId, out string orgType))
                {
                    if (orgId != null && orgType != null)
                        orgIdents.Add(new Identifier(orgId, orgType));
                }

                depts.Add(new OrgIdent(orgName, orgIdents));
            }
            return new OrgInst(top, depts);
        }

        public static string GetDisplayString(X509Certificate2 cert)
        {
            // Builds a one-line description in the shape "CN: name, SN: serial, Type: Signing,
            // Valid: from - to".
            var name = GetCN(cert);
            var serianNummer = cert.SerialNumber;
            var certType = GetCertType(cert);
            // Format "d" gives the current culture's short date pattern, so the text varies with
            // the user's locale.
            var validFrom = cert.NotBefore.ToString("d", CultureInfo.CurrentCulture);
            var validTo = cert.NotAfter.ToString("d", CultureInfo.CurrentCulture);

            var displayCert = string.Format("CN: {0}, SN: {1}, Type: {2}, Valid: {3} - {4}", name, serianNummer, certType, validFrom, validTo);
            return displayCert;
        }

        public static string GetDN(X509Certificate2 cert)
        {
            // SubjectName.Name is the full subject distinguished name as a single string.
            return cert.SubjectName.Name;
        }

        public static string GetCN(X509Certificate2 cert)
        {
            var dn = GetDN(cert);
            // The pattern takes the first CN= and captures letters, digits, underscores,
            // whitespace, dots and hyphens, stopping at the first other character, such as the
            // comma before the next attribute. Example: "CN=Test User, O=Org" gives "Test User".
            var regex = new Regex(@"CN=([\w\s\.\-]*)");
            var m = regex.Match(dn);
            // A subject without any CN gives null.
            if (!m.Success)
                return null;
            var ret = m.Groups[1].ToString();
            return ret;
        }

        public static string GetCertType(X509Certificate2 cert)
        {
            // Only the nonRepudiation key usage is tested, so any other certificate, including one
            // without a key usage extension, is reported as Encryption.
            return IsNonRepudiationCert(cert) ? "Signing" : "Encryption";
        }

        public static string GetIssuer(X509Certificate2 cert)
        {
            return cert.Issuer;
        }

        /// <summary>
        /// Picks a signing certificate from the current user's personal store and signs the message
        /// with it; if none qualifies, it throws with a listing of every certificate seen.
        /// </summary>
        public void SignUsingSmartCard()
        {
            var store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            store.Open(OpenFlags.ReadOnly);
            try
            {
                var s = "";
                var count = 0;
                X509Certificate2 signCert = null;
                foreach (var c in store.Certificates)
                {
                    // count includes null entries, so the error message reports every item the
                    // store returned.
                    count++;
                    if (c != null)
                    {
                        s = s + GetDisplayString(c) + ", Issuer: " + c.Issuer + "\r\n";
                        // A certificate qualifies when its issuer contains the fixed issuer text,
                        // compared in lower case, and it has the nonRepudiation key usage; when
                        // several qualify, the last one in store order is used.
                        if (c.Issuer.ToLower().Contains("buypass") && IsNonRepudiationCert(c))
                            signCert = c;
                    }
                    else
                        s += "Got a certificate object that was (null) from the store.\r\n";
                }

                if (signCert == null)
                    throw new Exception(string.Format("No SignCert found in the user's certificate store. The following ({0}) certificates were found in the certificate store:\r\n{1}", count, s));

                Sign(signCert);
            }
            finally
            {
                // The store is closed whether signing succeeds or throws.
                store.Close();
            }
        }

        /// <summary>
        /// True only when the certificate has a key usage extension with the NonRepudiation flag
        /// set in it.
        /// </summary>
        private static bool IsNonRepudiationCert(X509Certificate2 cert)
        {
            var ext = cert.Extensions["2.5.29.15"]; // check for KeyUsage=nonRepudiation=Signing
            if (ext == null)
                return false;
            var keyUsageExt = (X509KeyUsageExtension)ext;
            if ((keyUsageExt.KeyUsages & X509KeyUsageFlags.NonRepudiation) != 0)
                return true;
            return false;
        }

        public void Sign(X509Certificate2 signCert)
        {
            // The signature is computed over the message as it serializes now and then stored on
            // MsgHead.Signature, so content changed after this call is not what was signed.
            var ms = SerializeMessage();
            _msgHead.__Signature = XmlDSigPersonalSignature.CreateSignature(ms, signCert);
        }

        public Boolean IsSigned
        {
            get
            {
                // Reports only that a Signature element is present; it does not check it, which
                // VerifySignature does.
                return _msgHead != null && _msgHead.__Signature != null;
            }
        }
        public Boolean VerifySignature(X509Certificate2 signCert)
        {
            // Serializes the current message and checks its signature against the given
            // certificate, with no attachments; the XmlDSigHandler is disposed when the method
            // ends.
            using var dsig = new XmlDSigHandler();
            var ms = SerializeMessage();
            return dsig.VerifySignature(ms, null /*no attachments*/, signCert);
        }

        public void GetComMethod(out string comMethod)
        {
            // Requires the current target to be an IComMethodParent; comMethod stays null when
            // that target has no communication method.
            comMethod = null;
            var comMethodParent = GetTarget<IComMethodParent>();
            if (comMethodParent.ComMethod != null)
                comMethod = comMethodParent.ComMethod.__V;
        }
        public void AddComMethod(string comMethod)
        {
            var comMethodParent = GetTarget<IComMethodParent>();
            // Replaces the current target's communication method with a code from list 8235 built
            // by GetCS.
            comMethodParent.ComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode, comMethod);
        }
        public void GetDocument(
            out string contentType, out string contentDescription,
            out string contentCategory, out string consent, out string annotation,
            out DateTime? fromDate, out DateTime? toDate, out string oidRef, out string enquiryRefId)
        {
            // Reads the Document on the target stack; every output is set to null first, so a
            // missing Document or element leaves nulls.
            enquiryRefId = null;
            oidRef = null;
            toDate = null;
            fromDate = null;
            annotation = null;
            consent = null;
            contentCategory = null;
            contentDescription = null;
            contentType = null;
            var doc = GetTarget<Document>();
            if (doc == null)
                return;
            enquiryRefId = doc.__EnquiryRefId;
            oidRef = doc.__OidRef;
            // Dates are parsed with DateTime.Parse under the current culture, which throws
            // FormatException for text it cannot read.
            if (doc.__ToDate != null)
                toDate = DateTime.Parse(doc.__ToDate.__V);
            if (doc.__FromDate != null)
                fromDate = DateTime.Parse(doc.__FromDate.__V);
            annotation = doc.__Annotation;
            if (doc.__Consent != null)
                consent = doc.__Consent.__V;
            if (doc.__ContentCategory != null)
                contentCategory = doc.__ContentCategory.__V;
            contentDescription = doc.__ContentDescription;
            if (doc.__ContentType != null)
                contentType = doc.__ContentType.__V;
        }
        // OPUS (022 KITHXmlHelper) passes only the leading arguments of AddDocumentTarget and AddRefDocTarget.
        /// <summary>A document with no content description (EPJMsgHeadHandler: one a payload).</summary>
        public void AddDocumentTarget()
        {
            // Every parameter, required and optional, is null here, so the new document carries no
            // type, description, category, dates or references.
            AddDocumentTarget(null, null, null, null);
        }

        /// <summary>A reference to a document with no issue date or type (EPJMsgHeadHandler: one a payload).</summary>
        public void AddRefDocTarget()
        {
            AddRefDocTarget(null, null);
        }

        public void AddDocumentTarget(string contentType, string contentDescription,
            string contentCategory, string consent, string annotation = null,
            DateTime? fromDate = null, DateTime? toDate = null, string oidRef = null, string enquiryRefId = null)
        {
            // Appends a new Document to the MsgHead and makes it the target directly above the
            // root, discarding any previous target path.
            MsgHead msgHead = PushMsgHead();
            if (msgHead.__DocumentCollection == null)
                msgHead.__DocumentCollection = new DocumentCollection();
            var documentCollection = msgHead.__DocumentCollection;
            var doc = new Document();
            // Content type and category are stored as bare CV values with only V set, while
            // consent goes through code list 3109 via GetCV.
            if (contentType != null)
            {
                doc.__ContentType = new CV();
                doc.__ContentType.__V = contentType;
            }
            // contentDescription is stored as given, so an empty string stays empty, whereas
            // annotation, oidRef and enquiryRefId turn empty strings into null.
            doc.__ContentDescription = contentDescription;
            if (contentCategory != null)
            {
                doc.__ContentCategory = new CV();
                doc.__ContentCategory.__V = contentCategory;
            }
            doc.__Consent = GetCV(MessageCode.KithCode.code_3109_Samtykke, consent);
            doc.__Annotation = string.IsNullOrEmpty(annotation) ? null : annotation;
            doc.__FromDate = GetTS(fromDate);
            doc.__ToDate = GetTS(toDate);
            doc.__OidRef = string.IsNullOrEmpty(oidRef) ? null : oidRef;
            doc.__EnquiryRefId = string.IsNullOrEmpty(enquiryRefId) ? null : enquiryRefId;
            // The document is pushed as the target before it is added; AddRefDocTarget and the
            // payload calls then act on it.
            PushTarget(doc);
            documentCollection.Add(doc);
        }
        public void GetRefDoc(out DateTime? issueDate, out string msgType, out string documentId,
            out string mimeType, out string description,
            out string compression, out string fileReference)
        {
            // Requires a Document target and throws MandatoryTagMissingException when that
            // document has no RefDoc; outputs are nulled first, and IssueDate is parsed with
            // DateTime.Parse.
            fileReference = null;
            compression = null;
            description = null;
            mimeType = null;
            documentId = null;
            msgType = null;
            issueDate = null;
            var refDoc = GetTarget<Document>().__RefDoc;
            if (refDoc == null)
                throw new MandatoryTagMissingException("Document.RefDoc");
            if (refDoc.__IssueDate != null)
                issueDate = DateTime.Parse(refDoc.__IssueDate.__V);
            if (refDoc.__MsgType != null)
                msgType = refDoc.__MsgType.__V;
            documentId = refDoc.__Id;
            mimeType = refDoc.__MimeType;
            description = refDoc.__Description;
            if (refDoc.__Compression != null)
                compression = refDoc.__Compression.__V;
            fileReference = refDoc.__FileReference;
        }
        public void TargetRefDoc()
        {
            // Moves from the targeted Document to its RefDoc, which AddPayload and GetPayload
            // require as their target.
            var doc = GetTarget<Document>();
            if (doc.__RefDoc == null)
                throw new MandatoryTagMissingException("RefDoc");
            PushTarget(doc.__RefDoc);
        }
        public void AddRefDocTarget(DateTime? issueDate, string msgType, string documentId = null,
            string mimeType = null, string description = null, string compression = null,
            string fileReference = null)
        {
            // Creates a RefDoc for the targeted Document, replacing any RefDoc it already had, and
            // makes it the new target.
            var doc = GetTarget<Document>();
            var refDoc = new RefDoc();
            refDoc.__IssueDate = GetTS(issueDate);
            // Message type and compression are coded from lists 8114 and 1204; the remaining
            // strings become null when empty.
            refDoc.__MsgType = GetCS(MessageCode.KithCode.code_8114_TypeDokumentreferanse, msgType);
            refDoc.__Id = string.IsNullOrEmpty(documentId) ? null : documentId;
            refDoc.__MimeType = string.IsNullOrEmpty(mimeType) ? null : mimeType;
            refDoc.__Description = string.IsNullOrEmpty(description) ? null : description;
            refDoc.__Compression = GetCS(MessageCode.KithCode.code_1204_Komprimeringsalgoritme, compression);
            refDoc.__FileReference = string.IsNullOrEmpty(fileReference) ? null : fileReference;

            doc.__RefDoc = refDoc;
            PushTarget(refDoc);
        }

        /// <summary>
        /// Retruns all senders HER-id in order of presedence (HCP first, then Organisation)
        /// </summary>
        public List<string> GetSenderIdList()
        {
            // Reads MsgInfo directly instead of through the target stack, so the current target is
            // untouched; Sender and its Organisation must exist.
            List<string> ret = new List<string>();
            // HCP HER ids come first, then those of the nested organisation, and the top
            // organisation's ids are used only if neither gave any. Example: an HCP with HER 1 and
            // a sub-organisation with HER 2 give [1, 2], and the top organisation's HER ids are
            // ignored.
            if (_msgHead.__MsgInfo.__Sender.__Organisation.__HealthcareProfessional != null)
                foreach (Ident ident in _msgHead.__MsgInfo.__Sender.__Organisation.__HealthcareProfessional.__IdentCollection)
                    if (ident.TypeId.__V == "HER")
                        ret.Add(ident.Id);
            if (_msgHead.__MsgInfo.__Sender.__Organisation.__Organisation != null)
                foreach (Ident ident in _msgHead.__MsgInfo.__Sender.__Organisation.__Organisation.__IdentCollection)
                    if (ident.TypeId.__V == "HER")
                        ret.Add(ident.Id);
            if(ret.Count == 0)
                foreach (Ident ident in _msgHead.__MsgInfo.__Sender.__Organisation.__IdentCollection)
                    if (ident.TypeId.__V == "HER")
                        ret.Add(ident.Id);
            return ret;
        }

        /// <summary>
        /// Retruns all receivers HER-id (sub-organisation first, otherwise Organisation)
        /// </summary>
        public List<string> GetReceiverIdList()
        {
            // Nested organisation HER ids are used when there is at least one, otherwise the top
            // organisation's HER ids; the HER match is case-sensitive.
            List<string> ret = new List<string>();
            if (_msgHead.__MsgInfo.__Receiver.__Organisation.__Organisation != null)
                foreach (Ident ident in _msgHead.__MsgInfo.__Receiver.__Organisation.__Organisation.__IdentCollection)
                    if (ident.TypeId.__V == "HER")
                        ret.Add(ident.Id);
            if (ret.Count == 0)
                foreach (Ident ident in _msgHead.__MsgInfo.__Receiver.__Organisation.__IdentCollection)
                    if (ident.TypeId.__V == "HER")
                        ret.Add(ident.Id);
            return ret;
        }

        public void GetOtherReceiver(out string role, out bool isOrganisation, out bool isPatient, out bool isPerson, out bool isHCP)
        {
            // Describes the OtherReceiver on the target stack: its role code and which single kind
            // of party it holds.
            role = null;
            isHCP = false;
            isPerson = false;
            isPatient = false;
            isOrganisation = false;

            OtherReceiver otherReceiver = GetTarget<OtherReceiver>();

            if (otherReceiver.__RoleReceiver != null)
                role = otherReceiver.__RoleReceiver.__V;

            // Checks run in the order organisation, patient, person, healthcare professional, and
            // the first one present sets its flag and returns, so at most one flag is true; all
            // stay false when none is present.
            if (otherReceiver.__Organisation != null)
            {
                isOrganisation = true;
                return;
            }

            if (otherReceiver.__Patient != null)
            {
                isPatient = true;
                return;
            }

            if (otherReceiver.__Person != null)
            {
                isPerson = true;
                return;
            }

            if (otherReceiver.__HealthcareProfessional != null)
            {
                isHCP = true;
                return;
            }
        }

        public void AddOtherReceiverTarget(string role)
        {
            // Adds an other receiver with its role from code list 8112 and leaves the stack as
            // [MsgHead, MsgInfo, OtherReceiver]; the collection is created on first use.
            MsgInfo msgInfo = PushMsgInfo();
            if (msgInfo.__OtherReceiverCollection == null)
                msgInfo.__OtherReceiverCollection = new OtherReceiverCollection();
            var otherReceiverCollection = msgInfo.__OtherReceiverCollection;
            OtherReceiver otherReceiver = new OtherReceiver();
            otherReceiver.__RoleReceiver = GetCS(MessageCodes.MessageCode.KithCode.code_8112_RolleTilMottaker, role);
            otherReceiverCollection.Add(otherReceiver);
            PushTarget(otherReceiver);
        }
        public void GetMsgInfo(out string type, out string MIGversion, out DateTime genDate, out string msgId,
                               out string processingStatus, out string reqPriority, out string ack,
                               out string refToParent, out string refToConversation)
        {
            // Reads every MsgInfo field and leaves the stack at [MsgHead, MsgInfo]; coded fields
            // go through GetCSValue, and both conversation references stay null without a
            // ConversationRef.
            refToConversation = null;
            refToParent = null;
            MsgInfo msgInfo = PushMsgInfo();
            type = GetCSValue(msgInfo.__Type);
            MIGversion = msgInfo.__MIGversion;
            genDate = msgInfo.__GenDate;
            msgId = msgInfo.__MsgId;
            processingStatus = GetCSValue(msgInfo.__ProcessingStatus);
            reqPriority = GetCSValue(msgInfo.__RequestedPriority);
            ack = GetCSValue(msgInfo.__Ack);
            ConversationRef conversationRef = msgInfo.__ConversationRef;
            if (conversationRef != null)
            {
                refToParent = conversationRef.__RefToParent;
                refToConversation = conversationRef.__RefToConversation;
            }
        }

        public void AddMsgInfoWithMsgIdTarget(string msgId, DateTime genDate, string type,
                                              string processingStatus, string reqPriority,
                                              string ack, string refToParent, string refToConversation)
        {
            // Replaces the MsgHead's MsgInfo with a new one that has an empty Sender and Receiver,
            // and makes it the target for filling them.
            MsgHead msgHead = PushMsgHead();
            MsgInfo msgInfo = new MsgInfo();
            msgInfo.GenDate = GetDateTimeExact(genDate);
            msgInfo.__Sender = new Sender();
            msgInfo.__Receiver = new Receiver();
            // type must not be null. The two special type names are matched in any letter case and
            // stored with their own fixed code and text, while every other type is coded from list
            // 8279.
            if (type.ToLower() == "inntektinformasjon")
            {
                msgInfo.__Type = new CS("InntektInformasjon", "Informasjon om forespurt borgers ytelser");
            }
            else if (type.ToLower() == "inntektsforesporsel")
            {
                msgInfo.__Type = new CS("InntektsForesporsel", "Forespørsel på borgers ytelser");
            }
            else
            {
                msgInfo.__Type = GetCS(MessageCode.KithCode.code_8279_MeldingensFunksjon, type);
            }
            // The MIG version string is fixed and carries the same 2006-05-24 date as the
            // namespace used for serialization.
            msgInfo.__MIGversion = "v1.2 2006-05-24";
            msgInfo.__MsgId = msgId;
            msgInfo.__ProcessingStatus = GetCS(MessageCode.KithCode.code_8113_Prosesstatus, processingStatus);
            msgInfo.__RequestedPriority = GetCS(MessageCode.KithCode.code_8115_OnsketSvarprioritet, reqPriority);
            msgInfo.__Ack = GetCS(MessageCode.KithCode.code_7304_Meldingsbekreftelse, ack);
            // ConversationRef is written only when both references are given; a single reference
            // on its own is dropped.
            if (refToParent != null && refToConversation != null)
            {
                ConversationRef conversationRef = new ConversationRef();
                conversationRef.__RefToParent = refToParent;
                conversationRef.__RefToConversation = refToConversation;
                msgInfo.__ConversationRef = conversationRef;
            }
            msgHead.__MsgInfo = msgInfo;
            PushTarget(msgInfo);
        }
        public void AddMsgInfoTarget(string type,
                                     string processingStatus, string reqPriority,
                                     string ack, string refToParent, string refToConversation)
        {
            // Convenience overload that supplies a new GUID string as the message id and the local
            // current time as the generation date.
            AddMsgInfoWithMsgIdTarget(Guid.NewGuid().ToString(), DateTime.Now, type,
                                      processingStatus, reqPriority, ack,
                                      refToParent, refToConversation);
        }

        public void GetPatientReport(out string documentConnection, out string caseNo)
        {
            // Reads the PatientReport target; both outputs stay null when none is returned.
            caseNo = null;
            documentConnection = null;
            var patientReport = GetTarget<PatientReport>();
            if (patientReport == null)
                return;
            if (patientReport.__DocumentConnection != null)
                documentConnection = patientReport.__DocumentConnection.__V;
            caseNo = patientReport.__CaseNo;
        }

        public void AddPatientReport(string documentConnection, string caseNo)
        {
            throw new NotImplementedException();
        }

        public void TargetMsgHead()
        {
            // Each public Target method resets the stack from the root, unlike the Add*Target
            // methods that use PushTarget on the current target.
            PushMsgHead();
        }
        public void TargetMsgInfo()
        {
            PushMsgInfo();
        }
        public void TargetSender()
        {
            PushSender();
        }
        public void TargetReceiver()
        {
            PushReceiver();
        }
        /// <summary>
        /// This enumerator is kept between TargetNextOtherReceiver calls; callers in this class run
        /// it to its end before a loop, so each loop starts from that state.
        /// </summary>
        private IEnumerator _enumOtherReceiver;
        public Boolean TargetNextOtherReceiver()
        {
            // PushMsgInfo resets the stack on every call, so each other receiver is pushed
            // directly onto [MsgHead, MsgInfo] instead of onto the previous one.
            MsgInfo msgInfo = PushMsgInfo();
            return TargetNext(msgInfo.__OtherReceiverCollection, ref _enumOtherReceiver);
        }
        private IEnumerator _enumDocument;
        public Boolean TargetNextDocument()
        {
            MsgHead msgHead = PushMsgHead();
            // With no document collection this returns false without touching _enumDocument.
            return msgHead.__DocumentCollection != null && TargetNext(msgHead.__DocumentCollection, ref _enumDocument);
        }
        public Boolean TargetNextPatientReport()
        {
            throw new Exception("Patient reports in MsgHead is currently not supported");
        }

        protected override void VerifySchema(Stream xmlStream)
        {
            // Validates an incoming message against the schema after removing embedded payload
            // content, which would otherwise be checked as part of the envelope; the message is
            // first deserialized without a schema check only to find that content.
            MsgHead msgHead = DeserializeMessage<MsgHead>(xmlStream, false);
            // Content is removed from the head's own documents and from each patient report's
            // documents; the |= keeps the flag true once any removal has happened.
            Boolean removedSomeContent = RemoveContent(msgHead.__DocumentCollection);
            if (msgHead.__PatientReportCollection != null)
            {
                foreach (var patientReport in msgHead.__PatientReportCollection)
                {
                    if (patientReport != null)
                    {
                        removedSomeContent |= RemoveContent(patientReport.__DocumentCollection);
                    }
                }
            }
            // A new stream is produced only when something was removed; otherwise the original
            // stream is validated.
            if (removedSomeContent)
                xmlStream = SerializeMessage(msgHead, Namespaces.MsgHead_2006_05_24.Namespace);
            // The stream is rewound in both cases, because deserialization has already read the
            // original stream.
            xmlStream.Position = 0;

            base.VerifySchema(xmlStream);
        }

        private static bool RemoveContent(DocumentCollection c)
        {
            // Nulls RefDoc.Content in every document that has one and reports whether anything
            // changed; a null collection gives false.
            Boolean removedSomeContent = false;
            if (c != null)
                foreach (var document in c)
                {
                    if (document != null && document.__RefDoc != null && document.__RefDoc.__Content != null)
                    {
                        document.__RefDoc.__Content = null;// remove content to make sure the schema in not validating further down in some cases
                        removedSomeContent = true;
                    }
                }

            return removedSomeContent;
        }

        protected static MemoryStream XmlElementToMemoryStream(XmlElement content)
        {
            // Copies an element into a new stream positioned at its start by reloading its outer
            // XML into a fresh XmlDocument, and returns null when the element yields no XML text.
            var xml = content.OuterXml;
            if (string.IsNullOrEmpty(xml))
                return null;
            // XmlResolver is null, so loading does not fetch external resources.
            var doc = new XmlDocument { XmlResolver = null };
            doc.LoadXml(xml);
            var ms = new MemoryStream();

            var xmlWriter = XmlWriter.Create(ms);
            doc.WriteTo(xmlWriter);
            // Flush moves buffered output into the stream before it is rewound; without it the
            // stream could be short or empty.
            xmlWriter.Flush();
            ms.Seek(0, SeekOrigin.Begin);
            return ms;
        }


        public void SetMsgHeadPayload(MemoryStream xmlPayloadStream)
        {
            // Sets the first document's payload without using the target stack, creating the
            // document, RefDoc and content when they are missing; the stream is read from its
            // start.
            xmlPayloadStream.Seek(0, SeekOrigin.Begin);
            var doc = new XmlDocument();
            doc.Load(xmlPayloadStream);
            var content = doc.DocumentElement;
            SetSingleContentElement(content);
        }
        public int PayloadCount
        {
            get
            {
                // Counts Document entries, not content elements, and throws when there is no root
                // or no document collection.
                if (_msgHead == null)
                    throw new MissingMsgHeadContentException("msgHead was null");
                if (_msgHead.__DocumentCollection == null)
                    throw new MissingMsgHeadContentException("DocumentCollection was null");
                return _msgHead.__DocumentCollection.Count;
            }
        }
        public void GetPayloadAtIndex(int index, out MemoryStream payload)
        {
            // Returns a stream of the first content element of the document at index; each missing
            // level throws MissingMsgHeadContentException naming that level.
            if (_msgHead == null)
                throw new MissingMsgHeadContentException("msgHead was null");
            if (_msgHead.__DocumentCollection == null)
                throw new MissingMsgHeadContentException("DocumentCollection was null");
            if (_msgHead.__DocumentCollection.Count <= index)
                throw new MissingMsgHeadContentException("Index out of bounds in DocumentCollection. DocumentCollection size: " + _msgHead.__DocumentCollection.Count + ", asked for index: " + index);
            if (_msgHead.__DocumentCollection[index].__RefDoc == null)
                throw new MissingMsgHeadContentException("RefDoc at index \"" + index + "\" was null");
            if (_msgHead.__DocumentCollection[index].__RefDoc.__Content == null)
                throw new MissingMsgHeadContentException("Content at index \"" + index + "\" was null");
            if (_msgHead.__DocumentCollection[index].__RefDoc.__Content.Any == null)
                throw new MissingMsgHeadContentException("Content.Any at index \"" + index + "\" was null");
            if (_msgHead.__DocumentCollection[index].__RefDoc.__Content.Any.Length == 0)
                throw new MissingMsgHeadContentException("Content at index \"" + index + "\" was empty (Content.Any.Lenght == 0)");
            XmlElement content = _msgHead.__DocumentCollection[index].__RefDoc.__Content.Any[0];

            payload = XmlElementToMemoryStream(content);
        }

        private void SetSingleContentElement(XmlElement content)
        {
            // Builds the path Document[0].RefDoc.Content.Any as needed and puts the element into
            // slot 0, replacing what was there and leaving other documents alone.
            if (_msgHead == null)
                throw new MissingMsgHeadContentException("msgHead was null");
            if (_msgHead.__DocumentCollection == null)
                _msgHead.__DocumentCollection = new DocumentCollection();
            if (_msgHead.__DocumentCollection.Count == 0)
                _msgHead.__DocumentCollection.Add(new Document());
            if (_msgHead.__DocumentCollection[0].__RefDoc == null)
                _msgHead.__DocumentCollection[0].__RefDoc = new RefDoc();
            if (_msgHead.__DocumentCollection[0].__RefDoc.__Content == null)
                _msgHead.__DocumentCollection[0].__RefDoc.__Content = new Content();
            if (_msgHead.__DocumentCollection[0].__RefDoc.__Content.Any == null)
                _msgHead.__DocumentCollection[0].__RefDoc.__Content.Any = new XmlElement[1];
            _msgHead.__DocumentCollection[0].__RefDoc.__Content.Any[0] = content;
        }

        /// <summary>
        /// Serialiserer angitt doks til Content.Any, RefDoc må være (nåjustert) element i MsgHead + Document etter target.
        /// </summary>
        /// <param name="xmlPayloadStream"></param>
        public void AddPayload(MemoryStream xmlPayloadStream)
        {
            // Requires a RefDoc target, for example after AddRefDocTarget or TargetRefDoc, and
            // replaces its content with the payload's root element.
            RefDoc currentRefDoc = GetTarget<RefDoc>();
            // The stream is rewound so a payload the caller has just written loads from its start.
            xmlPayloadStream.Position = 0;
            XmlDocument payloadXmlDocument = new XmlDocument();
            payloadXmlDocument.Load(xmlPayloadStream);
            currentRefDoc.__Content = new Content();
            currentRefDoc.__Content.Any = new XmlElement[1];
            currentRefDoc.__Content.Any[0] = payloadXmlDocument.DocumentElement;
        }

        public void GetPayload(out MemoryStream xmlPayloadStream)
        {
            // Reverse of AddPayload: reads the first content element of the targeted RefDoc into a
            // new stream, throwing when the content is missing or empty.
            RefDoc currentRefDoc = GetTarget<RefDoc>();
            if (currentRefDoc.__Content == null)
                throw new Exception("Unable to get MsgHead payload, the targeted RefDoc.__Content == null.");
            if (currentRefDoc.__Content.Any == null)
                throw new Exception("Unable to get MsgHead payload, the targeted RefDoc.__Content.Any is null.");
            if (currentRefDoc.__Content.Any.Length == 0)
                throw new Exception("Unable to get MsgHead payload, the targeted RefDoc.__Content.Any.Length is 0.");

            xmlPayloadStream = XmlElementToMemoryStream(currentRefDoc.__Content.Any[0]);
        }

        protected void ClearPayloadList()
        {
            // Drops every document and therefore every payload; later payload reads throw until a
            // document is added again.
            if(_msgHead == null)
                throw new MissingMsgHeadContentException("msgHead was null");
            _msgHead.__DocumentCollection = null;
        }
        public void SetAppRecReceiver(IAppRecHandler appRec)
        {
            // The receipt's receiver is filled from this message's sender: its organisation,
            // departments and professionals.
            SaveTargetStack(restorePoint);
            TargetSender(); // sender -> receiver
            appRec.AddReceiver(null);
            SetHCP(appRec);
            RestoreTargetStack(restorePoint);
        }

        public void SetAppRecSender(IAppRecHandler appRec)
        {
            // The receipt's sender comes from this message's receiver, unless one of this system's
            // own organisation idents matches a receiver or other receiver, in which case that
            // party is used instead.
            SaveTargetStack(restorePoint);
            TargetReceiver(); // receiver -> sender
            appRec.AddSender(null);
            if (!FindAndSetOtherReceiverFromMyOrganizationIdents(appRec))
                SetHCP(appRec);
            RestoreTargetStack(restorePoint);
        }

        private bool FindAndSetOtherReceiverFromMyOrganizationIdents(IAppRecHandler appRec)
        {
            // With no own idents there can be no match, and the caller falls back to the main
            // receiver.
            if (MyOrganizationIdents == null)
                return false;
            foreach (var ident in MyOrganizationIdents)
            {
                // The type of appRec is checked inside the loop, so a non-AppRecHandler throws
                // only when there is at least one own ident.
                if (appRec is AppRecHandler appRecHandler)
                {
                    // UseRecipientForApprec decides whether the match is sought in the main
                    // receiver or among the other receivers.
                    if (appRecHandler.UseRecipientForApprec)
                    {
                        Receiver receiver = FindIdentInReceivers(ident);
                        if (receiver == null || receiver.NextOrganisation == null || receiver.NextOrganisation.IdentCollection == null)
                            continue;

                        // The matched party is pushed onto the current stack so SetHCP reads its
                        // organisation tree, and the first matching ident ends the search.
                        PushTarget(receiver);
                        SetHCP(appRec);
                        return true;
                    }
                    else
                    {
                        OtherReceiver myOtherReceiver = FindIdentInOtherReceivers(ident);
                        if (myOtherReceiver != null && myOtherReceiver.NextOrganisation != null && myOtherReceiver.NextOrganisation.IdentCollection != null)
                        {
                            PushTarget(myOtherReceiver);
                            SetHCP(appRec);
                            return true;
                        }
                    }
                }
                else
                {
                    throw new ArgumentException("ApprecHandler does not support Receivers to reply");
                }
            }
            return false;
        }

        private OtherReceiver FindIdentInOtherReceivers(OrganizationIdent ident)
        {
            // Returns the first other receiver whose next organisation has an ident matching the
            // given one, or null if there is none.
            if (_msgHead.__MsgInfo.__OtherReceiverCollection == null)
                return null;
            foreach (OtherReceiver otherReceiver in _msgHead.__MsgInfo.__OtherReceiverCollection)
            {
                if (otherReceiver.NextOrganisation != null && otherReceiver.NextOrganisation.IdentCollection != null)
                {
                    foreach (Ident msgheadIdent in otherReceiver.NextOrganisation.IdentCollection)
                    {
                        string identValue = ident.IdentValue;
                        string otherReceiverIdentId = msgheadIdent.Id;
                        if (identValue != null && otherReceiverIdentId != null)
                        {
                            // Ids match when they are equal ignoring case after trimming and
                            // removing spaces, and the type ids must be exactly equal. Example:
                            // "12 34" matches "1234" of the same type, but not under a different
                            // type.
                            int idDiff = String.Compare(identValue.Trim().Replace(" ", ""), otherReceiverIdentId.Trim().Replace(" ", ""), true);
                            if (ident.TypeId == GetCVValue(msgheadIdent.TypeId) && idDiff == 0)
                            {
                                return otherReceiver;
                            }
                        }
                    }
                }
            }
            return null;
        }

        private Receiver FindIdentInReceivers(OrganizationIdent ident)
        {
            // Applies the same matching rule as FindIdentInOtherReceivers, but only to the main
            // receiver.
            Receiver receiver = _msgHead.__MsgInfo.__Receiver;
            if (receiver != null)
            {
                if (receiver.NextOrganisation == null || receiver.NextOrganisation.IdentCollection == null)
                    return null;
                foreach (Ident msgheadIdent in receiver.NextOrganisation.IdentCollection)
                {
                    string identValue = ident.IdentValue;
                    string otherReceiverIdentId = msgheadIdent.Id;

                    if (identValue != null && otherReceiverIdentId != null)
                    {
                        int idDiff = String.Compare(identValue.Trim().Replace(" ", ""), otherReceiverIdentId.Trim().Replace(" ", ""), true);
                        if (ident.TypeId == GetCVValue(msgheadIdent.TypeId) && idDiff == 0)
                        {
                            return receiver;
                        }
                    }
                }
            }
            return null;
        }

        private void SetHCP(IAppRecHandler appRec)
        {
            // Copies the targeted party's organisation tree into the receipt: the top organisation
            // becomes the institution, with its first ident as the main id and the rest as
            // additional ids, then comes the professional at that level, then each nested
            // organisation as a department with its own professional.
            Boolean ok = TargetOrganisation();
            GetOrganisation(out string orgName, out _);
            GetNextIdent(out string ident, out string identType);
            appRec.AddInst(orgName, ident, identType);
            while (GetNextIdent(out ident, out identType))
                appRec.AddAdditionalId(ident, identType);
            AddAppRecHCPerson(appRec);
            while (TargetOrganisation())
            {
                AddAppRecDept(appRec);
                AddAppRecHCPerson(appRec);
            }
        }
        private void AddAppRecHCPerson(IAppRecHandler appRec)
        {
            // Adds the targeted organisation's healthcare professional, if any, naming them by
            // prefix and second given name joined by a space. Example: P and G2 give "P G2"; a
            // null prefix gives " G2".
            if (TargetHCP())
            {
                GetHCP(out var family, out var maidenName, out var given2,
                                   out var given1, out var prefix, out var birthdate, out var position, out _);
                GetNextIdentWithKodeverk(out string ident, out string identType, out _);
                appRec.AddHCPerson(prefix + " " + given2, ident, identType);
                while (GetNextIdentWithKodeverk(out ident, out identType, out _))
                    appRec.AddAdditionalId(ident, identType);
                // Both the receipt builder and this handler call StepOut after the person's ids,
                // keeping the two in step before the next department.
                appRec.StepOut();
                StepOut();
            }
        }
        private void AddAppRecDept(IAppRecHandler appRec)
        {
            // Adds the targeted nested organisation as a department with its first ident and extra
            // ids; only the receipt builder steps out here, not this handler.
            GetOrganisation(out string deptName, out _);
            GetNextIdent(out string ident, out string identType);
            appRec.AddDept(null, deptName, ident, identType);
            while (GetNextIdent(out ident, out identType))
                appRec.AddAdditionalId(ident, identType);
            appRec.StepOut();
        }

        public void SetOriginalMsgId(IAppRecHandler appRec)
        {
            // Passes this message's type, generation date and id to the receipt as the message it
            // answers.
            appRec.AddOriginalMsgId(ExternalMessageTypeId, MessageDate, OriginalMsgId);
        }
        public string OriginalMsgId
        {
            get { return MessageId; }
        }

        public Boolean CreateAppRec
        {
            get
            {
                // No receipt is made for the two type names below, compared ignoring case; every
                // other type, including a null type, asks for one.
                if (string.Compare(this.ExternalMessageTypeId, "innrapportering_trekk_retur", true) == 0
                    || string.Compare(this.ExternalMessageTypeId, "InntektInformasjon", true) == 0)
                    return false;
                else
                    return true;
            }
        }

        public MessageInfo GetApprecMessageInfo()
        {
            // Carries the same three values that SetOriginalMsgId passes to a receipt.
            return new MessageInfo(ExternalMessageTypeId, MessageDate, OriginalMsgId);
        }

        public List<OrganizationIdent> GetMyOrganizationIdents()
        {
            return MyOrganizationIdents;
        }

        public HcpInfo GetAppRecSenderInfo()
        {
            // Builds a standalone HcpInfo from the sender's organisation tree and leaves the
            // caller's target unchanged.
            SaveTargetStack(restorePoint);
            TargetMsgInfo();
            TargetSender();
            var hcpInfo = new HcpInfo("");
            SetHCP(hcpInfo);
            RestoreTargetStack(restorePoint);
            return hcpInfo;
        }
        private void AddAppRecHCPerson(InstInfo inst)
        {
            // InstInfo variant of the professional copy; unlike the receipt version, it steps out
            // only this handler, not the builder.
            if (TargetHCP())
            {
                GetHCP(out string family, out string maidenName, out string given2,
                       out string given1, out string prefix, out DateTime? birthdate, out string position, out _);
                GetNextIdentWithKodeverk(out string ident, out string identType, out _);
                inst.AddHCPerson(prefix + " " + given2, ident, identType);
                while (GetNextIdentWithKodeverk(out ident, out identType, out _))
                    inst.AddAdditionalId(ident, identType);
                StepOut();
            }
        }
        private void AddAppRecDept(InstInfo appRec)
        {
            // Adds a department to the institution, with its first ident and the rest as extra
            // ids; no StepOut is made on either side.
            GetOrganisation(out string deptName, out _);
            GetNextIdent(out string ident, out string identType);
            appRec.AddDept(null, deptName, ident, identType);
            while (GetNextIdent(out ident, out identType))
                appRec.AddAdditionalId(ident, identType);
        }
        private void SetHCP(HcpInfo appRec)
        {
            // Fills the HcpInfo only when the targeted party has an organisation, and the handler
            // steps out once after all departments are added.
            if (TargetOrganisation())
            {
                GetOrganisation(out string orgName, out _);
                GetNextIdent(out string ident, out string identType);
                var instInfo = appRec.AddInst(orgName, ident, identType);
                while (GetNextIdent(out ident, out identType))
                    instInfo.AddAdditionalId(ident, identType);
                AddAppRecHCPerson(instInfo);
                while (TargetOrganisation())
                {
                    AddAppRecDept(instInfo);
                    AddAppRecHCPerson(instInfo);
                }
                StepOut();
            }
        }
        public HcpInfo GetAppRecReceiverInfo()
        {
            // Receiver counterpart of GetAppRecSenderInfo; it returns an empty HcpInfo when the
            // receiver has no organisation.
            SaveTargetStack(restorePoint);
            TargetReceiver();
            var hcpInfo = new HcpInfo("");
            SetHCP(hcpInfo);
            RestoreTargetStack(restorePoint);
            return hcpInfo;
        }
        public List<HcpInfo> GetAppRecOtherReceiverInfo()
        {
            // Produces one HcpInfo per other receiver, in collection order, reading the MsgInfo
            // collection directly and restoring the target afterwards; MsgInfo must exist.
            List<HcpInfo> otherReceivers = new List<HcpInfo>();

            SaveTargetStack(restorePoint);
            if (_msgHead.__MsgInfo.__OtherReceiverCollection != null)
            {
                foreach (OtherReceiver or in _msgHead.__MsgInfo.__OtherReceiverCollection)
                {
                    // Each other receiver is pushed onto the current stack, not onto a fresh path
                    // from the root.
                    PushTarget(or);
                    HcpInfo orhci = new HcpInfo("");
                    SetHCP(orhci);
                    otherReceivers.Add(orhci);
                }
            }
            RestoreTargetStack(restorePoint);

            return otherReceivers;
        }
    }
}
