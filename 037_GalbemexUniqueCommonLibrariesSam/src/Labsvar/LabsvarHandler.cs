/*
 * Reads Labsvar laboratory result messages into a tree of generated XML classes and exposes that
 * tree through a cursor-style API. Target* methods push a node onto the shared TargetStack. Get*
 * methods read fields from the node on top. GetNext* and TargetNext* methods step through a child
 * collection one item per call. Public summary properties and the sender and receiver helpers wrap
 * their navigation in SaveTargetStack and RestoreTargetStack under one key, so the caller's
 * position is kept; the same navigation fills application receipts either through an
 * IAppRecHandler or as HcpInfo objects.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Collections;
using System.Xml.Schema;
using System.Xml;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using IPatientParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses.IPatientParent;
using IAddressParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses.IAddressParent;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar
{
    using Labsvar = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses.Labsvar;

    /// <summary>
    /// Handles any message whose root deserializes to the Labsvar class. Validation accepts three
    /// schema namespaces, while SerializeToNamespace pins output to the 2008-12-01 namespace.
    /// </summary>
    public class LabsvarHandler : MessageHandler, ILabsvarHandler, IApprecInfoProvider
    {
        /// <summary>
        /// Root of the message tree: either a fresh empty Labsvar or the deserialized input. Every
        /// navigation starts here, because PushLabsvar clears the stack and pushes this object.
        /// Being readonly, the reference never changes, but FixMissingTags edits its contents in
        /// place.
        /// </summary>
        private readonly Labsvar _labsvar;

        /// <summary>
        /// One key shared by every SaveTargetStack and RestoreTargetStack pair in this class. Each
        /// public method saves and restores under it around its own navigation, one method after
        /// another.
        /// </summary>
        private const string restorePoint = "LabsvarHandlerRestorePoint";

        public LabsvarHandler()
            : base()
        {
            _labsvar = new Labsvar();
            // Seeding the stack here means Target* calls made straight after construction start
            // from the message element rather than from an empty stack.
            PushLabsvar();
        }
        
        /// <summary>
        /// Constructor draws an XML stream with a Labsvar data message, and validates is against XSD schema.
        /// </summary>
        /// <param name="xmlStream">Stream to the Labsvar XML.</param>
        /// <param name="verifySchema">
        /// If True, the message is validated against an XML schema (XSD).
        /// Should be False in cases where performance is essential, e.g. when reading a lot of messages from an archive.
        /// </param>
        public LabsvarHandler(Stream xmlStream, bool verifySchema): base()
        {
            // The stack is seeded only after _labsvar is assigned, because PushLabsvar throws
            // MandatoryTagMissingException when the root is null; a null result from
            // deserialization therefore fails the constructor.
            _labsvar = DeserializeMessage<Labsvar>(xmlStream, verifySchema, false);
            PushLabsvar();
        }
        

        protected override object RootNode
        {
            get
            {
                return _labsvar;
            }
        }

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // Inject the XmlResolver into the constructor to build the XmlSchemaSet
                // This is necessary to handle that 'maler2expanded.xml' (imported by
                // the XSD) is configured relative to the XSD on https and not a file URI.
                // This means that the XmlResolver will be called to resolve that URI,
                // and that will cause our implementation of XmlResolver to intervene
                // and resolve the URI as a an embedded resource rather than sending a
                // request to some server.
                XmlSchemaSet xss = new System.Xml.Schema.XmlSchemaSet() { XmlResolver = new Tools.XmlResourceResolver() };
                // Three schema versions are registered in one set, so a message in any of these
                // namespaces validates against the same XmlSchemaSet.
                xss.Add(Namespaces.Labsvar_v11_2004_09_14.schema);
                xss.Add(Namespaces.Labsvar_v12_2005_03_14.schema);
                xss.Add(Namespaces.Labsvar_v13_2008_12_01.schema);
                return xss;
            }
        }

        protected override string SerializeToNamespace
        {
            get
            {
                return "http://www.kith.no/xmlstds/labsvar/2008-12-01";
            }
        }

        protected override string XsltResourceName()
        {
            return "svarrapport_v1_3_2html.xsl";
        }

        protected override string SchemaLocation
        {
            get
            {
                return "svar-v13.xsd";
            }
        }

        #region Factory

        /// <summary>
        /// Reads the root namespace to pick a handler. The 2012-02-15 namespace gets
        /// Labsvar_v14Handler; every other namespace, including an unknown one, falls to this class
        /// and its schemas. The v14 handler is returned as a LabsvarHandler, so callers reach it
        /// through the same virtual members.
        /// </summary>
        public static LabsvarHandler CreateHandler(Stream xmlMessage, bool verifySchema)
        {
            // Check version
            if (MessageHandler.GetMessageNamespace(xmlMessage) == "http://www.kith.no/xmlstds/labsvar/2012-02-15")
            {
                return new Labsvar_v14.Labsvar_v14Handler(xmlMessage, verifySchema);
            }
            else
            {
                return new LabsvarHandler(xmlMessage, verifySchema);
            }
        }
        #endregion Factory
    
        #region ILabsvarRead Members

        /// <summary>
        /// All ten outputs are set to null first, so a caller gets nulls rather than unassigned
        /// values when no Patient is on top of the stack. Coded fields go through GetCSValue, time
        /// stamps through GetTSValue, and the plain strings are copied as they are.
        /// </summary>
        public virtual void GetPatient(out string basisForHealthServices, out string sex, out DateTime? dateOfBirth, out DateTime? dateOfDeath, out string name, out string idByServProvider, out string idByRequester, out string offId, out string typeOffId, out string relation)
        {
            basisForHealthServices = null;
            sex = null;
            dateOfBirth = null;
            dateOfDeath = null;
            name = null;
            idByServProvider = null;
            idByRequester = null;
            offId = null;
            typeOffId = null;
            relation = null;
            Patient s = GetTarget<Patient>();
            if (s == null) return;
            basisForHealthServices = GetCSValue(s.__BasisForHealthServices);
            sex = GetCSValue(s.__Sex);
            dateOfBirth = GetTSValue(s.__DateOfBirth);
            dateOfDeath = GetTSValue(s.__DateOfDeath);
            name = s.__Name;
            idByServProvider = s.__IdByServProvider;
            idByRequester = s.__IdByRequester;
            offId = s.__OffId;
            typeOffId = GetCSValue(s.__TypeOffId);
            relation = GetCSValue(s.__Relation);
        }

        /// <summary>
        /// Fills the receiver part of an application receipt from the HCP of the ServProvider in
        /// the first ServReport. The spec code from GetHCP goes to AddReceiver first; SetHCP then
        /// writes the address and the Inst or HCProf details below it.
        /// </summary>
        public virtual void SetAppRecReceiver(IAppRecHandler appRec)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            TargetHCP();
            string specCode; bool isInst, isHCProf;
            GetHCP(out specCode, out isInst, out isHCProf);
            appRec.AddReceiver(specCode);
            SetHCP(appRec);
            RestoreTargetStack(restorePoint);


        }

        /// <summary>
        /// Mirrors SetAppRecReceiver for the sender side, starting from the Requester HCP. The
        /// sender details may instead come from a matching CopyDest, and the Requester's own HCP is
        /// written only when no CopyDest matches.
        /// </summary>
        public virtual void SetAppRecSender(IAppRecHandler appRec)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            TargetHCP();
            string specCode; bool isInst, isHCProf;
            GetHCP(out specCode, out isInst, out isHCProf);
            appRec.AddSender(specCode);
            // A successful match leaves the CopyDest HCP pushed on the stack; RestoreTargetStack
            // below removes it along with the rest of this navigation.
            if (!FindAndSetOtherReceiverFromMyOrganizationIdents(appRec))
            {
                SetHCP(appRec);
            }
            RestoreTargetStack(restorePoint);
        }

        // Dersom en av våre egne org.nr i myOrganizationIdents finnes i CopyDest, så
        // bytt ut hele avsender-HCP med denne. Dette er spesialregler for prosessering
        // av svar i Origo som gjør at svaret kan koples basert på en av CopyDest-orgene.
        private bool FindAndSetOtherReceiverFromMyOrganizationIdents(IAppRecHandler appRec)
        {
            // With no configured identifiers there is nothing to compare, so the caller falls back
            // to the Requester's own HCP.
            if (MyOrganizationIdents == null)
            {
                return false;
            }
            // Identifiers are tried in list order. The first one that matches any CopyDest wins,
            // and later identifiers are not checked.
            foreach (var ids in MyOrganizationIdents)
            {
                CopyDest copyDest = FindIdentInOtherReceivers(ids);
                if (copyDest != null && copyDest.hcp != null)
                {
                    PushTarget(copyDest.hcp);
                    SetHCP(appRec);
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Looks only at the copy destinations of the first ServReport. A CopyDest matches when its
        /// Inst main id, or any of its additional ids, has the same coded type and the same value
        /// as the ident. Both comparisons use string equality, so they are exact and
        /// case-sensitive. Copies whose HCP has no Inst are skipped, and null means no match.
        /// </summary>
        private CopyDest FindIdentInOtherReceivers(OrganizationIdent ident) 
        {
            if (_labsvar.__ServReportCollection[0].__CopyDestCollection == null)
            {
                return null;
            }
            foreach (var copyDest in _labsvar.__ServReportCollection[0].__CopyDestCollection)
            {
                if (copyDest.hcp != null && copyDest.hcp.inst != null)
                {
                    Inst inst = copyDest.hcp.inst;
                    // Main Id
                    if (ident.TypeId == GetCSValue(inst.__TypeId) && ident.IdentValue == inst.__Id)
                    {
                        return copyDest;
                    }
                    // Additional
                    AdditionalIdCollection aidCollection = inst.AdditionalIdCollection;
                    if (aidCollection != null)
                    {
                        foreach (var aid in aidCollection)
                        {
                            if (ident.TypeId == GetCSValue(aid.__Type) && ident.IdentValue == aid.__Id)
                            {
                                return copyDest;
                            }
                        }
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// The receipt refers to the original message by its external type id, its generation date
        /// and OriginalMsgId, which prefers the provider's report id over the header message id.
        /// </summary>
        public virtual void SetOriginalMsgId(IAppRecHandler appRec)
        {
            appRec.AddOriginalMsgId(ExternalMessageTypeId, MessageDate, OriginalMsgId);
        }

        /// <summary>
        /// Scans the ServReports in order and returns the first non-empty ServProvId; reports with
        /// ServProvId null and then "R1" give "R1". With no such report, or with no reports at all,
        /// it falls back to MessageId from the message header.
        /// </summary>
        public virtual String OriginalMsgId
        {
            get
            {
                if (_labsvar != null && _labsvar.__ServReportCollection != null)
                {
                    foreach(var item in _labsvar.__ServReportCollection)
                    {
                        ServReport sr = item;
                        if (sr != null && !String.IsNullOrEmpty(sr.__ServProvId))
                        {
                            return sr.__ServProvId;
                        }
                    }
                }
                return MessageId;
            }
        }

        /// <summary>
        /// This class always answers true, so every Labsvar read here asks for an application
        /// receipt unless a subclass overrides it.
        /// </summary>
        public virtual bool CreateAppRec { get {return true;} }

        /// <summary>
        /// PushLabsvar clears the whole target stack, so a caller's position is lost unless it
        /// saved the stack first, as MessageId and MessageDate do. The .Value on GenDate throws
        /// InvalidOperationException when GetTSValue yields no value, so a message without a usable
        /// generation date fails here.
        /// </summary>
        public virtual void GetLabsvar(out string type, out string MsgVersion, out string MIGversion, out DateTime genDate, out string msgId, out string status)
        {
            Labsvar s = PushLabsvar();
            type = GetCSValue(s.__Type);
            MsgVersion = s.__MsgVersion;
            MIGversion = s.__MIGversion;
            genDate = GetTSValue(s.__GenDate).Value;
            msgId = s.__MsgId;
            status = GetCSValue(s.__Status);
        }
        
        /// <summary>
        /// Reads the HCP on top of the stack. The two flags tell a caller which branch to follow
        /// next, Inst or HCProf, as GetPerson, GetTopOrg and both SetHCP methods do. Both flags are
        /// true when both children are present.
        /// </summary>
        public virtual void GetHCP(out string medSpeciality, out bool isInst, out bool isHCProf)
        {
            isInst = false;
            isHCProf = false;
            HCP s = GetTarget<HCP>();
            medSpeciality = GetCVValue(s.__MedSpeciality);
            if (s.__Inst != null) isInst = true;
            if (s.__HCProf != null) isHCProf = true;
        }

        
        public virtual void GetInst(out string name, out string id, out string typeId)
        {
            Inst s = GetTarget<Inst>();
            name = s.__Name;
            id = s.__Id;
            typeId = GetCSValue(s.__TypeId);
        }
        public virtual void GetDept(out string type, out string name, out string id, out string typeId)
        {
            Dept s = GetTarget<Dept>();
            type = GetCSValue(s.__Type);
            name = s.__Name;
            id = s.__Id;
            typeId = GetCSValue(s.__TypeId);
        }

        /// <summary>
        /// Cursor over the additional ids of whatever node on top has them, one id per call. At the
        /// end the enumerator is Reset and false is returned, which is why callers run one empty
        /// draining loop before the reading loop: the first loop finishes any earlier pass and
        /// rewinds, so the second starts at the first id. A null entry still returns true, with
        /// both outputs null.
        /// </summary>
        public virtual bool GetNextAdditionalId(out string id, out string type)
        {
            id = null;
            type = null;
            IEnumerator a = GetTarget<IAdditionalIdCollectionParent>().AdditionalIdEnumerator;
            if (a == null) return false;
            if (!a.MoveNext()) { a.Reset(); return false; }
            AdditionalId adi = (AdditionalId)a.Current;
            if (adi != null)
            {
                id = adi.__Id;
                type = GetCSValue(adi.__Type);
            }
            return true;
        }

        public virtual void GetHCPerson(out string name, out string id, out string typeId)
        {
            HCPerson s = GetTarget<HCPerson>();
            name = s.__Name;
            id = s.__Id;
            typeId = GetCSValue(s.__TypeId);
        }
        
        public virtual void GetHCProf(out string type, out string name, out string id, out string typeId)
        {
            HCProf s = GetTarget<HCProf>();
            type = GetCSValue(s.__Type);
            name = s.__Name;
            id = s.__Id;
            typeId = GetCSValue(s.__TypeId);
        }


        /// <summary>
        /// Returns PushTarget's result so a caller can tell whether an Address exists; SetHCP steps
        /// back out only when this returns true.
        /// </summary>
        public virtual bool TargetAddress()
        {
            IAddressParent ht = GetTarget<IAddressParent>();
            return PushTarget(ht.Address);
        }

        public virtual void GetAddress(out string type, out string streetAdr, out string postalCode, out string city, out string county, out string country, out string cityDistr)
        {
            Address a = GetTarget<Address>();
            type = GetCSValue(a.__Type);
            streetAdr = a.__StreetAdr;
            postalCode = a.__PostalCode;
            city = a.__City;
            county = GetCSValue(a.__County);
            country = GetCSValue(a.__Country);
            cityDistr = GetCSValue(a.__CityDistr);
        }
        
        /// <summary>
        /// Same cursor pattern as GetNextAdditionalId, applied to tele addresses: one URL value per
        /// call, and false plus a rewind at the end.
        /// </summary>
        public virtual bool GetNextTeleAddress(out string teleAddress)
        {
            teleAddress = null;
            IEnumerator ien = GetTarget<ITeleAddressCollectionParent>().TeleAddressEnumerator;
            if (ien == null) return false;
            if (!ien.MoveNext()) { ien.Reset(); return false; }
            URL u = (URL)ien.Current;
            if (u != null)
            {
                teleAddress = u.__V;
            }
            return true;
        }

        /// <summary>
        /// Unlike most getters, this one navigates by itself. PushServReport resets the stack to
        /// the root and the first ServReport, so any earlier position is gone afterwards. IssueDate
        /// must convert, or .Value throws; ApprDate may be null. The three flags show which subject
        /// kind the report carries.
        /// </summary>
        public virtual void GetServReport(out string servType, out DateTime issueDate, out DateTime? apprDate, out string status, out string cancellationCode, out string ack, out string msgDescr, out string servProvId, out string comment, out bool isPatient, out bool isAnimal, out bool isMaterial)
        {
            ServReport s = PushServReport();
            servType = GetCSValue(s.__ServType);
            issueDate = GetTSValue(s.__IssueDate).Value;
            apprDate = GetTSValue(s.__ApprDate);
            status = GetCSValue(s.__Status);
            cancellationCode = GetCVValue(s.__CancellationCode);
            ack = GetCSValue(s.__Ack);
            msgDescr = GetCSValue(s.__MsgDescr);
            servProvId = s.__ServProvId;
            comment = s.__Comment;
            isPatient = s.__Patient != null;
            isAnimal = s.__Animal != null;
            isMaterial = s.__Material != null;
        }

        /// <summary>
        /// Reads the AnalysedSubject on top. Type and IdByServProvider are plain strings, and
        /// FixAnalysedSubject turns them from null to empty. GetBLValue renders the Accredited
        /// boolean element as a string.
        /// </summary>
        public virtual void GetAnalysedSubject(out string servType, out string type, out string typeCoded, out string idByRequester, out string preservMaterial, out string comment, out string anatomicalOrigin, out string number, out string sampleCollInd, out string sampleCollProc, out string idByServProvider, out string accredited)
        {
            AnalysedSubject s = GetTarget<AnalysedSubject>();
            servType = GetCSValue(s.__ServType);
            type = s.__Type;
            typeCoded = GetCVValue(s.__TypeCoded);
            idByRequester = s.__IdByRequester;
            preservMaterial = s.__PreservMaterial;
            comment = s.__Comment;
            anatomicalOrigin = s.__AnatomicalOrigin;
            number = s.__Number;
            sampleCollInd = GetCSValue(s.__SampleCollInd);
            sampleCollProc = GetCVValue(s.__SampleCollProc);
            idByServProvider = s.__IdByServProvider;
            accredited = GetBLValue(s.__Accredited);
        }

        /// <summary>
        /// Reads the comments of the ServReq on top, one per call, through GetNext and the
        /// request's own enumerator; a null from GetNext ends the sequence. The text code is split
        /// into its value and its code system with GetCVValue and GetCVKodeverk.
        /// </summary>
        public virtual bool GetNextComment(out string heading, out string textResultValue, out string textCode, out string textCodeKodeverk)
        {
            heading = null;
            textResultValue = null;
            textCode = null;
            textCodeKodeverk = null;
            ServReq servReq = GetTarget<ServReq>();
            IEnumerator ien = servReq.CommentEnumerator;
            Comment c = GetNext<Comment>(servReq.CommentCollection, ref ien);
            if (c == null) return false;
            heading = GetCSValue(c.__Heading);
            textResultValue = c.__TextResultValue;
            textCode = GetCVValue(c.__TextCode);
            textCodeKodeverk = GetCVKodeverk(c.__TextCode);
            return true;
        }


        public virtual void GetCollectedSample(out DateTime? collectedDate, out string collectorComment, out string logistics)
        {
            CollectedSample s = GetTarget<CollectedSample>();
            collectedDate = GetTSValue(s.__CollectedDate);
            collectorComment = s.__CollectorComment;
            logistics = s.__Logistics;
        }

        /// <summary>
        /// Returns false with all outputs null when the AnalysedSubject on top has no
        /// CollectedStudyProduct. No node is pushed, so the stack stays where it was.
        /// </summary>
        public virtual bool GetCollectedStudyProduct(out string type, out DateTime? producedDate, out string refRelatedProd)
        {
            refRelatedProd = null;
            producedDate = null;
            type = null;
            CollectedStudyProduct s = GetTarget<AnalysedSubject>().__CollectedStudyProduct;
            if (s == null) return false;
            type = s.__Type;
            producedDate = GetTSValue(s.__ProducedDate);
            refRelatedProd = s.__RefRelatedProd;
            return true;
        }

        /// <summary>
        /// One coded collector comment per call from the CollectedSample on top; null from GetNext
        /// returns false.
        /// </summary>
        public virtual bool GetNextCollectorCommentCoded(out string codedComment)
        {
            codedComment = null;
            CollectedSample s = GetTarget<CollectedSample>();
            IEnumerator ien = s.CollectorCommentCodedEnumerator;
            CV c = GetNext<CV>(s.CollectorCommentCodedCollection, ref ien);
            if (c == null) return false;
            codedComment = GetCVValue(c);
            return true;
        }

        /// <summary>
        /// The four is* flags say which result variant the item holds, so a caller knows whether
        /// GetNumResult, TargetTextResult and similar calls have data to read. More than one flag
        /// is true when the element carries several variants.
        /// </summary>
        public virtual void GetResultItem(out string servType, out DateTime? invDate, out string comment, out string devResultInd, out string idResultItem, out string refIdResultItem, out string statusInvestigation, out DateTime? statusChangeDate, out DateTime? descrDate, out DateTime? counterSignDate, out DateTime? medicalValidationDate, out string accredited, out bool isTextResult, out bool isInterval, out bool isDateResult, out bool isNumResult)
        {
            ResultItem i = GetTarget<ResultItem>();
            servType = GetCSValue(i.__ServType);
            invDate = GetTSValue(i.__InvDate);
            comment = i.__Comment;
            devResultInd = GetCSValue(i.__DevResultInd);
            idResultItem = i.__IdResultItem;
            refIdResultItem = i.__RefIdResultItem;
            statusInvestigation = GetCSValue(i.__StatusInvestigation);
            statusChangeDate = GetTSValue(i.__StatusChangeDate);
            descrDate = GetTSValue(i.__DescrDate);
            counterSignDate = GetTSValue(i.__CounterSignDate);
            medicalValidationDate = GetTSValue(i.__MedicalValidationDate);
            accredited = GetBLValue(i.__Accredited);
            isTextResult = i.__TextResult != null;
            isInterval = i.__Interval != null;
            isDateResult = i.__DateResult != null;
            isNumResult = i.__NumResult != null;
        }

        public virtual void GetInvestigation(out string comment)
        {
            Investigation i = GetTarget<Investigation>();
            comment = i.__Comment;
        }


        /// <summary>
        /// Each Investigation id is a coded value. This gives its value, its code system and its
        /// display name separately, one id per call.
        /// </summary>
        public virtual bool GetNextId(out string id, out string idKodeverk, out string idDN)
        {
            id = null;
            idKodeverk = null;
            idDN = null;
            Investigation inv = GetTarget<Investigation>();
            IEnumerator ien = inv.IdEnumerator;
            CV cv = GetNext<CV>(inv.IdCollection, ref ien);
            if (cv == null) return false;
            id = GetCVValue(cv);
            idKodeverk = GetCVKodeverk(cv);
            idDN = cv.__DN;
            return true;
        }

        public virtual bool GetNextSpec(out string spec)
        {
            spec = null;
            Investigation inv = GetTarget<Investigation>();
            IEnumerator ien = inv.SpecEnumerator;
            CV cv = GetNext<CV>(inv.SpecCollection, ref ien);
            if (cv == null) return false;
            spec = GetCVValue(cv);
            return true;
        }

        /// <summary>
        /// Reads the numeric result directly from the ResultItem on top, without pushing a node.
        /// GetPQValue returns the value and writes the unit into resultUnits; ArithmeticComp is
        /// returned as its coded string.
        /// </summary>
        public virtual bool GetNumResult(out string arithmeticComp, out string resultValue, out string resultUnits)
        {
            resultUnits = null;
            resultValue = null;
            arithmeticComp = null;
            NumResult a = GetTarget<ResultItem>().__NumResult;
            if (a == null) return false;
            arithmeticComp = GetCSValue(a.__ArithmeticComp);
            resultValue = GetPQValue(a.__NumResultValue, out resultUnits);
            return true;
        }

        /// <summary>
        /// One reference interval description per call from the ResultItem on top, ending with
        /// false when GetNext yields null.
        /// </summary>
        public virtual bool GetNextRefInterval(out string descr)
        {
            descr = null;
            ResultItem res = GetTarget<ResultItem>();
            IEnumerator ien = res.RefIntervalEnumerator;
            RefInterval i = GetNext<RefInterval>(res.RefIntervalCollection, ref ien);
            if (i == null) return false;
            descr = i.__Descr;
            return true;
        }


        public virtual void GetTextResult(out string heading, out string unit)
        {
            TextResult t = GetTarget<TextResult>();
            heading = GetCSValue(t.__Heading);
            unit = t.__Unit;
        }

        /// <summary>
        /// Two overloads read the same TextCodeEnumerator. This one drops the display name that the
        /// other returns through GetCVDN; since both share one cursor, mixing them in a single pass
        /// still advances one position per call.
        /// </summary>
        public virtual bool GetNextTextCode(out string textCode)
        {
            textCode = null;
            TextResult t = GetTarget<TextResult>();
            IEnumerator ien = t.TextCodeEnumerator;
            CV cv = GetNext<CV>(t.TextCodeCollection, ref ien);
            if (cv == null) return false;
            textCode = GetCVValue(cv);
            return true;
        }

        public virtual bool GetNextTextCode(out string textCode, out string textCodeDescription)
        {
            textCode = null;
            textCodeDescription = null;
            TextResult t = GetTarget<TextResult>();
            IEnumerator ien = t.TextCodeEnumerator;
            CV cv = GetNext<CV>(t.TextCodeCollection, ref ien);
            if (cv == null) return false;
            textCode = GetCVValue(cv);
            textCodeDescription = GetCVDN(cv);
            return true;
        }

        // Denne kan returnere flere verdier i TextResultValue - i dag gis følgende eksempel:
            //  <textResultValue T="ST" DN="Sykdommer">
            //      <item>
            //          <table>
            //              <tbody>
            //                  <tr>
            //                      <td>Diabetes</td>
            //                      <td>Ja</td>
            //                  </tr>
            //                  <tr>
            //                      <td>Immunsvikt</td>
            //                      <td>Nei</td>
            //                  </tr>
            //              </tbody>
            //          </table>
            //      </item>
            //  </textResultValue>  

        public virtual bool GetNextTextResultValue(out string textResultValue)
        {
            textResultValue = null;
            TextResult t = GetTarget<TextResult>();
            if (t.__TextResultValue == null) return false;

            // When the element repeats, the value is an array and is walked like the other
            // collections, one item per call.
            if (t.__TextResultValue.GetType().IsArray)
            {
                IEnumerator ien = t.TextResultValueEnumerator;
                Object o = GetNext<Object>((Array)t.TextResultValue, ref ien); 
                if (o == null) return false;
                textResultValue = GetObjectValue(o);
                return true;
            }
            else
            {
                // A single value has no enumerator, so lastTextResultValueReturned stands in for
                // one. The first call returns the value and sets the flag; the second returns
                // false and clears it. A while loop therefore reads exactly one value, and a later
                // loop can read it again.
                if (lastTextResultValueReturned)
                { 
                    lastTextResultValueReturned = false;
                    return false;
                }
                textResultValue = GetObjectValue(t.__TextResultValue);
                lastTextResultValueReturned = true;
                return true;
            }
        }
        /// <summary>
        /// An XmlText node gives its text content; any other object falls back to ToString.
        /// </summary>
        private static string GetObjectValue(Object o)
        {
            if (o is System.Xml.XmlText) return ((System.Xml.XmlText)o).Value;
            return o.ToString();
        }
        /// <summary>
        /// One flag serves the whole handler, not each TextResult, so a single-value loop should
        /// run until it returns false before another TextResult is read.
        /// </summary>
        private bool lastTextResultValueReturned;


        /// <summary>
        /// Names a person for the HCP on top. For an Inst, it takes the first HCPerson with a
        /// non-empty name. Without an Inst it reads the HCProf, and a missing Inst or HCProf throws
        /// MandatoryInformationMissingException.
        /// </summary>
        public virtual void GetPerson(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;
            string cc; bool isInst, isHCProf;
            GetHCP(out cc, out isInst, out isHCProf);
            if (isInst)
            {
                if (!TargetInst())
                    throw new MandatoryInformationMissingException("Inst");
                while (TargetNextHCPerson()); // Position on first person
                // Stops at the first person with a non-empty name: persons named "" and then "A"
                // give A's name and ids. If every name is empty, the outputs keep the last
                // person's values; with no persons they stay null.
                while (TargetNextHCPerson())
                {
                    GetHCPerson(out name, out id, out typeId);
                    if (!String.IsNullOrEmpty(name)) break;
                }
            }
            else
            {
                if (!TargetHCProf())
                    throw new MandatoryInformationMissingException("HCProf");
                string type;
                GetHCProf(out type, out name, out id, out typeId);
            }
        }


        #endregion

        #region IMessage Members

        public virtual MessageType MessageType { get { return MessageType.LABSVAR; } }

        /// <summary>
        /// This class reports v12 whichever of the three registered schema namespaces the input
        /// used.
        /// </summary>
        public virtual MessageVersion MessageVersion { get { return MessageVersion.v12; } }

        /// <summary>Checks the message against its schema, as the sibling handlers do.</summary>
        public virtual void Validate()
        {
            SerializeMessage(true);
        }


        public virtual string InternalMessageTypeId
        {
            get
            {
                // Reads MsgDescr of the first ServReport under a saved stack and uppercases it, so
                // "cyto" and "CYTO" map the same way below. An empty or missing value throws
                // MandatoryTagMissingException.
                SaveTargetStack(restorePoint);
                string servType, status, jam, ack, msgDescr, servProvId, comment;
                DateTime issueDate;
                DateTime? apprDate;
                bool isPatient, isAnimal, isMaterial;
                GetServReport(out servType, out issueDate, out apprDate, out status, out jam, out ack, out msgDescr, out servProvId, out comment, out isPatient, out isAnimal, out isMaterial);
                RestoreTargetStack(restorePoint);
                if (String.IsNullOrEmpty(msgDescr)) throw new MandatoryTagMissingException("ServReport.MsgDescr");
                return msgDescr.ToUpper();
            }
        }

        public virtual string ExternalMessageTypeId
        {
            get
            {
                // Several descriptions share one external type. For example CYTO, CG and NG all
                // map to SVAR_CYT, and the radiology codes CT through SCI all map to SVAR_NORRADOR.
                switch (InternalMessageTypeId)
                {
                    case "CLIN":
                        return "SVAR_KKL";
                    case "CYTO":
                    case "CG":
                    case "NG":
                        return "SVAR_CYT";
                    case "HIST":
                    case "B":
                        return "SVAR_HIST";
                    case "MBIO":
                        return "SVAR_MBIO";
                    case "CT":
                    case "MA":
                    case "UL":
                    case "MR":
                    case "NORRADOR":
                    case "SCI":
                        return "SVAR_NORRADOR";
                    // An unlisted description such as "XYZ" falls to SVAR_HIST, so this switch
                    // always yields a string; exceptions come only from InternalMessageTypeId.
                    default:
                        return "SVAR_HIST"; // dette er det vi kjenner til
                }
            }
        }

        /// <summary>
        /// Prefers a birth date derived from the official id when the id type is exactly "FNR"
        /// (case-sensitive here) and the id is non-empty. Otherwise it returns the Patient's own
        /// DateOfBirth, which may be null.
        /// </summary>
        public virtual DateTime? DateOfBirth
        {
            get
            {
                SaveTargetStack(restorePoint);
                TargetServReport();
                TargetPatient();
                DateTime? birthDate, deathDate;
                string name, basis, sex, idByServProv, idByReq, offId, typeOffId, rel;
                GetPatient(out basis, out sex, out birthDate, out deathDate, out name, out idByServProv, out idByReq, out offId, out typeOffId, out rel);
                RestoreTargetStack(restorePoint);

                if (typeOffId == "FNR" && !String.IsNullOrEmpty(offId))
                {
                    return Converter.ToDateOfBirth(offId);
                }
                else
                    return birthDate;
            }
        }

        /// <summary>
        /// Returns the part of the Fodselsnummer after its first six characters: an 11-character
        /// number gives its last five, a 12-character one its last six. A null number passes
        /// through as null.
        /// </summary>
        public virtual string Personnummer
        {
            get
            {
                string fnr = Fodselsnummer;
                if (fnr == null) return null;
                return fnr.Substring(6);
            }
        }

        /// <summary>
        /// Returns the patient's official id only when its length fits its type, after
        /// Converter.CleanUpFodselsnummer has run. A missing Patient under the first ServReport
        /// throws MandatoryTagMissingException.
        /// </summary>
        public virtual string Fodselsnummer
        {
            get
            {
                SaveTargetStack(restorePoint);
                TargetServReport();
                if (!TargetPatient()) throw new MandatoryTagMissingException("Patient");
                DateTime? birthDate, deathDate;
                string name, basisForHelse, sex, idByServProv, idByReq, offId, typeOffId, rel;
                GetPatient(out basisForHelse, out sex, out birthDate, out deathDate, out name, out idByServProv, out idByReq, out offId, out typeOffId, out rel);
                RestoreTargetStack(restorePoint);

                offId = Converter.CleanUpFodselsnummer(offId);
                

                // Without a type, any cleaned id of 11 or 12 characters is accepted, and every
                // other length gives null.
                if (offId != null && typeOffId == null)
                {
                    if (offId.Length == 11 || offId.Length == 12) return offId;
                else
                    return null;
                }
                else
                {
                    // With a type, ToUpper makes the type check case-insensitive. FNR, DNR and HNR
                    // need 11 characters, and DUF needs 12. For example, "dnr" with 11 characters
                    // is returned, "FNR" with 12 is not, and any other type gives null.
                    string tof = typeOffId == null ? null : typeOffId.ToUpper();
                    if (offId != null && ((offId.Length == 11 && (tof == "FNR" || tof == "DNR" || tof == "HNR")) || (tof == "DUF" && offId.Length == 12)))
                        return offId;
                else
                        return null;
                }
            }
        }

        /// <summary>
        /// Saves the stack because GetLabsvar clears it. The id comes from the message header, not
        /// from a ServReport.
        /// </summary>
        public virtual string MessageId
        {
            get
            {
                SaveTargetStack(restorePoint);
                DateTime genDate;
                string type, version, migversion, status, msgId;
                GetLabsvar(out type, out version, out migversion, out genDate, out msgId, out status);
                RestoreTargetStack(restorePoint);
                return msgId;
            }
        }

        public virtual string RefToParent { get { return null; } }

        public virtual string RefToConversation { get { return null; } }

        /// <summary>
        /// GenDate is required here: GetLabsvar throws when it has no value, so this property never
        /// returns a default date.
        /// </summary>
        public virtual DateTime MessageDate
        {
            get
            {
                SaveTargetStack(restorePoint);
                DateTime genDate;
                string type, version, migversion, status, msgId;
                GetLabsvar(out type, out version, out migversion, out genDate, out msgId, out status);
                RestoreTargetStack(restorePoint);
                return genDate;
            }
        }

        /// <summary>
        /// The sender-side helpers all start from the ServProvider HCP of the first ServReport and
        /// throw MandatoryTagMissingException when that HCP is absent. The receiver-side helpers
        /// further down do the same from the Requester.
        /// </summary>
        public virtual void SenderTopOrg(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            if (!TargetHCP())
                throw new MandatoryTagMissingException("HCP");
            GetTopOrg(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        public virtual void SenderOrgAndDept(out string nameOrg, out string nameDept)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            if (!TargetHCP())
                throw new MandatoryTagMissingException("HCP");
            GetOrgAndDept(out nameOrg, out nameDept);
            RestoreTargetStack(restorePoint);
        }

        public virtual void SenderIds(out OrgInst orgInst)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            if (!TargetHCP())
                throw new MandatoryTagMissingException("HCP");
            orgInst = GetAllOrgIdsFromHCP();
            RestoreTargetStack(restorePoint);
        }

        public virtual void SenderPerson(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            if (!TargetHCP())
                throw new MandatoryTagMissingException("HCP");
            GetPerson(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Receiver-side counterpart of SenderTopOrg, starting from the Requester instead of the
        /// ServProvider.
        /// </summary>
        public virtual void ReceiverTopOrg(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            if (!TargetHCP())
                throw new MandatoryTagMissingException("HCP");
            GetTopOrg(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        public virtual void ReceiverOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            if (!TargetHCP())
                throw new MandatoryTagMissingException("HCP");
            GetOrgAndDeptWithHER(out nameOrg, out nameDept, out idDept);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Collects the ids of the Requester HCP, then of each copy destination's HCP. An HCP
        /// without an Inst contributes null, because GetAllOrgIdsFromHCP returns null for it.
        /// </summary>
        public virtual void RecipientIds(out OrgInst orgInst, out List<OrgInst> others)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            if (!TargetHCP())
                throw new MandatoryTagMissingException("HCP");
            orgInst = GetAllOrgIdsFromHCP();

            others = new List<OrgInst>();
            TargetServReport();
            while (TargetNextCopyDest());
            while (TargetNextCopyDest())
            {
                if (!TargetHCP()) throw new MandatoryTagMissingException("HCP");
                others.Add(GetAllOrgIdsFromHCP());
                // TargetServReport resets the stack to the root and the first ServReport. This
                // drops the CopyDest and HCP just pushed and puts a ServReport back on top for
                // TargetNextCopyDest.
                TargetServReport();
            }
            RestoreTargetStack(restorePoint);
        }

        public virtual void ReceiverPerson(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            if (!TargetHCP())
                throw new MandatoryTagMissingException("HCP");
            GetPerson(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Returns true or throws: a missing Patient under the first ServReport raises
        /// MandatoryTagMissingException, and otherwise the name and birth date come from
        /// GetPatient.
        /// </summary>
        public virtual bool Patient(out string name, out DateTime? birthDate)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            if (!TargetPatient())
                throw new MandatoryTagMissingException("Patient");
            DateTime? deathDate;
            string basis, sex, idByServProv, idByReq, offId, typeOffId, rel;
            GetPatient(out basis,out sex, out birthDate, out deathDate, out name, out idByServProv, out idByReq, out offId, out typeOffId, out rel);
            RestoreTargetStack(restorePoint);
            return true;
        }

        /// <summary>
        /// Leaves a current CopyDest before reading the next one, so repeated calls walk siblings.
        /// The ServReport's CopyDestEnumerator carries the position between calls.
        /// </summary>
        public virtual bool TargetNextCopyDest()
        {
            this.StepOutIfCurrentTargetTypeOf<CopyDest>();
            ServReport s = GetTarget<ServReport>();
            IEnumerator ien = s.CopyDestEnumerator;
            return TargetNext(s.__CopyDestCollection, ref ien);
        }

        #endregion

        #region File specific methods

        /// <summary>
        /// Resets navigation to the root. The stack is cleared before the null check, so even a
        /// failing call leaves it empty.
        /// </summary>
        private Labsvar PushLabsvar()
        {
            TargetStack.Clear();
            if (_labsvar == null)
                throw new MandatoryTagMissingException("Message");
            TargetStack.Push(_labsvar);
            return _labsvar;
        }
        /// <summary>
        /// Always targets the first ServReport. Later reports are reached only by code that
        /// iterates __ServReportCollection directly, such as GetSenderIdList and
        /// GetAppRecOtherReceiverInfo.
        /// </summary>
        private ServReport PushServReport()
        {
            Labsvar s = PushLabsvar();
            if (s.__ServReportCollection == null || s.__ServReportCollection.Count == 0)
                throw new MandatoryTagMissingException("ServReport");
            if (s.__ServReportCollection[0] == null)
                throw new MandatoryTagMissingException("ServReport");
            TargetStack.Push(s.__ServReportCollection[0]);
            return s.__ServReportCollection[0];
        }

        /// <summary>
        /// Gives the Inst's name and ids for the HCP on top, or all nulls when the HCP has no Inst.
        /// </summary>
        protected void GetTopOrg(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;

            string specCode; bool isInst, isHCProf;
            GetHCP(out specCode, out isInst, out isHCProf);
            if (!isInst)
            {
                return;
            }

                if (!TargetInst())
                    throw new MandatoryInformationMissingException("Inst");

                GetInst(out name, out id, out typeId);

                // An unnamed Inst is replaced by the first Dept with a non-empty name, and that
                // Dept's id and type replace the Inst's. If no Dept has a name, the last Dept read
                // supplies them; with no Dept at all, the Inst's values stay.
                if (String.IsNullOrEmpty(name))
                {
                    while (TargetNextDept()); // Position on first department
                    while (TargetNextDept())
                    {
                        string type;
                        GetDept(out type, out name, out id, out typeId);
                        if (!String.IsNullOrEmpty(name)) break;
                    }
                }
        }
        
        /// <summary>
        /// Returns the Inst name and only the first Dept's name; the ids read along the way are
        /// discarded. Both stay null when the HCP has no Inst.
        /// </summary>
        protected void GetOrgAndDept(out string nameOrg, out string nameDept)
        {
            nameOrg = null;
            nameDept = null;
            string sId = null;
            string stypeId = null;

            string specCode; bool isInst, isHCProf;
            GetHCP(out specCode, out isInst, out isHCProf);
            if (!isInst)
            {
                return;
            }

                if (!TargetInst())
                    throw new MandatoryInformationMissingException("Inst");

                GetInst(out nameOrg, out sId, out stypeId);

                while (TargetNextDept()); // Position on first department
                if (TargetNextDept())
                {
                    string type;
                    GetDept(out type, out nameDept, out sId, out stypeId);
                }
        }

        /// <summary>
        /// Looks for a HER id on the first Dept only: its main id when its TypeId is "HER", or else
        /// the first additional id typed "HER". The checks are exact and case-sensitive, and idDept
        /// stays null when nothing matches or there is no Dept.
        /// </summary>
        protected void GetOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            nameOrg = null;
            nameDept = null;
            idDept = null;
            string sId = null;
            string stypeId = null;

            string specCode; bool isInst, isHCProf;
            GetHCP(out specCode, out isInst, out isHCProf);
            if (!isInst)
            {
                return;
            }

                if (!TargetInst())
                    throw new MandatoryInformationMissingException("Inst");

                GetInst(out nameOrg, out sId, out stypeId);

                while (TargetNextDept()); // Position on first department
                if (TargetNextDept())
                {
                    string type, id, typeId;
                    GetDept(out type, out nameDept, out id, out typeId);

                    if (typeId == "HER")
                    {
                        idDept = id;
                        return;
                    }

                    // Look for HER in additional ids
                    while (GetNextAdditionalId(out id, out typeId));
                    // The draining loop just above rewinds this Dept's additional-id cursor, so
                    // this loop starts from the first entry.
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
        /// Builds an OrgInst from the HCP on top: an OrgIdent for the Inst with its main id and
        /// additional ids, then one OrgIdent per Dept built the same way. Only pairs where both id
        /// and type are non-null become Identifiers. An HCP without an Inst yields null.
        /// </summary>
        protected OrgInst GetAllOrgIdsFromHCP()
        {
            string specCode; bool isInst, isHCProf;
            string name, id, type;
            GetHCP(out specCode, out isInst, out isHCProf);
            if (!isInst)
            {
                return null;
            }

                if (!TargetInst())
                    throw new MandatoryInformationMissingException("Inst");

            List<Identifier> idOrgs = new List<Identifier>();
                GetInst(out name, out id, out type);
                if (id != null && type != null)
                {
                    idOrgs.Add(new Identifier(id, type));
                }
                while (GetNextAdditionalId(out id, out type));
                while (GetNextAdditionalId(out id, out type)) 
                {
                    if (id != null && type != null)
                    {
                        idOrgs.Add(new Identifier(id, type));
                    }
                }

                // With main id X of type T1 and one Dept holding Y of type HER and no extras, org
                // becomes (name, [X/T1]) and idDepts becomes [(deptname, [Y/HER])].
                OrgIdent org = new OrgIdent(name, idOrgs);

                List<OrgIdent> idDepts = new List<OrgIdent>();
                while (TargetNextDept()); // Position on first department
                while (TargetNextDept())
                {
                    string type2;
                    GetDept(out type2, out name, out id, out type);
                    // A fresh list per Dept keeps each Dept's identifiers apart from the Inst's
                    // and from other Depts'.
                    idOrgs = new List<Identifier>();
                    if (id != null && type != null)
                    {
                        idOrgs.Add(new Identifier(id, type));
                    }
                    while (GetNextAdditionalId(out id, out type));
                    while (GetNextAdditionalId(out id, out type))
                    {
                        if (id != null && type != null)
                        {
                            idOrgs.Add(new Identifier(id, type));
                        }
                    }
                    idDepts.Add(new OrgIdent(name, idOrgs));
                }

                return new OrgInst(org, idDepts);
        }

        /// <summary>
        /// Copies the HCP on top into an application receipt: the address first, then either the
        /// Inst with its additional ids, departments and persons, or the HCProf. After each Dept
        /// and HCPerson, appRec.StepOut closes the element on the receipt and StepOut leaves this
        /// handler's node.
        /// </summary>
        private void SetHCP(IAppRecHandler appRec)
        {
            if (TargetAddress())
            {
                string type, streetAdr, postalCode, city, county, country, cityDistr;
                GetAddress(out type, out streetAdr, out postalCode, out city, out county, out country, out cityDistr);
                appRec.AddAddress(type, streetAdr, postalCode, city, county, cityDistr);
                // Ignore AddressUse elements
                StepOut();
            }
            // Inst takes precedence: an HCP holding both an Inst and an HCProf is written with the
            // Inst only, because of the else branch below.
            if (TargetInst())
            {
                string name, id, typeId;
                GetInst(out name, out id, out typeId);
                appRec.AddInst(name, id, typeId);
                string iaId, iaType;
                while (GetNextAdditionalId(out iaId, out iaType));
                while (GetNextAdditionalId(out iaId, out iaType)) appRec.AddAdditionalId(iaId, iaType);
                while (TargetNextDept());
                while (TargetNextDept())
                {
                    string deptType, deptName, deptId, deptTypeId;
                    GetDept(out deptType, out deptName, out deptId, out deptTypeId);
                    appRec.AddDept(deptType, deptName, deptId, deptTypeId);
                    string diaId, diaType;
                    while (GetNextAdditionalId(out diaId, out diaType));
                    while (GetNextAdditionalId(out diaId, out diaType)) appRec.AddAdditionalId(diaId, diaType);
                    appRec.StepOut(); // Dept
                    StepOut();
                }
                while (TargetNextHCPerson());
                while (TargetNextHCPerson())
                {
                    string name2, id2, typeId2;
                    GetHCPerson(out name2, out id2, out typeId2);
                    appRec.AddHCPerson(name2, id2, typeId2);
                    string diNId, diNType;
                    while (GetNextAdditionalId(out diNId, out diNType));
                    while (GetNextAdditionalId(out diNId, out diNType)) appRec.AddAdditionalId(diNId, diNType);
                    appRec.StepOut(); // Hcp
                    StepOut();
                }
            }
            else if (TargetHCProf())
            {
                string type, name, id, typeId;
                GetHCProf(out type, out name, out id, out typeId);
                appRec.AddHCProf(type, name, id, typeId);
                string hiaId, hiaType;
                while (GetNextAdditionalId(out hiaId, out hiaType));
                while (GetNextAdditionalId(out hiaId, out hiaType)) appRec.AddAdditionalId(hiaId, hiaType);
            }
        }


        /// <summary>
        /// Resets the stack to the root and the first ServReport instead of pushing onto the
        /// current position, so navigation can restart from anywhere.
        /// </summary>
        public virtual void TargetServReport()
        {
            PushServReport();
        }

        /// <summary>
        /// Expects a ServReport on top, as TargetServReport leaves it. Unlike TargetHCP, the push
        /// result is not returned to the caller.
        /// </summary>
        public virtual void TargetServProvider()
        {
            ServReport s = GetTarget<ServReport>();
            PushTarget(s.__ServProvider);
        }

        public virtual void TargetRequester()
        {
            ServReport s = GetTarget<ServReport>();
            PushTarget(s.__Requester);
        }
        
        /// <summary>
        /// Works from whatever node on top implements IHCPParent and returns PushTarget's result,
        /// so the sender and receiver helpers can throw on a missing HCP.
        /// </summary>
        public virtual bool TargetHCP()
        {
            IHCPParent ht = GetTarget<IHCPParent>();
            return PushTarget(ht.hcp);
        }

        public virtual bool TargetInst()
        {
            IInstParent ht = GetTarget<IInstParent>();
            return PushTarget(ht.inst);
        }
        
        public virtual bool TargetPatient()
        {
            IPatientParent ht = GetTarget<IPatientParent>();
            return PushTarget(ht.patient);
        }

        /// <summary>
        /// Pops a current Dept first, so successive calls move to the next sibling instead of
        /// looking for Depts inside the Dept.
        /// </summary>
        public virtual bool TargetNextDept()
        {
            if (GetTargetType() == typeof(Dept)) TargetStack.Pop();
            IDeptCollectionParent tnc = GetTarget<IDeptCollectionParent>();
            IEnumerator ien = tnc.DeptEnumerator;
            return TargetNext(tnc.DeptCollection, ref ien);
        }

        /// <summary>
        /// Same sibling stepping for HCPerson entries under the Inst.
        /// </summary>
        public virtual bool TargetNextHCPerson()
        {
            if (GetTargetType() == typeof(HCPerson)) TargetStack.Pop();
            IHCPersonCollectionParent tnc = GetTarget<IHCPersonCollectionParent>();
            IEnumerator ien = tnc.HCPersonEnumerator;
            return TargetNext(tnc.HCPersonCollection, ref ien);
        }

        public virtual bool TargetHCProf()
        {
            HCP h = GetTarget<HCP>();
            return PushTarget(h.__HCProf);
        }


        public virtual bool TargetNextAnalysedSubject()
        {
            // Same sibling stepping for analysed subjects, using StepOut instead of a raw pop.
            if (GetTargetType() == typeof(AnalysedSubject)) StepOut();
            IAnalysedSubjectCollectionParent a = GetTarget<IAnalysedSubjectCollectionParent>();
            IEnumerator ien = a.AnalysedSubjectEnumerator;
            return TargetNext(a.AnalysedSubjectCollection, ref ien);
        }
        
        public virtual bool TargetAnalysedSubject()
        {
            IAnalysedSubjectParent s = GetTarget<IAnalysedSubjectParent>();
            return PushTarget(s.analysedSubject);
        }

        public virtual bool TargetCollectedSample()
        {
            AnalysedSubject s = GetTarget<AnalysedSubject>();
            return PushTarget(s.__CollectedSample);
        }

        public virtual bool TargetNextResultItem()
        {
            IResultItemCollectionParent a = GetTarget<IResultItemCollectionParent>();
            IEnumerator ien =a.ResultItemEnumerator;
            return TargetNext(a.ResultItemCollection, ref ien);
        }

        /// <summary>
        /// Target Investigation inside current ResultItem
        /// </summary>
        public virtual bool TargetNextInvestigation()
        {
            if (GetTargetType() == typeof(Investigation)) StepOut();

            ResultItem r = GetTarget<ResultItem>();
            IEnumerator ien = r.InvestigationEnumerator;
            return TargetNext(r.InvestigationCollection, ref ien);
        }

        public virtual bool TargetTextResult()
        {
            ResultItem r = GetTarget<ResultItem>();
            return PushTarget(r.__TextResult);
        }

        /// <summary>
        /// Walks every ServReport and fills null AnalysedSubject strings with empty ones, changing
        /// _labsvar in place.
        /// </summary>
        public virtual void FixMissingTags()
        {
            FixAnalysedSubject();
        }

        protected void FixAnalysedSubject()
        {
            if (_labsvar == null) return;
            if (_labsvar.__ServReportCollection == null) return;

            foreach (ServReport servReport in _labsvar.__ServReportCollection)
            {
                if (servReport != null)
                {
                    FixAnalysedSubject(servReport.__Patient);
                    FixAnalysedSubject(servReport.__Material);
                    FixAnalysedSubject(servReport.__Animal);
                }
            }
        }

        /// <summary>
        /// A patient, a material or an animal can each nest one more of its own kind. Each overload
        /// therefore handles its own AnalysedSubjects and then recurses into the nested one until
        /// it reaches null.
        /// </summary>
        protected static void FixAnalysedSubject(Patient p)
        {
            if (p == null)
                return;
            if (p.__AnalysedSubjectCollection != null)
            {
                foreach (AnalysedSubject analysedSubject in p.__AnalysedSubjectCollection)
                    FixAnalysedSubject(analysedSubject);
            }
            FixAnalysedSubject(p.__Patient);
        }

        protected static void FixAnalysedSubject(Material m)
        {
            if (m == null)
                return;
            if (m.__AnalysedSubjectCollection != null)
            {
                foreach (AnalysedSubject analysedSubject in m.__AnalysedSubjectCollection)
                    FixAnalysedSubject(analysedSubject);
            }
            FixAnalysedSubject(m.__Material);
        }

        protected static void FixAnalysedSubject(Animal m)
        {
            if (m == null)
                return;
            if (m.__AnalysedSubjectCollection != null)
            {
                foreach (AnalysedSubject analysedSubject in m.__AnalysedSubjectCollection)
                    FixAnalysedSubject(analysedSubject);
            }
            FixAnalysedSubject(m.__Animal);
        }

        /// <summary>
        /// Sets null Type and IdByServProvider to empty strings and leaves existing values alone.
        /// It then recurses into the nested AnalysedSubject, and a null at any depth ends the
        /// chain.
        /// </summary>
        protected static void FixAnalysedSubject(AnalysedSubject a)
        {
            if (a == null)
                return;
            if (a.__Type == null)
                a.__Type = "";
            if (a.__IdByServProvider == null)
                a.__IdByServProvider = "";
            FixAnalysedSubject(a.__AnalysedSubject);
        }

        /// <summary>
        /// Target the next V0207 message in ServReport
        /// </summary>
        public virtual bool TargetNextServReq()
        {
            StepOutIfCurrentTargetTypeOf<ServReq>();
            ServReport s = GetTarget<ServReport>();
            IEnumerator ien = s.ServReqEnumerator;
            return TargetNext(s.ServReqCollection, ref ien);
        }

        /// <summary>
        /// Get the V0207 message attributes from ServReq
        /// </summary>
        public virtual void GetServReq(out string servType, out DateTime? issueDate, out string paymentCat, out string reqComment, out string ack, out string msgDescr, out string id)
        {
            ServReq s = GetTarget<ServReq>();
            servType = GetCSValue(s.__ServType);
            issueDate = GetTSValue(s.__IssueDate);
            paymentCat = GetCSValue(s.__PaymentCat);
            reqComment = s.__ReqComment;
            ack = GetCSValue(s.__Ack);
            msgDescr = GetCSValue(s.__MsgDescr);
            id = s.__Id;
        }
        #endregion

        /// <summary>
        /// Gathers HER ids of the ServProvider in every ServReport, not just the first, and keeps
        /// duplicates across reports. Reports whose HCP lacks an Inst add nothing.
        /// </summary>
        public List<string> GetSenderIdList()
        {
            List<string> retval = new List<string>();
            if (_labsvar.__ServReportCollection == null)
            {
                return retval;
            }
            foreach (var servRep in _labsvar.__ServReportCollection)
            {
                bool idFound = false;
                var servProv = servRep.__ServProvider;
                // Every ServReport is scanned. A ServProvider whose HCP has no Inst gives no id.
                if (servProv.__HCP.inst == null)
                {
                    continue;
                }
                var dept = servProv.__HCP.inst.DeptCollection;
                //Get HER from dept
                if (dept != null)
                {
                    foreach (var d in dept)
                    {
                        if (d.__TypeId.__V == "HER") 
                        {
                            retval.Add(d.__Id);
                            idFound = true;
                        }
                    }
                }
                // The Inst id is only a fallback: two Depts typed HER and OTHER give one Dept id,
                // and the Inst id is then skipped even if it is also typed HER.
                if (!idFound && servProv.__HCP.inst.__TypeId != null && servProv.__HCP.inst.__TypeId.__V == "HER")
                {
                    retval.Add(servProv.__HCP.inst.__Id);
                }
            }

            return retval;
        }

        /// <summary>
        /// Same scheme for the Requester, but HCPerson ids typed "HER" count alongside Dept ids.
        /// The Inst id is added only when neither Depts nor persons supplied one.
        /// </summary>
        public List<string> GetReceiverIdList()
        {
            List<string> retval = new List<string>();
            if (_labsvar.__ServReportCollection == null)
            {
                return retval;
            }
            foreach (var servRep in _labsvar.__ServReportCollection)
            {
                bool idFound = false;
                var requester = servRep.__Requester;
                if (requester.__HCP.inst == null)
                {
                    continue;
                }
                var dept = requester.__HCP.inst.DeptCollection;
                //Get HER from dept
                if (dept != null)
                {
                    foreach (var d in dept)
                    {
                        if (d.__TypeId.__V == "HER")
                        {
                            retval.Add(d.__Id);
                            idFound = true;
                        }
                    }
                }
                //Get HER from hcperson
                var provider = requester.__HCP.inst.HCPersonCollection;
                if (provider != null) 
                {
                    foreach (var p in provider)
                    {
                        if (p.__TypeId.__V == "HER")
                        {
                            retval.Add(p.__Id);
                            idFound = true;
                        }
                    }
                }
                if (!idFound && requester.__HCP.inst.__TypeId != null && requester.__HCP.inst.__TypeId.__V == "HER")
                {
                    retval.Add(requester.__HCP.inst.__Id);
                }
            }

            return retval;
        }

        /// <summary>
        /// Bundles the same three values that SetOriginalMsgId passes to the receipt, each read
        /// under its own saved stack.
        /// </summary>
        public MessageInfo GetApprecMessageInfo()
        {
            return new MessageInfo(ExternalMessageTypeId, MessageDate, OriginalMsgId);
        }

        public List<OrganizationIdent> GetMyOrganizationIdents()
        {
            // Returns the list itself, which may be null;
            // FindAndSetOtherReceiverFromMyOrganizationIdents treats null as having no
            // identifiers.
            return MyOrganizationIdents;
        }

        /// <summary>
        /// Builds an HcpInfo for the ServProvider side instead of writing into an IAppRecHandler.
        /// The spec code seeds the object, and SetHCP fills in the rest.
        /// </summary>
        public HcpInfo GetAppRecSenderInfo()
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            TargetHCP();
            string specCode; bool isInst, isHCProf;
            GetHCP(out specCode, out isInst, out isHCProf);
            HcpInfo info = new HcpInfo(specCode);
            SetHCP(info);
            RestoreTargetStack(restorePoint);
            return info;
        }
 
        /// <summary>
        /// Requester-side counterpart of GetAppRecSenderInfo, built the same way.
        /// </summary>
        public HcpInfo GetAppRecReceiverInfo()
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            TargetHCP();
            string specCode; bool isInst, isHCProf;
            GetHCP(out specCode, out isInst, out isHCProf);
            HcpInfo info = new HcpInfo(specCode);
            SetHCP(info);
            RestoreTargetStack(restorePoint);
            return info;
        }

        /// <summary>
        /// Unlike FindIdentInOtherReceivers, this walks the copy destinations of every ServReport.
        /// Null entries and copies without an HCP are skipped; each remaining HCP is pushed and
        /// turned into its own HcpInfo. All the pushes are undone together by the
        /// RestoreTargetStack at the end.
        /// </summary>
        public List<HcpInfo> GetAppRecOtherReceiverInfo()
        {
            List<HcpInfo> others = new List<HcpInfo>();
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            TargetHCP();
            if (_labsvar.__ServReportCollection != null)
            {
                foreach (var item in _labsvar.__ServReportCollection)
                {
                    if (item.__CopyDestCollection != null)
                    {
                        foreach (var copyDest in item.__CopyDestCollection)
                        {
                            if (copyDest != null && copyDest.__HCP != null)
                            {
                                PushTarget(copyDest.__HCP);
                                string specCode; bool isInst, isHCProf;
                                GetHCP(out specCode, out isInst, out isHCProf);
                                HcpInfo info = new HcpInfo(specCode);
                                SetHCP(info);
                                others.Add(info);
                            }
                        }
                    }
                }
            }
            RestoreTargetStack(restorePoint);
            return others;
        }

        /// <summary>
        /// HcpInfo counterpart of SetHCP. AddInst, AddDept and AddHCPerson return child objects
        /// that take their own additional ids, so only this handler's stack needs a StepOut after
        /// each Dept and HCPerson.
        /// </summary>
        private void SetHCP(HcpInfo appRec)
        {
            if (TargetAddress())
            {
                string type, streetAdr, postalCode, city, county, country, cityDistr;
                GetAddress(out type, out streetAdr, out postalCode, out city, out county, out country, out cityDistr);
                appRec.AddAddress(type, streetAdr, postalCode, city, county, cityDistr);
                // Ignore AddressUse elements
                StepOut();
            }
            if (TargetInst())
            {
                string name, id, typeId;
                GetInst(out name, out id, out typeId);
                var inst = appRec.AddInst(name, id, typeId);
                string iaId, iaType;
                while (GetNextAdditionalId(out iaId, out iaType));
                while (GetNextAdditionalId(out iaId, out iaType)) inst.AddAdditionalId(iaId, iaType);
                while (TargetNextDept());
                while (TargetNextDept())
                {
                    string deptType, deptName, deptId, deptTypeId;
                    GetDept(out deptType, out deptName, out deptId, out deptTypeId);
                    var dept = inst.AddDept(deptType, deptName, deptId, deptTypeId);
                    string diaId, diaType;
                    while (GetNextAdditionalId(out diaId, out diaType));
                    while (GetNextAdditionalId(out diaId, out diaType)) dept.AddAdditionalId(diaId, diaType);
                    StepOut(); // Dept
                }
                while (TargetNextHCPerson());
                while (TargetNextHCPerson())
                {
                    string name2, id2, typeId2;
                    GetHCPerson(out name2, out id2, out typeId2);
                    var person = inst.AddHCPerson(name2, id2, typeId2);
                    string diNId, diNType;
                    while (GetNextAdditionalId(out diNId, out diNType));
                    while (GetNextAdditionalId(out diNId, out diNType)) person.AddAdditionalId(diNId, diNType);
                    StepOut(); // Hcp
                }
            }
            else if (TargetHCProf())
            {
                string type, name, id, typeId;
                GetHCProf(out type, out name, out id, out typeId);
                var prof = appRec.AddHCProf(type, name, id, typeId);
                string hiaId, hiaType;
                while (GetNextAdditionalId(out hiaId, out hiaType));
                while (GetNextAdditionalId(out hiaId, out hiaType)) prof.AddAdditionalId(hiaId, hiaType);
            }
        }
    }
}
