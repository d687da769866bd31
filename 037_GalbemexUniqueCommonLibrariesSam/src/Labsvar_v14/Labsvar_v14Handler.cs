using System;
using System.Collections.Generic;
using System.IO;
using System.Xml;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using CV = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14
{
    /// <summary>
    /// Most reads go through PushServReport, which uses only the first ServReport.
    /// FindIdentInOtherReceivers also looks at the first ServReport only, while
    /// GetAppRecOtherReceiverInfo walks every ServReport in the message.
    /// </summary>
    public class Labsvar_v14Handler : Labsvar.LabsvarHandler, ILabsvar_v14Handler, IAppRecSupport, AppRec.IApprecInfoProvider
    {
        /// <summary>
        /// Root of the message, set once by a constructor. PushLabsvar throws
        /// MandatoryTagMissingException whenever this is null, so every path that starts at the
        /// root depends on it.
        /// </summary>
        private readonly XmlClasses.Labsvar_v14 _labsvar;
        /// <summary>
        /// Used only when a TextResult holds a single non-array value. GetNextTextResultValue sets
        /// it after handing that value out, so the next call can report the end.
        /// </summary>
        private bool lastTextResultValueReturned=false;

        /// <summary>
        /// Every save/restore pair in this class uses this one name. None of these pairs nest: a
        /// method that saves does not call another saving method before it restores.
        /// </summary>
        private const string restorePoint = "LabsvarHandlerRestorePoint";

        /// <summary>
        /// Starts from an empty message object and makes it the only target, so navigation can
        /// begin at the root.
        /// </summary>
        public Labsvar_v14Handler()
        {
            _labsvar = new XmlClasses.Labsvar_v14();
            PushLabsvar();
        }
        /// <summary>
        /// DeserializeMessage builds the root from the stream and receives verifySchema unchanged.
        /// The root is then made the only target, as in the default constructor.
        /// </summary>
        public Labsvar_v14Handler (Stream xmlStream, bool verifySchema)
        {
            _labsvar = DeserializeMessage<XmlClasses.Labsvar_v14>(xmlStream, verifySchema, false);
            PushLabsvar();
        }

        #region MessageHandlerBase implementation

        protected override object RootNode
        {
            get { return _labsvar; }
        }

        /// <summary>
        /// A new schema set is built on every read. Its XmlResolver is an XmlResourceResolver, so
        /// schema references go through that resolver rather than the default one.
        /// </summary>
        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                XmlSchemaSet schemaSet = new XmlSchemaSet
                    {
                        XmlResolver = new XmlResourceResolver()
                    };
                // The labsvar 2012-02-15 schema and the KITH base64 schema are loaded into the
                // same set. Both are used together wherever SchemaSet is read.
                schemaSet.Add(Namespaces.Labsvar_v14_2012_02_15.schema);
                schemaSet.Add(Namespaces.KithBase64.schema);
                return schemaSet;                
            }
        }

        /// <summary>
        /// Kept in line with the 2012-02-15 labsvar schema loaded in SchemaSet.
        /// </summary>
        protected override string SerializeToNamespace
        {
            get { return "http://www.kith.no/xmlstds/labsvar/2012-02-15"; }
        }


        /// <summary>
        /// Names the XSLT resource tied to this version-1.4 result report.
        /// </summary>
        protected override string XsltResourceName()
        {
            return "svarrapport-v1_4-2html.xsl";
        }

        protected override string SchemaLocation
        {
            get { return "svar-v1.4.xsd"; }
        }

        #endregion

        #region ILabsvar_v14Handler implementation

        /// <summary>
        /// Reads the Patient on top of the target stack. Every output is first set to null, so when
        /// GetTarget&lt;Patient&gt; yields null the caller gets all nulls rather than an exception.
        /// Coded fields are read through GetCSValue and dates through GetTSValue into nullable
        /// DateTime values.
        /// </summary>
        public override void GetPatient(out string basisForHealthServices, out string sex, out DateTime? dateOfBirth,
                               out DateTime? dateOfDeath, out string name, out string idByServProvider,
                               out string idByRequester, out string offId, out string typeOffId, out string relation)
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
            Patient patient = GetTarget<Patient>();
            if (patient == null)
            {
                return;
            }
           basisForHealthServices = GetCSValue(patient.__BasisForHealthServices);
           sex = GetCSValue(patient.__Sex);
           dateOfBirth = GetTSValue(patient.__DateOfBirth);
           dateOfDeath = GetTSValue(patient.__DateOfDeath);
           name = patient.__Name;
           idByServProvider = patient.__IdByServProvider;
           idByRequester = patient.__IdByRequester;
           offId = patient.__OffId;
           typeOffId = GetCSValue(patient.__TypeOffId);
           relation = GetCSValue(patient.__Relation);
       }

        /// <summary>
        /// Writes the receipt's receiver from the service provider's HCP, including its address,
        /// institution, departments and persons. The stack is saved first because TargetServReport
        /// clears it. It is restored at the end, which also removes the HCP and its children that
        /// SetHCP pushed. AddReceiver gets the first out value of GetHCP, which is read from the
        /// HCP's MedSpeciality.
        /// </summary>
        public override void SetAppRecReceiver(IAppRecHandler appRec)
        {
            SaveTargetStack (restorePoint);

            TargetServReport ();
            TargetServProvider ();
            TargetHCP ();
            String name;
            bool inst;
            bool hcProf;
            GetHCP (out name, out inst, out hcProf);
            appRec.AddReceiver (name); 
            SetHCP (appRec);

            RestoreTargetStack (restorePoint);
        }

        /// <summary>
        /// The sender side starts from the requester's HCP, and AddSender always gets that HCP's
        /// first GetHCP value. If one of MyOrganizationIdents matches an institution id of a copy
        /// destination, that copy destination's HCP details are written in place of the requester's
        /// details.
        /// </summary>
        public override void SetAppRecSender(IAppRecHandler appRec)
        {
            SaveTargetStack (restorePoint);

            TargetServReport ();
            TargetRequester ();
            TargetHCP ();
            String name;
            bool inst;
            bool hcProf;
            GetHCP (out name, out inst, out hcProf);
            appRec.AddSender (name);
            if (!FindAndSetOtherReceiverFromMyOrganizationIdents (appRec))
            {
                SetHCP (appRec);
            }

            RestoreTargetStack (restorePoint);
        }

        /// <summary>
        /// Tries MyOrganizationIdents in list order and stops at the first ident that matches a
        /// copy destination with an HCP. The matching HCP is pushed and left on the stack for
        /// SetHCP, so callers rely on RestoreTargetStack to remove it. A null list, an empty list
        /// or no match gives false.
        /// </summary>
        private bool FindAndSetOtherReceiverFromMyOrganizationIdents (IAppRecHandler appRec)
        {
            if (MyOrganizationIdents == null)
            {
                return false;
            }

            foreach (OrganizationIdent organizationIdent in MyOrganizationIdents)
            {
                CopyDest copyDest = FindIdentInOtherReceivers (organizationIdent);
                if (copyDest!=null && copyDest.hcp!=null)
                {
                    PushTarget (copyDest.hcp);
                    SetHCP (appRec);
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Searches only the first ServReport's copy destinations, in document order, and skips
        /// those without an HCP or Inst. A copy destination matches when the Inst's TypeId and Id
        /// equal the ident's TypeId and IdentValue, or when any of its AdditionalIds does. Example:
        /// ident (HER, 123) fails against an Inst whose own TypeId is not HER, then matches an
        /// AdditionalId with type HER and id 123. All comparisons are exact, case-sensitive string
        /// equality.
        /// </summary>
        private CopyDest FindIdentInOtherReceivers (OrganizationIdent ident)
        {
            if (_labsvar.__ServReportCollection[0].__CopyDestCollection == null)
            {
                return null;
            }
            foreach (CopyDest copyDest in _labsvar.__ServReportCollection[0].__CopyDestCollection)
            {
                if (copyDest.hcp != null)
                { 
                    if(copyDest.hcp.inst!=null)
                    {
                        Inst inst = copyDest.hcp.inst;
                        if (ident.TypeId==GetCSValue (inst.__TypeId) && ident.IdentValue==inst.__Id)
                        {
                            return copyDest;
                        }
                        AdditionalIdCollection additionalIds = inst.AdditionalIdCollection;
                        if (additionalIds != null)
                        {
                            foreach (AdditionalId additionalId in additionalIds)
                            {
                                if (ident.TypeId==GetCSValue (additionalId.__Type) && ident.IdentValue == additionalId.__Id)
                                {
                                    return copyDest;
                                }
                            }
                        }

                    }
                }
            }
            return null;
        }

        /// <summary>
        /// ExternalMessageTypeId reads ServReport.MsgDescr, so this throws
        /// MandatoryTagMissingException when that field is empty. MessageDate requires GenDate to
        /// be present.
        /// </summary>
        public override void SetOriginalMsgId(IAppRecHandler appRec)
        {
            appRec.AddOriginalMsgId(ExternalMessageTypeId, MessageDate, OriginalMsgId);
        }

        /// <summary>
        /// Reads MsgId straight from the root without touching the target stack. It returns null
        /// when there is no root.
        /// </summary>
        public override String OriginalMsgId
        {
            get { return _labsvar?.__MsgId; }
        }

        /// <summary>
        /// Every message handled here asks for an application receipt.
        /// </summary>
        public override bool CreateAppRec
        {
            get { return true; }
        }

        /// <summary>
        /// PushLabsvar clears the target stack and leaves only the root on it. Callers that need
        /// their position must therefore save and restore around this call, as MessageId and
        /// MessageDate do. GenDate is required: if GetTSValue yields null, .Value throws
        /// InvalidOperationException.
        /// </summary>
        public override void GetLabsvar(out string type, out string MsgVersion, out string MIGversion, out DateTime genDate,
                               out string msgId, out string status)
        {
            XmlClasses.Labsvar_v14 labsvar = PushLabsvar();

            type = GetCSValue (labsvar.__Type);
            MsgVersion= labsvar.__MsgVersion;
            MIGversion = labsvar.__MIGversion;
            genDate = GetTSValue(labsvar.__GenDate).Value;
            msgId = labsvar.__MsgId;
            status = GetCSValue (labsvar.__Status);
        }

        /// <summary>
        /// Requires an HCP on top of the stack. isInst and isHCProf tell which child the HCP
        /// carries, and callers use them to choose between the Inst and HCProf branches. Both can
        /// be false, and nothing here prevents both from being true.
        /// </summary>
        public override void GetHCP(out string medSpeciality, out bool isInst, out bool isHCProf)
        {
            isInst = false;
            isHCProf = false;
            HCP hcp = GetTarget<HCP>();
            medSpeciality = GetCVValue(hcp.__MedSpeciality);
            if (hcp.__Inst != null)
            {
                isInst = true;
            }
            if (hcp.__HCProf != null)
            {
                isHCProf = true;
            }
        }

        /// <summary>
        /// Requires an Inst on top of the stack, for example after TargetInst.
        /// </summary>
        public override void GetInst(out string name, out string id, out string typeId)
        {
            Inst inst = GetTarget<Inst>();
            name = inst.__Name;
            id = inst.__Id;
            typeId = GetCSValue(inst.__TypeId);
        }

        /// <summary>
        /// Requires a Dept on top of the stack, for example after TargetNextDept.
        /// </summary>
        public override void GetDept(out string type, out string name, out string id, out string typeId)
        {
            Dept dept = GetTarget<Dept>();
            type = GetCSValue(dept.__Type);
            name = dept.__Name;
            id = dept.__Id;
            typeId = GetCSValue (dept.__TypeId);
        }

        /// <summary>
        /// Walks the additional ids of the current target through the enumerator that target
        /// exposes. At the end it calls Reset and returns false, so the next call starts again from
        /// the first id; the paired while loops elsewhere rely on this. A null entry still returns
        /// true with id and type null. A target with no enumerator returns false at once.
        /// </summary>
        public override bool GetNextAdditionalId(out string id, out string type)
        {
            id = null;
            type = null;
            var e = GetTarget<IAdditionalIdCollectionParent>().AdditionalIdEnumerator;
            if (e == null)
                return false;
            if (!e.MoveNext())
            {
                e.Reset();
                return false;
            }
            AdditionalId additionalId = (AdditionalId)e.Current;
            if (additionalId != null)
            {
                id = additionalId.__Id;
                type = GetCSValue(additionalId.__Type);
            }
            return true;
        }

        public override void GetHCPerson(out string name, out string id, out string typeId)
        {
            HCPerson target = GetTarget<HCPerson>();
            name = target.__Name;
            id = target.__Id;
            typeId = GetCSValue (target.__TypeId);
        }

        public override void GetHCProf(out string type, out string name, out string id, out string typeId)
        {
            HCProf target = GetTarget<HCProf>();
            type = GetCSValue (target.__Type);
            name = target.__Name;
            id = target.__Id;
            typeId = GetCSValue (target.__TypeId);
        }

        /// <summary>
        /// Pushes the Address child of the current target and returns PushTarget's result, which
        /// callers treat as whether an address exists. SetHCP steps out of the Address again before
        /// it looks for Inst or HCProf.
        /// </summary>
        public override bool TargetAddress()
        {
            IAddressParent target = GetTarget<IAddressParent>();
            return PushTarget (target.Address);
        }

        public override void GetAddress(out string type, out string streetAdr, out string postalCode, out string city,
                               out string county, out string country, out string cityDistr)
        {
            Address target = GetTarget<Address>();
            type = GetCSValue(target.__Type);
            streetAdr = target.__StreetAdr;
            postalCode = target.__PostalCode;
            city = target.__City;
            county = GetCSValue (target.__County);
            country = GetCSValue (target.__Country);
            cityDistr = GetCSValue (target.__CityDistr);
        }
        /// <summary>
        /// Same walk-and-reset pattern as GetNextAdditionalId, over the tele addresses of the
        /// current target. Each entry is a URL whose V value is returned. A null entry returns true
        /// with teleAddress null.
        /// </summary>
        public override bool GetNextTeleAddress(out string teleAddress)
        {
            teleAddress = null;
            var e = GetTarget<ITeleAddressCollectionParent>().TeleAddressEnumerator;
            if (e == null)
                return false;
            if (!e.MoveNext())
            {
                e.Reset();
                return false;
            }
            Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.URL url = (Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.URL)e.Current;
            if (url != null)
            {
                teleAddress = url.__V;
            }
            return true;
        }

        /// <summary>
        /// PushServReport resets the stack to the root plus the first ServReport, so the current
        /// target is discarded and the ServReport is left on top. IssueDate is required, because
        /// .Value throws on null, while ApprDate may stay null. The three flags report which of the
        /// Patient, Animal and Material elements is present.
        /// </summary>
        public override void GetServReport(out string servType, out DateTime issueDate, out DateTime? apprDate, out string status,
                                  out string cancellationCode, out string ack, out string msgDescr,
                                  out string servProvId, out string comment, out bool isPatient, out bool isAnimal,
                                  out bool isMaterial)
        {
            XmlClasses.ServReport servReport = PushServReport();
            servType = GetCSValue(servReport.__ServType);
            issueDate = GetTSValue(servReport.__IssueDate).Value;
            apprDate = GetTSValue(servReport.__ApprDate);
            status = GetCSValue (servReport.__Status);
            cancellationCode = GetCVValue(servReport.__CancellationCode);
            ack = GetCSValue (servReport.__Ack);
            msgDescr = GetCSValue (servReport.__MsgDescr);
            servProvId = servReport.__ServProvId;
            comment = servReport.__Comment;

            isPatient = (servReport.__Patient != null);
            isAnimal = (servReport.__Animal != null);
            isMaterial = (servReport.__Material != null);
        }

        /// <summary>
        /// Requires an AnalysedSubject on top of the stack. Coded values go through GetCSValue or
        /// GetCVValue, and Accredited is turned into a string by GetBLValue.
        /// </summary>
        public override void GetAnalysedSubject(out string servType, out string type, out string typeCoded,
                                       out string idByRequester, out string preservMaterial, out string comment,
                                       out string anatomicalOrigin, out string number, out string sampleCollInd,
                                       out string sampleCollProc,
                                       out string idByServProvider, out string accredited)
        {
            AnalysedSubject analysedSubject = GetTarget<AnalysedSubject>();
            servType = GetCSValue (analysedSubject.__ServType);
            type = analysedSubject.__Type;
            typeCoded = GetCVValue (analysedSubject.__TypeCoded);
            idByRequester = analysedSubject.__IdByRequester;
            preservMaterial = analysedSubject.__PreservMaterial;
            comment = analysedSubject.__Comment;
            anatomicalOrigin = analysedSubject.__AnatomicalOrigin;
            number = analysedSubject.__Number;
            sampleCollInd = GetCSValue (analysedSubject.__SampleCollInd);
            sampleCollProc = GetCVValue (analysedSubject.__SampleCollProc);
            idByServProvider = analysedSubject.__IdByServProvider;
            accredited = GetBLValue (analysedSubject.__Accredited);
        }

        /// <summary>
        /// Walks the comments of the ServReq on top of the stack. A null from GetNext ends the
        /// walk. The coded TextCode produces two outputs: its value through GetCVValue and its code
        /// system through GetCVKodeverk.
        /// </summary>
        public override bool GetNextComment(out string heading, out string textResultValue, out string textCode, out string textCodeKodeverk)
        {
            heading = null;
            textResultValue = null;
            textCode = null;
            textCodeKodeverk = null;
            ServReq servReq = GetTarget<ServReq>();
            var enumerator = servReq.CommentEnumerator;
            Comment comment = GetNext<Comment>(servReq.CommentCollection, ref enumerator);
            if (comment == null)
            {
                return false;
            }

            heading = GetCSValue(comment.__Heading);
            textResultValue = comment.__TextResultValue;
            textCode = GetCVValue(comment.__TextCode);
            textCodeKodeverk = GetCVKodeverk(comment.__TextCode);
            return true;
        }

        /// <summary>
        /// Requires a CollectedSample on top of the stack, for example after TargetCollectedSample.
        /// </summary>
        public override void GetCollectedSample(out DateTime? collectedDate, out string collectorComment, out string logistics)
        {
            CollectedSample collectedSample = GetTarget<CollectedSample>();
            collectedDate = GetTSValue(collectedSample.__CollectedDate);
            collectorComment = collectedSample.__CollectorComment;
            logistics = collectedSample.__Logistics;

        }

        /// <summary>
        /// Reads the CollectedStudyProduct from the AnalysedSubject on top of the stack without
        /// pushing it. When that element is absent it returns false and all outputs stay null.
        /// </summary>
        public override bool GetCollectedStudyProduct(out string type, out DateTime? producedDate, out string refRelatedProd)
        {
            refRelatedProd = null;
            producedDate = null;
            type = null;
            CollectedStudyProduct collectedStudyProduct =
                GetTarget<AnalysedSubject>().__CollectedStudyProduct;
            if (collectedStudyProduct == null)
            {
                return false;
            }
            type = collectedStudyProduct.__Type;
            producedDate = GetTSValue (collectedStudyProduct.__ProducedDate);
            refRelatedProd = collectedStudyProduct.__RefRelatedProd;
            return true;
        }

        /// <summary>
        /// Walks the coded collector comments of the CollectedSample on top of the stack, returning
        /// each coded value.
        /// </summary>
        public override bool GetNextCollectorCommentCoded(out string codedComment)
        {
            codedComment = null;
            CollectedSample collectedSample = GetTarget<CollectedSample>();
            var enumerator = collectedSample.CollectorCommentCodedEnumerator;
            CV cv = GetNext<CV>(collectedSample.CollectorCommentCodedCollection, ref enumerator);
            if (cv == null)
            {
                return false;
            }

            codedComment = GetCVValue (cv);
            return true;
        }

        /// <summary>
        /// Requires a ResultItem on top of the stack. The four flags tell which result forms the
        /// item carries, so the caller knows whether GetNumResult or TargetTextResult applies.
        /// Nothing here stops more than one flag from being true.
        /// </summary>
        public override void GetResultItem(out string servType, out DateTime? invDate, out string comment, out string devResultInd,
                                  out string idResultItem, out string refIdResultItem,
                                  out string statusInvestigation, out DateTime? statusChangeDate, out DateTime? descrDate,
                                  out DateTime? counterSignDate, out DateTime? medicalValidationDate, out string accredited, out bool isTextResult,
                                  out bool isInterval, out bool isDateResult, out bool isNumResult)
        {
            ResultItem resultItem =
                GetTarget<ResultItem>();
            servType = GetCSValue(resultItem.__ServType);
            invDate = GetTSValue(resultItem.__InvDate);
            comment = resultItem.__Comment;
            devResultInd = GetCSValue (resultItem.__DevResultInd);
            idResultItem= resultItem.__IdResultItem;
            refIdResultItem = resultItem.__RefIdResultItem;
            statusInvestigation = GetCSValue (resultItem.__StatusInvestigation);
            statusChangeDate = GetTSValue(resultItem.__StatusChangeDate);
            descrDate = GetTSValue(resultItem.__DescrDate);
            counterSignDate = GetTSValue(resultItem.__CounterSignDate);
            medicalValidationDate = GetTSValue(resultItem.__MedicalValidationDate);
            accredited = GetBLValue (resultItem.__Accredited);
            isTextResult = (resultItem.__TextResult != null);
            isInterval = (resultItem.__Interval != null);
            isDateResult = (resultItem.__DateResult != null);
            isNumResult = (resultItem.__NumResult != null);
        }

        public override void GetInvestigation(out string comment)
        {
            Investigation investigation = GetTarget<Investigation>();
            comment = investigation.__Comment;
        }

        /// <summary>
        /// Walks the investigation's Id codes. For each code it returns the value, the code system
        /// from GetCVKodeverk and the DN text.
        /// </summary>
        public override bool GetNextId(out string id, out string idKodeverk, out string idDN)
        {
            id = null;
            idKodeverk = null;
            idDN = null;
            Investigation investigation =
                GetTarget<Investigation>();
            var enumerator = investigation.IdEnumerator;
            CV cv = GetNext<CV>(investigation.IdCollection, ref enumerator);
            if (cv == null)
            {
                return false;
            }

            id = GetCVValue (cv);
            idKodeverk = GetCVKodeverk (cv);
            idDN = cv.__DN;
            return true;
        }

        /// <summary>
        /// Walks the investigation's Spec codes and returns only each code's value.
        /// </summary>
        public override bool GetNextSpec(out string spec)
        {
            spec = null;
            Investigation investigation = GetTarget<Investigation>();
            var enumerator = investigation.SpecEnumerator;
            CV cv = GetNext<CV>(investigation.SpecCollection, ref enumerator);
            if (cv == null)
            {
                return false;
            }

            spec = GetCVValue (cv);
            return true;
        }

        /// <summary>
        /// Reads the NumResult from the ResultItem on top of the stack without pushing it. It
        /// returns false with null outputs when there is none. GetPQValue returns the quantity's
        /// value and sets the units through its out parameter.
        /// </summary>
        public override bool GetNumResult(out string arithmeticComp, out string resultValue, out string resultUnits)
        {
            resultUnits = null;
            resultValue = null;
            arithmeticComp = null;
            NumResult numResult =
                GetTarget<ResultItem>().__NumResult;
            if (numResult == null)
            {
                return false;
            }
            arithmeticComp = GetCSValue(numResult.__ArithmeticComp);
            
            resultValue = GetPQValue(numResult.__NumResultValue, out resultUnits);
            return true;
        }

        /// <summary>
        /// Walks the ResultItem's reference intervals and returns only each Descr text.
        /// </summary>
        public override bool GetNextRefInterval(out string descr)
        {
            descr = null;
            ResultItem resultItem = GetTarget<ResultItem>();
            var enumerator = resultItem.RefIntervalEnumerator;
            RefInterval refInterval = GetNext<RefInterval>(resultItem.RefIntervalCollection, ref enumerator);
            if (refInterval == null)
            {
                return false;
            }
            descr = refInterval.__Descr;
            return true;
        }

        /// <summary>
        /// Requires a TextResult on top of the stack, for example after TargetTextResult.
        /// </summary>
        public override void GetTextResult(out string heading, out string unit)
        {
            TextResult textResult = GetTarget<TextResult>();
            heading = GetCSValue (textResult.__Heading);
            unit = textResult.__Unit;
        }

        /// <summary>
        /// Walks the TextResult's coded text values and returns each code's value.
        /// </summary>
        public override bool GetNextTextCode(out string textCode)
        {
            textCode = null;
            TextResult textResult = GetTarget<TextResult>();
            var enumerator = textResult.TextCodeEnumerator;
            CV cv = GetNext<CV>(textResult.TextCodeCollection, ref enumerator);
            if (cv == null)
            {
                return false;
            }

            textCode = GetCVValue (cv);

            return true;
        }

        /// <summary>
        /// TextResultValue holds either an array or a single object. An array is walked like the
        /// other repeating fields. A single value is handed out once: the first call returns it and
        /// sets lastTextResultValueReturned, the second returns false and clears the flag, and a
        /// third call returns the value again. The flag is a handler field, shared by every
        /// TextResult read through this handler.
        /// </summary>
        public override bool GetNextTextResultValue(out string textResultValue)
        {
            textResultValue = null;
            TextResult textResult = GetTarget<TextResult>();
            if (textResult.__TextResultValue == null)
            {
                return false;
            }
            // The runtime type decides the mode, since the same field may hold one value or
            // several.
            if (textResult.__TextResultValue.GetType().IsArray)
            {
                var enumerator = textResult.TextResultValueEnumerator;
                Array values = (Array) textResult.TextResultValue;
                object value = GetNext<object>(values, ref enumerator);
                if (value == null)
                {
                    return false;
                }

                // XmlText entries give their text; any other object gives its ToString result.
                textResultValue = GetObjectValue(value);

                return true;
            }
            else
            {
                if (lastTextResultValueReturned)
                {
                    lastTextResultValueReturned = false;
                    return false;
                }
                textResultValue = GetObjectValue(textResult.__TextResultValue);
            }
            lastTextResultValueReturned = true;
            return true;
        }

        /// <summary>
        /// Requires an HCP on top of the stack. For an institution it returns the first HCPerson
        /// with a non-empty name; with persons named "" and "B" it returns B's name, id and type.
        /// If no person has a name, the outputs keep the last person's values, or null when there
        /// are no persons. A non-institution HCP must have an HCProf, otherwise
        /// MandatoryInformationMissingException is thrown. Any pushed Inst and HCPerson are left on
        /// the stack.
        /// </summary>
        public override void GetPerson(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;

            String medSpeciality;
            bool isInst;
            bool isHCProf;
            GetHCP(out medSpeciality, out isInst, out isHCProf);
            
            if (isInst)
            {
                if (!TargetInst())
                {
                    throw new MandatoryInformationMissingException("Inst");
                }

                // Runs the person walk to its end first, so the next loop starts at the first
                // person even if an earlier walk stopped at a break.
                while (TargetNextHCPerson())
                {
                }
                
                while (TargetNextHCPerson())
                {
                    GetHCPerson(out name, out id, out typeId);
                    if (!String.IsNullOrEmpty(name))
                    {
                        break;
                    }
                }
            }
            else
            {
                if (!TargetHCProf())
                {
                    throw new MandatoryInformationMissingException("HCProf");
                }
                string type;
                GetHCProf(out type, out name, out id, out typeId);
            }
        }

        #endregion
        #region MessageHandler2 implementation

        public override MessageType MessageType
        {
            get { return MessageType.LABSVAR; }
        }

        public override MessageVersion MessageVersion
        {
            get { return MessageVersion.v14; }
        }

        /// <summary>
        /// Taken from ServReport.MsgDescr and upper-cased, so "mbio" gives "MBIO". The stack is
        /// restored before the emptiness check, so the MandatoryTagMissingException is thrown with
        /// the caller's targets already back in place.
        /// </summary>
        public override string InternalMessageTypeId
        {
            get
            {
                SaveTargetStack(restorePoint);
                string servType;
                string status;
                string cancellationCode;
                string ack;
                string comment;
                string msgDescr;
                string servProvId;
                DateTime issueDate;
                DateTime? apprDate;
                bool isPatient;
                bool isAnimal;
                bool isMaterial;
                GetServReport(out servType, out issueDate, out apprDate, out status, out cancellationCode, out ack, out msgDescr, out servProvId, out comment, out isPatient, out isAnimal, out isMaterial);
                RestoreTargetStack(restorePoint);
                if (String.IsNullOrEmpty(msgDescr))
                {
                    throw new MandatoryTagMissingException("ServReport.MsgDescr");
                }

                return msgDescr.ToUpper();
            }
        }

        /// <summary>
        /// Maps the upper-cased MsgDescr to a receipt message type. For example "CLIN" gives
        /// SVAR_KKL, "CG" or "NG" gives SVAR_CYT, "B" gives SVAR_HIST, and "MR" or "SCI" gives
        /// SVAR_NORRADOR. Any code not listed also gives SVAR_HIST. An empty MsgDescr throws inside
        /// InternalMessageTypeId before the switch is reached.
        /// </summary>
        public override string ExternalMessageTypeId
        {
            get
            {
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
                    default:
                        return "SVAR_HIST";
                }
            }
        }

        /// <summary>
        /// When the patient's id type is exactly "FNR" and the id is non-empty, the date comes from
        /// Converter.ToDateOfBirth applied to that id. Otherwise the Patient's DateOfBirth element
        /// is returned. The "FNR" test here is case-sensitive, unlike the one in Fodselsnummer.
        /// </summary>
        public override DateTime? DateOfBirth
        {
            get
            {
                SaveTargetStack(restorePoint);
                TargetServReport();
                TargetPatient();
                DateTime? dateOfBirth;
                DateTime? dateOfDeath;
                string basisForHealthServices;
                string sex;
                string name;
                string idByServProvider;
                string idByRequester;
                string offId;
                string typeOffId;
                string relation;
                GetPatient(out basisForHealthServices, out sex, out dateOfBirth,
                           out dateOfDeath, out name, out idByServProvider,
                           out idByRequester, out offId, out typeOffId, out relation);
                RestoreTargetStack(restorePoint);
                if ("FNR".Equals(typeOffId) && !String.IsNullOrEmpty(offId))
                {
                    return Converter.ToDateOfBirth(offId);
                }
                return dateOfBirth;
            }
        }

        /// <summary>
        /// Everything after the first six characters of Fodselsnummer: 5 characters for an
        /// 11-character number and 6 for a 12-character one. Fodselsnummer returns only those two
        /// lengths or null, so Substring(6) always has enough characters, and null passes through
        /// as null.
        /// </summary>
        public override string Personnummer
        {
            get
            {
                var fodselsnummer = Fodselsnummer;
                return fodselsnummer?.Substring(6);
            }
        }

        /// <summary>
        /// The id is first passed through Converter.CleanUpFodselsnummer and then accepted in three
        /// cases only. It is accepted with no id type and length 11 or 12, with type FNR, DNR or
        /// HNR (any case) and length 11, or with type DUF (any case) and length 12. For example
        /// type "dnr" with 11 characters is returned, while type "FNR" with 12 characters gives
        /// null. A message without a Patient throws MandatoryTagMissingException.
        /// </summary>
        public override string Fodselsnummer
        {
            get
            {
                SaveTargetStack(restorePoint);
                TargetServReport();
                if (!TargetPatient())
                {
                    throw new MandatoryTagMissingException("Patient");
                }
                DateTime? dateOfBirth;
                DateTime? dateOfDeath;
                string basisForHealthServices;
                string sex;
                string name;
                string idByServProvider;
                string idByRequester;
                string offId;
                string typeOffId;
                string relation;
                GetPatient(out basisForHealthServices, out sex, out dateOfBirth,
                           out dateOfDeath, out name, out idByServProvider,
                           out idByRequester, out offId, out typeOffId, out relation);
                RestoreTargetStack(restorePoint);
                offId = Converter.CleanUpFodselsnummer(offId);
                if (offId != null && typeOffId == null)
                {
                    if (offId.Length == 11 || offId.Length == 12)
                    {
                        return offId;
                    }
                    return null;
                }
                String tou = typeOffId?.ToUpper();
                if (offId != null && ((offId.Length == 11 && (tou == "FNR" || tou == "DNR" || tou == "HNR")) || (tou == "DUF" && offId.Length == 12)))
                {
                    return offId;
                }
                return null;

            }
        }

        /// <summary>
        /// Gives the same MsgId as OriginalMsgId but goes through GetLabsvar, so it also requires
        /// GenDate and throws when GenDate is absent.
        /// </summary>
        public override string MessageId
        {
            get
            {
                SaveTargetStack(restorePoint);
                string labsvarType;
                string MsgVersion;
                string MIGversion;
                string msgId;
                string status;
                DateTime genDate;
                GetLabsvar(out labsvarType, out MsgVersion, out MIGversion, out genDate, out msgId, out status);
                RestoreTargetStack(restorePoint);
                return msgId;
            }
        }

        public override string RefToParent
        {
            get
            {
                return null;
            }
        }

        public override string RefToConversation
        {
            get
            {
                return null;
            }
        }

        /// <summary>
        /// GenDate of the message root. GetLabsvar throws when GenDate is absent, so this property
        /// never returns a default date.
        /// </summary>
        public override DateTime MessageDate
        {
            get
            {
                SaveTargetStack(restorePoint);
                string labsvarType;
                string MsgVersion;
                string MIGversion;
                string msgId;
                string status;
                DateTime genDate;
                GetLabsvar(out labsvarType, out MsgVersion, out MIGversion, out genDate, out msgId, out status);
                RestoreTargetStack(restorePoint);
                return genDate;
            }
        }

        /// <summary>
        /// The sender of a lab result is the ServReport's service provider. Its HCP is required;
        /// without it MandatoryTagMissingException is thrown.
        /// </summary>
        public override void SenderTopOrg(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            if (!TargetHCP())
            {
                throw new MandatoryTagMissingException("HCP");
            }

            GetTopOrg(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// GetOrgAndDept reads the institution name and the first department name, or leaves both
        /// null when the provider's HCP is not an institution.
        /// </summary>
        public override void SenderOrgAndDept(out string nameOrg, out string nameDept)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            if (!TargetHCP())
            {
                throw new MandatoryTagMissingException("HCP");
            }

            GetOrgAndDept(out nameOrg, out nameDept);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// The result is null when the provider's HCP is not an institution; see
        /// GetAllOrgIdsFromHCP.
        /// </summary>
        public override void SenderIds(out OrgInst orgInst)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            if (!TargetHCP())
            {
                throw new MandatoryTagMissingException("HCP");
            }
            orgInst = GetAllOrgIdsFromHCP();
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// GetPerson picks a named HCPerson for an institution, or the HCProf otherwise; its pushed
        /// targets are removed by the restore.
        /// </summary>
        public override void SenderPerson(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            if (!TargetHCP())
            {
                throw new MandatoryTagMissingException("HCP");
            }

            GetPerson(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// The receiver of a lab result is the ServReport's requester. Its HCP is required; without
        /// it MandatoryTagMissingException is thrown.
        /// </summary>
        public override void ReceiverTopOrg(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            
            if (!TargetHCP())
            {
                throw new MandatoryTagMissingException("HCP");
            }

            GetTopOrg(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Like SenderOrgAndDept but for the requester, and it also returns the first department's
        /// HER id when one is found.
        /// </summary>
        public override void ReceiverOrgAndDeptWithHER(out string nameOrg, out string nameDept,
                                              out string idDept)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            if (!TargetHCP())
            {
                throw new MandatoryTagMissingException("HCP");
            }

            GetOrgAndDeptWithHER(out nameOrg, out nameDept, out idDept);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// orgInst describes the requester's HCP, and others gets one entry per copy destination in
        /// document order. An entry is null when that copy destination's HCP is not an institution.
        /// A copy destination without an HCP throws MandatoryTagMissingException.
        /// </summary>
        public override void RecipientIds(out OrgInst orgInst, out List<OrgInst> others)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            if (!TargetHCP())
            {
                throw new MandatoryTagMissingException("HCP");
            }

            orgInst = GetAllOrgIdsFromHCP();
            others = new List<OrgInst>();

            // Resetting to the ServReport drops the requester's HCP and Inst so that
            // TargetNextCopyDest finds the ServReport as the current parent.
            TargetServReport();
            // Runs the copy-destination walk to its end first, so the next loop starts at the
            // first copy destination.
            while (TargetNextCopyDest())
            {
            }
            while (TargetNextCopyDest())
            {
                if (!TargetHCP())
                {
                    throw new MandatoryTagMissingException("HCP");
                }
                others.Add(GetAllOrgIdsFromHCP());
                // Drops this copy destination's HCP, Inst and Dept targets before the next step.
                // The walk depends on CopyDestEnumerator keeping its position across this reset.
                TargetServReport();
            }
            RestoreTargetStack(restorePoint);
        }

        public override void ReceiverPerson(out string name, out string id, out string typeId)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            if (!TargetHCP())
            {
                throw new MandatoryTagMissingException("HCP");
            }

            GetPerson(out name, out id, out typeId);
            RestoreTargetStack(restorePoint);
        }

        /// <summary>
        /// Returns true on every path that does not throw; a missing Patient throws
        /// MandatoryTagMissingException. birthDate is the Patient's DateOfBirth element and is
        /// never derived from the id, unlike DateOfBirth.
        /// </summary>
        public override bool Patient(out string name, out DateTime? birthDate)
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            if (!TargetPatient ())
            {
                throw new MandatoryTagMissingException("Patient");
            }
            DateTime? deceasedDate;
            string basisForHS;
            string sex;
            string personIdentByServiceProvider;
            string personIdentByRequester;
            string alternateIdent;
            string alternateIdentType;
            string relationshipCodedValue;

            GetPatient(out basisForHS, out sex, out birthDate, out deceasedDate, out name, out personIdentByServiceProvider, out personIdentByRequester, out alternateIdent, out alternateIdentType, out relationshipCodedValue );
            RestoreTargetStack(restorePoint);
            return true;
        }
        /// <summary>
        /// Leaves a current CopyDest first, so repeated calls move from one copy destination to the
        /// next under the ServReport.
        /// </summary>
        public override bool TargetNextCopyDest()
        {
            StepOutIfCurrentTargetTypeOf<CopyDest>();
            ServReport servReport = GetTarget<ServReport>();
            var enumerator = servReport.CopyDestEnumerator;
            return TargetNext (servReport.__CopyDestCollection, ref enumerator);
        }

        /// <summary>
        /// Push the labsvar message to the stack
        /// </summary>
        /// <returns>The pushed labsvar message</returns>
        private XmlClasses.Labsvar_v14 PushLabsvar()
        {
            // Every path that starts at the root begins with an empty stack, which is why the
            // public readers save and restore around it.
            TargetStack.Clear();

            if (_labsvar == null)
            {
                throw new MandatoryTagMissingException("Message");
            }

            TargetStack.Push(_labsvar);
            return _labsvar;
        }

        /// <summary>
        /// Push the labsvar message and then the first service report onto the stack
        /// </summary>
        /// <returns>The pushed service report</returns>
        private XmlClasses.ServReport PushServReport()
        {
            var labsvarmsg = PushLabsvar();

            // A null collection, an empty collection and a null first entry all raise the same
            // MandatoryTagMissingException.
            if (labsvarmsg.__ServReportCollection == null || labsvarmsg.__ServReportCollection.Count == 0)
            {
                throw new MandatoryTagMissingException("ServReport");
            }

            if (labsvarmsg.__ServReportCollection[0] == null)
            {
                throw new MandatoryTagMissingException("ServReport");
            }

            TargetStack.Push(labsvarmsg.__ServReportCollection[0]);
            return labsvarmsg.__ServReportCollection[0];
        }

        /// <summary>
        /// The caller must not pass null: the shown callers check for null first or pass a value
        /// already tested against null.
        /// </summary>
        private static String GetObjectValue(object o)
        {
            if (o is XmlText)
            {
                return ((XmlText)o).Value;
            }
            return o.ToString();
        }

        /// <summary>
        /// Requires an HCP on top of the stack and returns nulls when that HCP is not an
        /// institution. If the Inst has no name, the first department with a non-empty name
        /// supplies name, id and typeId together. If no department has a name, the outputs keep the
        /// last department's values.
        /// </summary>
        protected void GetTopOrg(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;

            String medSpeciality;
            bool isInst;
            bool isHCProf;
            GetHCP(out medSpeciality, out isInst, out isHCProf);

            if (!isInst)
            {
                return;
            }
            
            if (!TargetInst())
            {
                throw new MandatoryInformationMissingException("Inst");
            }
            
            GetInst(out name, out id, out typeId);
            if (string.IsNullOrEmpty(name))
            { 
                // No inst name - get it from first department
                while (TargetNextDept())
                {
                }
                while (TargetNextDept())
                {
                    string type;
                    GetDept(out type, out name, out id, out typeId);
                    if (!String.IsNullOrEmpty(name))
                    {
                        break;
                    }
                }
            }
        
        }
        /// <summary>
        /// Requires an HCP on top of the stack. Only the first department is read, because the
        /// second TargetNextDept is an if, not a loop. The id and typeid locals are scratch space
        /// for the GetInst and GetDept outputs.
        /// </summary>
        protected void GetOrgAndDept(out string nameOrg, out string nameDept)
        {
            nameOrg = null;
            nameDept = null;
            String id = null;
            String typeid = null;

            String medSpeciality;
            bool isInst;
            bool isHCProf;
            GetHCP(out medSpeciality, out isInst, out isHCProf);

            if (!isInst)
            {
                return;
            }
            
            if (!TargetInst())
            {
                throw new MandatoryInformationMissingException("Inst");
            }
            
            // First get institution
            GetInst(out nameOrg, out id, out typeid);
            // Then department
            while (TargetNextDept())
            {
            }

            if (TargetNextDept())
            {
                // Found department
                string type;
                GetDept(out type, out nameDept, out id, out typeid);
            }
        
        }
        /// <summary>
        /// Reads the same data as GetOrgAndDept, plus the first department's HER id. That id is
        /// taken from the department's own id when its TypeId is "HER", otherwise from the first
        /// additional id of type "HER". Example: a department with TypeId other than HER and
        /// additional ids (ENH, 1) and (HER, 77) gives idDept 77. idDept stays null when none
        /// matches.
        /// </summary>
        protected void GetOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            nameOrg = null;
            nameDept = null;
            idDept = null;
            String id = null;
            String typeid = null;

            String medSpeciality;
            bool isInst;
            bool isHCProf;
            GetHCP(out medSpeciality, out isInst, out isHCProf);

            if (!isInst)
            {
                return;
            }
            
            if (!TargetInst())
            {
                throw new MandatoryInformationMissingException("Inst");
            }
            
            // First get institution
            GetInst(out nameOrg, out id, out typeid);
            // Then department
            while (TargetNextDept())
            {
            }

            if (TargetNextDept())
            {
                // Found department
                string type;
                GetDept(out type, out nameDept, out id, out typeid);
                if (typeid== "HER")
                {
                    idDept = id;
                }
                else
                {
                    // Runs the additional-id walk to its end so the search below starts at the
                    // first id.
                    while (GetNextAdditionalId(out id, out typeid))
                    {
                    }
                    while (GetNextAdditionalId(out id, out typeid))
                    {
                        if (typeid== "HER")
                        {
                            idDept = id;
                            break;
                        }
                    }
                    
                }
            }
        
        }

        /// <summary>
        /// Requires an HCP on top of the stack and returns null when that HCP is not an
        /// institution. The institution and each department get a list of identifiers built from
        /// their own id and their additional ids. A pair is kept only when both id and type are
        /// non-null. Departments are listed in document order.
        /// </summary>
        protected OrgInst GetAllOrgIdsFromHCP()
        {
            String name;
            String id;
            String typeid;
            String medSpeciality;
            bool isInst;
            bool isHCProf;
            GetHCP(out medSpeciality, out isInst, out isHCProf);

            if (!isInst)
            {
                return null;
            }
            
            if (!TargetInst())
            {
                throw new MandatoryInformationMissingException("Inst");
            }
            
            // First get institution
            List<Identifier> ids = new List<Identifier>();
            GetInst(out name, out id, out typeid);
            if (id != null && typeid != null)
            {
                ids.Add(new Identifier (id, typeid));
            }
            // Runs the additional-id walk to its end so that the institution's ids are collected
            // from the first one.
            while (GetNextAdditionalId(out id, out typeid))
            {
            }
            while (GetNextAdditionalId(out id, out typeid))
            {
                if (id != null && typeid != null)
                {
                    ids.Add (new Identifier (id, typeid));
                }
            }
            // orgIdent is built before the department loop because that loop reuses name, id and
            // typeid.
            OrgIdent orgIdent = new OrgIdent(name, ids);
            List<OrgIdent> departments = new List<OrgIdent>();
            while (TargetNextDept())
            {
            }
            // Each TargetNextDept pops the previous Dept itself, so this loop needs no StepOut
            // between departments.
            while (TargetNextDept())
            {
                // Then department
                string type;
                GetDept (out type, out name, out id, out typeid);
                ids = new List<Identifier>();

                if (id != null && typeid != null)
                {
                    ids.Add(new Identifier(id, typeid));
                }
                while (GetNextAdditionalId(out id, out typeid))
                {
                }
                while (GetNextAdditionalId(out id, out typeid))
                {
                    if (id != null && typeid != null)
                    {
                        ids.Add(new Identifier(id, typeid));
                    }
                }
                departments.Add(new OrgIdent(name, ids));
            }
            return new OrgInst(orgIdent, departments);
        } 

       
        #endregion
        #region AppRec helpers

        /// <summary>
        /// Writes the HCP on top of the stack into the receipt: the address first, then either the
        /// institution with its additional ids, departments and persons, or an HCProf with its
        /// additional ids. An HCProf is looked for only when there is no Inst. The Inst and HCProf
        /// targets are left pushed for the caller's restore to remove.
        /// </summary>
        private void SetHCP(IAppRecHandler appRec)
        {
            if (TargetAddress())
            {
                string type;
                string streetAdr;
                string postalCode;
                string city;
                string county;
                string country;
                string cityDistr;
                GetAddress(out type, out streetAdr, out postalCode, out city, out county, out country, out cityDistr);
                appRec.AddAddress(type, streetAdr, postalCode, city, county, country);
                // Leaves the Address so that TargetInst and TargetHCProf look up their parent HCP
                // again.
                StepOut();
            }



            if (TargetInst())
            {
                string name;
                string id;
                string typeId;

                GetInst(out name, out id, out typeId);
                appRec.AddInst(name,id,typeId);
                // Runs the walk to its end so that the next loop copies the institution's ids from
                // the first one.
                while (GetNextAdditionalId(out id, out typeId))
                {
                }
                while (GetNextAdditionalId(out id, out typeId))
                {
                    appRec.AddAdditionalId(id, typeId);
                }
                while (TargetNextDept())
                {
                }
                while (TargetNextDept())
                {
                    string type;
                    string deptName;
                    string deptId;
                    string deptTypeId;
                    GetDept(out type, out deptName, out deptId, out deptTypeId);
                    appRec.AddDept(type, deptName, deptId, deptTypeId);
                    while (GetNextAdditionalId(out deptId, out deptTypeId))
                    {
                    }
                    while (GetNextAdditionalId(out deptId, out deptTypeId))
                    {
                        appRec.AddAdditionalId(deptId, deptTypeId);
                    }
                    // The two StepOut calls keep the receipt builder and this handler's target
                    // stack leaving the department together.
                    appRec.StepOut();
                    StepOut();
                }
                // Begins after the department loop, when the Inst is back on top, so the persons
                // read here belong to the institution.
                while (TargetNextHCPerson())
                {
                }
                while (TargetNextHCPerson())
                {
                    string personName;
                    string personId;
                    string personTypeId;

                    GetHCPerson(out personName, out personId, out personTypeId);
                    appRec.AddHCPerson(personName, personId, personTypeId);
                    while (GetNextAdditionalId(out personId, out personTypeId))
                    {
                    }
                    while (GetNextAdditionalId(out personId, out personTypeId))
                    {
                        appRec.AddAdditionalId(personId, personTypeId);
                    }
                    // As with departments, the builder and the target stack leave the person
                    // together.
                    appRec.StepOut();
                    StepOut();
                }
            }
            else if (TargetHCProf())
            {
                string type;
                string name;
                string id;
                string typeId;
                // Reached only when the HCP has no Inst; additional ids are then read from the
                // HCProf.
                GetHCProf(out type, out name, out id, out typeId);
                appRec.AddHCProf(type, name, id, typeId);
                while (GetNextAdditionalId(out id, out typeId))
                {
                }
                while (GetNextAdditionalId(out id, out typeId))
                {
                    appRec.AddAdditionalId(id, typeId);
                }
            } 
        }
        #endregion

        #region Targeting methods

        /// <summary>
        /// Target service report
        /// </summary>
        public override void TargetServReport()
        {
            // Clears the stack through PushLabsvar, so this always restarts from the root whatever
            // the current target was.
            PushServReport();
        }

        /// <summary>
        /// Target service provider
        /// </summary>
        public override void TargetServProvider()
        {
            // Requires a ServReport on the stack. PushTarget's result is ignored, so a missing
            // service provider is noticed only by the next TargetHCP call.
            ServReport servReport = GetTarget<ServReport>();
            PushTarget(servReport.__ServProvider);
        }

        /// <summary>
        /// Target requester 
        /// </summary>
        public override void TargetRequester()
        {
            // Requires a ServReport on the stack. As with TargetServProvider, a missing requester
            // shows up only when TargetHCP is called next.
            ServReport servReport = GetTarget<ServReport>();
            PushTarget(servReport.__Requester);
        }

        /// <summary>
        /// Target health care party (Helsepersonell)
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetHCP()
        {
            IHCPParent companion = GetTarget<IHCPParent>();
            return PushTarget(companion.hcp);
        }

        /// <summary>
        /// Target health care provider inst (institution)
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetInst()
        {
            IInstParent companion = GetTarget<IInstParent>();
            return PushTarget(companion.inst);
        }

        /// <summary>
        /// Target patient
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetPatient()
        {
            IPatientParent companion = GetTarget<IPatientParent>();
            return PushTarget(companion.patient);
        }

        /// <summary>
        /// Target next department within an institution (health care provider)
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetNextDept()
        {
            if (GetTargetType() == typeof(Dept))
            {
                TargetStack.Pop(); //if trgeting object is Dept, pop it before continue
            }

            // Departments are walked under whichever target on the stack exposes a department
            // collection, normally the Inst pushed by TargetInst.
            IDeptCollectionParent companion = GetTarget<IDeptCollectionParent>();
            var enumerator = companion.DeptEnumerator;
            return TargetNext(companion.DeptCollection, ref enumerator);
        }

        /// <summary>
        /// Target next health care person within a health department within an institution
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetNextHCPerson()
        {
            if (GetTargetType() == typeof(HCPerson))
            {
                TargetStack.Pop(); //if trgeting object is HCPerson, pop it before continue
            }

            IHCPersonCollectionParent companion = GetTarget<IHCPersonCollectionParent>();
            var enumerator = companion.HCPersonEnumerator;
            return TargetNext (companion.HCPersonCollection, ref enumerator);
        }

        /// <summary>
        /// Target health care person without a health care provider (institution) connection
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetHCProf()
        {
            HCP companion = GetTarget<HCP>();
            return PushTarget (companion.__HCProf);
        }

        /// <summary>
        /// Advance target to next analysed subject
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetNextAnalysedSubject()
        {
            if (GetTargetType() == typeof(AnalysedSubject))
            {
                StepOut(); //if trgeting object is AnalysedSubject, step out before continue
            }

            IAnalysedSubjectCollectionParent companion = GetTarget<IAnalysedSubjectCollectionParent>();
            var enumerator = companion.AnalysedSubjectEnumerator;
            return TargetNext(companion.AnalysedSubjectCollection, ref enumerator);
        }

        /// <summary>
        /// Target analysed subject
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetAnalysedSubject()
        {
            IAnalysedSubjectParent companion = GetTarget<IAnalysedSubjectParent>();
            return PushTarget(companion.analysedSubject);
        }

        /// <summary>
        /// Target collected sample
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetCollectedSample()
        {
            AnalysedSubject companion = GetTarget<AnalysedSubject>();
            return PushTarget(companion.__CollectedSample);
        }

        /// <summary>
        /// Advance target to next result item
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetNextResultItem()
        {
            // Unlike TargetNextInvestigation, this does not leave a current ResultItem before it
            // looks for the collection's parent.
            IResultItemCollectionParent companion = GetTarget<IResultItemCollectionParent>();
            var enumerator = companion.ResultItemEnumerator;
            return TargetNext(companion.ResultItemCollection, ref enumerator);
        }

        /// <summary>
        /// Advance target to next investigation
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetNextInvestigation()
        {
            if (GetTargetType() == typeof(Investigation))
            {
                StepOut(); //if trgeting object is investigation, step out before continue
            }

            ResultItem companion = GetTarget<ResultItem>();
            var enumerator = companion.InvestigationEnumerator;
            return TargetNext(companion.InvestigationCollection, ref enumerator);
        }

        /// <summary>
        /// Target text result (fritekst)
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetTextResult()
        {
            ResultItem resultItem = GetTarget<ResultItem>();
            return PushTarget (resultItem.__TextResult);
        }

        /// <summary>
        /// Advance target to next service request
        /// </summary>
        /// <returns>True if target was succesfully set</returns>
        public override bool TargetNextServReq()
        {
            StepOutIfCurrentTargetTypeOf<ServReq>();
            ServReport servReport = GetTarget<ServReport>();
            var enumerator = servReport.ServReqEnumerator;
            return TargetNext(servReport.ServReqCollection, ref enumerator);
        }

        /// <summary>
        /// Requires a ServReq on top of the stack, for example after TargetNextServReq. IssueDate
        /// may be null here, unlike in GetServReport.
        /// </summary>
        public override void GetServReq(out string servType,
            out DateTime? issueDate,
            out string paymentCat,
            out string reqComment,
            out string ack,
            out string msgDescr,
            out string id)
        {
            ServReq servReq = GetTarget<ServReq>();
            servType = GetCSValue(servReq.__ServType);
            issueDate = GetTSValue(servReq.__IssueDate);
            paymentCat = GetCSValue(servReq.__PaymentCat);
            reqComment = servReq.__ReqComment;
            ack = GetCSValue(servReq.__Ack);
            msgDescr = GetCSValue(servReq.__MsgDescr);
            id = servReq.__Id;
        }
        
        #endregion

        #region IApprecInfoProvider implementation

        /// <summary>
        /// ExternalMessageTypeId and MessageDate each save and restore the stack, and each can
        /// throw when MsgDescr or GenDate is missing.
        /// </summary>
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.MessageInfo GetApprecMessageInfo()
        {
            return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.MessageInfo (ExternalMessageTypeId, MessageDate, OriginalMsgId);
        }

        public List<OrganizationIdent> GetMyOrganizationIdents()
        {
            return MyOrganizationIdents;
        }

        /// <summary>
        /// Describes the service provider's HCP as an HcpInfo, using the HCP's first GetHCP value
        /// as the name. The stack is restored before returning.
        /// </summary>
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo GetAppRecSenderInfo()
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetServProvider();
            TargetHCP();
            String name;
            bool inst;
            bool hcProf;
            GetHCP(out name, out inst, out hcProf);
            Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo hcpInfo = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo (name);
            SetHCP(hcpInfo);
            RestoreTargetStack(restorePoint);
            return hcpInfo;
        }

        /// <summary>
        /// Same as GetAppRecSenderInfo but for the requester's HCP.
        /// </summary>
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo GetAppRecReceiverInfo()
        {
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            TargetHCP();
            String name;
            bool inst;
            bool hcProf;
            GetHCP(out name, out inst, out hcProf);
            Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo hcpInfo = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo (name);
            SetHCP(hcpInfo);
            RestoreTargetStack(restorePoint);
            return hcpInfo;
        }

        /// <summary>
        /// Builds one HcpInfo for each copy destination with an HCP, across every ServReport and in
        /// document order. Copy destinations that are null or lack an HCP are skipped. An empty
        /// list results when there are none.
        /// </summary>
        public List<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo> GetAppRecOtherReceiverInfo()
        {
            List<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo> result = new List<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo>();
            
            SaveTargetStack(restorePoint);
            TargetServReport();
            TargetRequester();
            TargetHCP();
            if (_labsvar.__ServReportCollection != null)
            {
                foreach (ServReport servReport in _labsvar.__ServReportCollection)
                {
                    if (servReport.__CopyDestCollection!=null)
                    {
                        foreach (CopyDest copyDest in servReport.__CopyDestCollection)
                        {
                            if (copyDest!=null && copyDest.__HCP!=null)
                            {
                                // Each copy destination's HCP is pushed on top of whatever the
                                // previous one left behind. GetHCP and SetHCP read from the top,
                                // and RestoreTargetStack clears the rest at the end.
                                PushTarget(copyDest.__HCP);
                                String name;
                                bool inst;
                                bool hcProf;
                                GetHCP(out name, out inst, out hcProf);
                                Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo newReceiver = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo(name);
                                SetHCP(newReceiver);
                                result.Add(newReceiver);
                            }
                        }
                    }
                }
            }
            RestoreTargetStack(restorePoint);
            return result;
        }


        /// <summary>
        /// Fills an HcpInfo in the same order as the IAppRecHandler overload. Here AddInst, AddDept
        /// and AddHCPerson return containers that the additional ids are attached to directly, so
        /// only this handler's target stack has to step out of each department and person.
        /// </summary>
        private void SetHCP(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo appRec)
        {
            if (TargetAddress())
            {
                string type;
                string streetAdr;
                string postalCode;
                string city;
                string county;
                string country;
                string cityDistr;
                GetAddress(out type, out streetAdr, out postalCode, out city, out county, out country, out cityDistr);
                appRec.AddAddress(type, streetAdr, postalCode, city, county, country);
                StepOut();
            }



            if (TargetInst())
            {
                string name;
                string id;
                string typeId;

                Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.InstInfo instInfo;
                GetInst(out name, out id, out typeId);
                instInfo = appRec.AddInst(name, id, typeId);
                while (GetNextAdditionalId(out id, out typeId))
                {
                }
                while (GetNextAdditionalId(out id, out typeId))
                {
                    instInfo.AddAdditionalId(id, typeId);
                }
                // Runs the department walk to its end so that every department is copied starting
                // from the first.
                while (TargetNextDept())
                {
                }
                while (TargetNextDept())
                {
                    String type;
                    string deptName;
                    string deptId;
                    string deptTypeId;
                    GetDept(out type, out deptName, out deptId, out deptTypeId);

                    Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.IHcpIdContainer deptInfo = instInfo.AddDept(type, deptName, deptId, deptTypeId);
                    while (GetNextAdditionalId(out deptId, out deptTypeId))
                    {
                    }
                    while (GetNextAdditionalId(out deptId, out deptTypeId))
                    {
                        deptInfo.AddAdditionalId(deptId, deptTypeId);
                    }
                    StepOut();
                }
                // Runs the person walk to its end so that every person is copied starting from the
                // first.
                while (TargetNextHCPerson())
                {
                }
                while (TargetNextHCPerson())
                {
                    string personName;
                    string personId;
                    string personTypeId;

                    GetHCPerson(out personName, out personId, out personTypeId);
                    Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.IHcpIdContainer hcPersonInfo = instInfo.AddHCPerson(personName, personId, personTypeId);
                    while (GetNextAdditionalId(out personId, out personTypeId))
                    {
                    }
                    while (GetNextAdditionalId(out personId, out personTypeId))
                    {
                        hcPersonInfo.AddAdditionalId(personId, personTypeId);
                    }
                    StepOut();
                }
            
            }
            else if (TargetHCProf())
            {
                Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.IHcpIdContainer idContainer;
                string type;
                string name;
                string id;
                string typeId;
                GetHCProf(out type, out name, out id, out typeId);
                idContainer = appRec.AddHCProf(type, name, id, typeId);
                while (GetNextAdditionalId(out id, out typeId))
                {
                }
                while (GetNextAdditionalId(out id, out typeId))
                {
                    idContainer.AddAdditionalId(id, typeId);
                }
            } 
        }
        #endregion
    }
}
