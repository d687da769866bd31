/*
 * Wraps one deserialized Epikrise XML object tree and gives read, build and receipt access to it
 * through the target stack inherited from MessageHandler. Target methods push a child element onto
 * that stack, Get methods read the element that GetTarget resolves, and Add methods create a child
 * under the current parent and usually push it, so callers walk or build the tree by calling them
 * in parent-to-child order. Navigating from the root clears the stack, so every public reader that
 * starts at ServRprt or the root wraps its work in SaveTargetStack and RestoreTargetStack under
 * one shared key. CreateHandler picks this class or Epikrise12Handler by the message's XML
 * namespace, and the stream constructor keeps the input stream when it is in the older namespace.
 * The AppRec members copy the service-provider, requester or copy-destination HCP into an
 * IAppRecHandler or an HcpInfo for building an application receipt.
 */
using System;
using System.Xml;
using System.IO;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Collections;
using System.Collections.Generic;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using IPatientParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise.XmlClasses.IPatientParent;
using IAddressParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise.XmlClasses.IAddressParent;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise
{
    /// <summary>
    /// Holds a single message root. The target stack inherited from MessageHandler is the one
    /// cursor shared by every Target, Get and Add call, so two navigation sequences interleaved on
    /// one instance move the same cursor and disturb each other.
    /// </summary>
    public class EpikriseHandler : MessageHandler, IEpikriseHandler, IAppRecSupport, IApprecInfoProvider
    {
        #region RestorePoint

        /// <summary>
        /// Key passed to SaveTargetStack and RestoreTargetStack by the readers below. They save the
        /// caller's stack under it before navigating from the root, which clears the stack, and put
        /// the stack back under the same key afterwards.
        /// </summary>
        private const string RestorePoint = "EpikriseHandlerRestorePoint";

        #endregion

        /// <summary>
        /// Root of the message object tree, assigned once in a constructor. After any PushEpikrise
        /// call it is the only, bottom entry of the target stack.
        /// </summary>
        private readonly XmlClasses.Epikrise _epikrise;
        /// <summary>
        /// The caller's input stream, kept by reference and only when the message was read from the
        /// older epikrise namespace. A non-null value selects the older XSLT and makes
        /// GetOriginalMessageStream return it. The stream is not copied, so the caller must keep it
        /// open for as long as this handler may hand it out.
        /// </summary>
        private readonly Stream _compability10;

        #region Constructors

        /// <summary>
        /// Starts an empty message. The root object exists but stays empty until CreateEpikrise and
        /// the Add methods fill it, and PushEpikrise leaves the root as the only stack entry so the
        /// first Add call attaches under it.
        /// </summary>
        public EpikriseHandler()
        {
            _epikrise = new XmlClasses.Epikrise();
            PushEpikrise();
        }

        /// <summary>
        /// Deserializes the stream, schema-checked when verifySchema is set, and then probes the
        /// namespace. The probe needs the stream rewound because deserialization has already read
        /// it. It is rewound again afterwards so a kept stream starts at 0. Any exception from the
        /// probe or from setting Position is swallowed, for example the NotSupportedException of a
        /// stream that cannot seek, and _compability10 then stays null.
        /// </summary>
        internal EpikriseHandler(Stream xmlStream, bool verifySchema)
        {
            _epikrise = DeserializeMessage<XmlClasses.Epikrise>(xmlStream, verifySchema, false);
            // Puts the deserialized root on the stack. If deserialization produced no root, this
            // throws MandatoryTagMissingException before the namespace probe runs.
            PushEpikrise();
            try
            {
                xmlStream.Position = 0;
                // Only this exact older namespace string keeps the stream. Any other namespace,
                // including 2006-09-23, leaves _compability10 null.
                if (GetMessageNamespace(xmlStream) == "http://www.kith.no/xmlstds/epikrise")
                {
                    _compability10 = xmlStream;
                }
                xmlStream.Position = 0;
            }
            catch (Exception)
            {
            }

        }
        #endregion

        #region Abstract members

        /// <summary>
        /// Factory that picks the handler class by namespace. Messages in the 2012-02-15 namespace
        /// get an Epikrise12Handler. Every other namespace, including the older one and 2006-09-23,
        /// is handled by this class. The namespace is read from the same stream that the chosen
        /// constructor then deserializes.
        /// </summary>
        public static EpikriseHandler CreateHandler(Stream xmlMessage, bool verifySchema)
        {
            if (GetMessageNamespace(xmlMessage) == "http://www.kith.no/xmlstds/epikrise/2012-02-15")
            {
                return new Epikrise12.Epikrise12Handler(xmlMessage, verifySchema);
            }
            return new EpikriseHandler(xmlMessage, verifySchema);
        }

        /// <summary>
        /// Exposes the live root object to the base class. No copy is made, so it reflects every
        /// Add made so far.
        /// </summary>
        protected override object RootNode
        {
            get { return _epikrise; }
        }

        /// <summary>
        /// Builds a new schema set on each access. It holds both the Epikrise_2006_09_23 schema and
        /// the Epikrise schema, with XmlResourceResolver set as the set's resolver, so neither
        /// schema depends on the other being loaded elsewhere.
        /// </summary>
        protected override System.Xml.Schema.XmlSchemaSet SchemaSet
        {
            get
            {
                System.Xml.Schema.XmlSchemaSet schemaset = new XmlSchemaSet();
                schemaset.XmlResolver = new XmlResourceResolver();
                schemaset.Add(Namespaces.Epikrise_2006_09_23.schema);
                schemaset.Add(Namespaces.Epikrise.schema);
                return schemaset;
            }
        }

        /// <summary>
        /// Returns the 2006-09-23 namespace. VerifySchema passes the same string when it
        /// re-serializes the message, so both serialization paths agree.
        /// </summary>
        protected override string SerializeToNamespace
        {
            get { return "http://www.kith.no/xmlstds/epikrise/2006-09-23"; }
        }

        /// <summary>
        /// Chooses the stylesheet resource by namespace. The older stylesheet is used only when the
        /// stream constructor recognised the older namespace; handlers built empty or from a 1.1
        /// message use the 1.1 stylesheet.
        /// </summary>
        protected override string XsltResourceName()
        {
            if (_compability10 != null)
            {
                return "Epikrise2html.xsl";
            }
            return "Epikrise-v1_1-2html.xsl";
        }

        protected override string SchemaLocation
        {
            get { return "Epikrise-v1.1.xsd"; }
        }

        /// <summary>
        /// Returns the kept input stream for older-namespace messages and null otherwise, including
        /// for handlers built with the public constructor. The same stream object is returned on
        /// every call, so a reader of it moves the shared position, and the rewind here puts it
        /// back to 0 each time.
        /// </summary>
        public override Stream GetOriginalMessageStream()
        {
            if (_compability10 != null)
            {
                _compability10.Position = 0;
                return _compability10;
            }
            return null;
        }

        /// <summary>
        /// Validates a copy of the message rather than the raw input. The stream is deserialized
        /// without schema checking. If any RefDoc entries exist, their embedded Content is cleared
        /// and the copy is re-serialized into a new UTF-8 stream, so embedded documents are never
        /// checked against this schema. Only the local variable is replaced; the caller's stream is
        /// changed only in its read position.
        /// </summary>
        protected override void VerifySchema(Stream xmlStream)
        {
            XmlClasses.Epikrise epi = DeserializeMessage<XmlClasses.Epikrise>(xmlStream, false, false);
            // Re-serializes only when the report has at least one RefDoc. Otherwise the stream
            // that was just deserialized is validated as it is.
            if (epi.__ServRprt != null && epi.__ServRprt.__RefDocCollection != null && epi.__ServRprt.__RefDocCollection.Count > 0)
            {
                RemoveContent(epi.__ServRprt.__RefDocCollection);
                xmlStream = SerializeMessage(epi, "http://www.kith.no/xmlstds/epikrise/2006-09-23", null, Encoding.GetEncoding("UTF-8"));
            }
            // Rewinds before validation, because the caller's stream has just been read to the end
            // by deserialization when no re-serialization took place.
            xmlStream.Position = 0;
            VerifySchemaBase(xmlStream);
        }

        /// <summary>
        /// Clears each RefDoc's Content in place and skips null entries. The other RefDoc fields
        /// stay, so they are still validated.
        /// </summary>
        private static void RemoveContent(RefDocCollection c)
        {
            foreach (RefDoc d in c)
            {
                if (d != null)
                {
                    d.__Content = null;
                }
            }
        }

        #endregion
        #region IAppRecSupport Members

        /// <summary>
        /// Fills the receipt's receiver from this message's service-provider HCP, the party that
        /// produced the report. Navigating from ServRprt clears the stack, which is why it is saved
        /// first and restored at the end. Only the specialty output of GetHCP is used here. SetHCP
        /// then copies the address, the institution with its departments and persons, or the single
        /// professional. A report without ServRprt makes PushServRprt throw
        /// MandatoryTagMissingException.
        /// </summary>
        public virtual void SetAppRecReceiver(IAppRecHandler appRec)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetServProvider();
            TargetHCP();

            string medSp, partIdByReq, partIdByServProv;
            bool isI, isHCP;
            GetHCP(out medSp, out partIdByReq, out partIdByServProv, out isI, out isHCP);

            // Receiver specialty first, then the identity details of the same HCP through SetHCP.
            appRec.AddReceiver(medSp);
            SetHCP(appRec);

            RestoreTargetStack(RestorePoint);
        }

        /// <summary>
        /// Fills the receipt's sender from the requester HCP. The specialty passed to AddSender
        /// always comes from the requester. The identity details come from a copy destination when
        /// one of MyOrganizationIdents matches it; only when none matches does SetHCP read the
        /// requester's own HCP. A copy recipient's receipt therefore names the copy destination as
        /// sender, not the requester.
        /// </summary>
        public virtual void SetAppRecSender(IAppRecHandler appRec)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetRequester();
            TargetHCP();

            string medSp, partIdByReq, partIdByServProv;
            bool isI, isHCP;
            GetHCP(out medSp, out partIdByReq, out partIdByServProv, out isI, out isHCP);

            appRec.AddSender(medSp);

            // On a match the copy destination's HCP has already been pushed above the requester's,
            // so SetHCP must not run a second time here.
            if (!FindAndSetOtherReceiverFromMyOrganizationIdents(appRec))
            {
                SetHCP(appRec);
            }

            RestoreTargetStack(RestorePoint);
        }

        /// <summary>
        /// Tries each ident in list order and stops at the first one that matches a copy
        /// destination with an HCP. That HCP is pushed on top of the requester's HCP so that SetHCP
        /// reads it. Returns false when the ident list is null or empty or nothing matches, and the
        /// stack is then untouched. The pushed HCP is removed by the caller's RestoreTargetStack,
        /// not here.
        /// </summary>
        private bool FindAndSetOtherReceiverFromMyOrganizationIdents(IAppRecHandler appRec)
        {
            if (MyOrganizationIdents == null)
            {
                return false;
            }
            foreach (OrganizationIdent ident in MyOrganizationIdents)
            {
                CopyDest otherReceiver = FindIdentInOtherReceivers(ident);
                if (otherReceiver != null)
                {
                    // Always true for a result of FindIdentInOtherReceivers, which only returns
                    // destinations whose Hcp has an Inst.
                    if (otherReceiver.Hcp != null)
                    {
                        PushTarget(otherReceiver.Hcp);
                        SetHCP(appRec);
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Scans copy destinations in order and returns the first whose institution carries the
        /// ident, either as its main id or as any additional id. A match needs both the type's code
        /// value, read through GetCSValue, and the id string to be equal by case-sensitive
        /// comparison. For example an ident with TypeId "HER" and IdentValue "123" matches an Inst
        /// whose __TypeId value is "HER" and whose __Id is "123", or an AdditionalId with that type
        /// and id. Destinations without an HCP or an Inst are skipped. __ServRprt is read without a
        /// null check, so it must exist.
        /// </summary>
        private CopyDest FindIdentInOtherReceivers(OrganizationIdent ident)
        {
            if (_epikrise.__ServRprt.__CopyDestCollection == null)
            {
                return null;
            }
            foreach (CopyDest otherReceiver in _epikrise.__ServRprt.__CopyDestCollection)
            {
                if (otherReceiver.Hcp != null && otherReceiver.Hcp.Inst != null)
                {
                    Inst inst = otherReceiver.Hcp.Inst;
                    if (ident.TypeId == GetCSValue(inst.__TypeId) &&
                        ident.IdentValue == inst.__Id)
                    {
                        return otherReceiver;
                    }
                    // Checked only after the main id fails. The first matching additional id ends
                    // the search, and later destinations are not examined.
                    AdditionalIdCollection addIds = inst.AdditionalIdCollection;
                    if (addIds != null)
                    {
                        foreach (AdditionalId addId in addIds)
                        {
                            if (ident.TypeId == GetCSValue(addId.__Type) &&
                                ident.IdentValue == addId.__Id)
                            {
                                return otherReceiver;
                            }
                        }
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// Passes the same triple that GetApprecMessageInfo bundles: the fixed external type id,
        /// the generation date and OriginalMsgId.
        /// </summary>
        public virtual void SetOriginalMsgId(IAppRecHandler appRec)
        {
            appRec.AddOriginalMsgId(ExternalMessageTypeId, MessageDate, OriginalMsgId);
        }

        #endregion
        #region IAppRecInfoProvider Members

        /// <summary>
        /// Prefers the report's service-provider id when it is non-empty and falls back to
        /// MessageId otherwise. For example an empty or missing __ServProvId returns the root's
        /// __MsgId through MessageId, with that property's stack save and restore.
        /// </summary>
        public virtual string OriginalMsgId
        {
            get
            {
                if (_epikrise != null && _epikrise.__ServRprt != null && !String.IsNullOrEmpty(_epikrise.__ServRprt.__ServProvId))
                {
                    return _epikrise.__ServRprt.__ServProvId;
                }
                return MessageId;
            }
        }

        /// <summary>
        /// Returns true for this handler. Derived handlers can override it.
        /// </summary>
        public virtual bool CreateAppRec
        {
            get { return true; }
        }

        #endregion
        #region ICompleteMessage Members

        /// <summary>
        /// Serializes the current in-memory tree and validates the result through VerifySchemaBase.
        /// Unlike the VerifySchema override above, RefDoc content is not removed first, so embedded
        /// documents are part of what is validated.
        /// </summary>
        public virtual void Validate()
        {
            VerifySchemaBase(SerializeMessage());
        }

        public virtual MessageType MessageType
        {
            get { return MessageType.EPIKRISE; }
        }

        public virtual MessageVersion MessageVersion
        {
            get { return MessageVersion.v11; }
        }

        #endregion

        #region IEpikriseHandler Members

        /// <summary>
        /// Fixed external type code. SetOriginalMsgId and GetApprecMessageInfo use it when
        /// describing this message in a receipt.
        /// </summary>
        public virtual string ExternalMessageTypeId
        {
            get { return "EPIKRISE"; }
        }

        /// <summary>
        /// Reads the patient under ServRprt. It prefers a date derived from the official id when
        /// that id's type is exactly "FNR" and the id is non-empty; otherwise it returns the
        /// explicit DateOfBirth, which may be null. The comparison is case-sensitive here, unlike
        /// in Fodselsnummer, so type "fnr" falls back to the explicit date. The stack is restored
        /// before the derivation, so an exception from Converter.ToDateOfBirth leaves it intact.
        /// </summary>
        public virtual DateTime? DateOfBirth
        {
            get
            {
                SaveTargetStack(RestorePoint);

                TargetServRprt();
                TargetPatient();
                DateTime? tsValue, dateOfDeath;
                string sex, name, idByServProvider, idByRequester, offId, typeOffId;
                GetPatient(out sex, out tsValue, out dateOfDeath, out name, out idByServProvider, out idByRequester, out offId, out typeOffId);

                RestoreTargetStack(RestorePoint);

                // Only the id type decides the source. An "FNR" id of any length reaches
                // Converter.ToDateOfBirth, since no length check happens here.
                if (typeOffId == "FNR" && !String.IsNullOrEmpty(offId))
                {
                    return Converter.ToDateOfBirth(offId);
                }
                return tsValue;
            }
        }

        /// <summary>
        /// Returns everything after the first six characters of Fodselsnummer. For an accepted
        /// 11-character id that is the last five characters; for a 12-character DUF id it is the
        /// last six. Returns null whenever Fodselsnummer rejects the id.
        /// </summary>
        public virtual string Personnummer
        {
            get
            {
                string fodselsnr = Fodselsnummer;
                return fodselsnr != null ? fodselsnr.Substring(6) : null;
            }
        }

        /// <summary>
        /// Returns the patient's official id only when its length fits its type. FNR, DNR and HNR
        /// need 11 characters and DUF needs 12, and the type is compared after upper-casing. For
        /// example type "dnr" with 11 characters is returned, type "FNR" with 10 characters gives
        /// null, and a missing id or an unknown type gives null. Only the length is checked, not
        /// which characters the id contains.
        /// </summary>
        public virtual string Fodselsnummer
        {
            get
            {
                SaveTargetStack(RestorePoint);

                TargetServRprt();
                TargetPatient();
                DateTime? tsValue, dateOfDeath;
                string sex, name, idByServProvider, idByRequester, offId, typeOffId;
                GetPatient(out sex, out tsValue, out dateOfDeath, out name, out idByServProvider, out idByRequester, out offId, out typeOffId);

                RestoreTargetStack(RestorePoint);

                // Upper-cases the type so that a lower-case type such as "hnr" is accepted as
                // well. A null type stays null and then matches no branch.
                string typeOffIdCase = typeOffId != null ? typeOffId.ToUpper() : null;
                if (offId != null)
                {
                    if (((offId.Length == 11) && ((typeOffIdCase == "FNR") || (typeOffIdCase == "DNR") || (typeOffIdCase == "HNR"))) ||
                        ((typeOffIdCase == "DUF") && (offId.Length == 12)))
                    {
                        return offId;
                    }
                }
                return null;
            }
        }

        #endregion

        #region IMessage Members

        /// <summary>
        /// Reads __MsgId through GetEpikrise. GetEpikrise starts with PushEpikrise, which clears
        /// the stack, hence the save and restore here. It also reads the generation date with
        /// .Value, so a message for which GetTSValue gives null on GenDate throws
        /// InvalidOperationException here, even though only the id is wanted.
        /// </summary>
        public virtual string MessageId
        {
            get
            {
                SaveTargetStack(RestorePoint);

                DateTime msgDate;
                string type, MsgVersion, MIGversion, msgId;
                GetEpikrise(out type, out MsgVersion, out MIGversion, out msgDate, out msgId);

                RestoreTargetStack(RestorePoint);

                return msgId;
            }
        }

        /// <summary>
        /// Returns null; no parent reference is read from this message type.
        /// </summary>
        public virtual string RefToParent
        {
            get { return null; }
        }

        /// <summary>
        /// Returns null; no conversation reference is read either.
        /// </summary>
        public virtual string RefToConversation
        {
            get { return null; }
        }

        /// <summary>
        /// Returns the root's generation date with the same save, clear and restore pattern as
        /// MessageId. It throws InvalidOperationException when GetTSValue gives null for GenDate.
        /// </summary>
        public virtual DateTime MessageDate
        {
            get
            {
                SaveTargetStack(RestorePoint);

                DateTime genDate;
                string type, MsgVersion, MIGversion, msgId;
                GetEpikrise(out type, out MsgVersion, out MIGversion, out genDate, out msgId);

                RestoreTargetStack(RestorePoint);

                return genDate;
            }
        }

        #endregion

        #region IKithMessage Members

        /// <summary>
        /// The Sender methods read the service-provider HCP and the Receiver methods read the
        /// requester HCP. Each one saves the stack, walks ServRprt, then the party, then the HCP,
        /// reads the values and restores the stack. This one returns the top-organisation name and
        /// id through GetTopOrg.
        /// </summary>
        public virtual void SenderTopOrg(out string name, out string id, out string typeId)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetServProvider();
            TargetHCP();

            GetTopOrg(out name, out id, out typeId);

            RestoreTargetStack(RestorePoint);
        }

        /// <summary>
        /// Returns the institution name and the first department's name through GetOrgAndDept. Both
        /// are null when the sender HCP is a professional rather than an institution.
        /// </summary>
        public virtual void SenderOrgAndDept(out string nameOrg, out string nameDept)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetServProvider();
            TargetHCP();

            GetOrgAndDept(out nameOrg, out nameDept);

            RestoreTargetStack(RestorePoint);
        }

        /// <summary>
        /// Builds an OrgInst holding every institution and department identifier of the sender. It
        /// is null when the sender HCP has no Inst.
        /// </summary>
        public virtual void SenderIds(out OrgInst orgInst)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetServProvider();
            TargetHCP();

            orgInst = GetAllOrgIdsFromHCP();

            RestoreTargetStack(RestorePoint);
        }

        /// <summary>
        /// Returns the first named HCPerson of the sender institution, or the HCProf's name and id
        /// when the HCP has no Inst.
        /// </summary>
        public virtual void SenderPerson(out string name, out string id, out string typeId)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetServProvider();
            TargetHCP();

            GetPerson(out name, out id, out typeId);

            RestoreTargetStack(RestorePoint);
        }

        /// <summary>
        /// Same top-organisation lookup as SenderTopOrg, applied to the requester HCP.
        /// </summary>
        public virtual void ReceiverTopOrg(out string name, out string id, out string typeId)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetRequester();
            TargetHCP();

            GetTopOrg(out name, out id, out typeId);

            RestoreTargetStack(RestorePoint);
        }

        /// <summary>
        /// Returns the requester's institution name, its first department's name and that
        /// department's HER id. The HER id comes from the department's main id or from its
        /// additional ids.
        /// </summary>
        public virtual void ReceiverOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetRequester();
            TargetHCP();

            GetOrgAndDeptWithHER(out nameOrg, out nameDept, out idDept);

            RestoreTargetStack(RestorePoint);
        }

        /// <summary>
        /// Collects the requester's identifiers and then those of every copy destination. Each
        /// copy-destination pass calls TargetServRprt, which clears the stack, so the position in
        /// the copy list depends on ServRprt's CopyDestEnumerator rather than on the stack. The
        /// empty loop first runs that walk to its end so that the real loop begins at the first
        /// destination. A destination whose HCP has no Inst adds a null entry to others.
        /// </summary>
        public virtual void RecipientIds(out OrgInst orgInst, out List<OrgInst> others)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetRequester();
            TargetHCP();

            orgInst = GetAllOrgIdsFromHCP();

            others = new List<OrgInst>();
            TargetServRprt();
            while (TargetNextCopyDest());
            while (TargetNextCopyDest())
            {
                TargetHCP();
                others.Add(GetAllOrgIdsFromHCP());
                // Rebuilds the path root, then ServRprt before the next TargetNextCopyDest, which
                // looks for the ServRprt to advance from.
                TargetServRprt();
            }

            RestoreTargetStack(RestorePoint);
        }

        /// <summary>
        /// Returns the first named HCPerson of the requester institution, or the requester's HCProf
        /// when it has no Inst.
        /// </summary>
        public virtual void ReceiverPerson(out string name, out string id, out string typeId)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetRequester();
            TargetHCP();

            GetPerson(out name, out id, out typeId);

            RestoreTargetStack(RestorePoint);
        }

        #endregion

        #region IKithPatientMessage Members

        /// <summary>
        /// Unlike the other readers, this treats a missing patient as an error and throws
        /// MandatoryTagMissingException when TargetPatient finds none. Otherwise name and birth
        /// date come straight from the Patient element, without the FNR-based derivation that
        /// DateOfBirth uses. The result is always true.
        /// </summary>
        public virtual bool Patient(out string name, out DateTime? birthDate)
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            if (!TargetPatient()) throw new MandatoryTagMissingException("Patient");

            string sex, idByServProvider, idByRequester, offId, typeOffId;
            DateTime? dateOfDeath;

            GetPatient(out sex, out birthDate, out dateOfDeath, out name,
                       out idByServProvider, out idByRequester, out offId, out typeOffId);

            RestoreTargetStack(RestorePoint);

            return true;
        }

        #endregion
        #region Access methods
        #region Push methods
        /// <summary>
        /// Resets navigation to the root by clearing the stack and pushing the root. Every path
        /// that starts from ServRprt goes through here, which is why public readers save the stack
        /// first. Throws MandatoryTagMissingException when there is no root.
        /// </summary>
        private XmlClasses.Epikrise PushEpikrise()
        {
            TargetStack.Clear();
            if (_epikrise == null)
                throw new MandatoryTagMissingException("Message");
            TargetStack.Push(_epikrise);
            return _epikrise;
        }
        #endregion
        #region Target get methods

        /// <summary>
        /// Pushes the root and then ServRprt. It throws MandatoryTagMissingException when the
        /// report element is absent, so everything that navigates from ServRprt fails on a message
        /// without one.
        /// </summary>
        private void PushServRprt()
        {
            XmlClasses.Epikrise epikrise = PushEpikrise();
            if (epikrise.__ServRprt == null)
                throw new MandatoryTagMissingException("ServRprt");
            TargetStack.Push(epikrise.__ServRprt);
        }

        #endregion
        #region Get/Set methods
        /// <summary>
        /// Returns the name and id of the top organisation of the HCP on top. Without an Inst every
        /// output stays null. Otherwise the institution's name, id and id type are used. If the
        /// name is empty, the first department with a non-empty name supplies name, id and id type
        /// instead, and the department walk is reset. If no department has a name, the name stays
        /// empty while id and typeId hold the last department read. The Inst and any Dept stay
        /// pushed; the callers restore the stack.
        /// </summary>
        private void GetTopOrg(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;
            string medSp, partIdByReq, partIdByServProv;
            bool isI, isHCP;
            GetHCP(out medSp, out partIdByReq, out partIdByServProv, out isI, out isHCP);
            if (!isI)
            {
                return;
            }

            string type;
            TargetInst();
            Inst inst = GetInst(out name, out type, out id, out typeId);

            if (String.IsNullOrEmpty(name))
            {
                while (TargetNextDept());
                // The empty loop just above drives TargetNextDept until it reports the end, so
                // this walk starts again from the first department even if an earlier caller
                // stopped partway. Each TargetNextDept call pops the previous Dept before pushing
                // the next one.
                while (TargetNextDept())
                {
                    GetDept(out type, out name, out id, out typeId);
                    if (!String.IsNullOrEmpty(name))
                    {
                        // Resets the walk because returning here stops it partway through the
                        // departments.
                        inst.ResetDeptEnumerator();
                        return;
                    }
                }
            }
        }

        /// <summary>
        /// Returns the institution name and the first department's name only; later departments are
        /// never read. Both outputs stay null when the HCP has no Inst, and nameDept stays null
        /// when there are no departments.
        /// </summary>
        private void GetOrgAndDept(out string nameOrg, out string nameDept)
        {
            nameOrg = null;
            nameDept = null;
            string medSp, partIdByReq, partIdByServProv;
            bool isI, isHCP;
            GetHCP(out medSp, out partIdByReq, out partIdByServProv, out isI, out isHCP);
            if (!isI)
            {
                return;
            }

            string type, id, typeId;
            TargetInst();
            Inst inst = GetInst(out nameOrg, out type, out id, out typeId);

            while (TargetNextDept());
            // An if rather than a while, so at most one department is read after the empty loop
            // above has rewound the walk.
            if (TargetNextDept())
            {
                GetDept(out type, out nameDept, out id, out typeId);
                if (!String.IsNullOrEmpty(nameDept))
                {
                    inst.ResetDeptEnumerator();
                }
            }
        }

        /// <summary>
        /// Returns the institution name, the first department's name and that department's HER id.
        /// The main id is used when its type is "HER"; otherwise the department's additional ids
        /// are searched and the first one typed "HER" wins. For example a department with a main id
        /// of another type and one additional id typed "HER" yields that additional id. idDept
        /// stays null when there is no department or no HER id.
        /// </summary>
        private void GetOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            nameOrg = null;
            nameDept = null;
            idDept = null;
            string medSp, partIdByReq, partIdByServProv;
            bool isI, isHCP;
            GetHCP(out medSp, out partIdByReq, out partIdByServProv, out isI, out isHCP);
            if (!isI)
            {
                return;
            }

            string type, id, typeId;
            TargetInst();
            Inst inst = GetInst(out nameOrg, out type, out id, out typeId);
            while (TargetNextDept());
            if (TargetNextDept())
            {
                string deptId;
                GetDept(out type, out nameDept, out deptId, out typeId);
                // The main id wins. The reset keeps later department walks from starting partway.
                if (typeId == "HER")
                {
                    idDept = deptId;
                    inst.ResetDeptEnumerator();
                    return;
                }

                while (GetNextAdditionalId(out deptId, out typeId));
                // The empty loop above finishes any additional-id walk left partway by an earlier
                // early return. GetNextAdditionalId resets its enumerator when it runs out, so
                // this loop starts at the first id. Returning on a match leaves this walk partway
                // again, which the next caller's empty loop deals with.
                while (GetNextAdditionalId(out deptId, out typeId))
                {
                    if (typeId == "HER")
                    {
                        idDept = deptId;
                        return;
                    }
                }
            }
        }

        /// <summary>
        /// Gathers every identifier of the institution on the current HCP, and of each of its
        /// departments, into an OrgInst. An id with either its value or its type missing is
        /// dropped. Returns null when the HCP has no Inst. Each list holds the main id first and
        /// then the additional ids. For example an Inst with main id "1" of type "HER" and one
        /// additional id with a null type yields a one-entry list.
        /// </summary>
        private OrgInst GetAllOrgIdsFromHCP()
        {
            string name;
            string id, type, typeId;
            string medSp, partIdByReq, partIdByServProv;
            bool isI, isHCP;
            GetHCP(out medSp, out partIdByReq, out partIdByServProv, out isI, out isHCP);
            if (!isI)
            {
                return null;
            }

            TargetInst();
            Inst inst = GetInst(out name, out type, out id, out typeId);
            List<Identifier> idents = new List<Identifier>();
            if (id != null && typeId != null)
            {
                idents.Add(new Identifier(id, typeId));
            }
            while (GetNextAdditionalId(out id, out typeId));
            // With the Inst on top, these are the institution's own additional ids; the empty loop
            // above rewinds a walk left partway.
            while (GetNextAdditionalId(out id, out typeId))
            {
                if (id != null && typeId != null)
                {
                    idents.Add(new Identifier(id, typeId));
                }
            }
            OrgIdent orgIdent = new OrgIdent(name, idents);

            List<OrgIdent> deptIdents = new List<OrgIdent>();
            // Rewinds the department walk directly instead of using the empty-loop idiom.
            // TargetNextDept pops the previous Dept itself, so no StepOut is needed inside the
            // loop.
            inst.ResetDeptEnumerator();
            while (TargetNextDept())
            {
                GetDept(out type, out name, out id, out typeId);
                idents = new List<Identifier>();
                if (id != null && typeId != null)
                {
                    idents.Add(new Identifier(id, typeId));
                }
                while (GetNextAdditionalId(out id, out typeId));
                // With a Dept on top, GetNextAdditionalId reads that department's additional ids,
                // not the institution's.
                while (GetNextAdditionalId(out id, out typeId))
                {
                    if (id != null && typeId != null)
                    {
                        idents.Add(new Identifier(id, typeId));
                    }
                }
                deptIdents.Add(new OrgIdent(name, idents));
            }

            return new OrgInst(orgIdent, deptIdents);
        }

        /// <summary>
        /// Returns the name and id of a person for the current HCP. For an institution the first
        /// HCPerson with a non-empty name is used. If no person has a name, the outputs keep the
        /// values of the last person read, and they are null when there are no persons. For a lone
        /// professional, the HCProf's name, id and id type are read, and its type and position are
        /// discarded.
        /// </summary>
        private void GetPerson(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;
            string medSp, partIdByReq, partIdByServProv;
            bool isI, isHCP;
            GetHCP(out medSp, out partIdByReq, out partIdByServProv, out isI, out isHCP);
            if (isI)
            {
                TargetInst();
                while (TargetNextHCPerson());
                // The empty loop above rewinds the person walk so that the search starts at the
                // first HCPerson.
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
                string type, position;
                GetHCProf(out type, out position, out name, out id, out typeId);
            }
        }

        /// <summary>
        /// Copies the HCP on top of the stack into an IAppRecHandler. The address is read first and
        /// popped, so the HCP is on top again for TargetInst. An institution adds itself and its
        /// additional ids, then each department with its additional ids, then each HCPerson with
        /// its additional ids. The professional branch runs only when there is no Inst. The Inst
        /// stays pushed for the caller to restore.
        /// </summary>
        private void SetHCP(IAppRecHandler appRec)
        {
            if (TargetAddress())
            {
                string type, streetAdr, postalCode, city, county, country, cityDistr;
                GetAddress(out type, out streetAdr, out postalCode, out city, out county, out country, out cityDistr);
                appRec.AddAddress(type, streetAdr, postalCode, city, county, country);
                // Pops the Address so that the next Target call finds the HCP as parent.
                StepOut();
            }
            if (TargetInst())
            {
                string name, type, id, typeId;
                GetInst(out name, out type, out id, out typeId);
                appRec.AddInst(name, id, typeId);
                string instAddId, instAddIdType;
                while (GetNextAdditionalId(out instAddId, out instAddIdType));
                // With the Inst on top, these are the institution's additional ids. The empty loop
                // above rewinds any walk left partway.
                while (GetNextAdditionalId(out instAddId, out instAddIdType))
                {
                    appRec.AddAdditionalId(instAddId, instAddIdType);
                }
                while (TargetNextDept());
                while (TargetNextDept())
                {
                    string deptName, deptType, deptId, deptTypeId;
                    GetDept(out deptName, out deptType, out deptId, out deptTypeId);
                    appRec.AddDept(deptName, deptType, deptId, deptTypeId);

                    string deptAddId, deptAddIdType;
                    while (GetNextAdditionalId(out deptAddId, out deptAddIdType));
                    while (GetNextAdditionalId(out deptAddId, out deptAddIdType))
                    {
                        appRec.AddAdditionalId(deptAddId, deptAddIdType);
                    }

                    // Ends the department on the receipt side; the stack's StepOut below does the
                    // same on this side.
                    appRec.StepOut();

                    // Pops the Dept, so the next TargetNextDept finds the Inst on top and its own
                    // step-out has nothing to pop.
                    StepOut();
                }
                while (TargetNextHCPerson());
                while (TargetNextHCPerson())
                {
                    string person, persId, persIdType;
                    GetHCPerson(out person, out persId, out persIdType);
                    appRec.AddHCPerson(person, persId, persIdType);

                    string perAddId, perAddIdType;
                    while (GetNextAdditionalId(out perAddId, out perAddIdType));
                    while (GetNextAdditionalId(out perAddId, out perAddIdType))
                    {
                        appRec.AddAdditionalId(perAddId, perAddIdType);
                    }
                    appRec.StepOut();

                    // Pops the HCPerson for the same reason, leaving the Inst on top for the next
                    // person.
                    StepOut();
                }
            }
            else if (TargetHCProf())
            {
                string hcpType, position, hcpName, hcpId, hcpTypeId;
                GetHCProf(out hcpType, out position, out hcpName, out hcpId, out hcpTypeId);
                appRec.AddHCProf(hcpType, hcpName, hcpId, hcpTypeId);

                string hcpAddId, hcpAddIdType;
                while (GetNextAdditionalId(out hcpAddId, out hcpAddIdType));
                // With the HCProf on top, these are the professional's own additional ids.
                while (GetNextAdditionalId(out hcpAddId, out hcpAddIdType))
                {
                    appRec.AddAdditionalId(hcpAddId, hcpAddIdType);
                }
            }
        }
        #endregion
        #endregion

        #region Accessor methods

        #region Get Target Methods
        /// <summary>
        /// Reads the root's header fields. It starts with PushEpikrise, so every call clears the
        /// stack down to the root. genDate uses .Value and throws InvalidOperationException when
        /// GetTSValue gives null for the generation date.
        /// </summary>
        public virtual void GetEpikrise(out string type, out string MsgVersion, out string MIGversion, out DateTime genDate, out string msgId)
        {
            XmlClasses.Epikrise target = PushEpikrise();
            type = GetCSValue(target.__Type);
            MsgVersion = target.__MsgVersion;
            MIGversion = target.__MIGversion;
            genDate = GetTSValue(target.__GenDate).Value;
            msgId = target.__MsgId;
        }
        #endregion

        #region Create Target methods
        /// <summary>
        /// Fills the header with a new GUID string as the message id, so each call produces a
        /// different id.
        /// </summary>
        public virtual void CreateEpikrise()
        {
            CreateEpikrise(Guid.NewGuid().ToString());
        }
        /// <summary>
        /// Sets the header on the existing root: message-type code "E" from the code_7315 list,
        /// both version strings fixed to the 1.1 2006-09-23 form, DateTime.Now as local generation
        /// time, and the given id. It also resets the stack to the root, so any Add call made
        /// afterwards starts there.
        /// </summary>
        public virtual void CreateEpikrise(string msgId)
        {
            XmlClasses.Epikrise target = PushEpikrise();
            target.__Type = GetCS(MessageCode.KithCode.code_7315_MeldingstypeS1, "E");
            target.__MsgVersion = "v1.1 2006-09-23";
            target.__MIGversion = "v1.1 2006-09-23";
            target.__GenDate = GetTS(DateTime.Now);
            target.__MsgId = msgId;
        }
        #endregion

        #region Get ServRprt Element From Epikrise
        /// <summary>
        /// Reads the ServRprt that GetTarget resolves; every output is null when there is none.
        /// Coded fields come back as code values through GetCSValue and dates through GetTSValue.
        /// </summary>
        public virtual void GetServRprt(out string servType, out DateTime? issueDate, out DateTime? apprDate, out string status, out string priority, out string ack, out string msgDescr, out string servProvId)
        {
            servType = null;
            issueDate = null;
            apprDate = null;
            status = null;
            priority = null;
            ack = null;
            msgDescr = null;
            servProvId = null;
            ServRprt st = GetTarget<ServRprt>();
            if (st == null)
            {
                return;
            }
            servType = GetCSValue(st.__ServType);
            issueDate = GetTSValue(st.__IssueDate);
            apprDate = GetTSValue(st.__ApprDate);
            status = GetCSValue(st.__Status);
            priority = GetCSValue(st.__Priority);
            ack = GetCSValue(st.__Ack);
            msgDescr = st.__MsgDescr;
            servProvId = st.__ServProvId;
        }
        #endregion

        #region Addd ServRprt Element to Epikrise
        /// <summary>
        /// Creates the report element under the root and replaces any existing ServRprt with
        /// everything under it. It leaves the stack as root then ServRprt, so the Patient,
        /// Requester, ServProvider and collection Adds can follow. Each coded argument is wrapped
        /// by GetCS against its own code list.
        /// </summary>
        public virtual void AddServRprtTarget(string servType, DateTime? issueDate, DateTime? apprDate, string status, string priority, string ack, string msgDescr, string servProvId)
        {
            XmlClasses.Epikrise epikrise = PushEpikrise();
            ServRprt serv = new ServRprt();
            serv.__ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype, servType);
            serv.__IssueDate = GetTS(issueDate);
            serv.__ApprDate = GetTS(apprDate);
            serv.__Status = GetCS(MessageCode.KithCode.code_7306_StatusForRapportS1, status);
            serv.__Priority = GetCS(MessageCode.KithCode.code_7303_Svarrapporteringsprioritet, priority);
            serv.__Ack = GetCS(MessageCode.KithCode.code_7304_Meldingsbekreftelse, ack);
            serv.__MsgDescr = msgDescr;
            serv.__ServProvId = servProvId;
            epikrise.__ServRprt = serv;
            PushTarget(serv);
        }
        #endregion

        #region Get Patient Element from ServRprt
        /// <summary>
        /// Reads the Patient that GetTarget resolves. When GetTarget yields no patient, every
        /// output is null, which is how DateOfBirth and Fodselsnummer return null for a message
        /// without one.
        /// </summary>
        public virtual void GetPatient(out string sex, out DateTime? dateOfBirth, out DateTime? dateOfDeath, out string name, out string idByServProvider, out string idByRequester, out string offId, out string typeOffId)
        {
            sex = null;
            dateOfBirth = null;
            dateOfDeath = null;
            name = null;
            idByServProvider = null;
            idByRequester = null;
            offId = null;
            typeOffId = null;
            Patient patient = GetTarget<Patient>();
            if (patient == null)
            {
                return;
            }
            sex = GetCSValue(patient.__Sex);
            dateOfBirth = GetTSValue(patient.__DateOfBirth);
            dateOfDeath = GetTSValue(patient.__DateOfDeath);
            name = patient.__Name;
            idByServProvider = patient.__IdByServProvider;
            idByRequester = patient.__IdByRequester;
            offId = patient.__OffId;
            typeOffId = GetCSValue(patient.__TypeOffId);
        }
        #endregion

        #region Add Patient elemet to ServRprt

        /// <summary>
        /// Replaces the patient of the IPatientParent that GetTarget returns and pushes the new
        /// Patient, so the Address and TeleAddress Adds attach to it. Sex and official-id type are
        /// wrapped as codes from their lists.
        /// </summary>
        public virtual void AddPatientTarget(string sex, DateTime? dateOfBirth, DateTime? dateOfDeath, string name, string idByServProvider, string idByRequester, string offId, string typeOffId)
        {
            IPatientParent target = GetTarget<IPatientParent>();
            Patient patient = new Patient();
            patient.__Sex = GetCS(MessageCode.KithCode.code_3101_Kjonn, sex);
            patient.__DateOfBirth = GetTS(dateOfBirth);
            patient.__DateOfDeath = GetTS(dateOfDeath);
            patient.__Name = name;
            patient.__IdByServProvider = idByServProvider;
            patient.__IdByRequester = idByRequester;
            patient.__OffId = offId;
            patient.__TypeOffId = GetCS(MessageCode.KithCode.code_8327_OffisiellPersonidentifikasjon, typeOffId);
            target.Patient = patient;
            PushTarget(patient);
        }

        #endregion

        #region Get Address element from Pateint
        /// <summary>
        /// Has no null check, so the current target must resolve to an Address, as it does after
        /// TargetAddress returns true. Each coded field, including the city district, is returned
        /// as its code value.
        /// </summary>
        public virtual void GetAddress(out string type, out string streetAdr, out string postalCode, out string city, out string county, out string country, out string cityDistr)
        {
            Address address = GetTarget<Address>();
            type = GetCSValue(address.__Type);
            streetAdr = address.__StreetAdr;
            postalCode = address.__PostalCode;
            city = address.__City;
            county = GetCSValue(address.__County);
            country = GetCSValue(address.__Country);
            cityDistr = GetCSValue(address.__CityDistr);
        }
        #endregion

        #region Add Address element to Patient
        /// <summary>
        /// Replaces the address of the current IAddressParent and pushes it. The city district is
        /// built only when cityDistr is non-null: its value is MessageCode.GetFullOID(cityDistr)
        /// and its display text is cityDistrText. A cityDistrText passed without cityDistr is
        /// dropped.
        /// </summary>
        public virtual void AddAddressTarget(string type, string streetAdr, string postalCode, string city, string county, string country, string cityDistr, string cityDistrText)
        {
            IAddressParent target = GetTarget<IAddressParent>();
            Address address = new Address();
            address.__Type = GetCS(MessageCode.KithCode.code_3401_Adressetype, type);
            address.__StreetAdr = streetAdr;
            address.__PostalCode = postalCode;
            address.__City = city;
            address.__County = GetCS(MessageCode.KithCode.code_3402_Kommunenummer, county);
            address.__Country = GetCS(MessageCode.KithCode.code_9043_Landkoder, country);
            if (cityDistr != null)
            {
                address.__CityDistr = new CS();
                address.__CityDistr.__V = MessageCode.GetFullOID(cityDistr);
                address.__CityDistr.__DN = cityDistrText;
            }
            target.Address = address;
            PushTarget(address);
        }
        #endregion

        #region Get Next TeleAddress element

        /// <summary>
        /// Returns the next telecom address of the current parent. At the end of the list it resets
        /// the enumerator and returns false, so the next call starts over. A null entry still
        /// returns true with teleAddress null. With no enumerator at all it returns false at once.
        /// Callers loop until it returns false.
        /// </summary>
        public virtual bool GetNextTeleAddress(out string teleAddress)
        {
            teleAddress = null;
            IEnumerator enumerator = GetTarget<ITeleAddressCollectionParent>().TeleAddressEnumerator;
            if (enumerator == null)
            {
                return false;
            }
            if (!enumerator.MoveNext())
            {
                enumerator.Reset();
                return false;
            }
            URL url = (URL)enumerator.Current;
            if (url != null)
            {
                teleAddress = url.__V;
            }
            return true;
        }
        #endregion

        #region Add TeleAddress eleemt to Patient
        /// <summary>
        /// Appends to the current parent's telecom list and creates the list on first use. Nothing
        /// is pushed, so the parent stays on top and several addresses can be added in a row.
        /// </summary>
        public virtual void AddTeleAddress(string teleAddress)
        {
            ITeleAddressCollectionParent teleAddParent = GetTarget<ITeleAddressCollectionParent>();
            if (teleAddParent.TeleAddressCollection == null)
            {
                teleAddParent.TeleAddressCollection = new URLCollection();
            }
            teleAddParent.TeleAddressCollection.Add(new URL(teleAddress));
        }
        #endregion

        #region Get NextPatientPrecaution element from Patient
        /// <summary>
        /// Steps through the current Patient's precautions with the base GetNext helper, which
        /// receives the patient's enumerator by reference. Returns false with null outputs when no
        /// further item comes back.
        /// </summary>
        public virtual bool GetNextPatientPrecaution(out string precaution, out DateTime? startDateTime, out DateTime? endDateTime)
        {
            precaution = null;
            startDateTime = null;
            endDateTime = null;
            Patient patient = GetTarget<Patient>();
            IEnumerator enumerator = patient.PatientPrecautionEnumerator;
            PatientPrecaution hca = GetNext<PatientPrecaution>(patient.PatientPrecautionCollection, ref enumerator);
            if (hca != null)
            {
                precaution = hca.__Precaution;
                startDateTime = GetTSValue(hca.__StartDateTime);
                endDateTime = GetTSValue(hca.__EndDateTime);
            }
            return (hca != null);
        }
        #endregion

        #region Get Requester from ServRprt

        /// <summary>
        /// Reads the Requester that GetTarget resolves; both outputs are null when there is none.
        /// </summary>
        public virtual void GetRequester(out string role, out string comMethod)
        {
            role = null;
            comMethod = null;
            Requester requester = GetTarget<Requester>();
            if (requester == null)
            {
                return;
            }
            role = GetCSValue(requester.__Role);
            comMethod = GetCSValue(requester.__ComMethod);
        }
        #endregion

        #region Add Rrequester To ServRprt

        /// <summary>
        /// Adds the requester with a fixed role (code "REQ", display "Rekvirent") and the given
        /// communication method, replacing any existing requester. It pushes the requester so that
        /// AddHCPTarget can follow.
        /// </summary>
        public virtual void AddRequesterTarget(string comMethod)
        {
            IRequesterParent target = GetTarget<IRequesterParent>();
            Requester requester = new Requester();
            requester.__Role = new CS();
            requester.__Role.__V = "REQ";
            requester.__Role.__DN = "Rekvirent";
            requester.__ComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode, comMethod);
            target.Requester = requester;
            PushTarget(requester);
        }
        #endregion

        #region Get ServProvider from ServRprt
        /// <summary>
        /// Reads the ServProvider that GetTarget resolves; both outputs are null when there is
        /// none.
        /// </summary>
        public virtual void GetServProvider(out string role, out string comMethod)
        {
            role = null;
            comMethod = null;
            ServProvider servProvider = GetTarget<ServProvider>();
            if (servProvider == null)
            {
                return;
            }
            role = GetCSValue(servProvider.__Role);
            comMethod = GetCSValue(servProvider.__ComMethod);
        }
        #endregion

        #region Add ServProvider to ServRprt

        /// <summary>
        /// Same as AddRequesterTarget, with the fixed role "SPR" and display "Tjenesteyter".
        /// </summary>
        public virtual void AddServProviderTarget(string comMethod)
        {
            IServProviderParent target = GetTarget<IServProviderParent>();
            ServProvider servProvider = new ServProvider();
            servProvider.__Role = new CS();
            servProvider.__Role.__V = "SPR";
            servProvider.__Role.__DN = "Tjenesteyter";
            servProvider.__ComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode, comMethod);
            target.ServProvider = servProvider;
            PushTarget(servProvider);
        }
        #endregion

        #region Get RelServProvider from ServProvider
        /// <summary>
        /// Reads the RelServProvider that GetTarget resolves; both outputs are null when there is
        /// none.
        /// </summary>
        public virtual void GetRelServProvider(out string relation, out string role)
        {
            relation = null;
            role = null;
            RelServProvider relServProvider = GetTarget<RelServProvider>();
            if (relServProvider == null)
            {
                return;
            }
            relation = GetCSValue(relServProvider.__Relation);
            role = GetCSValue(relServProvider.__Role);
        }
        #endregion

        #region Add RelServProvider to ServProvider

        /// <summary>
        /// Appends a related service provider to the current parent's list, creating the list on
        /// first use, and pushes it so its HCP can be added. Unlike Patient or Requester, repeated
        /// calls add entries instead of replacing one.
        /// </summary>
        public virtual void AddRelServProviderTarget(string relation, string role)
        {
            IRelServProviderCollectionParent target = GetTarget<IRelServProviderCollectionParent>();
            RelServProvider relServProvider = new RelServProvider();
            relServProvider.__Relation = GetCS(MessageCode.KithCode.code_8254_TypeRelasjon, relation);
            relServProvider.__Role = GetCS(MessageCode.KithCode.code_7301_Rolle_til_helsetjenesteenhet, role);
            if (target.RelServProviderCollection == null)
            {
                target.RelServProviderCollection = new RelServProviderCollection();
            }
            PushTarget(target.RelServProviderCollection.Add(relServProvider));
        }
        #endregion

        #region Get HCP from ServProvider or Requester
        /// <summary>
        /// Reads the HCP that GetTarget resolves, with no null check, so an HCP must be resolvable.
        /// isInst and isHCProf tell whether it holds an institution or a single professional; most
        /// readers here branch on isInst and ignore the other outputs.
        /// </summary>
        public virtual void GetHCP(out string medSpeciality, out string partyIdByRequester, out string partyIdByServProv, out bool isInst, out bool isHCProf)
        {
            HCP hcp = GetTarget<HCP>();
            medSpeciality = GetCVValue(hcp.__MedSpecialty);
            partyIdByRequester = hcp.__PartyIdByRequester;
            partyIdByServProv = hcp.__PartyIdByServProv;
            isInst = (hcp.__Inst != null);
            isHCProf = (hcp.__HCProf != null);
        }
        #endregion

        #region Add HCP to ServProvider or Requester

        /// <summary>
        /// Replaces the HCP of the current IHCPParent, such as a Requester, ServProvider or
        /// CopyDest, and pushes it. The specialty becomes a CV from the code_8451 list.
        /// </summary>
        public virtual void AddHCPTarget(string medSpeciality, string partyIdByRequester, string partyIdByServProv)
        {
            IHCPParent target = GetTarget<IHCPParent>();
            HCP hcp = new HCP();
            hcp.__MedSpecialty = GetCV(MessageCode.KithCode.code_8451_Fagomraade, medSpeciality);
            hcp.__PartyIdByRequester = partyIdByRequester;
            hcp.__PartyIdByServProv = partyIdByServProv;
            target.Hcp = hcp;
            PushTarget(hcp);
        }
        #endregion

        #region Get Inst element from hcp
        /// <summary>
        /// Returns the Inst itself as well as its fields, so callers can call ResetDeptEnumerator
        /// on it after a department walk. The type is returned as a code value.
        /// </summary>
        public Inst GetInst(out string name, out string type, out string id, out string typeId)
        {
            Inst target = GetTarget<Inst>();
            name = target.__Name;
            type = GetCSValue(target.__Type);
            id = target.__Id;
            typeId = GetCSValue(target.__TypeId);
            return target;
        }
        #endregion

        #region Add Inst element to hcp
        /// <summary>
        /// Rejects an id given without an id type. For example id "123" with typeId "" throws
        /// MandatoryTagMissingException, while a null id with an empty type is accepted. Replaces
        /// any Inst on the current parent and pushes the new one for the Dept, HCPerson and
        /// AdditionalId Adds.
        /// </summary>
        public virtual void AddInstTarget(string name, string type, string id, string typeId)
        {
            if ((id != null)&&(string.IsNullOrEmpty(typeId)))
            {
                throw new MandatoryTagMissingException("Optional element id used, so typeid is necessary, but missing. (AddInst)");
            }
            IInstParent target = GetTarget<IInstParent>();
            Inst inst = new Inst();
            inst.__Name = name;
            inst.__Id = id;
            inst.__TypeId = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon, typeId);
            target.Inst = inst;
            PushTarget(inst);
        }
        #endregion

        #region Get HCProf element from HCP
        /// <summary>
        /// Reads the HCProf that GetTarget resolves, with no null check. The position is read as a
        /// CV value, and the type and id type as code values.
        /// </summary>
        public virtual void GetHCProf(out string type, out string position, out string name, out string id, out string typeId)
        {
            HCProf target = GetTarget<HCProf>();
            type = GetCSValue(target.__Type);
            position = GetCVValue(target.__Position);
            name = target.__Name;
            id = target.__Id;
            typeId = GetCSValue(target.__TypeId);
        }
        #endregion

        #region Add HCProf element to hcp
        /// <summary>
        /// Replaces the HCProf of the current parent and pushes it so that AddAdditionalId attaches
        /// to the professional.
        /// </summary>
        public virtual void AddHCProfTarget(string type, string position, string name, string id, string typeId)
        {
            IHCProfParent target = GetTarget<IHCProfParent>();
            HCProf hcp = new HCProf();
            hcp.__Type = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, type);
            hcp.__Name = name;
            hcp.__Id = id;
            hcp.__TypeId = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon, typeId);
            target.HCProf = hcp;
            PushTarget(hcp);
        }
        #endregion

        #region Get Dept from HCP
        /// <summary>
        /// Reads the Dept that GetTarget resolves, with no null check. The outputs come in the
        /// order type, then name, then id, then id type.
        /// </summary>
        public virtual void GetDept(out string type, out string name, out string id, out string typeId)
        {
            Dept dept = GetTarget<Dept>();
            type = GetCSValue(dept.__Type);
            name = dept.__Name;
            id = dept.__Id;
            typeId = GetCSValue(dept.__TypeId);
        }
        #endregion

        #region Add Dept to HCP

        /// <summary>
        /// Appends a department to the current parent and pushes it. Its type is stored as a bare
        /// CS holding only the given value, with no code-list lookup, and a null type leaves it
        /// unset. The id type uses the code_8268 list, like the other identifiers.
        /// </summary>
        public virtual void AddDeptTarget(string type, string name, string id, string typeId)
        {
            IDeptCollectionParent target = GetTarget<IDeptCollectionParent>();
            Dept inst = new Dept();
            inst.__Type = type == null ? null : new CS { __V = type };
            inst.__Name = name;
            inst.__Id = id;
            inst.__TypeId = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon, typeId);
            if (target.DeptCollection == null)
            {
                target.DeptCollection = new DeptCollection();
            }
            PushTarget(target.DeptCollection.Add(inst));
        }
        #endregion
        #region Get HCPerson from HCP
        /// <summary>
        /// Reads the HCPerson that GetTarget resolves, with no null check.
        /// </summary>
        public virtual void GetHCPerson(out string name, out string id, out string typeId)
        {
            HCPerson hcPerson = GetTarget<HCPerson>();
            name = hcPerson.__Name;
            id = hcPerson.__Id;
            typeId = GetCSValue(hcPerson.__TypeId);
        }
        #endregion

        #region Add HCPerson to HCP

        /// <summary>
        /// Appends a person to the current parent's list, creating the list on first use. It pushes
        /// the person so that AddAdditionalId attaches to them.
        /// </summary>
        public virtual void AddHCPersonTarget(string name, string id, string typeId)
        {
            IHCPersonCollectionParent target = GetTarget<IHCPersonCollectionParent>();
            HCPerson inst = new HCPerson();
            inst.__Name = name;
            inst.__Id = id;
            inst.__TypeId = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon, typeId);
            if (target.HCPersonCollection == null)
            {
                target.HCPersonCollection = new HCPersonCollection();
            }
            PushTarget(target.HCPersonCollection.Add(inst));
        }
        #endregion

        #region Get Next AdditionalId element and it's type
        /// <summary>
        /// Walks the additional ids of whichever IAdditionalIdCollectionParent GetTarget returns,
        /// so the element on top decides whose ids are read: Inst, Dept, HCPerson or HCProf in
        /// SetHCP. At the end it resets the enumerator and returns false, and that reset is what
        /// makes the empty loops elsewhere rewind the walk. A null entry returns true with both
        /// outputs null.
        /// </summary>
        public virtual bool GetNextAdditionalId(out string id, out string type)
        {
            id = null;
            type = null;
            IEnumerator enumerator = GetTarget<IAdditionalIdCollectionParent>().AdditionalIdEnumerator;
            if (enumerator == null)
            {
                return false;
            }
            if (!enumerator.MoveNext())
            {
                enumerator.Reset();
                return false;
            }
            AdditionalId additional = (AdditionalId)enumerator.Current;
            if (additional != null)
            {
                id = additional.__Id;
                type = GetCSValue(additional.__Type);
            }
            return true;
        }
        #endregion

        #region Add AdditionalId element to hcp
        /// <summary>
        /// Appends an id to the current parent and creates the list on first use. Nothing is
        /// pushed, so several ids can be added in a row.
        /// </summary>
        public virtual void AddAdditionalId(string id, string type)
        {
            IAdditionalIdCollectionParent target = GetTarget<IAdditionalIdCollectionParent>();
            AdditionalId additional = new AdditionalId();
            additional.__Id = id;
            additional.__Type = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon, type);
            if (target.AdditionalIdCollection == null)
            {
                target.AdditionalIdCollection = new AdditionalIdCollection();
            }
            target.AdditionalIdCollection.Add(additional);
        }
        #endregion

        #region Get Get PatientRelParty element from ServRprt
        /// <summary>
        /// Reads the PatientRelParty that GetTarget resolves, with no null check.
        /// </summary>
        public virtual void GetPatientRelParty(out string relation, out string name, out string relPartyOffId)
        {
            PatientRelParty patientRelParty = GetTarget<PatientRelParty>();
            relation = GetCSValue(patientRelParty.__Relation);
            name = patientRelParty.__Name;
            relPartyOffId = patientRelParty.__RelPartyOffId;
        }
        #endregion

        #region Add PatientRelParty element to ServRprt

        /// <summary>
        /// Appends a patient-related party to the current parent, creating the list on first use,
        /// and pushes it.
        /// </summary>
        public virtual void AddPatientRelPartyTarget(string relation, string name, string relPartyOffId)
        {
            IPatientRelPartyCollectionParent target = GetTarget<IPatientRelPartyCollectionParent>();
            PatientRelParty patientRelParty = new PatientRelParty();
            patientRelParty.__Relation = GetCS(MessageCode.KithCode.code_7317_Pasientrelasjon, relation);
            patientRelParty.__Name = name;
            patientRelParty.__RelPartyOffId = relPartyOffId;
            if (target.PatientRelPartyCollection == null)
            {
                target.PatientRelPartyCollection = new PatientRelPartyCollection();
            }
            PushTarget(target.PatientRelPartyCollection.Add(patientRelParty));
        }
        #endregion

        #region Get PatRelHCP element from ServRprt
        /// <summary>
        /// Reads the PatRelHCP that GetTarget resolves, with no null check.
        /// </summary>
        public virtual void GetPatRelHCP(out string relation, out DateTime? startDateTime, out DateTime? endDateTime, out string role)
        {
            PatRelHCP patRelHCP = GetTarget<PatRelHCP>();
            relation = GetCSValue(patRelHCP.__Relation);
            startDateTime = GetTSValue(patRelHCP.__StartDateTime);
            endDateTime = GetTSValue(patRelHCP.__EndDateTime);
            role = GetCSValue(patRelHCP.__Role);
        }
        #endregion

        #region Add PatRelHCP element to ServRprt

        /// <summary>
        /// Appends a patient-related HCP with the fixed role "PRH" and pushes it so its HCP can be
        /// added. The role is always written here and is not a parameter.
        /// </summary>
        public virtual void AddPatRelHCPTarget(string relation, DateTime? startDateTime, DateTime? endDateTime)
        {
            IPatRelHCPCollectionParent target = GetTarget<IPatRelHCPCollectionParent>();
            PatRelHCP patRelHCP = new PatRelHCP();
            patRelHCP.__Relation = GetCS(MessageCode.KithCode.code_7319_Pasientrelasjon, relation);
            patRelHCP.__StartDateTime = GetTS(startDateTime);
            patRelHCP.__EndDateTime = GetTS(endDateTime);
            patRelHCP.__Role = new CS();
            patRelHCP.__Role.__V = "PRH";
            patRelHCP.__Role.__DN = "Pasientrelatert helsetjenesteenhet";
            if (target.PatRelHCPCollection == null)
            {
                target.PatRelHCPCollection = new PatRelHCPCollection();
            }
            PushTarget(target.PatRelHCPCollection.Add(patRelHCP));
        }
        #endregion
        #region Get ServReq element from ServRprt

        /// <summary>
        /// Reads the ServReq that GetTarget resolves, with no null check.
        /// </summary>
        public virtual void GetServReq(out string servType, out DateTime? issueDate, out DateTime? receiptDate, out string reqComment, out string msgDescr, out string id)
        {
            ServReq servReq = GetTarget<ServReq>();
            servType = GetCSValue(servReq.__ServType);
            issueDate = GetTSValue(servReq.__IssueDate);
            receiptDate = GetTSValue(servReq.__ReceiptDate);
            reqComment = servReq.__ReqComment;
            msgDescr = servReq.__MsgDescr;
            id = servReq.__Id;
        }
        #endregion

        #region Add ServReq element to ServRprt

        /// <summary>
        /// Appends a service request to the current parent and pushes it, so reasons and diagnoses
        /// attach to it.
        /// </summary>
        public virtual void AddServReqTarget(string servType, DateTime? issueDate, DateTime? receiptDate, string reqComment, string msgDescr, string id)
        {
            IServReqCollectionParent target = GetTarget<IServReqCollectionParent>();
            ServReq servReq = new ServReq();
            servReq.__ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype, servType);
            servReq.__IssueDate = GetTS(issueDate);
            servReq.__ReceiptDate = GetTS(receiptDate);
            servReq.__ReqComment = reqComment;
            servReq.__MsgDescr = msgDescr;
            servReq.__Id = id;
            if (target.ServReqCollection == null)
            {
                target.ServReqCollection = new ServReqCollection();
            }
            PushTarget(target.ServReqCollection.Add(servReq));
        }

        #endregion

        #region Get Event element from ServRprt

        /// <summary>
        /// Reads the Event that GetTarget resolves. The two flags report whether a planned or a
        /// reported part exists, so callers know whether TargetPlannedEvent or GetReportedEvent has
        /// anything to read. The duration is read with the one-argument GetPQValue, unlike
        /// GetInterval, which also returns a unit code.
        /// </summary>
        public virtual void GetEvent(out string servType, out string recipient, out string priority, out string admOutcome, out string expDuration, out string id, out bool hasPlannedEvent, out bool hasReportedEvent)
        {
            Event _event = GetTarget<Event>();
            servType = GetCSValue(_event.__ServType);
            recipient = GetCSValue(_event.__Recipient);
            priority = GetCSValue(_event.__Priority);
            admOutcome = GetCSValue(_event.__AdmOutcome);
            expDuration = GetPQValue(_event.__ExpDuration);
            id = _event.__Id;
            hasReportedEvent = (_event.__ReportedEvent != null);
            hasPlannedEvent = (_event.__PlannedEvent != null);
        }
        #endregion

        #region Add Event element to ServRprt

        /// <summary>
        /// Appends an event to the current parent and pushes it. The expected duration is built by
        /// GetPQ from the value and the unit code expDurationKode, against the code_9081 list.
        /// </summary>
        public virtual void AddEventTarget(string servType, string recipient, string priority, string admOutcome, string expDuration, string expDurationKode, string id)
        {
            IEventCollectionParent target = GetTarget<IEventCollectionParent>();
            Event _event = new Event();
            _event.__ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype, servType);
            _event.__Recipient = GetCS(MessageCode.KithCode.code_8250_MottagerAvYttTjeneste, recipient);
            _event.__Priority = GetCS(MessageCode.KithCode.code_7302_InternHastegrad, priority);
            _event.__AdmOutcome = GetCS(MessageCode.KithCode.code_7300_UtskrevetTil, admOutcome);
            _event.__ExpDuration = GetPQ(expDuration, MessageCode.KithCode.code_9081_Tidsenhet, expDurationKode);
            _event.__Id = id;
            if (target.EventCollection == null)
            {
                target.EventCollection = new EventCollection();
            }
            PushTarget(target.EventCollection.Add(_event));
        }
        #endregion

        #region Target Methods PlannedEvent

        /// <summary>
        /// Pushes the event's planned part. PushTarget's result is not returned, so this cannot
        /// tell the caller whether anything was pushed; GetEvent's hasPlannedEvent reports whether
        /// one exists.
        /// </summary>
        public virtual void TargetPlannedEvent()
        {
            Event _event = GetTarget<Event>();
            PushTarget(_event.__PlannedEvent);
        }
        #endregion

        #region Get PlannedEvent element from Event
        /// <summary>
        /// Reads the PlannedEvent that GetTarget resolves, with no null check. Dates come through
        /// GetTSValue and the expected delay as a value only.
        /// </summary>
        public virtual void GetPlannedEvent(out string planningStage, out string statusOfPlan, out string planComment, out DateTime? planningDate, out DateTime? scheduledDate, out string adviceSendTo, out string expectedDelay, out string commentExpDuration, out string preparation, out string advice)
        {
            PlannedEvent plannedEvent = GetTarget<PlannedEvent>();
            advice = plannedEvent.__Advice;
            preparation = plannedEvent.__Preparation;
            commentExpDuration = plannedEvent.__CommentExpDuration;
            expectedDelay = GetPQValue(plannedEvent.__ExpectedDelay);
            adviceSendTo = GetCSValue(plannedEvent.__AdviceSentTo);
            scheduledDate = GetTSValue(plannedEvent.__ScheduledDate);
            planningDate = GetTSValue(plannedEvent.__PlanningDate);
            planComment = plannedEvent.__PlanComment;
            statusOfPlan = GetCSValue(plannedEvent.__StatusOfPlan);
            planningStage = GetCSValue(plannedEvent.__PlanningStage);
        }
        #endregion

        #region Add PlannedEvent element to Event

        /// <summary>
        /// Replaces the planned part of the current Event and pushes it, so that AddTransportArr
        /// can follow. Both planningStage and statusOfPlan use the code_8230 list, and the delay is
        /// a PQ with the unit expectedDelayKode from the code_9085 list.
        /// </summary>
        public virtual void AddPlannedEventTarget(string planningStage, string statusOfPlan, string planComment, DateTime? planningDate, DateTime? scheduledDate, string adviceSentTo, string expectedDelay, string expectedDelayKode, string commentExpDuration, string preparation, string advice)
        {
            Event _event = GetTarget<Event>();
            PlannedEvent plannedEvent = new PlannedEvent();
            plannedEvent.__PlanningStage = GetCS(MessageCode.KithCode.code_8230_StatusTilAktivitetEllerTjeneste, planningStage);
            plannedEvent.__StatusOfPlan = GetCS(MessageCode.KithCode.code_8230_StatusTilAktivitetEllerTjeneste, statusOfPlan);
            plannedEvent.__PlanComment = planComment;
            plannedEvent.__PlanningDate = GetTS(planningDate);
            plannedEvent.__ScheduledDate = GetTS(scheduledDate);
            plannedEvent.__AdviceSentTo = GetCS(MessageCode.KithCode.code_8252_RaadGittTil, adviceSentTo);
            plannedEvent.__ExpectedDelay = GetPQ(expectedDelay, MessageCode.KithCode.code_9085_Maaleenhet, expectedDelayKode);
            plannedEvent.__CommentExpDuration = commentExpDuration;
            plannedEvent.__Preparation = preparation;
            plannedEvent.__Advice = advice;
            _event.__PlannedEvent = plannedEvent;
            PushTarget(plannedEvent);
        }
        #endregion

        #region Get TransportArr element from PlannedEvent
        /// <summary>
        /// Reads the transport arrangement of the current PlannedEvent; every output is null when
        /// it has none.
        /// </summary>
        public virtual void GetTransportArr(out string responsibility, out string status, out string transportRequirement, out string escortRequired, out string comment)
        {
            TransportArr transportArr = GetTarget<PlannedEvent>().__TransportArr;
            if (transportArr == null)
            {
                comment = null;
                escortRequired = null;
                transportRequirement = null;
                status = null;
                responsibility = null;
                return;
            }
            responsibility = GetCSValue(transportArr.__Responsibility);
            status = GetCSValue(transportArr.__Status);
            transportRequirement = GetCVValue(transportArr.__TransportRequirement);
            escortRequired = GetCSValue(transportArr.__EscortRequired);
            comment = transportArr.__Comment;
        }
        #endregion

        #region Add TransportArr element to PlannedEvent

        /// <summary>
        /// Sets the transport arrangement on the current PlannedEvent and replaces any earlier one.
        /// Nothing is pushed.
        /// </summary>
        public virtual void AddTransportArr(string responsibility, string status, string transportRequirement, string escortRequired, string comment)
        {
            PlannedEvent plannedEvent = GetTarget<PlannedEvent>();
            TransportArr transportArr = new TransportArr();
            transportArr.__Responsibility = GetCS(MessageCode.KithCode.code_8249_Transportansvarlig, responsibility);
            transportArr.__Status = GetCS(MessageCode.KithCode.code_8230_StatusTilAktivitetEllerTjeneste, status);
            transportArr.__EscortRequired = GetCS(MessageCode.KithCode.code_8247_BehovForledsagelse, escortRequired);
            transportArr.__Comment = comment;
            plannedEvent.__TransportArr = transportArr;
        }
        #endregion

        #region Get ReportedEvent from Event
        /// <summary>
        /// Reads the reported part of the current parent; both dates are null when it has none.
        /// </summary>
        public virtual void GetReportedEvent(out DateTime? startDateTime, out DateTime? endDateTime)
        {
            startDateTime = null;
            endDateTime = null;
            ReportedEvent reportedEvent = GetTarget<IReportedEventParent>().ReportedEvent;
            if (reportedEvent == null)
            {
                return;
            }
            startDateTime = GetTSValue(reportedEvent.__StartDateTime);
            endDateTime = GetTSValue(reportedEvent.__EndDateTime);
        }
        #endregion

        #region Add ReportedEvent to Event
        /// <summary>
        /// Sets or replaces the reported part of the current parent. Nothing is pushed.
        /// </summary>
        public virtual void AddReportedEvent(DateTime? startDateTime, DateTime? endDateTime)
        {
            IReportedEventParent target = GetTarget<IReportedEventParent>();
            ReportedEvent reportedEvent = new ReportedEvent();
            reportedEvent.__StartDateTime = GetTS(startDateTime);
            reportedEvent.__EndDateTime = GetTS(endDateTime);
            target.ReportedEvent = reportedEvent;
        }
        #endregion

        #region Add Service element to Event

        /// <summary>
        /// Replaces the current Event's Service with the specialty from the code_8626 list and the
        /// contact type from the code_8240 list. Nothing is pushed.
        /// </summary>
        public virtual void AddService(string servId, string medSpeciality, string admCat)
        {
            Event _event = GetTarget<Event>();
            Service service = new Service();
            service.__MedSpecialty = GetCV(MessageCode.KithCode.code_8626_Fagomraade, medSpeciality);
            service.__AdmCat = GetCS(MessageCode.KithCode.code_8240_Kontakttype, admCat);
            _event.__Service = service;
        }
        #endregion

        #region Get Service element from  event

        /// <summary>
        /// Reads the current Event's Service, which must exist. The service id is read as a CV
        /// value.
        /// </summary>
        public virtual void GetService(out string servId, out string medSpeciality, out string admCat)
        {
            Service service = GetTarget<Event>().__Service;
            admCat = GetCSValue(service.__AdmCat);
            medSpeciality = GetCVValue(service.__MedSpecialty);
            servId = GetCVValue(service.__ServId);
        }
        #endregion

        #region Add AssRequest element to Event
        /// <summary>
        /// Appends an AssRequest to the current Event without pushing it. The message type uses the
        /// code_7315 list.
        /// </summary>
        public virtual void AddAssRequest(DateTime? issueDate, string msgType, string id)
        {
            Event _event = GetTarget<Event>();
            AssRequest assRequest = new AssRequest();
            assRequest.__IssueDate = GetTS(issueDate);
            assRequest.__MsgType = GetCS(MessageCode.KithCode.code_7315_MeldingstypeS1, msgType);
            assRequest.__Id = id;
            CollectionHelper.InitCollection<AssRequestCollection>(ref _event.__AssRequestCollection);
            _event.__AssRequestCollection.Add(assRequest);
        }
        #endregion

        #region Get AssRequest element from Event
        /// <summary>
        /// Returns the next AssRequest of the current Event through GetNext; all outputs are null
        /// and the result false when none remains.
        /// </summary>
        public virtual bool GetNextAssRequest(out DateTime? issueDate, out string msgType, out string id)
        {
            Event _event = GetTarget<Event>();
            IEnumerator enumerator = _event.AssRequestEnum;
            AssRequest assRequest = GetNext<AssRequest>(_event.__AssRequestCollection, ref enumerator);
            id = null;
            msgType = null;
            issueDate = null;
            if (assRequest != null)
            {
                id = assRequest.__Id;
                msgType = GetCSValue(assRequest.__MsgType);
                issueDate = GetTSValue(assRequest.__IssueDate);

            }
            return (assRequest != null);
        }
        #endregion

        #region TargetEventLocation
        /// <summary>
        /// Moves the target to the next EventLocation of the current Event through the base
        /// TargetNext helper and the Event's enumerator.
        /// </summary>
        public virtual bool TargetNextEventLocation()
        {
            Event _event = GetTarget<Event>();
            IEnumerator enumerator = _event.EventLocationEnum;
            return (TargetNext<EventLocationCollection>(_event.__EventLocationCollection, ref enumerator));
        }
        #endregion

        #region GetEventLocation from Event
        /// <summary>
        /// Reads the EventLocation that GetTarget resolves, with no null check.
        /// </summary>
        public virtual void GetEventLocation(out string role, out DateTime? startDateTime, out DateTime? endDateTime)
        {
            EventLocation eventLocation = GetTarget<EventLocation>();
            endDateTime = GetTSValue(eventLocation.__EndDateTime);
            startDateTime = GetTSValue(eventLocation.__StartDateTime);
            role = GetCSValue(eventLocation.__Role);

        }
        #endregion

        #region Add EventLocation element to Event

        /// <summary>
        /// Appends an EventLocation to the current Event and pushes it, so that AddLocationTarget
        /// can follow.
        /// </summary>
        public virtual void AddEventLocationTarget(string role, DateTime? startDateTime, DateTime? endDateTime)
        {
            Event _event = GetTarget<Event>();
            CollectionHelper.InitCollection<EventLocationCollection>(ref _event.__EventLocationCollection);
            EventLocation eventLocation = new EventLocation();
            eventLocation.__Role = GetCS(MessageCode.KithCode.code_8251_RolleTilLokalitet, role);
            eventLocation.__StartDateTime = GetTS(startDateTime);
            eventLocation.__EndDateTime = GetTS(endDateTime);
            _event.__EventLocationCollection.Add(eventLocation);
            PushTarget(eventLocation);
        }
        #endregion

        #region Target methods location

        /// <summary>
        /// Pushes the EventLocation's Location element; PushTarget's result is not returned.
        /// </summary>
        public virtual void TargetLocation()
        {
            EventLocation eventLocation = GetTarget<EventLocation>();
            PushTarget(eventLocation.__Location);
        }
        #endregion

        #region Get Location element from EventLocation
        /// <summary>
        /// Reads the Location that GetTarget resolves, with no null check.
        /// </summary>
        public virtual void GetLocation(out string type, out string description)
        {
            Location location = GetTarget<Location>();
            description = location.__Description;
            type = GetCSValue(location.__Type);
        }
        #endregion

        #region Add Location element to EventLocation

        /// <summary>
        /// Replaces the Location of the current EventLocation and pushes it, so that AddSubLocation
        /// can follow.
        /// </summary>
        public virtual void AddLocationTarget(string type, string description)
        {
            EventLocation eventLocation = GetTarget<EventLocation>();
            Location location = new Location();
            location.__Type = GetCS(MessageCode.KithCode.code_8237_Location, type);
            location.__Description = description;
            eventLocation.__Location = location;
            PushTarget(location);
        }
        #endregion

        #region Get SubLocation

        /// <summary>
        /// Returns the next SubLocation of the current Location; the outputs are null and the
        /// result false at the end.
        /// </summary>
        public virtual bool GetNextSubLocation(out string type, out string place)
        {
            Location subLocation = GetTarget<Location>();
            IEnumerator enumerator = subLocation.SubLocationEnum;
            SubLocation location = GetNext<SubLocation>(subLocation.__SubLocationCollection, ref enumerator);
            place = null;
            type = null;
            if (location != null)
            {
                place = location.__Place;
                type = GetCSValue(location.__Type);
            }
            return (location != null);
        }
        #endregion

        #region Add SubLocation

        /// <summary>
        /// Appends a SubLocation to the current Location without pushing it.
        /// </summary>
        public virtual void AddSubLocation(string type, string place)
        {
            Location location = GetTarget<Location>();
            SubLocation subLocation = new SubLocation();
            subLocation.__Type = GetCS(MessageCode.KithCode.code_8242_SubLocation, type);
            subLocation.__Place = place;
            CollectionHelper.InitCollection<SubLocationCollection>(ref location.__SubLocationCollection);
            location.__SubLocationCollection.Add(subLocation);
        }
        #endregion

        #region Target Methods Infitem
        /// <summary>
        /// Moves to the next InfItem of the current Event through TargetNext.
        /// </summary>
        public virtual bool TargetNextInfItem()
        {
            Event _event = GetTarget<Event>();
            IEnumerator enumerator = _event.InfItemEnum;
            return (TargetNext<InfItemCollection>(_event.__InfItemCollection, ref enumerator));
        }
        #endregion

        #region Get InfItem element from Event
        /// <summary>
        /// Reads the current InfItem. The three flags tell which of ResultItem, Medication and
        /// Observation exist, so the matching Target or Get call can be chosen.
        /// </summary>
        public virtual void GetInfItem(out string type, out DateTime? startDateTime, out DateTime? endDateTime, out DateTime? orgDate, out bool hasResultItem, out bool hasMedication, out bool hasObservation)
        {
            InfItem infItem = GetTarget<InfItem>();
            orgDate = GetTSValue(infItem.__OrgDate);
            endDateTime = GetTSValue(infItem.__EndDateTime);
            startDateTime = GetTSValue(infItem.__StartDateTime);
            type = GetCSValue(infItem.__Type);
            hasResultItem = infItem.__ResultItem != null;
            hasMedication = infItem.__Medication != null;
            hasObservation = infItem.__Observation != null;
        }
        #endregion

        #region Add InfItem element to Event

        /// <summary>
        /// Appends an InfItem to the current Event and pushes it, ready for AddResultItemTarget,
        /// AddMedication or AddObservationTarget.
        /// </summary>
        public virtual void AddInfItemTarget(string type, DateTime? startDateTime, DateTime? endDateTime, DateTime? orgDate)
        {
            Event _event = GetTarget<Event>();
            InfItem infItem = new InfItem();
            infItem.__Type = GetCS(MessageCode.KithCode.code_8233_KliniskOpplysning, type);
            infItem.__StartDateTime = GetTS(startDateTime);
            infItem.__EndDateTime = GetTS(endDateTime);
            infItem.__OrgDate = GetTS(orgDate);
            CollectionHelper.InitCollection<InfItemCollection>(ref _event.__InfItemCollection);
            _event.__InfItemCollection.Add(infItem);
            PushTarget(infItem);
        }
        #endregion

        #region Target methods ResultItem
        /// <summary>
        /// Pushes the InfItem's ResultItem; the push result is not returned.
        /// </summary>
        public virtual void TargetResultItem()
        {
            InfItem infItem = GetTarget<InfItem>();
            PushTarget(infItem.__ResultItem);
        }
        #endregion

        #region Get ResultItem element from InfItem
        /// <summary>
        /// Reads the current ResultItem. The four flags report which result forms are present.
        /// </summary>
        public virtual void GetResultItem(out string servType, out DateTime? invDate, out string comment, out string devResultInd, out bool hasTextResult, out bool hasInterval, out bool hasNumRestult, out bool hasDateResult)
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            devResultInd = GetCSValue(resultItem.__DevResultInd);
            comment = resultItem.__Comment;
            invDate = GetTSValue(resultItem.__InvDate);
            servType = GetCSValue(resultItem.__ServType);
            hasTextResult = (resultItem.__TextResult != null);
            hasInterval = (resultItem.__Interval != null);
            hasNumRestult = (resultItem.__NumResult != null);
            hasDateResult = (resultItem.__DateResult != null);
        }
        #endregion

        #region Add ResultItem element to Event

        /// <summary>
        /// Replaces the ResultItem of the current InfItem and pushes it, so that text, interval,
        /// numeric, date and ClinInv results attach to it.
        /// </summary>
        public virtual void AddResultItemTarget(string servType, DateTime? invDate, string comment, string devResultInd)
        {
            InfItem infItem = GetTarget<InfItem>();
            ResultItem resultItem = new ResultItem();
            resultItem.__ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype, servType);
            resultItem.__InvDate = GetTS(invDate);
            resultItem.__Comment = comment;
            infItem.__ResultItem = resultItem;
            PushTarget(resultItem);
        }
        #endregion

        #region TargetTextResult methods
        /// <summary>
        /// Pushes the ResultItem's TextResult; the push result is not returned.
        /// </summary>
        public virtual void TargetTextResult()
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            PushTarget(resultItem.__TextResult);
        }
        #endregion

        #region AddTextResult methods
        /// <summary>
        /// Replaces the TextResult of the current ResultItem with an empty one and pushes it for
        /// AddResultTarget.
        /// </summary>
        public virtual void AddTextResultTarget()
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            TextResult textResult = new TextResult();
            resultItem.__TextResult = textResult;
            PushTarget(textResult);
        }
        #endregion

        #region Target Result methods
        /// <summary>
        /// Unlike TargetTextResult, this returns whether a Result was pushed.
        /// </summary>
        public virtual bool TargetResult()
        {
            TextResult textResult = GetTarget<TextResult>();
            return PushTarget(textResult.__Result);
        }
        #endregion

        #region Get Result from TextResult
        /// <summary>
        /// Returns the heading code value and the text converted with ToString, or null when there
        /// is no text.
        /// </summary>
        public virtual void GetResult(out string heading, out string textResultValue)
        {
            Result result = GetTarget<Result>();
            heading = GetCSValue(result.__Heading);
            textResultValue = result.__TextResultValue != null ? result.__TextResultValue.ToString() : null;
        }
        #endregion

        #region Add Result to TextResult

        /// <summary>
        /// Sets the Result on the current TextResult, replacing an earlier one, and pushes it.
        /// </summary>
        public virtual void AddResultTarget(string heading, string textResultValue)
        {
            TextResult textResult = GetTarget<TextResult>();
            Result result = new Result();
            result.__Heading = GetCS(MessageCode.KithCode.code_8311_TypeTekstsvarS1, heading);
            result.__TextResultValue = textResultValue;
            textResult.__Result = result;
            PushTarget(result);
        }
        #endregion

        #region Get Interval from resultItem
        /// <summary>
        /// Reads both ends of the current Interval, each as a value plus its unit code through the
        /// two-output GetPQValue.
        /// </summary>
        public virtual void GetInterval(out string low, out string lowKode, out string high, out string highKode)
        {
            Interval interval = GetTarget<Interval>();
            low = GetPQValue(interval.__Low, out lowKode);
            high = GetPQValue(interval.__High, out highKode);
        }
        #endregion

        #region Add Interval to resultItem
        /// <summary>
        /// Sets the Interval on the current ResultItem, with both ends from the code_9085 unit
        /// list. Nothing is pushed.
        /// </summary>
        public virtual void AddInterval(string low, string lowKode, string high, string highKode)
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            Interval interval = new Interval();
            interval.__Low = GetPQ(low, MessageCode.KithCode.code_9085_Maaleenhet, lowKode);
            interval.__High = GetPQ(high, MessageCode.KithCode.code_9085_Maaleenhet, highKode);
            resultItem.__Interval = interval;
        }
        #endregion

        #region Get NumResult from resultItem
        /// <summary>
        /// Reads the current NumResult as a comparison operator code, a value and a unit code.
        /// </summary>
        public virtual void GetNumResult(out string arithmeticComp, out string numResultValue, out string numResultValueKode)
        {
            NumResult numResult = GetTarget<NumResult>();
            numResultValue = GetPQValue(numResult.__NumResultValue, out numResultValueKode);
            arithmeticComp = GetCSValue(numResult.__ArithmeticComp);
        }
        #endregion

        #region Add NumResult to ResultItem
        /// <summary>
        /// Sets the NumResult on the current ResultItem; the operator comes from the code_1203 list
        /// and the unit from the code_9085 list. Nothing is pushed.
        /// </summary>
        public virtual void AddNumResult(string arithmeticComp, string numResultValue, string numResultValueKode)
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            NumResult numResult = new NumResult();
            numResult.__ArithmeticComp = GetCS(MessageCode.KithCode.code_1203_ForholdsOperatorer, arithmeticComp);
            numResult.__NumResultValue = GetPQ(numResultValue, MessageCode.KithCode.code_9085_Maaleenhet, numResultValueKode);
            resultItem.__NumResult = numResult;
        }
        #endregion

        #region Get DateResult from ResultItem
        /// <summary>
        /// Reads the current DateResult through GetTSValue.
        /// </summary>
        public virtual void GetDateResult(out DateTime? dateResultValue)
        {
            DateResult dateResult = GetTarget<DateResult>();
            dateResultValue = GetTSValue(dateResult.__DateResultValue);
        }
        #endregion

        #region Add DateResult from ResultItem
        /// <summary>
        /// Sets the DateResult on the current ResultItem without pushing it.
        /// </summary>
        public virtual void AddDateResult(DateTime? dateResultValue)
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            DateResult dateResult = new DateResult();
            dateResult.__DateResultValue = GetTS(dateResultValue);
            resultItem.__DateResult = dateResult;
        }
        #endregion

        #region TargetClinInv methods
        /// <summary>
        /// Pushes the ResultItem's ClinInv; the push result is not returned.
        /// </summary>
        public virtual void TargetClinInv()
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            PushTarget(resultItem.__ClinInv);
        }
        #endregion

        #region Get ClinInv
        /// <summary>
        /// Reads the ClinInv id as a value and its code-system identifier.
        /// </summary>
        public virtual void GetClinInv(out string id, out string idKodeverk)
        {
            ClinInv clinInv = GetTarget<ClinInv>();
            id = GetCVValue(clinInv.__Id);
            idKodeverk = GetCVKodeverk(clinInv.__Id);
        }
        #endregion

        #region Add ClinInv to ResultItem

        /// <summary>
        /// Sets the ClinInv with an id CV whose code system is the full OID built from idKodeverk,
        /// and pushes it for AddSpec.
        /// </summary>
        public virtual void AddClinInvTarget(string id, string idKodeverk)
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            ClinInv clinInv = new ClinInv();
            CV cv = new CV();
            cv.__V = id;
            cv.__S = MessageCode.GetFullOID(idKodeverk);
            clinInv.__Id = cv;
            resultItem.__ClinInv = clinInv;
            PushTarget(clinInv);
        }
        #endregion

        #region Get NextSpec from ClinInv
        /// <summary>
        /// Returns the next spec of the current ClinInv as a value and code system; the outputs are
        /// null and the result false at the end.
        /// </summary>
        public virtual bool GetNextSpec(out string spec, out string specKodeverk)
        {
            ClinInv clinInv = GetTarget<ClinInv>();
            IEnumerator enumerator = clinInv.SpecEnum;
            CV cv = GetNext<CV>(clinInv.__SpecCollection, ref enumerator);
            spec = null;
            specKodeverk = null;
            if (cv != null)
            {
                spec = GetCVValue(cv);
                specKodeverk = GetCVKodeverk(cv);
            }
            return (cv != null);
        }

        #endregion

        #region Add Spec to Cliniv
        /// <summary>
        /// Appends a spec CV to the current ClinInv, with the code system built by GetFullOID.
        /// Nothing is pushed.
        /// </summary>
        public virtual void AddSpec(string spec, string specKodeverk)
        {
            ClinInv clinInv = GetTarget<ClinInv>();
            CV cv = new CV();
            cv.__V = spec;
            cv.__S = MessageCode.GetFullOID(specKodeverk);
            CollectionHelper.InitCollection<CVCollection>(ref clinInv.__SpecCollection);
            clinInv.__SpecCollection.Add(cv);
        }
        #endregion

        #region Target DiagComment methods
        /// <summary>
        /// Returns whether a DiagComment was pushed from the current ResultItem.
        /// </summary>
        public virtual bool TargetDiagComment()
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            return PushTarget(resultItem.__DiagComment);
        }
        #endregion

        #region Get DiagComment from ResultItem
        /// <summary>
        /// Value-only overload; it discards the code system.
        /// </summary>
        public virtual void GetDiagComment(out string concept)
        {
            string conceptKodeverk;
            GetDiagComment(out concept, out conceptKodeverk);
        }
        public virtual void GetDiagComment(out string concept, out string conceptKodeverk)
        {
            GetCV(GetTarget<DiagComment>().__Concept, out concept, out conceptKodeverk);
        }
        #endregion

        #region Add DiagComment from ResultItem

        /// <summary>
        /// Defaults the code system to ICD-10 by passing the numeric value of code_7110_Icd10 as a
        /// string, which the two-argument overload forwards as the kodeverk.
        /// </summary>
        public virtual void AddDiagCommentTarget(string concept)
        {
            AddDiagCommentTarget(concept, ((int)MessageCode.KithCode.code_7110_Icd10).ToString());
        }

        /// <summary>
        /// GetCV takes the code system first and the concept second. Replaces the DiagComment of
        /// the current ResultItem and pushes it.
        /// </summary>
        public virtual void AddDiagCommentTarget(string concept, string conceptKodeverk)
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            DiagComment diagComment = new DiagComment();
            diagComment.__Concept = GetCV(conceptKodeverk, concept);
            resultItem.__DiagComment = diagComment;
            PushTarget(diagComment);
        }
        #endregion

        #region Get Medication from InfItem
        /// <summary>
        /// Reads the current Medication. The quantities come back as a value plus a unit through
        /// the two-output GetPQValue.
        /// </summary>
        public virtual void GetMedication(out string drugId, out string dosageCoded, out string comment, out string status, out string form, out string routeOfAdm, out string intendedDuration, out string intendedDurationKode, out string quantitySupplied, out string quantitySuppliedKode, out string unitDose, out string unitDoseKode, out string dosageText)
        {
            Medication medication = GetTarget<Medication>();
            drugId = GetCVValue(medication.__DrugId);
            dosageCoded = GetCVValue(medication.__DosageCoded);
            comment = medication.__Comment;
            status = GetCSValue(medication.__Status);
            form = GetCVValue(medication.__Form);
            routeOfAdm = GetCVValue(medication.__RouteOfAdm);
            intendedDuration = GetPQValue(medication.__IntendedDuration, out intendedDurationKode);
            quantitySupplied = GetPQValue(medication.__QuantitySupplied, out quantitySuppliedKode);
            unitDose = GetPQValue(medication.__UnitDose, out unitDoseKode);
            dosageText = medication.__DosageText;
        }
        #endregion

        #region Add Medication element to InfItem

        /// <summary>
        /// Sets the Medication on the current InfItem without pushing it. The drug id becomes a CV
        /// with name, id and the full OID from drugOid. Each quantity is created only when its
        /// value is non-null, with __VSpecified set so the value is written; a unit given without a
        /// value is dropped.
        /// </summary>
        public virtual void AddMedication(string drugId, string drugName, string drugOid, string dosageCoded, string comment, string status,
        string form, string routeOfAdm, string intendedDuration, string intendedDurationKode, string quantitySupplied,
        string quantitySuppliedKode, string unitDose, string unitDoseKode, string dosageText)
        {
            InfItem infItem = GetTarget<InfItem>();
            Medication medication = new Medication();
            CV cv = new CV();
            cv.__DN = drugName;
            cv.__V = drugId;
            cv.__S = MessageCode.GetFullOID(drugOid);
            medication.__DrugId = cv;
            medication.__Comment = comment;
            medication.__Status = GetCS(MessageCode.KithCode.code_7307_StatusForMedisinering, status);
            if (intendedDuration != null)
            {
                PQ _IntendedDuration = new PQ();
                _IntendedDuration.__V = intendedDuration;
                _IntendedDuration.__VSpecified = true;
                _IntendedDuration.__U = intendedDurationKode;
                medication.__IntendedDuration = _IntendedDuration;
            }
            if (quantitySupplied != null)
            {
                PQ _QuantitySupplied = new PQ();
                _QuantitySupplied.__V = quantitySupplied;
                _QuantitySupplied.__VSpecified = true;
                _QuantitySupplied.__U = quantitySuppliedKode;
                medication.__QuantitySupplied = _QuantitySupplied;
            }
            if (unitDose != null)
            {
                PQ _UnitDose = new PQ();
                _UnitDose.__V = unitDose;
                _UnitDose.__VSpecified = true;
                _UnitDose.__U = unitDoseKode;
                medication.__UnitDose = _UnitDose;
            }
            medication.__DosageText = dosageText;
            infItem.__Medication = medication;
        }
        #endregion

        #region TargetObservation methods
        /// <summary>
        /// Pushes the InfItem's Observation; the push result is not returned.
        /// </summary>
        public virtual void TargetObservation()
        {
            InfItem infItem = GetTarget<InfItem>();
            PushTarget(infItem.__Observation);
        }
        #endregion

        #region Get Observation from InfItem
        /// <summary>
        /// Returns the description converted with ToString, or null when absent, together with the
        /// comment.
        /// </summary>
        public virtual void GetObservation(out string description, out string comment)
        {
            Observation observation = GetTarget<Observation>();
            description = observation.__Description != null ? observation.__Description.ToString() : null;
            comment = observation.__Comment;
        }
        #endregion

        #region Add Observation to InfItem

        /// <summary>
        /// Replaces the Observation of the current InfItem and pushes it for AddCodedDescrTarget.
        /// </summary>
        public virtual void AddObservationTarget(string description, string comment)
        {
            InfItem infItem = GetTarget<InfItem>();
            Observation observation = new Observation();
            observation.__Description = description;
            observation.__Comment = comment;
            infItem.__Observation = observation;
            PushTarget(observation);
        }
        #endregion

        #region Target methods CodedDescr
        /// <summary>
        /// Pushes the Observation's CodedDescr; the push result is not returned.
        /// </summary>
        public virtual void TargetCodedDescr()
        {
            Observation observation = GetTarget<Observation>();
            PushTarget(observation.__CodedDescr);
        }
        #endregion

        #region Get CodedDescr element from Observation
        /// <summary>
        /// Value-only overload; it discards the code system.
        /// </summary>
        public virtual void GetCodedDescr(out string concept)
        {
            string conceptKodeverk;
            GetCodedDescr(out concept, out conceptKodeverk);
        }
        public virtual void GetCodedDescr(out string concept, out string conceptKodeverk)
        {
            GetCV(GetTarget<CodedDescr>().__Concept, out concept, out conceptKodeverk);
        }
        #endregion

        #region Add CodedDescr element to Observation

        /// <summary>
        /// Defaults the code system to ICD-10, as AddDiagCommentTarget does.
        /// </summary>
        public virtual void AddCodedDescrTarget(string concept)
        {
            AddCodedDescrTarget(concept, ((int)MessageCode.KithCode.code_7110_Icd10).ToString());
        }

        /// <summary>
        /// Replaces the CodedDescr of the current Observation and pushes it.
        /// </summary>
        public virtual void AddCodedDescrTarget(string concept, string conceptKodeverk)
        {
            Observation observation = GetTarget<Observation>();
            CodedDescr codedDescr = new CodedDescr();
            codedDescr.__Concept = GetCV(conceptKodeverk, concept);
            observation.__CodedDescr = codedDescr;
            PushTarget(codedDescr);
        }
        #endregion

        #region TargetCommentParent methods
        /// <summary>
        /// Moves to the next Comment of whichever ICommentCollectionParent GetTarget returns.
        /// </summary>
        public virtual bool TargetNextComment()
        {
            ICommentCollectionParent target = GetTarget<ICommentCollectionParent>();
            IEnumerator enumerator = target.CommentEnum;
            return (TargetNext<CommentCollection>(target.CommentCollection, ref enumerator));
        }
        #endregion

        #region Get Comment from ICommentCollectionParent

        /// <summary>
        /// Returns the text converted with ToString, or null when absent, and the heading code
        /// value.
        /// </summary>
        public virtual void GetComment(out string heading, out string textResultValue)
        {
            Comment comment = GetTarget<Comment>();
            textResultValue = comment.__TextResultValue != null ? comment.__TextResultValue.ToString() : null;
            heading = GetCSValue(comment.__Heading);
        }
        #endregion

        #region Add Comment to ICommentCollectionParent

        /// <summary>
        /// Appends a Comment to the current parent, creating the list on first use, and pushes it.
        /// </summary>
        public virtual void AddCommentTarget(string heading, string textResultValue)
        {
            ICommentCollectionParent target = GetTarget<ICommentCollectionParent>();
            Comment comment = new Comment();
            comment.__Heading = GetCS(MessageCode.KithCode.code_8311_TypeTekstsvarS1, heading);
            comment.__TextResultValue = textResultValue;
            if (target.CommentCollection == null)
            {
                target.CommentCollection = new CommentCollection();
            }
            PushTarget(target.CommentCollection.Add(comment));
        }
        #endregion

        #region TargetCodedComment methods
        /// <summary>
        /// Moves to the next CodedComment of the current Event.
        /// </summary>
        public virtual bool TargetNextCodedComment()
        {
            Event _event = GetTarget<Event>();
            IEnumerator enumerator = _event.CodedCommentEnum;
            return (TargetNext<CodedCommentCollection>(_event.__CodedCommentCollection, ref enumerator));
        }
        #endregion

        #region Get CodedComment from Event
        /// <summary>
        /// Value-only overload; it discards the code system.
        /// </summary>
        public virtual void GetCodedComment(out string concept)
        {
            string conceptKodeverk;
            GetCodedComment(out concept, out conceptKodeverk);
        }
        public virtual void GetCodedComment(out string concept, out string conceptKodeverk)
        {
            CodedComment codedComment = GetTarget<CodedComment>();
            GetCV(codedComment.__Concept, out concept, out conceptKodeverk);
        }
        #endregion

        #region Add CodedComment to Event
        /// <summary>
        /// Defaults the code system to ICD-10 as well.
        /// </summary>
        public virtual void AddCodedCommentTarget(string concept)
        {
            AddCodedCommentTarget(concept, ((int)MessageCode.KithCode.code_7110_Icd10).ToString());
        }

        /// <summary>
        /// Appends a CodedComment to the current Event and pushes it.
        /// </summary>
        public virtual void AddCodedCommentTarget(string concept, string conceptKodeverk)
        {
            Event _event = GetTarget<Event>();
            CodedComment codedComment = new CodedComment();
            codedComment.__Concept = GetCV(conceptKodeverk, concept);
            CollectionHelper.InitCollection<CodedCommentCollection>(ref _event.__CodedCommentCollection);
            _event.__CodedCommentCollection.Add(codedComment);
            PushTarget(codedComment);
        }
        #endregion

        #region TargetCopyDest methods
        /// <summary>
        /// Pops a CopyDest left on top by the previous call before resolving the ServRprt, so
        /// repeated calls do not stack destinations on top of each other. The walk position depends
        /// on ServRprt's CopyDestEnumerator between calls.
        /// </summary>
        public virtual bool TargetNextCopyDest()
        {
            StepOutIfCurrentTargetTypeOf<CopyDest>();
            ServRprt servRprt = GetTarget<ServRprt>();
            IEnumerator enumerator = servRprt.CopyDestEnumerator;
            return (TargetNext<CopyDestCollection>(servRprt.__CopyDestCollection, ref enumerator));
        }
        #endregion

        #region Get CopyDest from ServRprt
        /// <summary>
        /// Reads the role code value of the CopyDest that GetTarget resolves.
        /// </summary>
        public virtual void GetCopyDest(out string role)
        {
            CopyDest copyDest = GetTarget<CopyDest>();
            role = GetCSValue(copyDest.__Role);
        }
        #endregion

        #region Add CopyDest to ServRprt
        /// <summary>
        /// Appends a CopyDest to the ServRprt that GetTarget resolves and pushes it, so that
        /// AddHCPTarget and AddCopyDestRole attach to it.
        /// </summary>
        public virtual void AddCopyDestTarget(string role)
        {
            ServRprt servRprt = GetTarget<ServRprt>();
            CopyDest copyDest = new CopyDest();
            copyDest.__Role = GetCS(MessageCode.KithCode.code_8112_RolleTilMottaker, role);
            CollectionHelper.InitCollection<CopyDestCollection>(ref servRprt.__CopyDestCollection);
            servRprt.__CopyDestCollection.Add(copyDest);
            PushTarget(copyDest);
        }
        #endregion

        #region Get NextCopyDestRole methods
        /// <summary>
        /// Returns the next CopyDestRole of the current CopyDest; the outputs are null and the
        /// result false at the end.
        /// </summary>
        public virtual bool GetNextCopyDestRole(out string msgType, out string reqComMethod, out string actComMethod)
        {
            CopyDest copyDest = GetTarget<CopyDest>();
            IEnumerator enumerator = copyDest.CopyDestRoleEnum;
            CopyDestRole copyDestRole = GetNext<CopyDestRole>(copyDest.__CopyDestRoleCollection, ref enumerator);
            actComMethod = null;
            reqComMethod = null;
            msgType = null;
            if (copyDestRole != null)
            {
                actComMethod = GetCSValue(copyDestRole.__ActComMethod);
                reqComMethod = GetCSValue(copyDestRole.__ReqComMethod);
                msgType = GetCSValue(copyDestRole.__MsgType);
            }
            return (copyDestRole != null);
        }
        #endregion

        #region Add Roles to CopyDest

        /// <summary>
        /// Appends a role entry without pushing it. The message type comes from the code_7315 list
        /// and both communication methods from the code_8235 list.
        /// </summary>
        public virtual void AddCopyDestRole(string msgType, string reqComMethod, string actComMethod)
        {
            CopyDest copyDest = GetTarget<CopyDest>();
            CopyDestRole copyDestRole = new CopyDestRole();
            copyDestRole.__MsgType = GetCS(MessageCode.KithCode.code_7315_MeldingstypeS1, msgType);
            copyDestRole.__ReqComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode, reqComMethod);
            copyDestRole.__ActComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode, actComMethod);
            CollectionHelper.InitCollection<CopyDestRoleCollection>(ref copyDest.__CopyDestRoleCollection);
            copyDest.__CopyDestRoleCollection.Add(copyDestRole);
        }
        #endregion

        #region TargeteRefDoc methods
        /// <summary>
        /// Moves to the next RefDoc of the current ServRprt.
        /// </summary>
        public virtual bool TargetNextRefDoc()
        {
            ServRprt servRprt = GetTarget<ServRprt>();
            IEnumerator enumerator = servRprt.RefDocEnumerator;
            return (TargetNext(servRprt.__RefDocCollection, ref enumerator));
        }
        #endregion

        #region Get RefDoc from ServRprt
        /// <summary>
        /// Gives the content of GetRefDocStream as a string, read with StreamReader's default UTF-8
        /// decoding. No content yields an empty string rather than null, so this overload cannot
        /// tell absent content from an empty document.
        /// </summary>
        public virtual void GetRefDoc(out DateTime? issueDate, out string msgType, out string id, out string mimeType, out string description, out string compression, out string fileReference, out string content)
        {
            MemoryStream stream;
            GetRefDocStream(out issueDate, out msgType, out id, out mimeType, out description, out compression, out fileReference, out stream);
            if (stream != null)
            {
                stream.Position = 0;
                content = new StreamReader(stream).ReadToEnd();
            }
            else
            {
                content = "";
            }
        }
        /// <summary>
        /// Reads the current RefDoc. Only the first element of Content.Any becomes a stream and any
        /// further elements are ignored. content is null when there is none.
        /// </summary>
        public virtual void GetRefDocStream(out DateTime? issueDate, out string msgType, out string id, out string mimeType, out string description, out string compression, out string fileReference, out MemoryStream content)
        {
            RefDoc refDoc = GetTarget<RefDoc>();
            content = null;
            if (refDoc.__Content != null && refDoc.__Content.Any != null && refDoc.__Content.Any.Length != 0)
            {
                content = XmlElementToMemoryStream(refDoc.__Content.Any[0]);
            }

            fileReference = refDoc.__FileReference;
            compression = GetCSValue(refDoc.__Compression);
            description = refDoc.__Description;
            mimeType = refDoc.__MimeType;
            id = refDoc.__Id;
            msgType = GetCSValue(refDoc.__MsgType);
            issueDate = GetTSValue(refDoc.__IssueDate);
        }

        /// <summary>
        /// Turns one embedded element into a standalone XML stream positioned at 0, or returns null
        /// when its outer XML is empty.
        /// </summary>
        private static MemoryStream XmlElementToMemoryStream(XmlElement content)
        {
            var outer = content.OuterXml;
            if (String.IsNullOrEmpty(outer))
            {
                return null;
            }
            // The element is reparsed as a standalone document. With no resolver any
            // external DTD or entity reference fails instead of being fetched.
            var doc = new XmlDocument { XmlResolver = null };
            doc.LoadXml(outer);
            var s = new MemoryStream();
            var w = XmlWriter.Create(s);
            doc.WriteTo(w);
            // Flush moves the writer's buffered output into s; without it the rewound stream could
            // be empty or cut short.
            w.Flush();
            s.Seek(0, SeekOrigin.Begin);
            return s;
        }
        #endregion

        #region AddRefDoc to ServRprt

        /// <summary>
        /// Encodes the text as UTF-8 and delegates. The text must be well-formed XML because the
        /// stream overload parses it, and null text throws ArgumentNullException from GetBytes.
        /// </summary>
        public virtual void AddRefDocTarget(DateTime? issueDate, string msgType, string id, string mimeType, string description, string compression, string fileReference, string content)
        {
            AddRefDocStreamTarget(issueDate, msgType, id, mimeType, description, compression, fileReference, new MemoryStream(System.Text.Encoding.UTF8.GetBytes(content)));
        }
        /// <summary>
        /// Appends a RefDoc to the current ServRprt and pushes it. Content, when given, is parsed
        /// from the stream's current position as an XML document, and its root element becomes the
        /// single Content.Any entry. Malformed content throws XmlException before the RefDoc is
        /// added. A null stream leaves Content unset.
        /// </summary>
        public virtual void AddRefDocStreamTarget(DateTime? issueDate, string msgType, string id, string mimeType, string description, string compression, string fileReference, MemoryStream content)
        {
            ServRprt servRprt = GetTarget<ServRprt>();
            RefDoc refDoc = new RefDoc();
            refDoc.__IssueDate = GetTS(issueDate);
            refDoc.__MsgType = GetCS(MessageCode.KithCode.code_8114_TypeDokumentreferanse, msgType);
            refDoc.__Id = id;
            refDoc.__MimeType = mimeType;
            refDoc.__Description = description;
            refDoc.__Compression = GetCS(MessageCode.KithCode.code_1204_Komprimeringsalgoritme, compression);
            refDoc.__FileReference = fileReference;
            if (content != null)
            {
                XmlDocument doc = new XmlDocument { XmlResolver = null };
                doc.Load(content);
                refDoc.__Content = new Epikrise.XmlClasses.Content();
                refDoc.__Content.Any = new XmlElement[1];
                refDoc.__Content.Any[0] = doc.DocumentElement;
            }
            CollectionHelper.InitCollection<RefDocCollection>(ref servRprt.__RefDocCollection);
            PushTarget(servRprt.__RefDocCollection.Add(refDoc));
        }
        #endregion

        #region targetServRprt methods
        /// <summary>
        /// Resets the stack to root then ServRprt. Callers that must keep their position save the
        /// stack first.
        /// </summary>
        public virtual void TargetServRprt()
        {
            PushServRprt();
        }
        #endregion

        #region targetPatient methods
        /// <summary>
        /// Pushes the patient of the current IPatientParent and returns whether one was pushed.
        /// Patient turns false into an exception.
        /// </summary>
        public virtual bool TargetPatient()
        {
            IPatientParent target = GetTarget<IPatientParent>();
            return PushTarget(target.Patient);
        }
        #endregion

        #region targetRequester methods
        /// <summary>
        /// Pushes the Requester of the current parent and returns whether one was pushed.
        /// </summary>
        public virtual bool TargetRequester()
        {
            IRequesterParent target = GetTarget<IRequesterParent>();
            return PushTarget(target.Requester);
        }
        #endregion

        #region targetServProvider methods
        /// <summary>
        /// Pushes the ServProvider of the current parent and returns whether one was pushed.
        /// </summary>
        public virtual bool TargetServProvider()
        {
            IServProviderParent target = GetTarget<IServProviderParent>();
            return PushTarget(target.ServProvider);
        }
        #endregion

        #region targetNextRelServProvider methods
        /// <summary>
        /// Pops a RelServProvider left by the previous call, then moves to the parent's next one.
        /// This is the same pattern as the other TargetNext methods, written with GetTargetType.
        /// </summary>
        public virtual bool TargetNextRelServProvider()
        {
            if (GetTargetType() == typeof(RelServProvider))
            {
                TargetStack.Pop();
            }
            IRelServProviderCollectionParent target = GetTarget<IRelServProviderCollectionParent>();
            IEnumerator enumerator = target.RelServProviderEnumerator;
            return TargetNext(target.RelServProviderCollection, ref enumerator);
        }
        #endregion

        #region targetHCP methods
        /// <summary>
        /// Pushes the HCP of the current parent, which may be a Requester, ServProvider or
        /// CopyDest; RecipientIds uses it on a CopyDest.
        /// </summary>
        public virtual bool TargetHCP()
        {
            IHCPParent target = GetTarget<IHCPParent>();
            return PushTarget(target.Hcp);
        }
        #endregion

        #region targetInst methods
        /// <summary>
        /// Pushes the Inst of the current HCP. The readers branch on its result to choose between
        /// institution and professional.
        /// </summary>
        public virtual bool TargetInst()
        {
            IInstParent target = GetTarget<IInstParent>();
            return PushTarget(target.Inst);
        }
        #endregion

        #region targetHCProf methods
        /// <summary>
        /// Pushes the HCProf. SetHCP tries it only after TargetInst finds no Inst.
        /// </summary>
        public virtual bool TargetHCProf()
        {
            IHCProfParent target = GetTarget<IHCProfParent>();
            return PushTarget(target.HCProf);
        }
        #endregion
        #region targetNextDept methods
        /// <summary>
        /// Pops the Dept left by the previous call, then advances the parent's department
        /// enumerator. Inst.ResetDeptEnumerator is used elsewhere to rewind this walk.
        /// </summary>
        public virtual bool TargetNextDept()
        {
            StepOutIfCurrentTargetTypeOf<Dept>();
            IDeptCollectionParent target = GetTarget<IDeptCollectionParent>();
            IEnumerator enumerator = target.DeptEnumerator;
            return TargetNext(target.DeptCollection, ref enumerator);
        }
        #endregion

        #region targetNextHCPerson methods
        /// <summary>
        /// Pops the previous HCPerson and advances the parent's person walk.
        /// </summary>
        public virtual bool TargetNextHCPerson()
        {
            StepOutIfCurrentTargetTypeOf<HCPerson>();
            IHCPersonCollectionParent target = GetTarget<IHCPersonCollectionParent>();
            IEnumerator enumerator = target.HCPersonEnumerator;
            return TargetNext(target.HCPersonCollection, ref enumerator);
        }
        #endregion

        #region targetNextPatientRelParty methods
        /// <summary>
        /// Pops the previous PatientRelParty and advances the parent's walk.
        /// </summary>
        public virtual bool TargetNextPatientRelParty()
        {
            StepOutIfCurrentTargetTypeOf<PatientRelParty>();
            IPatientRelPartyCollectionParent target = GetTarget<IPatientRelPartyCollectionParent>();
            IEnumerator enumerator = target.PatientRelPartyEnumerator;
            return TargetNext(target.PatientRelPartyCollection, ref enumerator);
        }
        #endregion

        #region targetNextPatRelHCP methods
        /// <summary>
        /// Pops the previous PatRelHCP and advances the parent's walk.
        /// </summary>
        public virtual bool TargetNextPatRelHCP()
        {
            StepOutIfCurrentTargetTypeOf<PatRelHCP>();
            IPatRelHCPCollectionParent target = GetTarget<IPatRelHCPCollectionParent>();
            IEnumerator enumerator = target.PatRelHCPEnumerator;
            return TargetNext(target.PatRelHCPCollection, ref enumerator);
        }
        #endregion

        #region targetNextServReq methods
        /// <summary>
        /// Pops the previous ServReq and advances the parent's walk.
        /// </summary>
        public virtual bool TargetNextServReq()
        {
            StepOutIfCurrentTargetTypeOf<ServReq>();
            IServReqCollectionParent target = GetTarget<IServReqCollectionParent>();
            IEnumerator enumerator = target.ServReqEnumerator;
            return TargetNext(target.ServReqCollection, ref enumerator);
        }
        #endregion

        #region targetNextReasonAsText methods
        /// <summary>
        /// Pops the previous ReasonAsText and advances the current ServReq's walk.
        /// </summary>
        public virtual bool TargetNextReasonAsText()
        {
            StepOutIfCurrentTargetTypeOf<ReasonAsText>();
            ServReq target = GetTarget<ServReq>();
            IEnumerator enumerator = target.ReasonAsTextEnumerator;
            return TargetNext(target.ReasonAsTextCollection, ref enumerator);
        }

        #endregion

        #region Get ReasonAsText from ServReq
        /// <summary>
        /// Returns the text converted with ToString, or null when absent, and the heading code
        /// value.
        /// </summary>
        public virtual void GetReasonAsText(out string heading, out string textResultValue)
        {
            ReasonAsText textReason = GetTarget<ReasonAsText>();
            textResultValue = null;
            if (textReason.__TextResultValue != null)
            {
                textResultValue = textReason.__TextResultValue.ToString();
            }
            heading = GetCSValue(textReason.__Heading);
        }
        #endregion

        #region Add ReasonAsText to ServReq
        /// <summary>
        /// Appends a ReasonAsText to the current ServReq and pushes it.
        /// </summary>
        public virtual void AddReasonAsTextTarget(string heading, string textResultValue)
        {
            ServReq servReq = GetTarget<ServReq>();
            CollectionHelper.InitCollection<ReasonAsTextCollection>(ref servReq.__ReasonAsTextCollection);
            ReasonAsText reasonAsText = new ReasonAsText();
            reasonAsText.__Heading = GetCS(MessageCode.KithCode.code_8311_TypeTekstsvarS1, heading);
            reasonAsText.__TextResultValue = textResultValue;
            PushTarget(servReq.__ReasonAsTextCollection.Add(reasonAsText));
        }
        #endregion
        #region TextCodeEnumerator methods
        /// <summary>
        /// Returns the next text code of the current parent as a CV value; the output is null and
        /// the result false at the end.
        /// </summary>
        public virtual bool GetNextTextCode(out string textCode)
        {
            ITextCodeCollectionParent target = GetTarget<ITextCodeCollectionParent>();
            IEnumerator enumerator = target.TextCodeEnumerator;
            CV cv = GetNext<CV>(target.TextCodeCollection, ref enumerator);
            if (cv == null)
            {
                textCode = null;
                return false;
            }
            textCode = GetCVValue(cv);
            return true;
        }

        /// <summary>
        /// Always throws; text codes can be read through GetNextTextCode but not written by this
        /// handler.
        /// </summary>
        public virtual void AddTextCode(string textCode)
        {
            throw new Exception("TextCode is not in use");
        }
        #endregion
        #region targetNextDiagnosis methods
        /// <summary>
        /// Moves to the next Diagnosis of the current ServReq.
        /// </summary>
        public virtual bool TargetNextDiagnosis()
        {
            ServReq target = GetTarget<ServReq>();
            IEnumerator enumerator = target.DiagnosisEnumerator;
            return TargetNext(target.__DiagnosisCollection, ref enumerator);
        }
        #endregion

        #region Get Diagnosis from ServReq
        /// <summary>
        /// Value-only overload; it discards the code system.
        /// </summary>
        public virtual void GetDiagnosis(out string concept)
        {
            string conceptKodeverk;
            GetDiagnosis(out concept, out conceptKodeverk);
        }
        public virtual void GetDiagnosis(out string concept, out string conceptKodeverk)
        {
            GetCV(GetTarget<Diagnosis>().__Concept, out concept, out conceptKodeverk);
        }
        #endregion

        #region Add Diagnosis to ServReq
        /// <summary>
        /// Defaults the code system to code_7160_Icpc, unlike the comment and coded-description
        /// Adds, which default to ICD-10.
        /// </summary>
        public virtual void AddDiagnosisTarget(string concept)
        {
            AddDiagnosisTarget(concept, ((int)MessageCode.KithCode.code_7160_Icpc).ToString());
        }

        /// <summary>
        /// Appends a Diagnosis to the current ServReq and pushes it.
        /// </summary>
        public virtual void AddDiagnosisTarget(string concept, string conceptKodeverk)
        {
            ServReq servReq = GetTarget<ServReq>();
            CollectionHelper.InitCollection<DiagnosisCollection>(ref servReq.__DiagnosisCollection);
            Diagnosis diagnosis = new Diagnosis();
            diagnosis.__Concept = GetCV(conceptKodeverk, concept);
            PushTarget(servReq.__DiagnosisCollection.Add(diagnosis));
        }

        /// <summary>
        /// Like AddDiagnosisTarget, but builds the CV directly so a display text can be stored. The
        /// code system is the full OID from conceptKodeverk, and GetCV is not involved.
        /// </summary>
        public virtual void AddDiagnosisWithDescriptionTarget(string concept, string conceptKodeverk, string conceptDescription)
        {
            ServReq servReq = GetTarget<ServReq>();
            CollectionHelper.InitCollection<DiagnosisCollection>(ref servReq.__DiagnosisCollection);
            CV cv = new CV { __DN = conceptDescription, __V = concept, __S = MessageCode.GetFullOID(conceptKodeverk) };
            Diagnosis diag = new Diagnosis { __Concept = cv };
            PushTarget(servReq.__DiagnosisCollection.Add(diag));
        }
        #endregion
        #region targetNextModifier methods
        /// <summary>
        /// Moves to the next Modifier of the current parent.
        /// </summary>
        public virtual bool TargetNextModifier()
        {
            IModifierCollectionParent target = GetTarget<IModifierCollectionParent>();
            IEnumerator enumerator = target.ModifierEnum;
            return TargetNext(target.ModifierCollection, ref enumerator);
        }
        #endregion

        #region GetModifier methods
        /// <summary>
        /// Reads the name code value of the current Modifier.
        /// </summary>
        public virtual void GetModifier(out string name)
        {
            Modifier target = GetTarget<Modifier>();
            name = GetCSValue(target.__Name);
        }
        #endregion

        #region AddModifier methods
        /// <summary>
        /// Appends a Modifier whose name MessageHelper.GetAtcCS builds from code and text, and
        /// pushes it for AddValue.
        /// </summary>
        public virtual void AddModifierTarget(string nameKode, string nameTekst)
        {
            IModifierCollectionParent target = GetTarget<IModifierCollectionParent>();
            if (target.ModifierCollection == null)
            {
                target.ModifierCollection = new ModifierCollection();
            }
            Modifier modifier = new Modifier();
            modifier.__Name = MessageHelper.GetAtcCS(nameKode, nameTekst);
            PushTarget(target.ModifierCollection.Add(modifier));
        }
        #endregion

        #region GetNextValue methods
        /// <summary>
        /// Returns the next value CV of the current Modifier. The outputs come from GetCVValue and
        /// GetCVKodeverk even when nothing is left, and the result tells whether a value was found.
        /// </summary>
        public virtual bool GetNextValue(out string value, out string valueKodeverk)
        {
            Modifier target = GetTarget<Modifier>();
            IEnumerator enumerator = target.ValueEnum;
            CV next = GetNext<CV>(target.ValueCollection, ref enumerator);
            value = GetCVValue(next);
            valueKodeverk = GetCVKodeverk(next);

            return next != null;
        }
        #endregion

        #region AddValue methods
        /// <summary>
        /// Adds a value to the current Modifier. It first tries GetCV against the ICD-10 list, and
        /// only if that throws does it build the CV by hand with the full OID from valueKodeverk.
        /// So valueKodeverk has no effect whenever GetCV does not throw: such a value is stored
        /// under ICD-10 even if another kodeverk was passed.
        /// </summary>
        public virtual void AddValue(string value, string valueKodeverk)
        {
            Modifier target = GetTarget<Modifier>();
            CollectionHelper.InitCollection<CVCollection>(ref target.__ValueCollection);
            CV cv;
            try
            {
                cv = (GetCV(MessageCode.KithCode.code_7110_Icd10, value));
            }
            catch (Exception)
            {
                cv = new CV();
                cv.__V = value;
                cv.__S = MessageCode.GetFullOID(valueKodeverk);
            }
            target.ValueCollection.Add(cv);
        }
        #endregion

        #region targetNextEvent methods
        /// <summary>
        /// Pops the previous Event and advances the parent's event walk.
        /// </summary>
        public virtual bool TargetNextEvent()
        {
            StepOutIfCurrentTargetTypeOf<Event>();
            IEventCollectionParent target = GetTarget<IEventCollectionParent>();
            IEnumerator enumerator = target.EventEnumerator;
            return TargetNext(target.EventCollection, ref enumerator);
        }
        #endregion

        #region targetAddress methods
        /// <summary>
        /// Pushes the Address of the current parent and returns whether one was pushed. SetHCP pops
        /// it again after reading.
        /// </summary>
        public virtual bool TargetAddress()
        {
            IAddressParent target = GetTarget<IAddressParent>();
            return PushTarget(target.Address);
        }
        #endregion
        #endregion

        /// <summary>
        /// Reads the sender's HER id straight from the object tree, bypassing the target stack, so
        /// the caller's position is untouched. Returns a list with at most one id, and only when
        /// the service provider's Inst has the id type value "HER". ServRprt, ServProvider and its
        /// Hcp must exist, as they are not null-checked.
        /// </summary>
        public List<string> GetSenderIdList()
        {
            List<string> senderId = new List<string>();
            if (_epikrise.__ServRprt.ServProvider.Hcp.Inst != null && _epikrise.__ServRprt.ServProvider.Hcp.Inst.__TypeId != null && _epikrise.__ServRprt.ServProvider.Hcp.Inst.__TypeId.__V == "HER")
            {
                senderId.Add(_epikrise.__ServRprt.ServProvider.Hcp.Inst.__Id);
            }
            return senderId;
        }

        /// <summary>
        /// Same as GetSenderIdList, applied to the requester's institution.
        /// </summary>
        public List<string> GetReceiverIdList()
        {
            List<string> receiverId = new List<string>();
            if (_epikrise.__ServRprt.Requester.Hcp.Inst != null && _epikrise.__ServRprt.Requester.Hcp.Inst.__TypeId != null && _epikrise.__ServRprt.Requester.Hcp.Inst.__TypeId.__V == "HER")
            {
                receiverId.Add(_epikrise.__ServRprt.Requester.Hcp.Inst.__Id);
            }
            return receiverId;
        }

        #region IAppRecInfoProvider Members

        /// <summary>
        /// Bundles the type id, the generation date and OriginalMsgId. MessageDate's save, clear
        /// and restore of the stack applies.
        /// </summary>
        public MessageInfo GetApprecMessageInfo()
        {
            return new MessageInfo(ExternalMessageTypeId, MessageDate, OriginalMsgId);
        }

        /// <summary>
        /// Returns the base class's MyOrganizationIdents list as it is, which may be null.
        /// </summary>
        public List<OrganizationIdent> GetMyOrganizationIdents()
        {
            return MyOrganizationIdents;
        }

        /// <summary>
        /// Describes the service-provider HCP as an HcpInfo, using the HcpInfo overload of SetHCP.
        /// The stack is saved and restored around the navigation.
        /// </summary>
        public HcpInfo GetAppRecSenderInfo()
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetServProvider();
            TargetHCP();

            string medSp, partIdByReq, partIdByServProv;
            bool isI, isHCP;
            GetHCP(out medSp, out partIdByReq, out partIdByServProv, out isI, out isHCP);

            HcpInfo senderInfo = new HcpInfo(medSp);
            SetHCP(senderInfo);

            RestoreTargetStack(RestorePoint);
            return senderInfo;
        }

        /// <summary>
        /// Describes the requester HCP as an HcpInfo, with the same save and restore.
        /// </summary>
        public HcpInfo GetAppRecReceiverInfo()
        {
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetRequester();
            TargetHCP();

            string medSp, partIdByReq, partIdByServProv;
            bool isI, isHCP;
            GetHCP(out medSp, out partIdByReq, out partIdByServProv, out isI, out isHCP);

            HcpInfo receiverInfo = new HcpInfo(medSp);
            SetHCP(receiverInfo);

            RestoreTargetStack(RestorePoint);
            return receiverInfo;
        }

        /// <summary>
        /// Builds one HcpInfo for each copy destination that has an HCP, in collection order, and
        /// skips null entries. It walks __CopyDestCollection directly rather than with
        /// TargetNextCopyDest. Each HCP is pushed on top of whatever the previous pass left,
        /// including the Inst that SetHCP pushed, and the restore at the end discards all of it.
        /// Returns an empty list when there are no copy destinations.
        /// </summary>
        public List<HcpInfo> GetAppRecOtherReceiverInfo()
        {
            List<HcpInfo> receiverInfoList = new List<HcpInfo>();
            SaveTargetStack(RestorePoint);

            TargetServRprt();
            TargetRequester();
            TargetHCP();

            if (_epikrise.__ServRprt.__CopyDestCollection != null)
            {
                foreach(CopyDest otherReceiver in _epikrise.__ServRprt.__CopyDestCollection)
                {
                    if(otherReceiver != null && otherReceiver.Hcp != null)
                    {
                        PushTarget(otherReceiver.Hcp);
                        string medSp, partIdByReq, partIdByServProv;
                        bool isI, isHCP;
                        GetHCP(out medSp, out partIdByReq, out partIdByServProv, out isI, out isHCP);
                        HcpInfo receiverInfo = new HcpInfo(medSp);
                        SetHCP(receiverInfo);
                        receiverInfoList.Add(receiverInfo);
                    }
                }
            }

            RestoreTargetStack(RestorePoint);
            return receiverInfoList;
        }

        /// <summary>
        /// Copies the HCP on top into an HcpInfo, with the same order and branches as the
        /// IAppRecHandler overload. Nesting is expressed through the returned InstInfo and
        /// IHcpIdContainer objects, so additional ids reach the right department or person without
        /// any StepOut on the receipt side. Only this stack needs a StepOut after each Address,
        /// Dept and HCPerson.
        /// </summary>
        private void SetHCP(HcpInfo appRec)
        {
            if (TargetAddress())
            {
                string type, streetAddr, postalCode, city, county, country, cityDistr;
                GetAddress(out type, out streetAddr, out postalCode, out city, out county, out country, out cityDistr);
                appRec.AddAddress(type, streetAddr, postalCode, city, county, country);
                StepOut();
            }
            // Institution branch; the professional branch below runs only when the HCP has no
            // Inst.
            if (TargetInst())
            {
                string name, type, id, typeId;
                GetInst(out name, out type, out id, out typeId);
                InstInfo instInfo = appRec.AddInst(name, id, typeId);
                string instAddId, instAddIdType;
                while (GetNextAdditionalId(out instAddId, out instAddIdType));
                // Institution ids. The empty loop above rewinds any walk left partway by an
                // earlier early return.
                while (GetNextAdditionalId(out instAddId, out instAddIdType))
                {
                    instInfo.AddAdditionalId(instAddId, instAddIdType);
                }
                while (TargetNextDept());
                while (TargetNextDept())
                {
                    string deptName, deptType, deptId, deptTypeId;
                    GetDept(out deptName, out deptType, out deptId, out deptTypeId);
                    IHcpIdContainer deptInfo = instInfo.AddDept(deptName, deptType, deptId, deptTypeId);
                    string deptIdId, deptIdTypeId;
                    while (GetNextAdditionalId(out deptIdId, out deptIdTypeId));
                    while (GetNextAdditionalId(out deptIdId, out deptIdTypeId))
                    {
                        deptInfo.AddAdditionalId(deptIdId, deptIdTypeId);
                    }
                    // Pops the Dept so the Inst is on top for the next department and for the
                    // person loop.
                    StepOut();
                }
                while (TargetNextHCPerson());
                while (TargetNextHCPerson())
                {
                    string person, persId, perionIdType;
                    GetHCPerson(out person, out persId, out perionIdType);
                    IHcpIdContainer hcPersonInfo = instInfo.AddHCPerson(person, persId, perionIdType);
                    string perIdId, perIdTypeId;
                    while (GetNextAdditionalId(out perIdId, out perIdTypeId));
                    while (GetNextAdditionalId(out perIdId, out perIdTypeId))
                    {
                        hcPersonInfo.AddAdditionalId(perIdId, perIdTypeId);
                    }
                    // Pops the HCPerson for the same reason, leaving the Inst on top for the next
                    // person.
                    StepOut();
                }
            }
            else if (TargetHCProf())
            {
                string hcpType, position, hcpName, hcpId, hcpTypeId;
                GetHCProf(out hcpType, out position, out hcpName, out hcpId, out hcpTypeId);
                IHcpIdContainer profInfo = appRec.AddHCProf(hcpType, hcpName, hcpId, hcpTypeId);
                string addIdId, addIdTypeId;
                while (GetNextAdditionalId(out addIdId, out addIdTypeId));
                // With the HCProf on top, these are the professional's own additional ids.
                while (GetNextAdditionalId(out addIdId, out addIdTypeId))
                {
                    profInfo.AddAdditionalId(addIdId, addIdTypeId);
                }
            }
        }


        #endregion

    }
}
