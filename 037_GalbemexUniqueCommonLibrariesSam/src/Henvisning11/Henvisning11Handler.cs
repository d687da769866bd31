using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using MessageHelper = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools.MessageHelper;
using BasicHcpInfo = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.HcpInfo;
using BasicInstInfo = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.InstInfo;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using IPatientParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.IPatientParent;
using IAddressParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.IAddressParent;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11
{
	/// <summary>
	/// Acts both as the message builder and reader and as the data source for application receipts.
	/// Every navigation starts at the single root held in _henvisning, so all elements added or
	/// read belong to that one message.
	/// </summary>
	public class Henvisning11Handler : MessageHandler, IHenvisning11Handler, IApprecInfoProvider
	{
    // Restorepoint is used in getter methods that use targeting to find the requested data, but should not change the user's current target
    // For instance when having more levels of indentation i.e. inspecting both requester and service provider
    private const string RestorePoint = "Henvisning11HandlerRestorePoint";
    
		/// <summary>
		/// The base class serializes and validates whatever object this returns, so it must be the
		/// same tree that the target methods change.
		/// </summary>
		protected override object RootNode { get { return _henvisning; } }
		/// <summary>
		/// A new schema set is built on each access, with a resolver that loads included schemas
		/// from embedded resources instead of from the file system or network.
		/// </summary>
		protected override System.Xml.Schema.XmlSchemaSet SchemaSet {
			get {
				XmlSchemaSet schemaSet = new XmlSchemaSet();
				schemaSet.XmlResolver = new XmlResourceResolver();
				schemaSet.Add(Namespaces.Henvisning_v11_2012_02_15.schema);
				return schemaSet;
			}
		}
		protected override string SerializeToNamespace { get { return "http://www.kith.no/xmlstds/henvisning/2012-02-15"; } }
		protected override string XsltResourceName() {return "henvisning2html-v1.1.xsl";}
		protected override string SchemaLocation {get {return "Henvisning-v1.1.xsd";}}

		private readonly Henvisning11 _henvisning;
		/// <summary>
		/// Creates an empty root and makes it the only target, so CreateHenvisning and
		/// AddServReqTarget can be called at once.
		/// </summary>
		public Henvisning11Handler()
		{
			_henvisning = new Henvisning11();
			PushHenvisning();
		}
		/// <summary>
		/// Deserializes an existing message, optionally checking the schema on the way in, and then
		/// resets the target stack to the root. PushHenvisning throws MandatoryTagMissingException
		/// if deserialization produced no root.
		/// </summary>
		internal Henvisning11Handler(Stream xmlStream, bool verifySchema)
		{
			_henvisning = DeserializeMessage<Henvisning11>(xmlStream, verifySchema, false);
			PushHenvisning();
		}

		/// <summary>
		/// Validates a stream against the schema, using a separately deserialized copy without its
		/// own schema check, so the handler's own message is never changed.
		/// </summary>
		protected override void VerifySchema(Stream xmlStream)
		{
			Henvisning11 henvisning11 = DeserializeMessage<Henvisning11>(xmlStream, false, false);
			// RefDoc content holds arbitrary XML that the schema cannot check. When any RefDoc
			// exists, the copy is stripped and serialized again as UTF-8, and that new stream is
			// validated instead of the input.
			if (henvisning11.__ServReq != null && henvisning11.__ServReq.__RefDocCollection != null && henvisning11.__ServReq.__RefDocCollection.Count > 0)
			{ // Remove anytype data from copy before verifying schema
				RemoveContent(henvisning11.__ServReq.__RefDocCollection);
				xmlStream = SerializeMessage(henvisning11, SerializeToNamespace, null, System.Text.Encoding.GetEncoding("UTF-8"));
			}

			// Either stream may be positioned at its end after reading or writing, so it is
			// rewound before validation starts.
			xmlStream.Position = 0;
			VerifySchemaBase(xmlStream);
		}

		/// <summary>
		/// Clears only the Content of each non-null RefDoc. Ids, dates and MIME types stay, so
		/// those fields are still checked against the schema.
		/// </summary>
		private static void RemoveContent(RefDocCollection c)
		{
			foreach (RefDoc r in c) if (r != null) r.__Content = null;
		}

		/// <summary>
		/// Clears the whole target stack and pushes the root. Every method that calls this,
		/// directly or through TargetServReq or GetHenvisning, loses the caller's current position,
		/// which is why the getter properties save and restore the stack.
		/// </summary>
		private Henvisning11 PushHenvisning()
		{
			TargetStack.Clear();
			if (_henvisning == null) throw new MandatoryTagMissingException("Message");
			TargetStack.Push(_henvisning);
			return _henvisning;
		}

		/// <summary>
		/// Leaves the stack holding exactly root then ServReq, and throws
		/// MandatoryTagMissingException when the message has no ServReq.
		/// </summary>
		private void PushServReq()
		{
			Henvisning11 henvisning = PushHenvisning();
			if (henvisning.__ServReq == null) throw new MandatoryTagMissingException("ServReq");
			TargetStack.Push(henvisning.__ServReq);
		}

		/// <summary>
		/// Expects an HCP as the current target. Non-institution parties give three nulls.
		/// Otherwise the institution's values are used, and if its name is empty the first
		/// department with a name takes over. Example: institution name empty, departments A (no
		/// name) then B "Lab": name, id and typeId all come from B. If no department has a name,
		/// the outputs hold the last department's values; with no departments, the institution's
		/// values stay.
		/// </summary>
		private void GetTopOrg(out string name, out string id, out string typeId)
		{
			name = null;
			id = null;
			typeId = null;
			string medSpeciality;
			bool isInst;
			bool isHCProf;
			GetHCP(out medSpeciality, out isInst, out isHCProf);
			if (!isInst)
				return;

			TargetInst();
			GetInst(out name, out id, out typeId);
			if (string.IsNullOrEmpty(name))
			{
				// This empty loop runs the shared department enumerator to its end so that the
				// next loop starts from the first department, the same drain-then-read pattern
				// that GetNextAdditionalId shows with its Reset call.
				while (TargetNextDept())
				{
				}

				while (TargetNextDept())
				{
					string type;
					GetDept(out type, out name, out id, out typeId);
					if (!string.IsNullOrEmpty(name))
						break;
				}
			}
		}

		/// <summary>
		/// Returns the institution name and the name of the first department only. Both stay null
		/// when the party is not an institution, and nameDept stays null when there are no
		/// departments.
		/// </summary>
		private void GetOrgAndDept(out string nameOrg, out string nameDept)
		{
			nameOrg = null;
			nameDept = null;
			string medSpeciality;
			bool isInst;
			bool isHCProf;
			GetHCP(out medSpeciality, out isInst, out isHCProf);
			if (!isInst)
				return;

			TargetInst();
			string id;
			string typeId;
			GetInst(out nameOrg, out id, out typeId);

			while (TargetNextDept())
			{
			}

			// A single call reads only the first department after the enumerator has been rewound
			// by the empty loop above.
			if (TargetNextDept())
			{
				string type;
				GetDept(out type, out nameDept, out id, out typeId);
			}
		}

		/// <summary>
		/// Finds an id of type "HER" for the first department. The department's own id is returned
		/// if its type is HER; otherwise its additional ids are searched in order. If none matches,
		/// the last failing GetNextAdditionalId leaves idDept null, while nameOrg and nameDept are
		/// still filled.
		/// </summary>
		private void GetOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
		{
			nameOrg = null;
			nameDept = null;
			idDept = null;
			string medSpeciality;
			bool isInst;
			bool isHCProf;
			GetHCP(out medSpeciality, out isInst, out isHCProf);
			if (!isInst)
				return;

			TargetInst();
			string id;
			string typeId;
			GetInst(out nameOrg, out id, out typeId);

			while (TargetNextDept())
			{
			}

			if (TargetNextDept())
			{
				string type;
				GetDept(out type, out nameDept, out idDept, out typeId);
				if (typeId == "HER")
					return;

				// Drains the additional-id enumerator, which resets itself when exhausted, so that
				// the search loop below sees every id from the first one.
				while (GetNextAdditionalId(out idDept, out typeId))
				{
				}

				while (GetNextAdditionalId(out idDept, out typeId))
				{
					if (typeId == "HER")
						return;
				}
			}
		}

		/// <summary>
		/// Collects every identifier of the current HCP's institution and of each of its
		/// departments into an OrgInst. An identifier is added only when both id and type are
		/// present. Returns null when the HCP is not an institution. The institution and any
		/// department remain on the stack afterwards, so callers restore or re-target.
		/// </summary>
		private OrgInst GetAllOrgIdsFromHCP()
		{
			string medSpeciality;
			string name;
			string id;
			string typeId;
			bool isInst;
			bool isHCProf;
			// The five-argument GetHCP overload is called only to get isInst. The name and typeId
			// it writes are replaced by GetInst below.
			GetHCP(out medSpeciality, out name, out typeId, out isInst, out isHCProf);
			if (!isInst)
				return null;

			TargetInst();
			GetInst(out name, out id, out typeId);
			List<Identifier> identifierList = new List<Identifier>();
			if (id != null && typeId != null)
				identifierList.Add(new Identifier(id, typeId));

			while (GetNextAdditionalId(out id, out typeId))
			{
			}

			while (GetNextAdditionalId(out id, out typeId))
			{
				if (id != null && typeId != null)
					identifierList.Add(new Identifier(id, typeId));
			}

			OrgIdent orgIdent = new OrgIdent(name, identifierList);

			List<OrgIdent> hcDeptList = new List<OrgIdent>();
			while (TargetNextDept())
			{
			}

			// Each department gets a new identifier list, and its primary id comes first, followed
			// by additional ids in collection order.
			while (TargetNextDept())
			{
				string type;
				GetDept(out type, out name, out id, out typeId);
				identifierList = new List<Identifier>();
				if (id != null && typeId != null)
					identifierList.Add(new Identifier(id, typeId));

				while (GetNextAdditionalId(out id, out typeId))
				{
				}

				while (GetNextAdditionalId(out id, out typeId))
				{
					if (id != null && typeId != null)
						identifierList.Add(new Identifier(id, typeId));
				}

				hcDeptList.Add(new OrgIdent(name, identifierList));
			}

			OrgInst orgInst = new OrgInst(orgIdent, hcDeptList);
			return orgInst;
		}

		/// <summary>
		/// For an institution, returns the first health care person with a non-empty name. If none
		/// has a name, the outputs hold the last person's values, or nulls when there are no
		/// persons. For a non-institution, it reads the HCProf under the current HCP instead.
		/// </summary>
		private void GetPerson(out string name, out string id, out string typeId)
		{
			name = null;
			id = null;
			typeId = null;

			string medSpeciality;
			bool isInst;
			bool isHCProf;
			GetHCP(out medSpeciality, out isInst, out isHCProf);
			if (isInst)
			{
				TargetInst();
				while (TargetNextHCPerson())
				{
				}

				// GetHCPerson replaces all three outputs on each pass, so breaking out at the
				// first named person keeps that person's id and type together.
				while (TargetNextHCPerson())
				{
					GetHCPerson(out name, out id, out typeId);
					if (!string.IsNullOrEmpty(name))
					{
						break;
					}
				}

				return;
			}

			TargetHCProf();
			string type;
			GetHCProf(out type, out name, out id, out typeId);
		}

		/// <summary>
		/// Serializes the current message and validates all of it. Unlike VerifySchema, this does
		/// not remove RefDoc content first.
		/// </summary>
		public void Validate()
		{
			VerifySchemaBase(SerializeMessage());
		}

		public MessageType MessageType
		{
			get { return MessageType.HENVISNING; }
		}

		public MessageVersion MessageVersion
		{
			get { return MessageVersion.v11; }
		}

		public string ExternalMessageTypeId
		{
			get { return "HENVISNING"; }
		}

		/// <summary>
		/// When the official id type is exactly "FNR" and a number is present, the birth date is
		/// derived from that number; otherwise the DateOfBirth element is returned. The "FNR" check
		/// here is case-sensitive, unlike the one in Fodselsnummer.
		/// </summary>
		public DateTime? DateOfBirth
		{
			get
			{
				SaveTargetStack(RestorePoint);
				TargetServReq();
				TargetPatient();
				DateTime? dob;
				string name;
				string personId;
				string basisForHealthServices;
				string sex;
				DateTime? dateOfDeath;
				string typeOffId;
				// personId is passed for both idByRequester and offId. GetPatient assigns offId
				// last, so personId ends up holding the official id.
				GetPatient(out basisForHealthServices, out sex, out dob, out dateOfDeath, out name, out personId, out personId, out typeOffId);
				RestoreTargetStack(RestorePoint);

				if (typeOffId == "FNR" && !string.IsNullOrEmpty(personId))
					return Converter.ToDateOfBirth(personId);

				return dob;
			}
		}
		/// <summary>
		/// Fodselsnummer is either null or exactly 11 characters, so Substring(6) always yields the
		/// last five characters; for example "01020312345" gives "12345".
		/// </summary>
		public string Personnummer
		{
			get
			{
				string fodselsnummer = Fodselsnummer;
				return fodselsnummer == null ? null : fodselsnummer.Substring(6);
			}
		}
		/// <summary>
		/// Returns the official patient id only when it has exactly 11 characters and its type,
		/// compared without regard to case, is FNR, DNR or HNR. Any other type or length gives
		/// null.
		/// </summary>
		public string Fodselsnummer
		{
			get
			{
				SaveTargetStack(RestorePoint);
				TargetServReq();
				TargetPatient();
				DateTime? dob;
				string name;
				string personId;
				string basisForHealthServices;
				string sex;
				DateTime? dateOfDeath;
				string typeOffId;
				GetPatient(out basisForHealthServices, out sex, out dob, out dateOfDeath, out name, out personId, out personId, out typeOffId);
				RestoreTargetStack(RestorePoint);

				if (personId == null || personId.Length != 11)
					return null;

				string typeOffIdUpper = typeOffId.ToUpper();
				if (typeOffIdUpper == "FNR" || typeOffIdUpper == "DNR" || typeOffIdUpper == "HNR")
					return personId;

				return null;
			}
		}
		/// <summary>
		/// GetHenvisning resets the stack to the root, so the caller's target is saved around the
		/// call and restored afterwards.
		/// </summary>
		public string MessageId
		{
			get
			{
				SaveTargetStack(RestorePoint);
				DateTime messageGenerationDate;
				string messageVersion;
				string migVersion;
				string type;
				string messageId;
				string status;
				GetHenvisning(out type, out messageVersion, out migVersion, out messageGenerationDate, out messageId, out status);
				RestoreTargetStack(RestorePoint);
				return messageId;
			}
		}
		public string RefToParent
		{
			get { return null; }
		}
		public string RefToConversation
		{
			get { return null; }
		}

		/// <summary>
		/// Reads GenDate through GetHenvisning, which calls .Value on it, so a message without a
		/// generation date throws here.
		/// </summary>
		public DateTime MessageDate
		{
			get
			{
				SaveTargetStack(RestorePoint);
				DateTime messageGenerationDate;
				string messageVersion;
				string migVersion;
				string type;
				string messageId;
				string status;
				GetHenvisning(out type, out messageVersion, out migVersion, out messageGenerationDate, out messageId, out status);
				RestoreTargetStack(RestorePoint);
				return messageGenerationDate;
			}
		}

		// IMessage interface functions
		public void SenderTopOrg(out string name, out string id, out string typeId)
		{
			// The Sender methods read the Requester's HCP and the Receiver methods read the
			// ServProvider's HCP. Each saves the caller's stack, walks root, ServReq, party, HCP,
			// calls the shared private reader and restores the stack, because those readers push
			// institutions, departments and persons.
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			GetTopOrg(out name, out id, out typeId);
			RestoreTargetStack(RestorePoint);
		}

		public void SenderOrgAndDept(out string nameOrg, out string nameDept)
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			GetOrgAndDept(out nameOrg, out nameDept);
			RestoreTargetStack(RestorePoint);
		}

		/// <summary>
		/// orgInst is null when the requester's HCP is not an institution.
		/// </summary>
		public void SenderIds(out OrgInst orgInst)
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			orgInst = GetAllOrgIdsFromHCP();
            RestoreTargetStack(RestorePoint);
		}

		public void SenderPerson(out string name, out string id, out string typeId)
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			GetPerson(out name, out id, out typeId);
			RestoreTargetStack(RestorePoint);
		}

		public void ReceiverTopOrg(out string name, out string id, out string typeId)
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetServProvider();
			TargetHCP();
			GetTopOrg(out name, out id, out typeId);
			RestoreTargetStack(RestorePoint);
		}

		public void ReceiverOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetServProvider();
			TargetHCP();
			GetOrgAndDeptWithHER(out nameOrg, out nameDept, out idDept);
			RestoreTargetStack(RestorePoint);
		}

		/// <summary>
		/// Returns the service provider's identifiers plus one entry for each copy destination. An
		/// entry is null for any copy destination whose HCP is not an institution.
		/// </summary>
		public void RecipientIds(out OrgInst orgInst, out List<OrgInst> others)
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetServProvider();
			TargetHCP();
			orgInst = GetAllOrgIdsFromHCP();

			others = new List<OrgInst>();
			// GetAllOrgIdsFromHCP leaves deeper elements on the stack, so ServReq is targeted
			// again before the next copy destination. The copy-destination enumerator is taken
			// from the ServReq element, so resetting the stack here does not lose its position.
			TargetServReq();
			while (TargetNextCopyDest())
			{
			}

			while (TargetNextCopyDest())
			{
				// Targets the HCP beneath the copy destination that TargetNextCopyDest just
				// pushed.
				TargetHCP();
				others.Add(GetAllOrgIdsFromHCP());
				TargetServReq();
			}

            RestoreTargetStack(RestorePoint);
		}

		public void ReceiverPerson(out string name, out string id, out string typeId)
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetServProvider();
			TargetHCP();
			GetPerson(out name, out id, out typeId);
			RestoreTargetStack(RestorePoint);
		}

		/// <summary>
		/// Throws MandatoryTagMissingException when no patient exists. Otherwise it always returns
		/// true. The official id outputs are read into throwaway variables.
		/// </summary>
		public bool Patient(out string name, out DateTime? birthDate)
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			if (!TargetPatient())
				throw new MandatoryTagMissingException("Patient");
			string basisForHealthServices;
			string sex;
			DateTime? dateOfDeath;
			string offIdTmp;
			string typeOffIdTmp;
			GetPatient(out basisForHealthServices, out sex, out birthDate, out dateOfDeath, out name, out offIdTmp, out offIdTmp, out typeOffIdTmp);
			RestoreTargetStack(RestorePoint);
			return true;
		}

		/// <summary>
		/// Copies the requester's party into the receipt's receiver: its medical speciality first
		/// through AddReceiver, then address, institution, departments, persons or professional
		/// through SetHCP.
		/// </summary>
		public void SetAppRecReceiver(IAppRecHandler appRec)
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			string medSpeciality;
			bool isInst;
			bool isHCProf;
			string name;
			string id;
			string typeId;
			GetHCP(out medSpeciality, out name, out typeId, out isInst, out isHCProf);
			appRec.AddReceiver(medSpeciality);
			SetHCP(appRec);

            RestoreTargetStack(RestorePoint);
		}

		/// <summary>
		/// The receipt sender normally is the service provider. The medical speciality always comes
		/// from the service provider, but if one of this side's organization identifiers matches a
		/// copy destination, the address and organization details come from that copy destination
		/// instead.
		/// </summary>
		public void SetAppRecSender(IAppRecHandler appRec)
		{
			SaveTargetStack(RestorePoint);
            TargetServReq();
            TargetServProvider();
            TargetHCP();
            string medSpeciality;
			bool isInst;
			bool isHCProf;
            string name;
            string id;
			string typeId;
            GetHCP(out medSpeciality, out name, out typeId, out isInst, out isHCProf);
			appRec.AddSender(medSpeciality);
            if (!FindAndSetOtherReceiverFromMyOrganizationIdents(appRec))
            {
                SetHCP(appRec);
            }

            RestoreTargetStack(RestorePoint);
		}

        /// <summary>
        /// Checks the identifiers in list order and uses the first one that matches a copy
        /// destination with an HCP. That HCP is pushed on top of the current stack before SetHCP,
        /// and the caller's restore removes it. Returns false when there is no identifier list or
        /// no match.
        /// </summary>
        private bool FindAndSetOtherReceiverFromMyOrganizationIdents(IAppRecHandler appRec)
        {
            if (MyOrganizationIdents == null)
                return false;
            foreach (OrganizationIdent ident in MyOrganizationIdents)
            {
                CopyDest dest = FindIdentInOtherReceivers(ident);
                if (dest != null && dest.Hcp != null)
                {
                    PushTarget(dest.Hcp);
                    SetHCP(appRec);
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Looks through the copy destinations in order and returns the first whose institution has
        /// the identifier as its primary id or as one of its additional ids. Both the type code and
        /// the id value must match exactly.
        /// </summary>
        private CopyDest FindIdentInOtherReceivers(OrganizationIdent ident)
        {
            if (_henvisning.__ServReq.__CopyDestCollection == null)
                return null;
            foreach (CopyDest copyDest in _henvisning.__ServReq.__CopyDestCollection)
            {
                if (copyDest.Hcp != null && copyDest.Hcp.Inst != null)
                {
                    Inst inst = copyDest.Hcp.Inst;
                    // Compares the code value extracted by GetCSValue, not the whole coded
                    // element, against the identifier's TypeId.
                    if (ident.TypeId == GetCSValue(inst.__TypeId) && ident.IdentValue == inst.__Id)
                        return copyDest;
                    if (inst.AdditionalIdCollection != null)
                    {
                        foreach (AdditionalId additionalId in inst.AdditionalIdCollection)
                        {
                            if (ident.TypeId == GetCSValue(additionalId.__Type) && ident.IdentValue == additionalId.__Id)
                                return copyDest;
                        }
                    }
                }
            }

            return null;
        }

        /// <summary>
        /// Links the receipt to this message by message type, generation date and the message's own
        /// id.
        /// </summary>
        public void SetOriginalMsgId(IAppRecHandler appRec)
        {
            appRec.AddOriginalMsgId(ExternalMessageTypeId, MessageDate, OriginalMsgId);
        }

        /// <summary>
        /// Reads the root directly, so it does not disturb the target stack and gives null when the
        /// root is missing.
        /// </summary>
        public string OriginalMsgId
        {
            get { return _henvisning != null ? _henvisning.__MsgId : null; }
        }

        public bool CreateAppRec { get { return true; } }

		// IHenvisning11Handler interface functions
		public void GetHenvisning(out string type, out string msgVersion, out string migVersion, out DateTime genDate, out string msgId, out string status)
		{
			// As a side effect, the stack is reset to just the root, so any position the caller
			// had is lost; the property getters protect against this with save and restore.
			Henvisning11 henvisning = PushHenvisning();
			type = GetCSValue(henvisning.__Type);
			msgVersion = henvisning.__MsgVersion;
			migVersion = henvisning.__MIGversion;
			genDate = GetTSValue(henvisning.__GenDate).Value;
			msgId = henvisning.__MsgId;
			status = GetCSValue(henvisning.__Status);
		}

		/// <summary>
		/// Generates a new GUID string as the message id.
		/// </summary>
		public void CreateHenvisning(string status)
		{
			CreateHenvisning(Guid.NewGuid().ToString(), status);
		}

		/// <summary>
		/// Fills in the root's header: message type HENVISNING, fixed version strings for v1.1, and
		/// the current local time as generation date. The stack is reset to the root, ready for
		/// AddServReqTarget.
		/// </summary>
		public void CreateHenvisning(string msgId, string status)
		{
			Henvisning11 henvisning = PushHenvisning();
			henvisning.__Type = GetCS(MessageCode.KithCode.code_8279_MeldingensFunksjon, "HENVISNING");
			henvisning.__MsgVersion = "v1.1 2012-02-15";
			henvisning.__MIGversion = "v1.1 2012-02-15";
			henvisning.__GenDate = GetTS(DateTime.Now);
			henvisning.__MsgId = msgId;
			henvisning.__Status = GetCS(MessageCode.KithCode.code_8323_StatusPaaMelding, status);
		}

		/// <summary>
		/// Reads the ServReq that must be the current target, such as after TargetServReq or
		/// AddServReqTarget.
		/// </summary>
		public void GetServReq(out string servType, out DateTime? issueDate, out string paymentCat, out string reqComment, out string ack, out string msgDescr, out string id)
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

		/// <summary>
		/// Replaces any existing ServReq under the root with a new one and leaves the stack as root
		/// then ServReq. Each coded value is mapped to its Kith code system through GetCS.
		/// </summary>
		public void AddServReqTarget(string servType, DateTime? issueDate, string paymentCat, string reqComment, string ack, string msgDescr, string id)
		{
			Henvisning11 henvisning = PushHenvisning();
			ServReq servReq = new ServReq();
			servReq.__ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype, servType);
			servReq.__IssueDate = GetTS(issueDate);
			servReq.__PaymentCat = GetCS(MessageCode.KithCode.code_8426_Debitor, paymentCat);
			servReq.__ReqComment = reqComment;
			servReq.__Ack = GetCS(MessageCode.KithCode.code_7304_Meldingsbekreftelse, ack);
			servReq.__MsgDescr = GetCS(MessageCode.KithCode.code_8455_Henvisningstype, msgDescr);
			servReq.__Id = id;
			henvisning.__ServReq = servReq;
			PushTarget(servReq);
		}

		public void GetReqServ(out string servType, out string purpose, out DateTime? reqDate, out string priority, out string comment)
		{
			ReqServ reqServ = GetTarget<ReqServ>();
			servType = GetCSValue(reqServ.__ServType);
			purpose = GetCSValue(reqServ.__Purpose);
			reqDate = GetTSValue(reqServ.__ReqDate);
			priority = GetCSValue(reqServ.__Priority);
			comment = reqServ.__Comment;
		}

		/// <summary>
		/// Expects a ServReq target. A previous ReqServ is replaced, and the new one becomes the
		/// current target.
		/// </summary>
		public void AddReqServTarget(string servType, string purpose, DateTime? reqDate, string priority, string comment)
		{
			ServReq servReq = GetTarget<ServReq>();
			ReqServ reqServ = new ReqServ();
			reqServ.__ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype, servType);
			reqServ.__Purpose = GetCS(MessageCode.KithCode.code_8248_FormaalMedTjenesten, purpose);
			reqServ.__ReqDate = GetTS(reqDate);
			reqServ.__Priority = GetCS(MessageCode.KithCode.code_8304_InternHastegrad, priority);
			reqServ.__Comment = comment;
			servReq.__ReqServ = reqServ;
			PushTarget(reqServ);
		}

		/// <summary>
		/// Works on the Patient target. Coded fields come back as their code values through
		/// GetCSValue, and timestamps as nullable dates.
		/// </summary>
		public void GetPatient(out string basisForHealthServices, out string sex, out DateTime? dateOfBirth, out DateTime? dateOfDeath, out string name, out string idByRequester, out string offId, out string typeOffId)
		{
			Patient patient = GetTarget<Patient>();
			basisForHealthServices = GetCSValue(patient.__BasisForHealthServices);
			sex = GetCSValue(patient.__Sex);
			dateOfBirth = GetTSValue(patient.__DateOfBirth);
			dateOfDeath = GetTSValue(patient.__DateOfDeath);
			name = patient.__Name;
			idByRequester = patient.__IdByRequester;
			offId = patient.__OffId;
			typeOffId = GetCSValue(patient.__TypeOffId);
		}

		/// <summary>
		/// Attaches the patient to whichever parent type is current. A patient already under that
		/// parent is replaced, and the new patient becomes the target for precautions, information
		/// items and relations.
		/// </summary>
		public void AddPatientTarget(string basisForHealthServices, string sex, DateTime? dateOfBirth, DateTime? dateOfDeath, string name, string idByRequester, string offId, string typeOffId)
		{
			IPatientParent parent = GetTarget<IPatientParent>();
			Patient patient = new Patient();
			patient.__BasisForHealthServices = GetCS(MessageCode.KithCode.code_8246_Refusjonsgrunnlag, basisForHealthServices);
			patient.__Sex = GetCS(MessageCode.KithCode.code_3101_Kjonn, sex);
			patient.__DateOfBirth = GetTS(dateOfBirth);
			patient.__DateOfDeath = GetTS(dateOfDeath);
			patient.__Name = name;
			patient.__IdByRequester = idByRequester;
			patient.__OffId = offId;
			patient.__TypeOffId = GetCS(MessageCode.KithCode.code_8327_OffisiellPersonidentifikasjon, typeOffId);
			parent.Patient = patient;
			PushTarget(patient);
		}

		public void GetAddress(out string type, out string streetAdr, out string postalCode, out string city, out string county, out string country, out string cityDistr)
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

		/// <summary>
		/// Sets the address of the current parent without pushing it, so later calls still work on
		/// the parent. An existing address is replaced.
		/// </summary>
		public void AddAddress(string type, string streetAdr, string postalCode, string city, string county, string country, string cityDistr = null, string cityDistrText = null)
		{
			IAddressParent parent = GetTarget<IAddressParent>();
			Address address = new Address();
			address.__Type = GetCS(MessageCode.KithCode.code_3401_Adressetype, type);
			address.__StreetAdr = streetAdr;
			address.__PostalCode = postalCode;
			address.__City = city;
			address.__County = GetCS(MessageCode.KithCode.code_3402_Kommunenummer, county);
			address.__Country = GetCS(MessageCode.KithCode.code_9043_Landkoder, country);
			// The city district is written only when a value is given, with cityDistrText as its
			// display name; otherwise the element is left out.
			if (cityDistr != null)
			{
				address.__CityDistr = new CS();
				address.__CityDistr.__V = MessageCode.GetFullOID(cityDistr);
				address.__CityDistr.__DN = cityDistrText;
			}

			parent.Address = address;
		}

		/// <summary>
		/// Returns the next telephone or web address of the current parent. Returns false when
		/// there are none. When the end is reached, the enumerator is reset, so the next call
		/// starts again from the first entry.
		/// </summary>
		public bool GetNextTeleAddress(out string teleAddress)
		{
			teleAddress = null;
			IEnumerator enumerator = GetTarget<ITeleAddressCollectionParent>().TeleAddressEnumerator;
			if (enumerator == null)
				return false;
			if (!enumerator.MoveNext())
			{
				enumerator.Reset();
				return false;
			}

			URL uRl = (URL)enumerator.Current;
			// A null entry still counts as a step and returns true with a null address.
			if (uRl != null)
				teleAddress = uRl.__V;

			return true;
		}

		/// <summary>
		/// Appends to the current parent's list, creating the list on first use. The target stack
		/// does not change.
		/// </summary>
		public void AddTeleAddress(string teleAddress)
		{
			ITeleAddressCollectionParent parent = GetTarget<ITeleAddressCollectionParent>();
			if (parent.TeleAddressCollection == null)
				parent.TeleAddressCollection = new URLCollection();

			parent.TeleAddressCollection.Add(new URL(teleAddress));
		}

		/// <summary>
		/// Steps through the current patient's precautions with GetNext, which keeps its position
		/// in the enumerator stored on the patient. Returns false, with all outputs null, when no
		/// further precaution is found.
		/// </summary>
		public bool GetNextPatientPrecaution(out string precaution, out DateTime? startDateTime, out DateTime? endDateTime)
		{
			precaution = null;
			startDateTime = null;
			endDateTime = null;
			Patient patient = GetTarget<Patient>();
			var enumerator = patient.PatientPrecautionEnumerator;
			PatientPrecaution precautionndo = GetNext<PatientPrecaution>(patient.PatientPrecautionCollection, ref enumerator);
			if (precautionndo != null)
			{
				precaution = precautionndo.__Precaution;
				startDateTime = GetTSValue(precautionndo.__StartDateTime);
				endDateTime = GetTSValue(precautionndo.__EndDateTime);
			}

			return precautionndo != null;
		}

		/// <summary>
		/// Appends a precaution to the current patient without changing the target, and creates the
		/// collection when it is missing.
		/// </summary>
		public void AddPatientPrecaution(string precaution, DateTime? startDateTime, DateTime? endDateTime)
		{
			Patient patient = GetTarget<Patient>();
			PatientPrecaution precautionndo = new PatientPrecaution();
			precautionndo.__Precaution = precaution;
			precautionndo.__StartDateTime = GetTS(startDateTime);
			precautionndo.__EndDateTime = GetTS(endDateTime);
			CollectionHelper.InitCollection(ref patient.__PatientPrecautionCollection);
			patient.__PatientPrecautionCollection.Add(precautionndo);
		}

		/*
		 * Single value functions
		 */

		// Requester
		public void GetRequester(out string role)
		{
			Requester requester = GetTarget<Requester>();
			role = GetCSValue(requester.__Role);
		}

		/// <summary>
		/// The role is always "REQ" with its display text, and the communication method is always
		/// EDI. The new requester becomes the target, so an HCP can be added under it next.
		/// </summary>
		public void AddRequesterTarget()
		{
			IRequesterParent parent = GetTarget<IRequesterParent>();
			Requester requester = new Requester();
			requester.__Role = new CS();
			requester.__Role.__V = "REQ";
			requester.__Role.__DN = "Rekvirent";
			requester.__ComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode, "EDI");
			parent.Requester = requester;
			PushTarget(requester);
		}

		//ServProvider
		public void GetServProvider(out string role)
		{
			ServProvider serve = GetTarget<ServProvider>();
			role = GetCSValue(serve.__Role);
		}

		/// <summary>
		/// The same as AddRequesterTarget for the provider side, with role "SPR".
		/// </summary>
		public void AddServProviderTarget()
		{
			IServProviderParent parent = GetTarget<IServProviderParent>();
			ServProvider serve = new ServProvider();
			serve.__Role = new CS();
			serve.__Role.__V = "SPR";
			serve.__Role.__DN = "Tjenesteyter";
			serve.__ComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode, "EDI");
			parent.ServProvider = serve;
			PushTarget(serve);
		}

		// HCP
		public void GetHCP(out string medSpeciality, out bool isInst, out bool isHCProf)
		{
			// Tells callers which branch the party uses: isInst when it has an institution,
			// isHCProf when it has a health professional. Sender and receiver readers use isInst
			// to choose between the two.
			HCP hcp = GetTarget<HCP>();
			medSpeciality = GetCVValue(hcp.__MedSpeciality);
			isInst = hcp.__Inst != null;
			isHCProf = hcp.__HCProf != null;
		}

        /*
         * This function is obsolete since the partyIdByRequester and partyIdByServProv is no longer
         * defined in the henvisning v1.1 standard. 
         * Use GetHCP in stead.
         */
		public void GetHCP(out string medSpeciality, out string partyIdByRequester, out string partyIdByServProv, out bool isInst, out bool isHCProf)
		{
			partyIdByRequester = null;
			partyIdByServProv = null;
			GetHCP(out medSpeciality, out isInst, out isHCProf);
		}

		/// <summary>
		/// Replaces any HCP on the current parent, whether requester, service provider or copy
		/// destination, and pushes it so that an Inst or HCProf can be added under it.
		/// </summary>
		public void AddHCPTarget(string medSpeciality)
		{
			IHCPParent parent = GetTarget<IHCPParent>();
			HCP hcp = new HCP();
			hcp.__MedSpeciality = GetCV(MessageCode.KithCode.code_8451_Fagomraade, medSpeciality);
			parent.Hcp = hcp;
			PushTarget(hcp);
		}

        /*
         * This function is obsolete since the partyIdByRequester and partyIdByServProv is no longer
         * defined in the henvisning v1.1 standard. 
         * Use AddHCPTarget in stead.
         */
		/// <summary>A health care party with no medical speciality (OPUS's Remittance).</summary>
		public void AddHCPTarget()
		{
			AddHCPTarget(null);
		}

		/// <summary>
		/// The two party ids are ignored; only the speciality is stored.
		/// </summary>
		public void AddHCPTarget(string medSpeciality, string partyIdByRequester, string partyIdByServProv)
		{
			AddHCPTarget(medSpeciality);
		}

		// Inst
		public void GetInst(out string name, out string id, out string typeId)
		{
			Inst inst = GetTarget<Inst>();
			name = inst.__Name;
			id = inst.__Id;
			typeId = GetCSValue(inst.__TypeId);
		}

		/// <summary>
		/// The institution id type is coded with the organisational id-type system, the same one
		/// GetOrgAndDeptWithHER and the id lists compare against "HER".
		/// </summary>
		public void AddInstTarget(string name, string id, string typeId)
		{
			IInstParent parent = GetTarget<IInstParent>();
			Inst inst = new Inst();
			inst.__Name = name;
			inst.__Id = id;
			inst.__TypeId = GetCS(MessageCode.KithCode.code_9051_IdTyperForOrganisatoriskeEnheter, typeId);
			parent.Inst = inst;
			PushTarget(inst);
		}

		// HCProf
		public void GetHCProf(out string type, out string name, out string id, out string typeId)
		{
			HCProf hcprof = GetTarget<HCProf>();
			type = GetCSValue(hcprof.__Type);
			name = hcprof.__Name;
			id = hcprof.__Id;
			typeId = GetCSValue(hcprof.__TypeId);
		}

		public void AddHCProfTarget(string type, string name, string id, string typeId)
		{
			IHCProfParent parent = GetTarget<IHCProfParent>();
			HCProf hcprof = new HCProf();
			hcprof.__Type = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, type);
			hcprof.__Name = name;
			hcprof.__Id = id;
			hcprof.__TypeId = GetCS(MessageCode.KithCode.code_8241_TypeIdentifikasjonAvPersonIHelsevesenet, typeId);
			parent.HCProf = hcprof;
			PushTarget(hcprof);
		}

        /*
         * Adds HCP target and uses the specified OID to generate the typeId field. Remember that
         * the typeId must be in the OID value set specified in the Kith standard (8241).
         */
        public void AddHCProfTarget(string type, string name, string id, string typeId, MessageCode.KithCode typeIdOid)
        {
            IHCProfParent parent = GetTarget<IHCProfParent>();
            HCProf hcprof = new HCProf();
            hcprof.__Type = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, type);
            hcprof.__Name = name;
            hcprof.__Id = id;
            hcprof.__TypeId = GetCS(typeIdOid, typeId);
            parent.HCProf = hcprof;
            PushTarget(hcprof);
        }

		// Dept
		public void GetDept(out string type, out string name, out string id, out string typeId)
		{
			Dept dept = GetTarget<Dept>();
			type = GetCSValue(dept.__Type);
			name = dept.__Name;
			id = dept.__Id;
			typeId = GetCSValue(dept.__TypeId);
		}

		/// <summary>
		/// Appends a department to the current parent and makes it the target, so additional ids
		/// can be added to it.
		/// </summary>
		public void AddDeptTarget(string type, string name, string id, string typeId)
		{
			IDeptCollectionParent parent = GetTarget<IDeptCollectionParent>();
			Dept dept = new Dept();
			// The department type is stored with its value only and no code system. A null type
			// leaves the element out.
			dept.__Type = type == null ? null : new CS { __V = type };
			dept.__Name = name;
			dept.__Id = id;
			dept.__TypeId = GetCS(MessageCode.KithCode.code_9051_IdTyperForOrganisatoriskeEnheter, typeId);
			if (parent.DeptCollection == null)
				parent.DeptCollection = new DeptCollection();

			parent.DeptCollection.Add(dept);
			PushTarget(dept);
		}

		// HCPerson
		public void GetHCPerson(out string name, out string id, out string typeId)
		{
			HCPerson hcp = GetTarget<HCPerson>();
			name = hcp.__Name;
			id = hcp.__Id;
			typeId = GetCSValue(hcp.__TypeId);
		}

		/// <summary>
		/// Appends a person under the current parent and makes it the target. Person id types use
		/// the personal id-type code system rather than the organisational one.
		/// </summary>
		public void AddHCPersonTarget(string name, string id, string typeId)
		{
			IHCPersonCollectionParent parent = GetTarget<IHCPersonCollectionParent>();
			HCPerson hcp = new HCPerson();
			hcp.__Name = name;
			hcp.__Id = id;
			hcp.__TypeId = GetCS(MessageCode.KithCode.code_8116_IdTypeForPersoner, typeId);
			if (parent.HCPersonCollection == null)
				parent.HCPersonCollection = new HCPersonCollection();

			parent.HCPersonCollection.Add(hcp);
			PushTarget(hcp);
		}

		// ParorendeForesatt
		public bool TargetNextParorendeForesatt()
		{
			// Stepping out of a current relative first lets repeated calls move from one sibling
			// to the next instead of looking for children under the relative.
			StepOutIfCurrentTargetTypeOf<ParorendeForesatt>();
			IParorendeForesattCollectionParent parent = GetTarget<IParorendeForesattCollectionParent>();
			IEnumerator enumerator = parent.ParorendeForesattCollectionEnum;
			return TargetNext(parent.ParorendeForesattCollection, ref enumerator);
		}

		public void GetParorendeForesatt(out string slektskap, out string omsorgsfunksjon, out string merknad)
		{
			ParorendeForesatt parorendeForesatt = GetTarget<ParorendeForesatt>();
			slektskap = GetCSValue(parorendeForesatt.__Slektskap);
			omsorgsfunksjon = GetCSValue(parorendeForesatt.__Omsorgsfunksjon);
			merknad = parorendeForesatt.__Merknad;
		}

		/// <summary>
		/// The collection is an untyped ArrayList, created on first use. The new relative becomes
		/// the target.
		/// </summary>
		public void AddParorendeForesatt(string slektskap, string omsorgsfunksjon, string merknad)
		{
			IParorendeForesattCollectionParent parent = GetTarget<IParorendeForesattCollectionParent>();
			ParorendeForesatt parorendeForesatt = new ParorendeForesatt();
			parorendeForesatt.__Slektskap = GetCS(MessageCode.KithCode.code_9033_Slektskap, slektskap);
			parorendeForesatt.__Omsorgsfunksjon = GetCS(MessageCode.KithCode.code_9050_Omsorgsfunksjon, omsorgsfunksjon);
			parorendeForesatt.__Merknad = merknad;
			if (parent.ParorendeForesattCollection == null)
				parent.ParorendeForesattCollection = new ArrayList();

			parent.ParorendeForesattCollection.Add(parorendeForesatt);
			PushTarget(parorendeForesatt);
		}

		/// <summary>
		/// Pushes an empty placeholder and always returns true, so the stack gains one level as
		/// with other targets. GetSubOrg then returns only nulls.
		/// </summary>
		public bool TargetSubOrg()
		{
			PushTarget(new object());
			return true;
		}

		public void GetSubOrg(out string name, out string id, out string typeId)
		{
			name = null;
			id = null;
			typeId = null;
		}

		/// <summary>
		/// The arguments are not stored. Only a placeholder is pushed, so a caller's later StepOut
		/// still balances.
		/// </summary>
		public void AddSubOrgTarget(string name, string id, string typeId)
		{
			PushTarget(new object());
		}

		/// <summary>
		/// The current target must be an element with additional ids, such as Inst, Dept, HCPerson
		/// or HCProf. The enumerator is reset when it runs out, and the drain-then-read loops
		/// elsewhere depend on this. A null entry returns true with null outputs.
		/// </summary>
		public bool GetNextAdditionalId(out string id, out string type)
		{
			id = null;
			type = null;
			IEnumerator enumerator = GetTarget<IAdditionalIdCollectionParent>().AdditionalIdEnumerator;
			if (enumerator == null)
				return false;
			if (!enumerator.MoveNext())
			{
				enumerator.Reset();
				return false;
			}

			AdditionalId additionalId = (AdditionalId)enumerator.Current;
			if (additionalId != null)
			{
				id = additionalId.__Id;
				type = GetCSValue(additionalId.__Type);
			}

			return true;
		}

		public void AddAdditionalId(string id, string type)
		{
			IAdditionalIdCollectionParent parent = GetTarget<IAdditionalIdCollectionParent>();
			AdditionalId additionalId = new AdditionalId();
			additionalId.__Id = id;
			// Organisations, whether Dept or Inst, code their id type with the organisational
			// id-type system. Any other parent, such as a person or professional, uses the
			// personal id-type system.
			if (parent is Dept || parent is Inst)
			{
				additionalId.__Type = GetCS(MessageCode.KithCode.code_9051_IdTyperForOrganisatoriskeEnheter, type);
			}
			else
			{
				additionalId.__Type = GetCS(MessageCode.KithCode.code_8116_IdTypeForPersoner, type);
			}

			if (parent.AdditionalIdCollection == null)
				parent.AdditionalIdCollection = new AdditionalIdCollection();

			parent.AdditionalIdCollection.Add(additionalId);
		}

		public void GetPatRelHCP(out string relation, out DateTime? startDateTime, out DateTime? endDateTime)
		{
			PatRelHCP patRelHCP = GetTarget<PatRelHCP>();
			relation = GetCSValue(patRelHCP.__Relation);
			startDateTime = GetTSValue(patRelHCP.__StartDateTime);
			endDateTime = GetTSValue(patRelHCP.__EndDateTime);
		}

		/// <summary>
		/// Appends a patient relation to the current patient and pushes the value returned by the
		/// collection's Add, so an HCP can be attached to the relation next.
		/// </summary>
		public void AddPatRelHCPTarget(string relation, DateTime? startDateTime, DateTime? endDateTime)
		{
			Patient patient = GetTarget<Patient>();
			PatRelHCP patRelHCP = new PatRelHCP();
			patRelHCP.__Relation = GetCS(MessageCode.KithCode.code_7319_Pasientrelasjon, relation);
			patRelHCP.__StartDateTime = GetTS(startDateTime);
			patRelHCP.__EndDateTime = GetTS(endDateTime);
			CollectionHelper.InitCollection(ref patient.__PatRelHCPCollection);
			PushTarget(patient.__PatRelHCPCollection.Add(patRelHCP));
		}

        /// <summary>
        /// Same as the overload above, but the caller chooses the code system for the relation
        /// value.
        /// </summary>
        public void AddPatRelHCPTarget(string relation, MessageCode.KithCode relationOid, DateTime? startDateTime, DateTime? endDateTime)
        {
            Patient patient = GetTarget<Patient>();
            PatRelHCP patRelHCP = new PatRelHCP();
            patRelHCP.__Relation = GetCS(relationOid, relation);
            patRelHCP.__StartDateTime = GetTS(startDateTime);
            patRelHCP.__EndDateTime = GetTS(endDateTime);
            CollectionHelper.InitCollection(ref patient.__PatRelHCPCollection);
            PushTarget(patient.__PatRelHCPCollection.Add(patRelHCP));
        }

		/// <summary>
		/// The impairment flags are only marked as specified when a value is given, so an unknown
		/// value is left out of the XML instead of being written as false.
		/// </summary>
		public void AddAssistertKommunikasjonTarget(bool? horselsvikt, bool? synsvikt, string behovTolkSprak, DateTime? behovOpphortDato, string merknad)
		{
			AssistertKommunikasjon ak = new AssistertKommunikasjon();
			ak.__Merknad = merknad;
			ak.__BehovOpphortDato = GetTS(behovOpphortDato);
			ak.__BehovTolkSprak = GetCS(MessageCode.KithCode.code_3303_Spraak, behovTolkSprak);
			if (synsvikt.HasValue)
			{ // synsviktet må være satt hvis den settes
				ak.__Synsvikt = (bool)synsvikt;
				ak.__SynsviktSpecified = true;
			}
			if (horselsvikt.HasValue)
			{ // horselsvikt må være satt hvis den settes
				ak.__Horselsvikt = (bool)horselsvikt;
				ak.__HorselsviktSpecified = true;
			}

			// The parent is checked explicitly, so a wrong target gives an InvalidTargetException
			// that names both the found type and the expected interface. The new element is pushed
			// only after it has been attached.
			var parent = GetTarget();
			if (parent is IAssistertKommunikasjonCollectionParent)
			{
				IAssistertKommunikasjonCollectionParent reliableParent = (IAssistertKommunikasjonCollectionParent)parent;
				if (reliableParent.AssistertKommunikasjonCollection == null)
					reliableParent.AssistertKommunikasjonCollection = new ArrayList();
				reliableParent.AssistertKommunikasjonCollection.Add(ak);
			}
			else
			{
				throw new InvalidTargetException(parent.GetType(), typeof(IAssistertKommunikasjonCollectionParent));
			}

			PushTarget(ak);
		}

		public void GetAssistertKommunikasjon(out bool? horselsvikt, out bool? synsvikt, out string behovTolkSprak, out DateTime? behovOpphortDato, out string merknad)
		{
			AssistertKommunikasjon assistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
			// An unspecified flag is returned as false, not null, so callers cannot tell "not
			// given" from "no".
			horselsvikt = assistertKommunikasjon.__HorselsviktSpecified ? assistertKommunikasjon.__Horselsvikt : false;
			synsvikt = assistertKommunikasjon.__SynsviktSpecified ? assistertKommunikasjon.__Synsvikt : false;
			behovTolkSprak = GetCSValue(assistertKommunikasjon.__BehovTolkSprak);
			behovOpphortDato = GetTSValue(assistertKommunikasjon.__BehovOpphortDato);
			merknad = assistertKommunikasjon.__Merknad;
		}

		public bool TargetNextAssistertKommunikasjon()
		{
			IAssistertKommunikasjonCollectionParent parent = GetTarget<IAssistertKommunikasjonCollectionParent>();
			IEnumerator enumerator = parent.AssistertKommunikasjonCollectionEnum;
			return TargetNext(parent.AssistertKommunikasjonCollection, ref enumerator);
		}

		/// <summary>
		/// PatRelperson does not exist in this message version, so iteration always ends at once
		/// and the getter returns nulls.
		/// </summary>
		public bool TargetNextPatRelperson()
		{
			return false;
		}

		public void GetPatRelperson(out string description, out DateTime? dateOfBirth, out string sex, out string occupation, out string role, out string ethnicBelonging, out string name, out string offId, out string typeOffId)
		{
			description = null;
			dateOfBirth = null;
			sex = null;
			occupation = null;
			role = null;
			ethnicBelonging = null;
			name = null;
			offId = null;
			typeOffId = null;
		}

		/// <summary>
		/// Writing this element always throws.
		/// </summary>
		public void AddPatRelpersonTarget(string description, DateTime? dateOfBirth, string sex, string occupation, string role, string ethnicBelonging, string name, string offId, string typeOffId)
		{
			throw new Exception("PatRelperson element is obsolete in Henvisning 1.1, support ");
		}

		/// <summary>
		/// PatRelInst is not supported: iteration finds nothing, the getter returns nulls, and the
		/// Add method pushes only a placeholder.
		/// </summary>
		public bool TargetNextPatRelInst()
		{
			return false;
		}

		public void GetPatRelInst(out string nameInst, out string workingTime, out string contactPerson)
		{
			nameInst = null;
			workingTime = null;
			contactPerson = null;
		}

		public void AddPatRelInstTarget(string nameInst, string workingTime, string contactPerson)
		{
			// Do nothing, since this solution will not support this message group
			PushTarget(new object());
		}

		/// <summary>
		/// Needs an InfItem target and throws MandatoryTagMissingException when the item has no
		/// medication. Each quantity returns its value and its unit code as separate outputs.
		/// </summary>
		public void GetMedication(out string drugId, out string comment, out string status, out string intendedDuration, out string intendedDurationKode, out string quantitySupplied,
			out string quantitySuppliedKode, out string unitDose, out string unitDoseKode, out string dosageText)
		{
			var i = GetTarget<InfItem>();
			if (i.__Medication == null)
				throw new MandatoryTagMissingException("Medication");

			drugId = GetCVValue(i.__Medication.__DrugId);
			comment = i.__Medication.__Comment;
			status = GetCSValue(i.__Medication.__Status);
			intendedDuration = GetPQValue(i.__Medication.__IntendedDuration, out intendedDurationKode);
			quantitySupplied = GetPQValue(i.__Medication.__QuantitySupplied, out quantitySuppliedKode);
			unitDose = GetPQValue(i.__Medication.__UnitDose, out unitDoseKode);
			dosageText = i.__Medication.__DosageText;
		}

		/// <summary>
		/// Delegates with no code system for the drug id.
		/// </summary>
		public void AddMedication(string drugId, string comment, string status, string intendedDuration,
			string intendedDurationKode, string quantitySupplied, string quantitySuppliedKode, string unitDose,
			string unitDoseKode, string dosageText)
		{
			AddMedication(drugId, null, comment, status, intendedDuration, intendedDurationKode, quantitySupplied, quantitySuppliedKode, unitDose, unitDoseKode, dosageText);
		}

        /// <summary>
        /// Sets the item's medication, replacing any earlier one, and does not push it. The drug id
        /// is used as both code value and display name; the code system is set only when drugOid is
        /// given.
        /// </summary>
        public void AddMedication(string drugId, string drugOid, string comment, string status, string intendedDuration,
			string intendedDurationKode, string quantitySupplied, string quantitySuppliedKode, string unitDose,
			string unitDoseKode, string dosageText) 
		{
			var i = GetTarget<InfItem>();
			var medication = new Medication();
			var drugCV = new CV();
			drugCV.__DN = drugId;
			drugCV.__V = drugId;
            if(drugOid != null)
            {
                drugCV.__S = drugOid;
            }
            medication.__DrugId = drugCV;
			medication.__Comment = comment;
			medication.__Status = GetCS(MessageCode.KithCode.code_7307_StatusForMedisinering, status);
			// Each quantity is written only when its value is given, with the value marked as
			// specified and the unit taken from the matching Kode argument.
			if (intendedDuration != null)
			{
				var pqIntendedDuration = new PQ();
				pqIntendedDuration.__V = intendedDuration;
				pqIntendedDuration.__VSpecified = true;
				pqIntendedDuration.__U = intendedDurationKode;
				medication.__IntendedDuration = pqIntendedDuration;
			}
			if (quantitySupplied != null)
			{
				var pqQuantitySupplied = new PQ();
				pqQuantitySupplied.__V = quantitySupplied;
				pqQuantitySupplied.__VSpecified = true;
				pqQuantitySupplied.__U = quantitySuppliedKode;
				medication.__QuantitySupplied = pqQuantitySupplied;
			}
			if (unitDose != null)
			{
				var pqUnitDose = new PQ();
				pqUnitDose.__V = unitDose;
				pqUnitDose.__VSpecified = true;
				pqUnitDose.__U = unitDoseKode;
				medication.__UnitDose = pqUnitDose;
			}
			medication.__DosageText = dosageText;
			i.__Medication = medication;
		}

		/// <summary>
		/// Needs an InfItem target and throws when it has no observation.
		/// </summary>
		public void GetObservation(out string description, out string comment)
		{
			var i = GetTarget<InfItem>();
			if (i.__Observation == null)
				throw new MandatoryTagMissingException("Observation");

			description = i.__Observation.__Description;
			comment = i.__Observation.__Comment;
		}

		public void AddObservation(string description, string comment)
		{
			var i = GetTarget<InfItem>();
			var observation = new Observation();
			observation.__Description = description;
			observation.__Comment = comment;
			i.__Observation = observation;
		}

		/// <summary>
		/// Relation is not supported: the getter returns nulls and AddRelation does nothing.
		/// </summary>
		public void GetRelation(out bool? guardien, out string relationCode, out string description)
		{
			guardien = null;
			relationCode = null;
			description = null;
		}

		public void AddRelation(bool? guardien, string relationCode, string description)
		{
			
		}

		/// <summary>
		/// Reads the consent of the current parent. A missing consent gives three nulls instead of
		/// an exception.
		/// </summary>
		public void GetConsent(out string consentStatus, out DateTime? consentDate, out string merknad)
		{
			var consentParent = GetTarget<IConsentParent>();
			if (consentParent.Consent == null)
			{
				consentStatus = null;
				consentDate = null;
				merknad = null;
			}
			else
			{
				consentStatus = GetCVValue(consentParent.Consent.__ConsentStatus);
				// ConsentDate is read only when its Specified flag is set. When the flag is unset,
				// null is returned.
				consentDate = consentParent.Consent.__ConsentDateSpecified ? consentParent.Consent.__ConsentDate : null;
				merknad = consentParent.Consent.__Merknad;
			}
		}

		public void AddConsent(string consentStatus, DateTime? consentDate, string merknad)
		{
			var consentParent = GetTarget<IConsentParent>();
			var consent = new Consent();
			consent.__ConsentStatus = GetCV(MessageCode.KithCode.code_3109_Samtykke, consentStatus);
			// The date is marked as specified only when one is given, which is what GetConsent
			// checks when reading.
			if (consentDate != null)
			{
				consent.__ConsentDateSpecified = true;
				consent.__ConsentDate = consentDate.Value;
			}
			consent.__Merknad = merknad;
			consentParent.Consent = consent;
		}

		/// <summary>
		/// Reads the Service of the current ReqServ; the ReqServ must have a Service.
		/// </summary>
		public void GetService(out string servId, out string medSpeciality, out string admCat)
		{
			var service = GetTarget<ReqServ>().__Service;
			servId = GetCVValue(service.__ServId);
			medSpeciality = GetCVValue(service.__MedSpeciality);
			admCat = GetCSValue(service.__AdmCat);
		}

		/// <summary>
		/// Replaces the current ReqServ's Service with one holding the medical speciality and
		/// admission category.
		/// </summary>
		public void AddService(string servId, string medSpeciality, string admCat)
		{
			var reqServ = GetTarget<ReqServ>();
			var service = new Service();
			service.__MedSpeciality = GetCV(MessageCode.KithCode.code_8626_Fagomraade, medSpeciality);
			service.__AdmCat = GetCS(MessageCode.KithCode.code_8240_Kontakttype, admCat);
			reqServ.__Service = service;
		}

		/// <summary>
		/// Steps out of the current InfItem so that repeated calls move across the patient's items
		/// instead of looking inside one.
		/// </summary>
		public bool TargetNextInfItem()
		{
			StepOutIfCurrentTargetTypeOf<InfItem>();
			var patient = GetTarget<Patient>();
			var enumerator = patient.InfItemEnum;
			return TargetNext(patient.__InfItemCollection, ref enumerator);
		}

		/// <summary>
		/// The has* flags show which optional child is present, so callers know which of
		/// GetMedication, GetObservation or TargetResultItem applies before calling it.
		/// </summary>
		public void GetInfItem(out string type, out DateTime? startDateTime, out DateTime? endDateTime, out DateTime? orgDate,
			out bool hasResultItem, out bool hasMedication, out bool hasObservation)
		{
			var i = GetTarget<InfItem>();
			orgDate = GetTSValue(i.__OrgDate);
			endDateTime = GetTSValue(i.__EndDateTime);
			startDateTime = GetTSValue(i.__StartDateTime);
			type = GetCSValue(i.__Type);
			hasResultItem = i.__ResultItem != null;
			hasMedication = i.__Medication != null;
			hasObservation = i.__Observation != null;
		}

		/// <summary>
		/// Appends an information item to the current patient and makes it the target for
		/// medication, observation or result data.
		/// </summary>
		public void AddInfItemTarget(string type, DateTime? startDateTime, DateTime? endDateTime, DateTime? orgDate)
		{
			var patient = GetTarget<Patient>();
			var i = new InfItem();
			i.__Type = GetCS(MessageCode.KithCode.code_8233_KliniskOpplysning, type);
			i.__StartDateTime = GetTS(startDateTime);
			i.__EndDateTime = GetTS(endDateTime);
			i.__OrgDate = GetTS(orgDate);
			CollectionHelper.InitCollection(ref patient.__InfItemCollection);
			patient.__InfItemCollection.Add(i);
			PushTarget(i);
		}

		/// <summary>
		/// Pushes the current item's ResultItem. Unlike most Target methods it returns nothing, so
		/// callers check GetInfItem's hasResultItem first.
		/// </summary>
		public void TargetResultItem()
		{
			var i = GetTarget<InfItem>();
			PushTarget(i.__ResultItem);

		}

		/// <summary>
		/// The four has* flags tell the caller which of the text, interval, numeric and date result
		/// getters have data to read.
		/// </summary>
		public void GetResultItem(out string servType, out DateTime? invDate, out string comment, out string devResultInd,
			out bool hasTextResult, out bool hasInterval, out bool hasNumRestult, out bool hasDateResult)
		{
			var r = GetTarget<ResultItem>();
			comment = r.__Comment;
			invDate = GetTSValue(r.__InvDate);
			servType = GetCSValue(r.__ServType);
			devResultInd = GetCSValue(r.__DevResultInd);
			hasTextResult = r.__TextResult != null;
			hasInterval = r.__Interval != null;
			hasNumRestult = r.__NumResult != null;
			hasDateResult = r.__DateResult != null;
		}

		/// <summary>
		/// Replaces the current item's ResultItem and makes the new one the target for text,
		/// numeric, interval, date and investigation data.
		/// </summary>
		public void AddResultItemTarget(string servType, DateTime? invDate, string comment, string devResultInd)
		{
			var i = GetTarget<InfItem>();
			var r = new ResultItem();
			r.__ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype, servType);
			r.__InvDate = GetTS(invDate);
			r.__Comment = comment;
			r.__DevResultInd = GetCS(MessageCode.KithCode.code_1203_ForholdsOperatorer, devResultInd);

			i.__ResultItem = r;
			PushTarget(r);
		}

		public void TargetTextResult()
		{
			var r = GetTarget<ResultItem>();
			PushTarget(r.__TextResult);
		}

		public void AddTextResultTarget()
		{
			var ri = GetTarget<ResultItem>();
			var t = new TextResult();
			ri.__TextResult = t;
			PushTarget(t);
		}

		/// <summary>
		/// Returns whether the current text result has a Result that could be pushed.
		/// </summary>
		public bool TargetResult()
		{
			var t = GetTarget<TextResult>();
			return PushTarget(t.__Result);
		}

		public void GetResult(out string heading, out string textResultValue, out string textCode, out string textCodeKodeverk)
		{
			var r = GetTarget<Result>();
			heading = GetCSValue(r.__Heading);
			textResultValue = r.__TextResultValue;
			textCode = GetCVValue(r.__TextCode);
			textCodeKodeverk = GetCVKodeverk(r.__TextCode);
		}

		/// <summary>
		/// Sets the single Result of the current text result without pushing it.
		/// </summary>
		public void AddResult(string heading, string textResultValue, string textCode, string textCodeKodeverk)
		{
			var tr = GetTarget<TextResult>();
			var r = new Result();
			r.__Heading = GetCS(MessageCode.KithCode.code_8311_TypeTekstsvarS1, heading);
			r.__TextResultValue = textResultValue;
			// A text code is written only when both the code and its code system name are given,
			// and the name is expanded to a full OID.
			if (textCode != null && textCodeKodeverk != null)
				r.__TextCode = new CV { __V = textCode, __S = MessageCode.GetFullOID(textCodeKodeverk) };
			tr.__Result = r;
		}

		public void GetInterval(out string low, out string lowKode, out string high, out string highKode)
		{
			var r = GetTarget<ResultItem>();
			if (r.__Interval == null)
				throw new MandatoryTagMissingException("Interval");

			low = GetPQValue(r.__Interval.__Low, out lowKode);
			high = GetPQValue(r.__Interval.__High, out highKode);
		}

		/// <summary>
		/// Both bounds use the measurement-unit code system for their unit codes.
		/// </summary>
		public void AddInterval(string low, string lowKode, string high, string highKode)
		{
			var ri = GetTarget<ResultItem>();
			var i = new Interval();
			i.__Low = GetPQ(low, MessageCode.KithCode.code_9085_Maaleenhet, lowKode);
			i.__High = GetPQ(high, MessageCode.KithCode.code_9085_Maaleenhet, highKode);
			ri.__Interval = i;
		}

		/// <summary>
		/// Throws when the current result item has no numeric result.
		/// </summary>
		public void GetNumResult(out string arithmeticComp, out string numResultValue, out string numResultValueKode)
		{
			var r = GetTarget<ResultItem>();
			if (r.__NumResult == null)
				throw new MandatoryTagMissingException("NumResult");

			numResultValue = GetPQValue(r.__NumResult.__NumResultValue, out numResultValueKode);
			arithmeticComp = GetCSValue(r.__NumResult.__ArithmeticComp);
		}

		public void AddNumResult(string arithmeticComp, string numResultValue, string numResultValueKode)
		{
			var ri = GetTarget<ResultItem>();
			var n = new NumResult();
			n.__ArithmeticComp = GetCS(MessageCode.KithCode.code_1203_ForholdsOperatorer, arithmeticComp);
			n.__NumResultValue = GetPQ(numResultValue, MessageCode.KithCode.code_9085_Maaleenhet, numResultValueKode);
			ri.__NumResult = n;
		}

		public void GetDateResult(out DateTime? dateResultValue)
		{
			var r = GetTarget<ResultItem>();
			if (r.__DateResult == null)
				throw new MandatoryTagMissingException("DateResult");

			dateResultValue = GetTSValue(r.__DateResult.__DateResultValue);
		}

		public void AddDateResult(DateTime? dateResultValue)
		{
			var ri = GetTarget<ResultItem>();
			var dr = new DateResult();
			dr.__DateResultValue = GetTS(dateResultValue);
			ri.__DateResult = dr;
		}

		/// <summary>
		/// Pushes the current result item's clinical investigation; check hasResultItem and that
		/// element's presence before reading it.
		/// </summary>
		public void TargetClinInv()
		{
			var r = GetTarget<ResultItem>();
			PushTarget(r.__ClinInv);
		}



		public void GetClinInv(out string id, out string idKodeverk)
		{
			var clinInv = GetTarget<ClinInv>();
			id = GetCVValue(clinInv.__Id);
			idKodeverk = GetCVKodeverk(clinInv.__Id);
		}

		/// <summary>
		/// The investigation id's code system is built from idKodeverk with GetFullOID, and the new
		/// element becomes the target for AddSpec.
		/// </summary>
		public void AddClinInvTarget(string id, string idKodeverk)
		{
			var res = GetTarget<ResultItem>();
			var clinInv = new ClinInv();
			var id2 = new CV();
			id2.__V = id;
			id2.__S = MessageCode.GetFullOID(idKodeverk);
			clinInv.__Id = id2;
			res.__ClinInv = clinInv;
			PushTarget(clinInv);
		}

		/// <summary>
		/// Steps through the specifications of the current investigation, keeping its position in
		/// the enumerator stored on that element. Returns false with null outputs at the end.
		/// </summary>
		public bool GetNextSpec(out string spec, out string specKodeverk)
		{
			var clinInv = GetTarget<ClinInv>();
			var specEnumerator = clinInv.SpecEnum;
			var currentSpec = GetNext<CV>(clinInv.__SpecCollection, ref specEnumerator);
			spec = null;
			specKodeverk = null;
			if (currentSpec != null)
			{
				spec = GetCVValue(currentSpec);
				specKodeverk = GetCVKodeverk(currentSpec);
			}

			return currentSpec != null;
		}

		/// <summary>
		/// Appends a specification to the current investigation without changing the target.
		/// </summary>
		public void AddSpec(string spec, string specKodeverk)
		{
			var clinInv = GetTarget<ClinInv>();
			var currentSpec = new CV();
			currentSpec.__V = spec;
			currentSpec.__S = MessageCode.GetFullOID(specKodeverk);
			CollectionHelper.InitCollection(ref clinInv.__SpecCollection);
			clinInv.__SpecCollection.Add(currentSpec);
		}

		/// <summary>
		/// Stepping out of a current Comment first lets repeated calls walk sibling comments.
		/// </summary>
		public bool TargetNextComment()
		{
			StepOutIfCurrentTargetTypeOf<Comment>();
			ICommentCollectionParent parent = GetTarget<ICommentCollectionParent>();
			IEnumerator commentEnumerator = parent.CommentEnum;
			return TargetNext(parent.CommentCollection, ref commentEnumerator);
		}

		public void GetComment(out string heading, out string textResultValue)
		{
			Comment comment = GetTarget<Comment>();
			textResultValue = comment.__TextResultValue;
			heading = GetCSValue(comment.__Heading);
		}

		/// <summary>
		/// Appends a comment to the current parent and makes it the target for AddCodedComment.
		/// </summary>
		public void AddCommentTarget(string heading, string textResultValue)
		{
			ICommentCollectionParent parent = GetTarget<ICommentCollectionParent>();
			Comment c = new Comment();
			c.__Heading = GetCS(MessageCode.KithCode.code_8231_typeTekstsvar, heading);
			c.__TextResultValue = textResultValue;
			if (parent.CommentCollection == null)
				parent.CommentCollection = new CommentCollection();

			parent.CommentCollection.Add(c);
			PushTarget(c);
		}

		/// <summary>
		/// Returns the next coded comment of the current Comment, or false with a null value when
		/// there are no more.
		/// </summary>
		public bool GetNextCodedComment(out string codedComment)
		{
			Comment parent = GetTarget<Comment>();
			var enumerator = parent.CodedCommentEnumerator;
			CV commentCV = GetNext<CV>(parent.CodedCommentCollection, ref enumerator);
			if (commentCV == null)
			{
				codedComment = null;
				return false;
			}

			codedComment = GetCVValue(commentCV);
			return true;
		}

		/// <summary>
		/// Coded comments are always coded with the 8403 code system from MessageCode.
		/// </summary>
		public void AddCodedComment(string codedComment)
		{
			Comment parent = GetTarget<Comment>();
			CV commentCV = GetCV(MessageCode.KithCode.code_8403_BarnevernetsRolle, codedComment);
			CollectionHelper.InitCollection(ref parent.__CodedCommentCollection);
			parent.__CodedCommentCollection.Add(commentCV);
		}

		/// <summary>
		/// Steps out of a current CopyDest, then walks the ServReq's copy destinations with an
		/// enumerator kept on the ServReq. RecipientIds relies on this position surviving a stack
		/// reset.
		/// </summary>
		public bool TargetNextCopyDest()
		{
			StepOutIfCurrentTargetTypeOf<CopyDest>();
			ServReq servReq = GetTarget<ServReq>();
			IEnumerator enumerator = servReq.CopyDestEnumerator;
			return TargetNext(servReq.__CopyDestCollection, ref enumerator);
		}

		public void GetCopyDest(out string role)
		{
			CopyDest copyDest = GetTarget<CopyDest>();
			role = GetCSValue(copyDest.__Role);
		}

		/// <summary>
		/// Appends a copy destination to the ServReq and makes it the target, so an HCP and roles
		/// can be added to it.
		/// </summary>
		public void AddCopyDestTarget(string role)
		{
			ServReq servReq = GetTarget<ServReq>();
			CopyDest copyDest = new CopyDest();
			copyDest.__Role = GetCS(MessageCode.KithCode.code_8112_RolleTilMottaker, role);
			CollectionHelper.InitCollection(ref servReq.__CopyDestCollection);
			servReq.__CopyDestCollection.Add(copyDest);
			PushTarget(copyDest);
		}

		/// <summary>
		/// Returns the next role of the current copy destination, or false with null outputs when
		/// there are no more.
		/// </summary>
		public bool GetNextCopyDestRole(out string msgType, out string reqComMethod, out string actComMethod)
		{
			CopyDest parent = GetTarget<CopyDest>();
			IEnumerator enumerator = parent.CopyDestRoleEnum;
			CopyDestRole copyDestRole = GetNext<CopyDestRole>(parent.__CopyDestRoleCollection, ref enumerator);

			actComMethod = null;
			reqComMethod = null;
			msgType = null;
			if (copyDestRole != null)
			{
				actComMethod = GetCSValue(copyDestRole.__ActComMethod);
				reqComMethod = GetCSValue(copyDestRole.__ReqComMethod);
				msgType = GetCSValue(copyDestRole.__MsgType);
			}

			return copyDestRole != null;
		}

		/// <summary>
		/// Both communication methods use the same code system; the message type uses the referral
		/// message-type system.
		/// </summary>
		public void AddCopyDestRole(string msgType, string reqComMethod, string actComMethod)
		{
			CopyDest parent = GetTarget<CopyDest>();
			CopyDestRole copyDestRole = new CopyDestRole();
			copyDestRole.__MsgType = GetCS(MessageCode.KithCode.code_8263_MeldingstyperHenvisning, msgType);
			copyDestRole.__ReqComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode, reqComMethod);
			copyDestRole.__ActComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode, actComMethod);
			CollectionHelper.InitCollection(ref parent.__CopyDestRoleCollection);
			parent.__CopyDestRoleCollection.Add(copyDestRole);
		}

		/// <summary>
		/// CareSituation and NeedTranslator are not part of this message version: the getters
		/// return nulls or false, and the Add methods always throw.
		/// </summary>
		public void GetCareSituation(out string description, out string custodyType, out string custodyOwner, out string careSituation, out string nativeLanguage)
		{
			description = null;
			custodyType = null;
			custodyOwner = null;
			careSituation = null;
			nativeLanguage = null;
		}

		public void AddCareSituation(string description, string custodyType, string custodyOwner, string careSituation, string nativeLanguage)
		{
			throw new Exception("CareSituation element is obsolete in Henvisning 1.1");
		}

		public bool GetNextNeedTranslator(out string person, out bool? isDeaf, out bool? isBlind, out string language, out string preferredTranslator, out DateTime? translatorEndDate, out string note)
		{
			person = null;
			isDeaf = null;
			isBlind = null;
			language = null;
			preferredTranslator = null;
			translatorEndDate = null;
			note = null;
			return false;
		}

		public void AddNeedTranslator(string person, bool? isDeaf, bool? isBlind, string language, string preferredTranslator, DateTime? translatorEndDate, string note)
		{
			throw new Exception("NeedTranslator element is obsolete in Henvisning 1.1");
		}

		/// <summary>
		/// Steps out of a current RefDoc so that repeated calls walk sibling attachments of the
		/// ServReq.
		/// </summary>
		public bool TargetNextRefDoc()
		{
			StepOutIfCurrentTargetTypeOf<RefDoc>();
			var servReq = GetTarget<ServReq>();
			var enumerator = servReq.RefDocEnumerator;
			return TargetNext(servReq.__RefDocCollection, ref enumerator);
		}

		[Obsolete]
		public void GetRefDoc(out DateTime? issueDate, out string msgType, out string id)
		{
			var refDoc = GetTarget<RefDoc>();
			issueDate = GetTSValue(refDoc.__IssueDate);
			msgType = GetCSValue(refDoc.__MsgType);
			id = refDoc.__Id;
		}

		/// <summary>
		/// Reads the attachment through GetRefDocStream and decodes the stream to text. When there
		/// is no content, the result is an empty string, never null.
		/// </summary>
		public void GetRefDoc(out DateTime? issueDate, out string msgType, out string id, out string mimeType, out string description, out string compression, out string fileReference, out string content)
		{
			MemoryStream contentStream;
			GetRefDocStream(out issueDate, out msgType, out id, out mimeType, out description, out compression, out fileReference, out contentStream);
			if (contentStream != null)
			{
				contentStream.Position = 0;
				content = new StreamReader(contentStream).ReadToEnd();
			}
			else
				content = "";
		}

		/// <summary>
		/// Only the first XML element of the attachment content is read. Other fields are copied as
		/// they are, and coded fields become code values.
		/// </summary>
		public void GetRefDocStream(out DateTime? issueDate, out string msgType, out string id, out string mimeType, out string description, out string compression, out string fileReference, out MemoryStream content)
		{
			var refDoc = GetTarget<RefDoc>();
			content = null;
			if (refDoc.__Content != null && refDoc.__Content.Any != null && refDoc.__Content.Any.Length > 0)
				content = XmlElementToMemoryStream(refDoc.__Content.Any[0]);
			fileReference = refDoc.__FileReference;
			compression = GetCSValue(refDoc.__Compression);
			description = refDoc.__Description;
			mimeType = refDoc.__MimeType;
			id = refDoc.__Id;
			msgType = GetCSValue(refDoc.__MsgType);
			issueDate = GetTSValue(refDoc.__IssueDate);
		}

		/// <summary>
		/// Loads the element's outer XML into a fresh document and writes it into a memory stream
		/// rewound to the start. An element with no XML text gives null.
		/// </summary>
		private static MemoryStream XmlElementToMemoryStream(XmlElement content)
		{
			string xmlOuter = content.OuterXml;
			if (string.IsNullOrEmpty(xmlOuter))
				return null;

			XmlDocument doc = new XmlDocument();
			// Loading with no resolver keeps external entities and DTDs referenced by the
			// attachment from being fetched.
			doc.XmlResolver = null;
			doc.LoadXml(xmlOuter);
			MemoryStream memoryStream = new MemoryStream();
			// The writer is flushed so all buffered output reaches the stream before it is
			// rewound.
			XmlWriter writer = XmlWriter.Create(memoryStream);
			doc.WriteTo(writer);
			writer.Flush();
			memoryStream.Seek(0, SeekOrigin.Begin);
			return memoryStream;

		}

		/// <summary>
		/// Always throws; use the overload with MIME type and content.
		/// </summary>
		[Obsolete]
		public void AddRefDocTarget(DateTime? issueDate, string msgType, string id)
		{
			// Obsolete
			throw new Exception("AddRefDocTarget method is obsolete, use the new version");
		}

		/// <summary>
		/// Turns the text content into UTF-8 bytes and passes it on as a stream, so the text must
		/// be well-formed XML.
		/// </summary>
		public void AddRefDocTarget(DateTime? issueDate, string msgType, string id, string mimeType, string description, string compression, string fileReference, string content)
		{
			AddRefDocStreamTarget(issueDate, msgType, id, mimeType, description, compression, fileReference, new MemoryStream(System.Text.Encoding.GetEncoding("UTF-8").GetBytes(content)));
		}

		/// <summary>
		/// Appends an attachment to the current ServReq and pushes the value returned by the
		/// collection's Add.
		/// </summary>
		public void AddRefDocStreamTarget(DateTime? issueDate, string msgType, string id, string mimeType, string description, string compression, string fileReference, MemoryStream content)
		{
			var servReq = GetTarget<ServReq>();
			var refDoc = new RefDoc();
			refDoc.__IssueDate = GetTS(issueDate);
			refDoc.__MsgType = GetCS(MessageCode.KithCode.code_8114_TypeDokumentreferanse, msgType);
			refDoc.__Id = id;
			refDoc.__MimeType = mimeType;
			refDoc.__Description = description;
			refDoc.__Compression = GetCS(MessageCode.KithCode.code_1204_Komprimeringsalgoritme, compression);
			refDoc.__FileReference = fileReference;
			// Content is parsed as an XML document and stored as its root element, which is what
			// GetRefDocStream later reads back. A null stream leaves the Content element out.
			if (content != null)
			{
				var xmlDoc = new XmlDocument();
				xmlDoc.Load(content);
				refDoc.__Content = new Content();
				refDoc.__Content.Any = new System.Xml.XmlElement[1];
				refDoc.__Content.Any[0] = xmlDoc.DocumentElement;
			}
			CollectionHelper.InitCollection(ref servReq.__RefDocCollection);
			PushTarget(servReq.__RefDocCollection.Add(refDoc));
		}

		/// <summary>
		/// Copies the current HCP's address and either its institution, with additional ids,
		/// departments and persons, or its professional into the receipt handler. Both handlers
		/// hold their own position: after each department or person, appRec.StepOut and StepOut are
		/// called so each side goes back to its institution. The institution or professional
		/// remains pushed here at the end, so callers restore the stack.
		/// </summary>
		private void SetHCP(IAppRecHandler appRec)
		{
			// Set address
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

			// Set Inst
			if (TargetInst())
			{
				string name;
				string id;
				string typeId;
				GetInst(out name, out id, out typeId);
				appRec.AddInst(name, id, typeId);
				string type;
				// Drains the enumerator before reading so that every additional id is copied from
				// the first one, whatever position an earlier read left.
				while (GetNextAdditionalId(out id, out type))
				{
				}

				while (GetNextAdditionalId(out id, out type))
				{
					appRec.AddAdditionalId(id, type);
				}

				// Rewinds the department enumerator the same way, so that every department is
				// copied.
				while (TargetNextDept())
				{
				}

				while (TargetNextDept())
				{
					string deptType;
					string deptName;
					string deptId;
					string deptTypeId;
					GetDept(out deptType, out deptName, out deptId, out deptTypeId);
					appRec.AddDept(deptType, deptName, deptId, deptTypeId);
					string additionalType;
					string additionalId;
					while (GetNextAdditionalId(out additionalId, out additionalType))
					{
					}

					while (GetNextAdditionalId(out additionalId, out additionalType))
					{
						appRec.AddAdditionalId(additionalId, additionalType);
					}

					// The receipt handler is stepped out of the department it added, and this
					// handler out of its own department, which keeps both stacks at the
					// institution level.
					appRec.StepOut();
					StepOut();
				}

				// Rewinds the person enumerator; as a result, each person is copied with its
				// additional ids.
				while (TargetNextHCPerson())
				{

				}

				while (TargetNextHCPerson())
				{
					string deptName;
					string deptId;
					string deptTypeId;
					GetHCPerson(out deptName, out deptId, out deptTypeId);
					appRec.AddHCPerson(deptName, deptId, deptTypeId);
					string additionalType;
					string additionalId;
					while (GetNextAdditionalId(out additionalId, out additionalType))
					{
					}

					while (GetNextAdditionalId(out additionalId, out additionalType))
					{
						appRec.AddAdditionalId(additionalId, additionalType);
					}

					appRec.StepOut();
					StepOut();
				}
			}

			// Set HCProf. The element is a sequence meaning that the Inst and HCProf element will never exist at the same time
			else if (TargetHCProf())
			{
				string type;
				string name;
				string id;
				string typeId;
				GetHCProf(out type, out name, out id, out typeId);
				appRec.AddHCProf(type, name, id, typeId);
				string deptType;
				string deptId;
				while (GetNextAdditionalId(out deptId, out deptType))
				{
				}

				while (GetNextAdditionalId(out deptId, out deptType))
				{
					appRec.AddAdditionalId(deptId, deptType);
				}
			}
		}

		// Targeting
		public void TargetServReq() { PushServReq(); }
		/// <summary>
		/// Always resets the stack to root and ServReq first, then returns whether a ReqServ exists
		/// and was pushed.
		/// </summary>
		public bool TargetReqServ()
		{
			TargetServReq();
			ServReq servReq = GetTarget<ServReq>();
			return PushTarget(servReq.__ReqServ);
		}
		/// <summary>
		/// These Target methods push a child of the current parent and return PushTarget's result,
		/// which is false when the child is missing; Patient and SetHCP depend on this to detect
		/// absent elements.
		/// </summary>
		public bool TargetPatient()
		{
			IPatientParent parent = GetTarget<IPatientParent>();
			return PushTarget(parent.Patient);
		}
		public bool TargetRequester()
		{
			IRequesterParent parent = GetTarget<IRequesterParent>();
			return PushTarget(parent.Requester);
		}
		public bool TargetServProvider()
		{
			IServProviderParent parent = GetTarget<IServProviderParent>();
			return PushTarget(parent.ServProvider);
		}
		public bool TargetHCP()
		{
			IHCPParent parent = GetTarget<IHCPParent>();
			return PushTarget(parent.Hcp);
		}
		public bool TargetInst()
		{
			IInstParent parent = GetTarget<IInstParent>();
			return PushTarget(parent.Inst);
		}
		public bool TargetHCProf()
		{
			IHCProfParent parent = GetTarget<IHCProfParent>();
			return PushTarget(parent.HCProf);
		}
		/// <summary>
		/// Steps out of a current Dept first, so repeated calls from an institution walk its
		/// departments in order.
		/// </summary>
		public bool TargetNextDept()
		{
			StepOutIfCurrentTargetTypeOf<Dept>();
			var parent = GetTarget<IDeptCollectionParent>();
			var enumerator = parent.DeptEnumerator;
			return TargetNext(parent.DeptCollection, ref enumerator);
		}

		public bool TargetNextHCPerson()
		{
			StepOutIfCurrentTargetTypeOf<HCPerson>();
			var parent = GetTarget<IHCPersonCollectionParent>();
			var enumerator = parent.HCPersonEnumerator;
			return TargetNext(parent.HCPersonCollection, ref enumerator);
		}
		public bool TargetNextPatRelHCP()
		{
			StepOutIfCurrentTargetTypeOf<PatRelHCP>();
			var patient = GetTarget<Patient>();
			var enumerator = patient.PatRelHCPEnumerator;
			return TargetNext(patient.PatRelHCPCollection, ref enumerator);
		}
		/// <summary>
		/// Steps out of a current ReasonAsText and walks the ServReq's reasons with an enumerator
		/// stored on the ServReq.
		/// </summary>
		public bool TargetNextReasonAsText()
		{
			StepOutIfCurrentTargetTypeOf<ReasonAsText>();
			var servReq = GetTarget<ServReq>();
			var enumerator = servReq.ReasonAsTextEnumerator;
			return TargetNext(servReq.ReasonAsTextCollection, ref enumerator);
		}

		public void GetReasonAsText(out string heading, out string textResultValue)
		{
			var reasonAsText = GetTarget<ReasonAsText>();
			textResultValue = reasonAsText.__TextResultValue;
			heading = GetCSValue(reasonAsText.__Heading);
		}

		/// <summary>
		/// Appends a reason text to the current ServReq and makes it the target, so text codes can
		/// be added to it.
		/// </summary>
		public void AddReasonAsTextTarget(string heading, string textResultValue)
		{
			var servReq = GetTarget<ServReq>();
			ReasonAsText reasonAsText = new ReasonAsText();
			reasonAsText.__Heading = GetCS(MessageCode.KithCode.code_8231_typeTekstsvar, heading);
			reasonAsText.__TextResultValue = textResultValue;
			CollectionHelper.InitCollection(ref servReq.__ReasonAsTextCollection);
			servReq.__ReasonAsTextCollection.Add(reasonAsText);
			PushTarget(reasonAsText);
		}

		/// <summary>
		/// GetCV is called even when the iteration has ended, so the outputs are set for a null
		/// code as well; only the return value tells whether a code was found.
		/// </summary>
		public bool GetNextTextCode(out string textCode, out string textCodeKodeverk)
		{
			var p = GetTarget<ITextCodeCollectionParent>();
			var textCoeEnumerator = p.TextCodeEnumerator;
			var textCodeCv = GetNext<CV>(p.TextCodeCollection, ref textCoeEnumerator);
			GetCV(textCodeCv, out textCode, out textCodeKodeverk);
			return textCodeCv != null;
		}

		/// <summary>
		/// This GetCV overload takes the code system name first and the code second. The target is
		/// unchanged.
		/// </summary>
		public void AddTextCode(string textCode, string textCodeKodeverk)
		{
			var p = GetTarget<ITextCodeCollectionParent>();
			if (p.TextCodeCollection == null)
				p.TextCodeCollection = new CVCollection();
			p.TextCodeCollection.Add(GetCV(textCodeKodeverk, textCode));
		}

		/// <summary>
		/// Steps out of a current Diagnosis and walks the ServReq's diagnoses with an enumerator
		/// stored on the ServReq.
		/// </summary>
		public bool TargetNextDiagnosis()
		{
			StepOutIfCurrentTargetTypeOf<Diagnosis>();
			var servReq = GetTarget<ServReq>();
			var diagnosisEnumerator = servReq.DiagnosisEnumerator;
			return TargetNext(servReq.__DiagnosisCollection, ref diagnosisEnumerator);
		}

		public void GetDiagnosis(out string concept, out string conceptKodeverk)
		{
			var diagnosis = GetTarget<Diagnosis>();
			concept = GetCVValue(diagnosis.__Concept);
			conceptKodeverk = GetCVKodeverk(diagnosis.__Concept);
		}

		public void AddDiagnosisTarget(string concept, string conceptKodeverk)
		{
			var servReq = GetTarget<ServReq>();
			var diagnosis = new Diagnosis();
			diagnosis.__Concept = GetCV(conceptKodeverk, concept);
			CollectionHelper.InitCollection(ref servReq.__DiagnosisCollection);
			PushTarget(servReq.__DiagnosisCollection.Add(diagnosis));
		}

		/// <summary>
		/// Unlike AddDiagnosisTarget, this builds the coded value by hand so the description can be
		/// stored as its display name, with the code system expanded to a full OID.
		/// </summary>
		public void AddDiagnosisWithCodeDescriptionTarget(string concept, string conceptKodeverk, string conceptDescription)
		{
			var servReq = GetTarget<ServReq>();
			var cv = new CV
			{
				__DN = conceptDescription,
				__V = concept,
				__S = MessageCode.GetFullOID(conceptKodeverk)
			};
			var diagnosis = new Diagnosis
			{
				__Concept = cv
			};
			CollectionHelper.InitCollection(ref servReq.__DiagnosisCollection);
			PushTarget(servReq.__DiagnosisCollection.Add(diagnosis));
		}

		/*
		 * Modifiers
		 */

		public bool TargetNextModifier()
		{
			// Stepping out of a current Modifier first lets repeated calls walk sibling modifiers
			// of the same parent.
			StepOutIfCurrentTargetTypeOf<Modifier>();
			IModifierCollectionParent parent = GetTarget<IModifierCollectionParent>();
			IEnumerator modifierEnumerator = parent.ModifierEnum;
			return TargetNext(parent.ModifierCollection, ref modifierEnumerator);
		}

		public void GetModifier(out string name)
		{
			Modifier modifier = GetTarget<Modifier>();
			name = GetCSValue(modifier.__Name);
		}

		/// <summary>
		/// The name is coded through MessageHelper.GetAtcCS from its code and text. The collection
		/// is created on first use, and the new modifier becomes the target for AddValue.
		/// </summary>
		public void AddModifierTarget(string nameKode, string nameTekst)
		{
			IModifierCollectionParent parent = GetTarget<IModifierCollectionParent>();
			if (parent.ModifierCollection == null)
				parent.ModifierCollection = new ModifierCollection();
			Modifier modifier = new Modifier();
			modifier.__Name = MessageHelper.GetAtcCS(nameKode, nameTekst);
			PushTarget(parent.ModifierCollection.Add(modifier));
		}

		/// <summary>
		/// Returns the next value of the current modifier. The outputs are set even when the end is
		/// reached, and only the return value tells whether a value was found.
		/// </summary>
		public bool GetNextValue(out string value, out string valueKodeverk)
		{
			Modifier modifier = GetTarget<Modifier>();
			var valueEnumerator = modifier.ValueEnum;
			CV cv = GetNext<CV>(modifier.ValueCollection, ref valueEnumerator);
			value = GetCVValue(cv);
			valueKodeverk = GetCVKodeverk(cv);
			return cv != null;
		}
		/// <summary>
		/// Tries to code the value as ICD-10 first. If GetCV throws for any reason, it falls back
		/// to a plain coded value with valueKodeverk as its code system, so valueKodeverk is used
		/// only when ICD-10 coding fails.
		/// </summary>
		public void AddValue(string value, string valueKodeverk)
		{
			Modifier modifier = GetTarget<Modifier>();
			CollectionHelper.InitCollection(ref modifier.__ValueCollection);
			CV cv;
			try
			{
				cv = GetCV(MessageCode.KithCode.code_7110_Icd10, value);
			}
			catch (Exception)
			{
				cv = new CV();
				cv.__V = value;
				cv.__S = MessageCode.GetFullOID(valueKodeverk);
			}
			modifier.ValueCollection.Add(cv);
		}

		/// <summary>
		/// Pushes the current parent's address and returns false when there is none, which lets
		/// SetHCP skip the address.
		/// </summary>
		public bool TargetAddress()
		{
			IAddressParent p = GetTarget<IAddressParent>();
			return PushTarget(p.Address);
		}

		// IApprecInfoProvider interface
		public MessageInfo GetApprecMessageInfo()
		{
			// Bundles the same three values that SetOriginalMsgId passes to a receipt.
			return new MessageInfo(ExternalMessageTypeId, MessageDate, OriginalMsgId);
		}

		public List<OrganizationIdent> GetMyOrganizationIdents()
		{
			return MyOrganizationIdents;
		}

		/// <summary>
		/// Reads the service provider's HCP into a new BasicHcpInfo, keeping the caller's target
		/// stack unchanged.
		/// </summary>
		public BasicHcpInfo GetAppRecReceiverInfo()
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetServProvider();
			TargetHCP();
			string medSpeciality;
			bool isInst;
			bool isHCProf;
			GetHCP(out medSpeciality, out isInst, out isHCProf);
			var hcp = new BasicHcpInfo(medSpeciality);
			SetHCP(hcp);
			RestoreTargetStack(RestorePoint);
			return hcp;
		}

		/// <summary>
		/// The same as GetAppRecReceiverInfo, but for the requester's HCP.
		/// </summary>
		public BasicHcpInfo GetAppRecSenderInfo()
		{
			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			string medSpeciality;
			bool isInst;
			bool isHCProf;
			GetHCP(out medSpeciality, out isInst, out isHCProf);
			var hcp = new BasicHcpInfo(medSpeciality);
			SetHCP(hcp);
			RestoreTargetStack(RestorePoint);
			return hcp;
		}

		/// <summary>
		/// Builds one entry for each copy destination that has an HCP, in collection order, and
		/// skips entries without one. The list is empty when there are no copy destinations.
		/// </summary>
		public List<BasicHcpInfo> GetAppRecOtherReceiverInfo()
		{
			var hcps = new List<BasicHcpInfo>();

			SaveTargetStack(RestorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			if (_henvisning.__ServReq.__CopyDestCollection != null)
			{
				foreach (CopyDest copyDest in _henvisning.__ServReq.__CopyDestCollection)
				{
					if (copyDest != null && copyDest.Hcp != null)
					{
						// Each copy destination's HCP is pushed on top of what the last one left,
						// without stepping out. The save and restore around the loop put the stack
						// back at the end.
						PushTarget(copyDest.Hcp);
						string medSpeciality;
						bool isInst;
						bool isHCProf;
						GetHCP(out medSpeciality, out isInst, out isHCProf);
						var hcp = new BasicHcpInfo(medSpeciality);
						SetHCP(hcp);
						hcps.Add(hcp);
					}
				}
			}
			RestoreTargetStack(RestorePoint);
			return hcps;
		}

		/// <summary>
		/// Same walk as the receipt-handler overload above, but children are added through the
		/// objects returned by AddInst, AddDept, AddHCPerson and AddHCProf, so only this handler
		/// needs to step out after each department and person.
		/// </summary>
		private void SetHCP(BasicHcpInfo appRec)
		{
			// Set address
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

			// Set Inst
			if (TargetInst())
			{
				string name;
				string id;
				string typeId;
				GetInst(out name, out id, out typeId);
				var inst = appRec.AddInst(name, id, typeId);
				string type;
				while (GetNextAdditionalId(out id, out type))
				{
				}

				while (GetNextAdditionalId(out id, out type))
				{
					inst.AddAdditionalId(id, type);
				}

				while (TargetNextDept())
				{
				}

				while (TargetNextDept())
				{
					string deptType;
					string deptName;
					string deptId;
					string deptTypeId;
					GetDept(out deptType, out deptName, out deptId, out deptTypeId);
					var dept = inst.AddDept(deptType, deptName, deptId, deptTypeId);
					string additionalType;
					string additionalId;
					while (GetNextAdditionalId(out additionalId, out additionalType))
					{
					}

					while (GetNextAdditionalId(out additionalId, out additionalType))
					{
						dept.AddAdditionalId(additionalId, additionalType);
					}

					StepOut();
				}

				while (TargetNextHCPerson())
				{

				}

				while (TargetNextHCPerson())
				{
					string deptName;
					string deptId;
					string deptTypeId;
					GetHCPerson(out deptName, out deptId, out deptTypeId);
					var deptHcPerson = inst.AddHCPerson(deptName, deptId, deptTypeId);
					string additionalType;
					string additionalId;
					while (GetNextAdditionalId(out additionalId, out additionalType))
					{
					}

					while (GetNextAdditionalId(out additionalId, out additionalType))
					{
						deptHcPerson.AddAdditionalId(additionalId, additionalType);
					}

					StepOut();
				}
			}

			// Set HCProf. The element is a sequence meaning that the Inst and HCProf element will never exist at the same time
			else if (TargetHCProf())
			{
				string type;
				string name;
				string id;
				string typeId;
				GetHCProf(out type, out name, out id, out typeId);
				var hcProf = appRec.AddHCProf(type, name, id, typeId);
				string deptType;
				string deptId;
				while (GetNextAdditionalId(out deptId, out deptType))
				{
				}

				while (GetNextAdditionalId(out deptId, out deptType))
				{
					hcProf.AddAdditionalId(deptId, deptType);
				}
			}
		}

		public List<string> GetReceiverIdList()
		{
			var idList = new List<string>();
			// Only the institution's primary id counts, and only when its type is "HER".
			// Additional ids are not looked at. A provider without an institution or id type
			// gives an empty list.
			if (_henvisning.__ServReq.ServProvider.Hcp.Inst != null && _henvisning.__ServReq.ServProvider.Hcp.Inst.__TypeId != null && _henvisning.__ServReq.ServProvider.Hcp.Inst.__TypeId.__V == "HER")
			{
				idList.Add(_henvisning.__ServReq.ServProvider.Hcp.Inst.__Id);
			}

			return idList;
		}

		/// <summary>
		/// Does the same for the requester that GetReceiverIdList does for the service provider. It
		/// reads the object tree directly, so the target stack is untouched, and ServReq, Requester
		/// and its Hcp must exist.
		/// </summary>
		public List<string> GetSenderIdList()
		{
			var idList = new List<string>();
			if (_henvisning.__ServReq.Requester.Hcp.Inst != null && _henvisning.__ServReq.Requester.Hcp.Inst.__TypeId != null && _henvisning.__ServReq.Requester.Hcp.Inst.__TypeId.__V == "HER")
			{
				idList.Add(_henvisning.__ServReq.Requester.Hcp.Inst.__Id);
			}

			return idList;
		}
	}
}
