namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon
{
    using System;
    using System.Collections.Generic;
    using System.IO;
	using System.Xml;
    using System.Xml.Schema;
    using System.Xml.Serialization;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
	using System.Text;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon.Interfaces;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
	using System.Linq;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;

    /// <summary> 
    /// Class for handling message type: REKVISISJON.
    /// </summary> 
    public class RekvisisjonHandler : MessageHandler, IRekvisisjonHandler, IKithMessage, Common.Interfaces.ICompleteMessage, Common.Interfaces.IMessage, AppRec.Interfaces.IAppRecSupport, IApprecInfoProvider
    {
        private const string restorePoint = "RekvisisjonHandlerRestorePoint";

        private readonly XmlClasses.Message _message;

		#region Constructors
		/// <summary>
        /// Initializes new instance of the <see cref="RekvisisjonHandler"/> class for deserializing REKVISISJON 
        /// message instances from XML.
        /// </summary>
        /// <param name="xmlStream">Stream to deserialize from.</param>
        /// <param name="verifySchema">
        ///		Verify the serialized message by the XML Schema with the message type
        ///		and throws an exception if the message is not valid.
        /// </param>
        public RekvisisjonHandler(Stream xmlStream, bool verifySchema)
        {
			// Schema checking is delegated to the base deserializer according to verifySchema, and
			// that check goes through the VerifySchema override in this class.
			_message = DeserializeMessage<XmlClasses.Message>(xmlStream, verifySchema, false);
			// The target stack must start with the Message root. Every Target*, Get* and Add*
			// method resolves its element from this stack.
			PushRekvisisjon();
        }

		/// <summary>
		/// Initializes a new instance of the <see cref="RekvisisjonHandler"/> class
		/// for creating new XML instances.
		/// </summary>
		public RekvisisjonHandler() : base()
		{
			_message = new XmlClasses.Message();
			// Even a new, empty message gets the root pushed, so Create* and Add* calls can start
			// right after construction.
			PushRekvisisjon();
		}
		#endregion

		#region Properties
		protected override object RootNode
		{
			get { return _message; }
		}

        /// <summary>
        /// A new schema set is built on each access, holding both the v1.5 and the v1.6 schema.
        /// Messages of either version then validate.
        /// </summary>
        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // Note: If schema set should ever be changed for production, it may be solved at a higher level
                // by setting a project specific schema set.
                XmlSchemaSet schemaLocations = new XmlSchemaSet();
                // The resource resolver lets schema includes resolve from embedded resources
                // instead of the file system or network.
                schemaLocations.XmlResolver = new XmlResourceResolver();
                schemaLocations.Add(Namespaces.Rekvisisjon_v15_2008_02_15.schema);
                schemaLocations.Add(Namespaces.Rekvisisjon_v16_2012_02_15.schema);
                return schemaLocations;
            }
        }

		/// <summary>
		/// New messages are always written in the 2012-02-15 (v1.6) namespace, matching the version
		/// strings set in CreateRekvisisjon.
		/// </summary>
		protected override string SerializeToNamespace
		{
			get { return "http://www.kith.no/xmlstds/rekvisisjon/2012-02-15"; }
		}
		#endregion Properties

		#region Virtual implementation hooks 
		protected override string XsltResourceName()
		{
			// The HTML rendering uses the v1.5 stylesheet for both supported versions.
			return "rekvisisjon_v1_5_2html.xsl";
		}

		protected override string SchemaLocation
		{
			get { return "Rekvisisjon-v1.6.xsd"; }
		}
		#endregion

		#region VerifySchema

		/// <summary>
		/// Verify the serialized message by the XML Schema with the message type
		/// and throws an exception if the message is not valid.
		/// </summary>
		///	<param name="xmlStream">xmlStream to verify</param>
		protected override void VerifySchema(Stream xmlStream)
		{
			// Create a copy of our message and remove the REFDOC elements from it.
			// We want to allow simpler messages here, but we also want to support slightly extended versions
			// containing any element in the REFDOC element(s) for backwards compatibility.
			XmlClasses.Message message = DeserializeMessage<XmlClasses.Message>(xmlStream, false, false);
            // Only when REFDOC elements exist is the message re-serialized without their content.
            // Otherwise the caller's stream is validated as it is.
            if (message.__ServReq != null && message.__ServReq.__RefDocCollection != null && message.__ServReq.__RefDocCollection.Count > 0)
            {
                // Content is cleared on this deserialized copy, never on _message, so validation
                // never alters the handler's own message.
                RemoveContent(message.__ServReq.__RefDocCollection);
                // The copy is always written in the 2012-02-15 namespace as UTF-8. A message read
                // from the older schema is therefore validated as the newer one once it has
                // REFDOCs.
                xmlStream = this.SerializeMessage(message, "http://www.kith.no/xmlstds/rekvisisjon/2012-02-15", null, Encoding.GetEncoding("UTF-8"));
            }

			// Rewinding is needed in both branches. A freshly serialized stream may be positioned
			// at its end, and the incoming stream has already been read by the deserializer.
			xmlStream.Position = 0;
			base.VerifySchema(xmlStream);
		}

        /// <summary>
        /// Null entries in the collection are skipped. Only Content is cleared, and the RefDoc's
        /// other fields stay for validation.
        /// </summary>
        private static void RemoveContent(XmlClasses.RefDocCollection c)
        {
            foreach (XmlClasses.RefDoc d in c)
            {
                if (d != null)
                {
                    d.__Content = null;
                }
            }
        }
		#endregion

		#region Navigation

		private XmlClasses.Message PushRekvisisjon()
		{
			// Clearing first makes every call a reset to the root, whatever was targeted before.
			// Callers that need their position back save and restore the stack around this.
			TargetStack.Clear();
			// _message is readonly and set in both constructors, so this throws only if
			// deserialization produced null.
			if (_message == null)
			{
				throw new MandatoryTagMissingException("Message");
			}
			TargetStack.Push(_message);
			return _message;
		}

		private void PushServReq()
		{
			XmlClasses.Message message = PushRekvisisjon();
			// A missing ServReq is treated as a mandatory-tag error instead of pushing null. Code
			// that targets ServReq may therefore assume it exists.
			if (message.__ServReq == null)
			{
				throw new MandatoryTagMissingException("ServReq");
			}
			TargetStack.Push(message.__ServReq);
		}
		#endregion Navigation

		#region Sender/receiver help methods
        /// <summary>
        /// <para>Get name, id and type of the organization (HCP/INST) referenced by the HCP at the current target.</para>
        /// </summary>
        /// <remarks>
        /// The method uses the first HCP/INST available at the HCP/INST level in the hierarchy.
        /// Any department information on the route is disregarded.
        /// </remarks>
        /// <param name="name">Output parameter containing the name at HCP/INST level used.</param>
        /// <param name="id">Output parameter containing the id for who&apos;s name is used.</param>
        /// <param name="typeId">Output parameter containing the id type for who&apos;s name is used.</param>
        protected void GetTopOrg(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;

			string dummy;
			bool isInst, isHCProf;

			GetHCP(out dummy, out isInst, out isHCProf);

			// Only an INST-based HCP has an organization. For an HCPROF-based HCP, all three
			// outputs stay null.
			if (!isInst)
			{
				return;
			}
			
			TargetInst();
			GetInst(out name, out id, out typeId);

			// If the organization name is not provided, try to get it from the first available department
			if (name == "" || name == null)
			{
				while (TargetNextDept()) ;

				// The empty loop just above runs the department enumerator until it returns false,
				// which resets it. This loop therefore always starts at the first department, even
				// if an earlier caller left the enumerator part-way through. Removing the drain
				// would make the result depend on earlier navigation.
				while (TargetNextDept())
				{
					string dummyType;
					GetDept(out dummyType, out name, out id, out typeId);
					// The loop stops at the first department with a non-empty name. If none has
					// one, name, id and typeId hold the last department's values, or the INST's
					// values when there are no departments.
					if (name != null && name != "")
					{
						break;
					}
				}
			}
        }

        /// <summary>
        /// <para>Get names of the organization and the department of the HCP/INST/DEPT reference at the current target.</para>
        /// </summary>
        /// <remarks>Will only get the first department if multiple are available at this level in the hierarchy.</remarks>
        /// <param name="nameOrg">Output parameter containing the name of the organization (HCP/INST).</param>
        /// <param name="nameDept">Output parameter containing the name of the department (HCP/INST/DEPT).</param>
        protected void GetOrgAndDept(out string nameOrg, out string nameDept)
        {
            nameOrg = null;
            nameDept = null;

            string id = null;
            string typeId = null;

			string dummy;
			bool isInst, isHCProf;

			GetHCP(out dummy, out isInst, out isHCProf);

			if (!isInst)
			{
				return;
			}
			
			TargetInst();
			GetInst(out nameOrg, out id, out typeId);

			while (TargetNextDept()) ;
			// Only the first department, in document order, is read. The drain above ensures this
			// is the first one and not the one after wherever the enumerator last stopped.
			if (TargetNextDept())
			{
				string dummyType;
				GetDept(out dummyType, out nameDept, out id, out typeId);
			}
        }

        /// <summary>
        /// <para>Get names of the organization and the first department that has a Health Enterprise Register id (HER) of the HCP/INST/DEPT reference at the current target.</para>
        /// </summary>
        /// <remarks>
        /// This method can only be used if the department information actually contains a HER reference.
        /// </remarks>
        /// <param name="nameOrg">Output parameter containing the name of the organization (HCP/INST).</param>
        /// <param name="nameDept">Output parameter containing the name of the department (HCP/INST/DEPT) with an HER-reference.</param>
        /// <param name="idDept">Output parameter containing the HER id.</param>
        protected void GetOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
        {
            nameOrg = null;
            nameDept = null;
            idDept = null;

            string id = null;
            string typeId = null;

			string dummy;
			bool isInst, isHCProf;

			GetHCP(out dummy, out isInst, out isHCProf);

			if (!isInst)
			{
				return;
			}
			
			TargetInst();
			GetInst(out nameOrg, out id, out typeId);

			while (TargetNextDept()) ;
			// This is one step, not a loop. Only the first department is examined, even if later
			// departments carry a HER id. If it has no HER id, idDept stays null while nameOrg and
			// nameDept are still filled in.
			if (TargetNextDept())
			{
				string dummyType;
				GetDept(out dummyType, out nameDept, out id, out typeId);
				// A HER id found directly on the department wins over any HER id among its
				// additional ids.
				if (typeId == "HER")
				{
					idDept = id;
					return;
				}

				while (GetNextAdditionalId(out id, out typeId)) ;
				// The drain above resets the department's additional-id enumerator, so the search
				// for a HER id covers all of them. The method returns on the first match, so a
				// department with several HER ids yields only the first one.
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
        /// Collect all available identifiers and their types on organizations 
        /// at the current target (HCP/INST/DEPT level) in the INST element.
        /// </summary>
        /// <returns></returns>
        protected OrgInst GetAllOrgIdsFromHCP()
        {
            string nameOrg;
            string id;
            string typeId;

            string dummy;
			bool isInst, isHCProf;

			GetHCP(out dummy, out isInst, out isHCProf);

            if (!isInst)
            {
                return null;
            }

            TargetInst();
            GetInst(out nameOrg, out id, out typeId);

            List<Identifier> idList = new List<Identifier>();

            if (id != null  && typeId != null)
            {
                idList.Add(new Identifier(id, typeId));
            }

            while (GetNextAdditionalId(out id, out typeId)) ;
            // As with departments, the empty loop above drains and resets the additional-id
            // enumerator, so this loop sees every additional id from the first. The INST's own id
            // is added before any additional ids.
            while (GetNextAdditionalId(out id, out typeId))
            {
                if (id != null && typeId != null)
                {
                    idList.Add(new Identifier(id, typeId));
                }
            }

            OrgIdent top = new OrgIdent(nameOrg, idList);

            List<OrgIdent> dept = new List<OrgIdent>();

            while (TargetNextDept()) ;
            // The department enumerator is drained first so every department is collected exactly
            // once, in document order. Each department becomes one OrgIdent with its main id first
            // and its additional ids after it.
            while (TargetNextDept())
            {
                string nameDept;
                // The first out parameter of GetDept is the department type, so nameDept receives
                // the type. nameOrg receives the department name and is used for this department's
                // OrgIdent.
                GetDept(out nameDept, out nameOrg, out id, out typeId);

                idList = new List<Identifier>();

                if (id != null && typeId != null)
                {
                    idList.Add(new Identifier(id, typeId));
                }

                while (GetNextAdditionalId(out id, out typeId)) ;
                // GetNextAdditionalId works on the current target, which is now the department.
                // These ids therefore belong to the department, not to the INST.
                while (GetNextAdditionalId(out id, out typeId))
                {
                    if (id != null && typeId != null)
                    {
                        idList.Add(new Identifier(id, typeId));
                    }
                }

                dept.Add(new OrgIdent(nameOrg, idList));
            }

            return new OrgInst(top, dept);
        }

        /// <summary>
        /// <para>Get name, id and type of a person referenced by the HCP at the current target.</para>
        /// </summary>
        /// <remarks>
        /// The method first tries to locate a reference to a human person (HCPERSON) on the route, and uses this if possible.
        /// Any other departments or organizations on the route is disregarded.
        /// </remarks>
        /// <param name="name">Output parameter containing the name of the person.</param>
        /// <param name="id">Output parameter containing the id for who&apos;s name is used.</param>
        /// <param name="typeId">Output parameter containing the id type for who&apos;s name is used.</param>
        protected void GetPerson(out string name, out string id, out string typeId)
        {
            name = null;
            id = null;
            typeId = null;

			string dummy;
			bool isInst, isHCProf;

			GetHCP(out dummy, out isInst, out isHCProf);

			// For an INST, the first HCPERSON with a non-empty name is used. If no HCPERSON
			// qualifies, the outputs hold the last one read, or null when there are none. The
			// HCPROF branch is never reached for an INST.
			if (isInst)
			{
				TargetInst();
				while (TargetNextHCPerson()) ;

				// The empty loop above drains and resets the HCPERSON enumerator, so the search
				// starts from the first person.
				while (TargetNextHCPerson())
				{
					GetHCPerson(out name, out id, out typeId);
					if (name != null && name != "")
					{
						return;
					}
				}

				return;
			}

				// When the HCP is not an INST, it is assumed to be an HCPROF. The profession type
				// returned by GetHCProf is discarded.
				TargetHCProf();
				string ignore;
				GetHCProf(out ignore, out name, out id, out typeId);
        }
		#endregion // Sender/receiver help methods

		#region Functionality
		#region ValidateMessage

        /// <summary>
        /// Validates the serialized message by the XML Schema with the message type 
        /// and throws a <see cref="System.Xml.Schema.XmlSchemaValidationException"/> if the message is not valid.
        /// </summary>
        public void Validate()
        {
            base.VerifySchema(this.SerializeMessage());
        }

		#endregion ValidateMessage

		#region MessageHandlerTargetingBase Members

		/// <summary>
		/// Returns the type of the serialized message.
		/// </summary>
		/// <value>Message type as a MessageType enumeration value.</value>
		/// <remarks>Returns MessageType.REKVISISJON</remarks>
		public MessageType MessageType
		{
			get { return MessageType.REKVISISJON; }
		}

		/// <summary>
		/// Returns the version of the structure of the serialized message.
		/// </summary>
		/// <value>MessageVersion enumeration value.</value>
		/// <remarks>Returns MessageVersion.v16</remarks>
		public MessageVersion MessageVersion
		{
			get { return MessageVersion.v16; }
		}
		#endregion

		#region IApprecInfoProvider Members

		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public string ExternalMessageTypeId
		{
			get
			{
				return "REKVISISJON";
			}
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public DateTime? DateOfBirth
		{
			get
			{
				// The save and restore around navigation keep the caller's current target
				// unchanged by reading this property. Every public query that navigates follows
				// the same pattern.
				SaveTargetStack(restorePoint);
				TargetServReq();
				TargetPatient();

				DateTime? dateOfBirth;
				DateTime? dateOfDeath;
				string basisForHealthServices;
				string name;
				string sex;
				string idByRequester;
				string offId;
				string typeOffid;
				GetPatient(out basisForHealthServices, out sex, out dateOfBirth, out dateOfDeath, out name, out idByRequester, out offId, out typeOffid);
				// The stack is restored before any return, so the derivation below cannot leave
				// the stack changed.
				RestoreTargetStack(restorePoint);

				// For an FNR, the date of birth is derived from the national id and takes
				// precedence over the explicit DateOfBirth element.
				if (typeOffid == "FNR" && !String.IsNullOrEmpty(offId))
				{
					return Converter.ToDateOfBirth(offId);
				}

				return dateOfBirth;
			}
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public string Personnummer
		{
			get
			{
				// Personnummer is the part after the six-digit date: for an 11-character id,
				// Substring(6) gives the last 5 characters. Fodselsnummer only returns
				// 11-character ids, so the substring is always in range.
				string fno = Fodselsnummer;
				return fno != null ? fno.Substring(6) : null;
			}
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public string Fodselsnummer 
		{ 
			get 
			{
                // Valid for NIPH and KUHR National Identity number according to
                // http://trinnvis.privilix.no/view/CODES/CL1032/nb/ 

                SaveTargetStack(restorePoint);
                TargetServReq();
                TargetPatient();

                DateTime? dateOfBirth;
                DateTime? dateOfDeath;
                string basisForHealthServices;
                string name;
                string sex;
                string idByRequester;
                string offId;
                string typeOffid;
                this.GetPatient(out basisForHealthServices, out sex, out dateOfBirth, out dateOfDeath, out name, out idByRequester, out offId, out typeOffid);
                RestoreTargetStack(restorePoint);

                // Only an 11-character offId is accepted. Any other length, null included, gives
                // null whatever its type.
                if (offId == null || offId.Length != 11)
                {
                    return null;
                }

                // The type comparison ignores case, so "fnr" and "FNR" are treated alike.
                string type = typeOffid.ToUpper();
                // FNR, DNR and HNR ids are returned as they stand. Any other identifier type gives
                // null even when the value has 11 characters.
                if (type == "FNR" || type == "DNR" || type == "HNR")
                {
                    return offId;
                }
                else
                {
                    return null;
                }
            }
		} 

		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public string MessageId
		{
			get
			{
				SaveTargetStack(restorePoint);

				string type;
				string version;
				string migVersion;
				DateTime genDate;
				string msgId;
				string status;
				GetRekvisisjon(out type, out version, out migVersion, out genDate, out msgId, out status);
				RestoreTargetStack(restorePoint);

				return msgId;
			}
		}
		
		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public string RefToParent
		{
			get
			{
				// REKVISISJON carries no parent reference, so none is reported.
				return null;
			}
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public string RefToConversation
		{
			get
			{
				// Likewise, no conversation reference is reported for this message type.
				return null;
			}
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public DateTime MessageDate
		{
			get
			{
				SaveTargetStack(restorePoint);

				string type;
				string version;
				string migVersion;
				DateTime genDate;
				string msgId;
				string status;
				GetRekvisisjon(out type, out version, out migVersion, out genDate, out msgId, out status);
				RestoreTargetStack(restorePoint);

				return genDate;
			}
		}

		#endregion

		#region IAppRecSupport Members

		/// <see cref="MessageTools_v1.Messages.AppRec.Interfaces.IAppRecSupport"/>
		public void SenderTopOrg(out string name, out string id, out string typeId)
		{
			SaveTargetStack(restorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			GetTopOrg(out name, out id, out typeId);
			RestoreTargetStack(restorePoint);
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.Interfaces.IAppRecSupport"/>
		public void SenderOrgAndDept(out string nameOrg, out string nameDept)
		{
			SaveTargetStack(restorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			GetOrgAndDept(out nameOrg, out nameDept);
			RestoreTargetStack(restorePoint);
		}

		/// <see cref="MessageTools_v1.Messages.Rekvisisjon.Interfaces.IRekvisisjonHandler"/>
		public void SenderIds(out OrgInst orgInst)
		{
			SaveTargetStack(restorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			orgInst = GetAllOrgIdsFromHCP();
			RestoreTargetStack(restorePoint);
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.Interfaces.IAppRecSupport"/>
		public void SenderPerson(out string name, out string id, out string typeId)
		{
			SaveTargetStack(restorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			GetPerson(out name, out id, out typeId);
			RestoreTargetStack(restorePoint);
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.Interfaces.IAppRecSupport"/>
		public void ReceiverTopOrg(out string name, out string id, out string typeId)
		{
			SaveTargetStack(restorePoint);
			TargetServReq();
			TargetServProvider();
			TargetHCP();
			GetTopOrg(out name, out id, out typeId);
			RestoreTargetStack(restorePoint);
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.Interfaces.IAppRecSupport"/>
		public void ReceiverOrgAndDeptWithHER(out string nameOrg, out string nameDept, out string idDept)
		{
			SaveTargetStack(restorePoint);
			TargetServReq();
			TargetServProvider();
			TargetHCP();
			GetOrgAndDeptWithHER(out nameOrg, out nameDept, out idDept);
			RestoreTargetStack(restorePoint);
		}

		/// <see cref="MessageTools_v1.Messages.Rekvisisjon.Interfaces.IRekvisisjonHandler"/>
        public void RecipientIds(out OrgInst orgInst, out List<OrgInst> others)
		{
			SaveTargetStack(restorePoint);
			TargetServReq();
			TargetServProvider();
			TargetHCP();
			orgInst = GetAllOrgIdsFromHCP();
			others = new List<OrgInst>();

			// After the service provider is read, the stack is reset to ServReq so the copy
			// receivers can be walked from there.
			TargetServReq();
			while (TargetNextCopyDest()) ;
			// The empty loop above drains and resets the copy-receiver enumerator. After each copy
			// receiver's HCP is read, the target goes back to ServReq so the next call advances to
			// the next sibling.
			while (TargetNextCopyDest())
			{
				TargetHCP();
				// A copy receiver whose HCP has no INST adds a null entry, because
				// GetAllOrgIdsFromHCP returns null for it.
				others.Add(GetAllOrgIdsFromHCP());
				TargetServReq();
			}
            RestoreTargetStack(restorePoint);
        }

		/// <see cref="MessageTools_v1.Messages.AppRec.Interfaces.IAppRecSupport"/>
		public void ReceiverPerson(out string name, out string id, out string typeId)
		{
			SaveTargetStack(restorePoint);
			TargetServReq();
			TargetServProvider();
			TargetHCP();
			GetPerson(out name, out id, out typeId);
			RestoreTargetStack(restorePoint);
		}

		/// <see cref="MessageTools_v1.Messages.Rekvisisjon.Interfaces.IRekvisisjonHandler"/>
        public bool Patient(
			out string name, 
            out DateTime? birthDate)
        { 
            SaveTargetStack(restorePoint);
            TargetServReq();

            // A message without a patient is an error here, unlike DateOfBirth and Fodselsnummer,
            // which assume a patient exists.
            if (!TargetPatient())
            {
                throw new MandatoryTagMissingException("Patient");
            }

            string basisForHealthServices;
            string gender;
            string offId;
            string typeOffId;
            string insuranceComp;
            DateTime? deathDate;
            GetPatient(out basisForHealthServices, out gender, out birthDate, out deathDate, out name, out insuranceComp, out offId, out typeOffId);

			RestoreTargetStack(restorePoint);

            // Always true on success. A missing patient throws instead of returning false.
            return true;
        }
		#endregion

		#region IAppRecProvider Members
		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public void SetAppRecReceiver(IAppRecHandler appRec)
		{
			// The receipt goes back to the requester, so the receiver details come from the
			// requester's HCP.
			SaveTargetStack(restorePoint);
			TargetServReq();
			TargetRequester();
			TargetHCP();
			string medSpeciality;
			bool isInst;
			bool isHCProf;
			GetHCP(out medSpeciality, out isInst, out isHCProf);
			// The speciality is set before the structure is copied, so that AddReceiver creates
			// the receipt element SetHCP then fills.
			appRec.AddReceiver(medSpeciality);
			SetHCP(appRec); 
			RestoreTargetStack(restorePoint);
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public void SetAppRecSender(IAppRecHandler appRec)
		{
			// The receipt's sender is the party that received this request: the service provider.
			// Its speciality is taken from the service provider even when a copy receiver supplies
			// the rest.
			SaveTargetStack(restorePoint);
			TargetServReq();
			TargetServProvider();
			TargetHCP();
			string medSpeciality;
			bool isInst;
			bool isHCProf;
			GetHCP(out medSpeciality, out isInst, out isHCProf);
			appRec.AddSender(medSpeciality); 

			// Try to set the sender from a copy receiver matching our own organization identification

			if (!FindAndSetOtherReceiverFromMyOrganizationIdents(appRec)) 
			{
				// backup: If no copy receiver matches our own organization,
				// the service provider of the message is used.
				SetHCP(appRec);
			}
			
			RestoreTargetStack(restorePoint);
		}

		private bool FindAndSetOtherReceiverFromMyOrganizationIdents(IAppRecHandler appRec)
		{
			// With no identifiers configured there is nothing to match, so the caller falls back
			// to the service provider.
			if (MyOrganizationIdents == null)
			{
				return false;
			}

			// Identifiers are tried in the order of MyOrganizationIdents, and the first that
			// matches any copy receiver decides.
			foreach (OrganizationIdent ident in MyOrganizationIdents)
			{
				XmlClasses.CopyDest copyDest = FindIdentInOtherReceivers(ident);
				if (copyDest != null && copyDest.Hcp != null)
				{
					// The matched copy receiver's HCP is pushed onto the current stack. The
					// caller's RestoreTargetStack removes it.
					PushTarget(copyDest.Hcp);
					SetHCP(appRec); 
					return true;
				}
			}

			return false;
		}

		private XmlClasses.CopyDest FindIdentInOtherReceivers(OrganizationIdent ident)
		{
			// This reads _message.__ServReq directly, so it needs a ServReq. SetAppRecSender has
			// already targeted one before calling it.
			if (_message.__ServReq.__CopyDestCollection == null)
			{
				return null;
			}
		
			foreach (XmlClasses.CopyDest copyDest in _message.__ServReq.__CopyDestCollection)
			{
				// Only copy receivers with an INST can match; HCPROF-only copy receivers are never
				// compared.
				if (copyDest.Hcp != null && copyDest.Hcp.Inst != null)
				{
					XmlClasses.Inst inst = copyDest.Hcp.Inst;
					// A match needs both the identifier type and the value to be equal, compared
					// exactly. The INST's main id is checked before its additional ids.
					if (ident.TypeId == GetCSValue(inst.__TypeId) && ident.IdentValue == inst.__Id)
					{
						return copyDest;
					}
					
					XmlClasses.AdditionalIdCollection additionalIds = inst.AdditionalIdCollection;
					if (additionalIds != null)
					{
						foreach (XmlClasses.AdditionalId id in additionalIds)
						{
							if (ident.TypeId == GetCSValue(id.__Type) && ident.IdentValue == id.__Id)
							{
								return copyDest;
							}
						}
					}
				}
			}

			return null;
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public void SetOriginalMsgId(IAppRecHandler appRec)
		{
			// The receipt refers back to this message by type, generation date and the
			// version-dependent id from OriginalMsgId.
			appRec.AddOriginalMsgId(this.ExternalMessageTypeId, this.MessageDate, this.OriginalMsgId);
		}

		/// <see cref="MessageTools_v1.Messages.AppRec.IApprecInfoProvider"/>
		public string OriginalMsgId
		{
			get
			{
				string msgId = null;

				if (_message != null)
				{
					// For v1.6 the message id comes from the head of the message. For other
					// versions a non-empty ServReq id is used, and if that is absent msgId stays
					// null.
					if (_message.MIGversion == "v1.6 2012-02-15")
					{
						msgId = _message.__MsgId;
					}
					else if (_message.__ServReq != null && !string.IsNullOrEmpty(_message.__ServReq.__Id))
					{
						return _message.__ServReq.__Id;
					}
				}
				else
				{
					// This branch needs _message to be null. The constructors always set it, and
					// the MessageId getter reads it through PushRekvisisjon.
					msgId = MessageId;
				}

				return msgId;
			}
		}
		#endregion

        /// <summary>
        /// Returns weather an appRec for this message type initialy should be sent
        /// </summary>
        /// <value>Always true for this message type</value>
        public bool CreateAppRec
        {
            get { return true; }
        }
		#endregion

		#region Methods per Tag
		#region MessageHead

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element Message and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Message.
		/// </remarks>
		/// <param name="type">The type of the message.</param>
		/// <param name="MsgVersion">'MsgVersion is always 'v1.6 2012-02-15' and is obsolete from 1.6.</param>
		/// <param name="MIGversion">The version of the message, which is 'v1.6 2012-02-15'.</param>
		/// <param name="genDate">The date the message was generated.</param>
		/// <param name="msgId">The id of the message.</param>
		/// <param name="status">The status of the message.</param>
		public void GetRekvisisjon(
			out string type,
			out string MsgVersion,
			out string MIGversion,
			out DateTime genDate,
			out string msgId,
			out string status)
		{
			XmlClasses.Message message = PushRekvisisjon();
			type = GetCSValue(message.__Type);
			MsgVersion = message.__MsgVersion;
			MIGversion = message.__MIGversion;
			// Calling .Value makes GenDate mandatory. A message without it throws here, and so do
			// MessageDate and everything built on it.
			genDate = GetTSValue(message.__GenDate).Value;
			msgId = message.__MsgId;
			status = GetCSValue(message.__Status);
		}

		/// <summary>
		/// Create a Mig 7 REKVISISJON message element Message and its direct properties.
		/// </summary>
		/// <param name="status">The status of the message.</param>
		public void CreateRekvisisjon(string status)
		{
			// A new GUID is used as the message id when the caller supplies none, so each created
			// message gets a distinct id.
			CreateRekvisisjon(Guid.NewGuid().ToString(), status);
		}

		/// <summary>
		/// Create a Mig 7 REKVISISJON message element Message and its direct properties.
		/// </summary>
		/// <param name="msgId">The id of the message.</param>
		/// <param name="status">The status of the message.</param>
		public void CreateRekvisisjon(string msgId, string status)
		{
			XmlClasses.Message message = PushRekvisisjon();
			message.__Type = GetCS(MessageCode.KithCode.code_8279_MeldingensFunksjon , "REKVISISJON");
			// Both version fields are fixed to v1.6, matching the namespace used for
			// serialization.
			message.__MsgVersion = "v1.6 2012-02-15";
			message.__MIGversion = "v1.6 2012-02-15";
			// The generation time is local time at the moment of creation, not a value supplied by
			// the caller.
			message.__GenDate = GetTS(DateTime.Now);
			message.__MsgId = msgId;
			message.__Status = GetCS(MessageCode.KithCode.code_8323_StatusPaaMelding , status);
		}
		#endregion // MessageHead

		#region ServReq

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element ServReq and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element ServReq.
		/// </remarks>
		/// <param name="servType">The type of service.</param>
		/// <param name="issueDate">The date the request was issued.</param>
		/// <param name="paymentCat">The expected debitor of the service provided.</param>
		/// <param name="reqComment">Comment on the service provided.</param>
		/// <param name="ack">Wether an answer is requested or not.</param>
		/// <param name="msgDescr">
		/// States weather the referral is submitted for assessment, follow-up visit or for the same condition;
		/// emergency, acute or waiting list; specialized referral or community referral
		/// </param>
		/// <param name="id">Internal id of the service. Could be the same as the message id.</param>
		public void GetServReq(
			out string servType,
			out DateTime? issueDate,
			out string paymentCat,
			out string reqComment,
			out string ack,
			out string msgDescr,
			out string id)
		{
			XmlClasses.ServReq servReq = GetTarget<XmlClasses.ServReq>();
			servType = GetCSValue(servReq.__ServType);
			issueDate = GetTSValue(servReq.__IssueDate);
			paymentCat = GetCSValue(servReq.__PaymentCat);
			reqComment = servReq.__ReqComment;
			ack = GetCSValue(servReq.__Ack);
			msgDescr = GetCSValue(servReq.__MsgDescr);
			id = servReq.__Id;
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element ServReq and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element ServReq.
		/// </remarks>
		/// <param name="servType">The type of service.</param>
		/// <param name="issueDate">The date the request was issued.</param>
		/// <param name="paymentCat">The expected debitor of the service provided.</param>
		/// <param name="reqComment">Comment on the service provided.</param>
		/// <param name="ack">Wether an answer is requested or not.</param>
		/// <param name="msgDescr">
		/// States weather the referral is submitted for assessment, follow-up visit or for the same condition;
		/// emergency, acute or waiting list; specialized referral or community referral
		/// </param>
		/// <param name="id">Internal id of the service. Could be the same as the message id.</param>
		public void AddServReqTarget(
			string servType,
			DateTime? issueDate,
			string paymentCat,
			string reqComment,
			string ack,
			string msgDescr,
			string id
			)
		{
			XmlClasses.Message message = PushRekvisisjon();
			XmlClasses.ServReq servReq = new XmlClasses.ServReq();
			servReq.__ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype , servType);
			servReq.__IssueDate = GetTS(issueDate);
			servReq.__PaymentCat = GetCS(MessageCode.KithCode.code_8426_Debitor , paymentCat);
			servReq.__ReqComment = reqComment;
			servReq.__Ack = GetCS(MessageCode.KithCode.code_7304_Meldingsbekreftelse , ack);
			servReq.__MsgDescr = GetCS(MessageCode.KithCode.code_8455_Henvisningstype , msgDescr);
			servReq.__Id = id;
			// Assigning replaces any existing ServReq, together with all its children. The new
			// ServReq becomes the target for the Add* calls that follow.
			message.__ServReq = servReq;
			PushTarget(servReq);
		}
		#endregion ServReq

		#region Patient

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element Patient and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Patient.
		/// </remarks>
		/// <param name="basisForHealthServices">Basis of authority for healthcare measures.</param>
		/// <param name="sex">Sex.</param>
		/// <param name="dateOfBirth">Date of birth.</param>
		/// <param name="dateOfDeath">Date of death.</param>
		/// <param name="name">Name.</param>
		/// <param name="idByRequester">Identifier given by the requester.</param>
		/// <param name="offId">
		///		Identifier registered by a governmental office
		///		Rule: Shall be present if typeOffId is present.
		/// </param>
		/// <param name="typeOffId">
		///		The type of the identifier in offId. 
		///		Rule: Shall be present if offId is present.
		/// </param>
		public void GetPatient
			(
			out string basisForHealthServices,
			out string sex,
			out DateTime? dateOfBirth,
			out DateTime? dateOfDeath,
			out string name,
			out string idByRequester,
			out string offId,
			out string typeOffId)
		{
			XmlClasses.Patient patient = GetTarget<XmlClasses.Patient>();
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
		/// Create a Mig 5.1 REKVISISJON message element Patient and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Patient.
		/// </remarks>
		/// <param name="basisForHealthServices">Basis of authority for healthcare measures.</param>
		/// <param name="sex">Sex.</param>
		/// <param name="dateOfBirth">Date of birth.</param>
		/// <param name="dateOfDeath">Date of death.</param>
		/// <param name="name">Name.</param>
		/// <param name="idByRequester">Identifier given by the requester.</param>
		/// <param name="offId">
		///		Identifier registered by a governmental office
		///		Rule: Shall be present if typeOffId is present.
		/// </param>
		/// <param name="typeOffId">
		///		The type of the identifier in offId. 
		///		Rule: Shall be present if offId is present.
		/// </param>
		public void AddPatientTarget
			(
			string basisForHealthServices,
			string sex,
			DateTime? dateOfBirth,
			DateTime? dateOfDeath,
			string name,
			string idByRequester,
			string offId,
			string typeOffId)
		{
			XmlClasses.IPatientParent parent = GetTarget<XmlClasses.IPatientParent>();
			XmlClasses.Patient patient = new XmlClasses.Patient();
			patient.__BasisForHealthServices = GetCS(MessageCode.KithCode.code_8246_Refusjonsgrunnlag , basisForHealthServices);
			patient.__Sex = GetCS(MessageCode.KithCode.code_3101_Kjonn , sex);
			patient.__DateOfBirth = GetTS(dateOfBirth);
			patient.__DateOfDeath = GetTS(dateOfDeath);
			patient.__Name = name;
			patient.__IdByRequester = idByRequester;
			patient.__OffId = offId;
			patient.__TypeOffId = GetCS(MessageCode.KithCode.code_8327_OffisiellPersonidentifikasjon , typeOffId);
			// The patient replaces any patient already on the parent, not merged with it.
			parent.Patient = patient;
			PushTarget(patient);
		}
		#endregion Patient

		#region Address
		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element Address and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Address.
		/// </remarks>
		/// <param name="type">Specification of address type.</param>
		/// <param name="streetAdr">Address.</param>
		/// <param name="postalCode">Ziptown code.</param>
		/// <param name="city">Place.</param>
		/// <param name="county">Municipality number.</param>
		/// <param name="country">Country code.</param>
		/// <param name="cityDistr">Code for urban areas.</param>
		public void GetAddress
			(
			out string type,
			out string streetAdr,
			out string postalCode,
			out string city,
			out string county,
			out string country,
			out string cityDistr)
		{
			XmlClasses.Address address = GetTarget<XmlClasses.Address>();
			type = GetCSValue(address.__Type);
			streetAdr = address.__StreetAdr;
			postalCode = address.__PostalCode;
			city = address.__City;
			county = GetCSValue(address.__County);
			country = GetCSValue(address.__Country);
			cityDistr = GetCSValue(address.__CityDistr);
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element Address and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Address.
		/// </remarks>
		/// <param name="type">Specification of address type.</param>
		/// <param name="streetAdr">Address.</param>
		/// <param name="postalCode">Ziptown code.</param>
		/// <param name="city">Place.</param>
		/// <param name="county">Municipality number.</param>
		/// <param name="country">Country code.</param>
		/// <param name="cityDistr">Code for urban areas.</param>
		/// <param name="cityDistrText">Display name for cityDistr."</param>
		public void AddAddress
			(
			string type,
			string streetAdr,
			string postalCode,
			string city,
			string county,
			string country,
			string cityDistr,
			string cityDistrText)
		{
			XmlClasses.IAddressParent parent = GetTarget<XmlClasses.IAddressParent>();
			XmlClasses.Address address = new XmlClasses.Address();
			address.__Type = GetCS(MessageCode.KithCode.code_3401_Adressetype , type);
			address.__StreetAdr = streetAdr;
			address.__PostalCode = postalCode;
			address.__City = city;
			address.__County = GetCS(MessageCode.KithCode.code_3402_Kommunenummer , county);
			address.__Country = GetCS(MessageCode.KithCode.code_9043_Landkoder , country);
            // CityDistr is only written when a code is given. Its value is expanded to a full OID
            // through MessageCode, and its display text is taken as it stands.
            if (cityDistr != null)
            {
                address.__CityDistr = new Kith.XmlClasses.CS();
                address.__CityDistr.__V = MessageCode.GetFullOID(cityDistr);
                address.__CityDistr.__DN = cityDistrText;
            }
			// Address is not pushed as a target, unlike most Add* methods. The target stays on the
			// parent.
			parent.Address = address;
		}
		#endregion Address

		#region TeleAddress
		#region Navigation

		/// <summary>
		/// Get the next value of the Mig 5.1 REKVISISJON type TeleAddress.
		/// </summary>
		/// <remarks>
		/// Each call returns the next TeleAddress element, 
		/// until all the elements are returned <code>false</code> is returned. 
		/// The enumerator is then reset, so the next call starts from the beginning again.
		/// </remarks>
		/// <param name="teleAddress">The next element</param>
		/// <returns><code>True</code> if an element is returned</returns>
		public bool GetNextTeleAddress(out string teleAddress)
		{
			teleAddress = null;
			System.Collections.IEnumerator teleAddressEnumerator = GetTarget<XmlClasses.ITeleAddressCollectionParent>().TeleAddressEnumerator;
			if (teleAddressEnumerator == null)
			{
				return false;
			}

			// On exhaustion the enumerator is reset and false is returned. A full loop over
			// GetNextTeleAddress can then be repeated. A loop that stops early leaves the next
			// call mid-sequence.
			if (!teleAddressEnumerator.MoveNext())
			{
				teleAddressEnumerator.Reset();
				return false;
			}

			Kith.XmlClasses.URL url = (Kith.XmlClasses.URL) teleAddressEnumerator.Current;

			// A null entry in the collection still counts as an element: true is returned with
			// teleAddress null, so loops do not stop early on it.
			if (url != null)
			{
				teleAddress = url.__V;
			}

			return true;
		} 
		#endregion

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element TeleAddress and its direct properties.
		/// </summary>
		/// <param name="teleAddress">Element content.</param>
		public void AddTeleAddress(string teleAddress)
		{
			XmlClasses.ITeleAddressCollectionParent patParent = GetTarget<XmlClasses.ITeleAddressCollectionParent>();
			if (patParent.TeleAddressCollection == null)
			{
				patParent.TeleAddressCollection = new XmlClasses.URLCollection();
			}
			patParent.TeleAddressCollection.Add(new Kith.XmlClasses.URL(teleAddress));
		}
		#endregion TeleAddress

		#region Requester

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element Requester and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Requester.
		/// </remarks>
		/// <param name="role">Message sender role.</param>
		public void GetRequester(out string role)
		{
			XmlClasses.Requester requester = GetTarget<XmlClasses.Requester>();
			role = GetCSValue(requester.__Role);
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element Requester and its direct properties.
		/// </summary>
		public void AddRequesterTarget()
		{
			XmlClasses.IRequesterParent parent = GetTarget<XmlClasses.IRequesterParent>();
			XmlClasses.Requester requester = new XmlClasses.Requester();
			requester.__Role = new Kith.XmlClasses.CS();
			// The requester role is fixed to the REQ code. Callers cannot choose it.
			requester.__Role.__V = "REQ";
			requester.__Role.__DN = "Rekvirent";
			parent.Requester = requester;
			PushTarget(requester);
		}
		#endregion Requester

		#region ServProvider

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element ServProvider and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element ServProvider.
		/// </remarks>
		/// <param name="role">Message receiver role.</param>
		public void GetServProvider(out string role)
		{
			XmlClasses.ServProvider servProvider = GetTarget<XmlClasses.ServProvider>();
			role = GetCSValue(servProvider.__Role);
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element ServProvider and its direct properties.
		/// </summary>
		public void AddServProviderTarget()
		{
			XmlClasses.IServProviderParent parent = GetTarget<XmlClasses.IServProviderParent>();
			XmlClasses.ServProvider servProvider = new XmlClasses.ServProvider();
			servProvider.__Role = new Kith.XmlClasses.CS();
			// The service provider role is fixed to the SPR code.
			servProvider.__Role.__V = "SPR";
			servProvider.__Role.__DN = "Tjenesteyter";
			parent.ServProvider = servProvider;
			PushTarget(servProvider);
		}
		#endregion ServProvider

		#region HCP

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element HCP and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element HCP.
		/// </remarks>
		/// <param name="medSpeciality">Speciality.</param>
		/// <param name="isInst">
		///		True id HCP contains an INST element
		///		Business rule: Only one of isInst and isHCProf may be true.
		/// </param>
		/// <param name="isHCProf">
		///		True id HCP contains an HCPROF element
		///		Business rule: Only one of isInst and isHCProf may be true.
		/// </param>
		public void GetHCP(out string medSpeciality, out bool isInst, out bool isHCProf)
		{
			XmlClasses.HCP hCP = GetTarget<XmlClasses.HCP>();
			medSpeciality = GetCVValue(hCP.__MedSpeciality);
			// The two flags are computed independently. If an HCP holds both elements, both are
			// true, and the callers in this class then take the INST path.
			isInst = hCP.__Inst != null;
			isHCProf = hCP.__HCProf != null;
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element HCP and its direct properties.
		/// </summary>
		/// <param name="medSpeciality">Speciality.</param>
		public void AddHCPTarget(string medSpeciality)
		{
			XmlClasses.IHCPParent parent = GetTarget<XmlClasses.IHCPParent>();
			XmlClasses.HCP hCP = new XmlClasses.HCP();
			hCP.__MedSpeciality = GetCV(MessageCode.KithCode.code_8451_Fagomraade , medSpeciality);
			// Setting Hcp replaces an existing HCP on the same parent.
			parent.Hcp = hCP;
			PushTarget(hCP);
		}
		#endregion HCP

		#region Inst

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element Inst and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Inst.
		/// </remarks>
		/// <param name="name">Organization name.</param>
		/// <param name="id">Organization identifier.</param>
		/// <param name="typeId">Type of organization identifier.</param>
		public void GetInst(out string name, out string id, out string typeId)
		{
			XmlClasses.Inst inst = GetTarget<XmlClasses.Inst>();
			name = inst.__Name;
			id = inst.__Id;
			typeId = GetCSValue(inst.__TypeId);
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element Inst and its direct properties.
		/// </summary>
		/// <param name="name">Organization name.</param>
		/// <param name="id">Organization identifier.</param>
		/// <param name="typeId">Type of organization identifier.</param>
		public void AddInstTarget(string name, string id, string typeId)
		{
			XmlClasses.IInstParent parent = GetTarget<XmlClasses.IInstParent>();
			XmlClasses.Inst inst = new XmlClasses.Inst();
			inst.__Name = name;
			inst.__Id = id;
			inst.__TypeId = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon , typeId);
			parent.Inst = inst;
			PushTarget(inst);
		}
		#endregion Inst

		#region HCProf

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element HCProf and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element HCProf.
		/// </remarks>
		/// <param name="type">Category of healthcare personnel.</param>
		/// <param name="name">Name of healthcare personnel</param>
		/// <param name="id">Healthcare personnels identifier.</param>
		/// <param name="typeId">Type of Healthcare personnels identifier.</param>
		public void GetHCProf
			(
			out string type,
			out string name,
			out string id,
			out string typeId)
		{
			XmlClasses.HCProf hCProf = GetTarget<XmlClasses.HCProf>();
			type = GetCSValue(hCProf.__Type);
			name = hCProf.__Name;
			id = hCProf.__Id;
			typeId = GetCSValue(hCProf.__TypeId);
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element HCProf and its direct properties.
		/// </summary>
		/// <param name="type">Category of healthcare personnel.</param>
		/// <param name="name">Name of healthcare personnel</param>
		/// <param name="id">Healthcare personnels identifier.</param>
		/// <param name="typeId">Type of Healthcare personnels identifier.</param>
		public void AddHCProfTarget(string type, string name, string id, string typeId)
		{
			XmlClasses.IHCProfParent parent = GetTarget<XmlClasses.IHCProfParent>();
			XmlClasses.HCProf hCProf = new XmlClasses.HCProf();
			hCProf.__Type = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell,type);
			hCProf.__Name = name;
			hCProf.__Id = id;
			hCProf.__TypeId = GetCS(MessageCode.KithCode.code_8241_TypeIdentifikasjonAvPersonIHelsevesenet, typeId);
			parent.HCProf = hCProf;
			PushTarget(hCProf);
		}
		#endregion HCProf

		#region Dept

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element Dept and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Dept.
		/// </remarks>
		/// <param name="type">Type of department</param>
		/// <param name="name">Department name.</param>
		/// <param name="id">Department identifier.</param>
		/// <param name="typeId">Type of department identifier.</param>
		public void GetDept
			(
			out string type,
			out string name,
			out string id,
			out string typeId)
		{
			XmlClasses.Dept dept = GetTarget<XmlClasses.Dept>();
			type = GetCSValue(dept.__Type);
			name = dept.__Name;
			id = dept.__Id;
			typeId = GetCSValue(dept.__TypeId);
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element Dept and its direct properties.
		/// </summary>
		/// <param name="type">Type of department</param>
		/// <param name="name">Department name.</param>
		/// <param name="id">Department identifier.</param>
		/// <param name="typeId">Type of department identifier.</param>
		public void AddDeptTarget(string type, string name, string id, string typeId)
		{
			XmlClasses.IDeptCollectionParent instParent = GetTarget<XmlClasses.IDeptCollectionParent>();
			// The Dept type, when given, is stored together with name, id and id type.
			XmlClasses.Dept dept = new XmlClasses.Dept();
			if (type != null)
			{
				dept.__Type = new Kith.XmlClasses.CS();
				dept.__Type.__V = type;
			}
			dept.__Name = name;
			dept.__Id = id;
			dept.__TypeId = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon, typeId);
			if (instParent.DeptCollection == null)
			{
				instParent.DeptCollection = new XmlClasses.DeptCollection();
			}
			// Departments are appended, so calling this again under the same INST adds siblings in
			// call order.
			instParent.DeptCollection.Add(dept);
			PushTarget(dept);
		}
		#endregion Dept

		#region HCPerson

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element HCPerson and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element HCPerson.
		/// </remarks>
		/// <param name="name">Person name.</param>
		/// <param name="id">Person identifier.</param>
		/// <param name="typeId">Type of person identifier.</param>
		public void GetHCPerson(out string name, out string id, out string typeId)
		{
			XmlClasses.HCPerson person = GetTarget<XmlClasses.HCPerson>();
			name = person.__Name;
			id = person.__Id;
			typeId = GetCSValue(person.__TypeId);
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element HCPerson and its direct properties.
		/// </summary>
		/// <param name="name">Person name.</param>
		/// <param name="id">Person identifier.</param>
		/// <param name="typeId">Type of person identifier.</param>
		public void AddHCPersonTarget(string name, string id, string typeId)
		{
			XmlClasses.IHCPersonCollectionParent instParent = GetTarget<XmlClasses.IHCPersonCollectionParent>();
			XmlClasses.HCPerson hCPerson = new XmlClasses.HCPerson();
			hCPerson.__Name = name;
			hCPerson.__Id = id;
			hCPerson.__TypeId = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon, typeId);
			if (instParent.HCPersonCollection == null)
			{
				instParent.HCPersonCollection = new XmlClasses.HCPersonCollection();
			}
			instParent.HCPersonCollection.Add(hCPerson);
			PushTarget(hCPerson);
		}
		#endregion HCPerson

		#region AdditionalId
		#region Navigation
		/// <summary>
		/// Get the next element  in the Mig 5.1 REKVISISJON type AdditionalId
		/// which exists on more than one targeted place in the Mig 5.1 REKVISISJON message.
		/// </summary>
		/// <remarks>
		/// Each call returns the next AdditionalId element, 
		/// until all the elements are returned <code>false</code> is returned. 
		/// The enumerator is then reset, so the next call starts from the beginning again.
		/// </remarks>
		/// <param name="id">Identifier in addition to FNR.</param>
		/// <param name="type">Type of identifier.</param>
		/// <returns><code>True</code> if an element is returned.</returns>
		public bool GetNextAdditionalId(out string id, out string type)
		{
			id = null;
			type = null;

			System.Collections.IEnumerator additionalIdEnumerator = this.GetTarget<XmlClasses.IAdditionalIdCollectionParent>().AdditionalIdEnumerator;
			if (additionalIdEnumerator == null)
			{
				return false;
			}

			// The Reset on exhaustion is what the empty "drain" loops elsewhere in this class rely
			// on to restart enumeration from the beginning.
			if (!additionalIdEnumerator.MoveNext())
			{
				additionalIdEnumerator.Reset();
				return false;
			}

			XmlClasses.AdditionalId additionalId = (XmlClasses.AdditionalId)additionalIdEnumerator.Current;
			// As with tele addresses, a null entry yields true with null id and type. Callers that
			// collect ids skip these by checking for null.
			if (additionalId != null)
			{
				id = additionalId.__Id;
				type = GetCSValue(additionalId.__Type);
			}
			return true;
		}
		#endregion

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON instance of type AdditionalId and its direct properties.
		/// </summary>
		/// <remarks>
		/// This method may be called several times, under the same parent.
		/// </remarks>
		/// <param name="id">Identifier in addition to FNR.</param>
		/// <param name="type">Type of identifier.</param>
		public void AddAdditionalId(string id, string type)
		{
			XmlClasses.IAdditionalIdCollectionParent parent = GetTarget<XmlClasses.IAdditionalIdCollectionParent>();
			XmlClasses.AdditionalId additionalId = new XmlClasses.AdditionalId();
			additionalId.__Id = id;
			additionalId.__Type = GetCS(MessageCode.KithCode.code_8268_TypeIdentifikasjon, type);
			if (parent.AdditionalIdCollection == null)
			{
				parent.AdditionalIdCollection = new XmlClasses.AdditionalIdCollection();
			}
			parent.AdditionalIdCollection.Add(additionalId);
		}
		#endregion AdditionalId

		#region Observation

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element Observation and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Observation.
		/// </remarks>
		/// <param name="description">Description of a single observation.</param>
		/// <param name="comment">Comment on a single observation or description.</param>
		public void GetObservation(out string description, out string comment)
		{
			XmlClasses.InfItem infItem = GetTarget<XmlClasses.InfItem>();
			// Observation is optional on InfItem, so a missing one throws instead of returning
			// nulls. Call GetInfItem first and check hasObservation.
			if (infItem.__Observation == null)
			{
				throw new MandatoryTagMissingException("Observation");
			}

			description =
				infItem.__Observation.__Description != null ?
				infItem.__Observation.__Description.ToString() :
				null;

			comment =
				infItem.__Observation.__Comment != null ?
				infItem.__Observation.__Comment.TextResultValue :
				null;

		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element Observation and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Observation.
		/// </remarks>
		/// <param name="description">Description of a single observation.</param>
		/// <param name="comment">Comment on a single observation or description.</param>
		public void AddObservation(string description, string comment)
		{
			XmlClasses.InfItem infItem = GetTarget<XmlClasses.InfItem>();
			XmlClasses.Observation observation = new XmlClasses.Observation();
			observation.__Description = description;
			// A Comment object is always created, even when comment is null, so the element is
			// written empty instead of being left out.
			observation.__Comment = new XmlClasses.Comment();
			observation.__Comment.TextResultValue = comment;
			// Only one observation per InfItem: this replaces any observation already there. The
			// target does not change.
			infItem.__Observation = observation;
		}
		#endregion Observation

		#region InfItem
		#region Navigation

		/// <summary>
		/// Change target to the next element  in the Mig 5.1 REKVISISJON type InfItem.
		/// </summary>
		/// <remarks>
		/// Each call changes the target to the next InfItem element, 
		/// until all the elements are returned <code>false</code> is returned. 
		/// The enumerator is then reset, so the next call starts from the beginning again.
		/// </remarks>
		/// <returns><code>True</code> if the target is changed.</returns>
		public bool TargetNextInfItem()
		{
			// If the current target is already an InfItem, it is stepped out of first. Repeated
			// calls then advance from the Patient level instead of looking for InfItems inside an
			// InfItem.
			StepOutIfCurrentTargetTypeOf<XmlClasses.InfItem>();
			XmlClasses.Patient target = GetTarget<XmlClasses.Patient>();
			System.Collections.IEnumerator enumerator = target.InfItemEnum;
			return TargetNext(target.__InfItemCollection, ref enumerator);
		}
		#endregion

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element InfItem and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element InfItem.
		/// </remarks>
		/// <param name="type">Type of clinical finding.</param>
		/// <param name="startDateTime">Clinical time interval in which this finding was made, start time / point in time.</param>
		/// <param name="endDateTime">Endpoint of the time interval.</param>
		/// <param name="orgDate">Date the finding was made.</param>
		/// <param name="hasObservation">Returns a flag denoting the presence or absence of an Observation element.</param>
		public void GetInfItem
			(
			out string type,
			out DateTime? startDateTime,
			out DateTime? endDateTime,
			out DateTime? orgDate,
			out bool hasObservation)
		{
			XmlClasses.InfItem infItem = GetTarget<XmlClasses.InfItem>();
			orgDate = GetTSValue(infItem.__OrgDate);
			endDateTime = GetTSValue(infItem.__EndDateTime);
			startDateTime = GetTSValue(infItem.__StartDateTime);
			type = GetCSValue(infItem.__Type);
			hasObservation = infItem.__Observation != null;
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element InfItem and its direct properties.
		/// </summary>
		/// <param name="type">Type of clinical finding.</param>
		/// <param name="startDateTime">Clinical time interval in which this finding was made, start time / point in time.</param>
		/// <param name="endDateTime">Endpoint of the time interval.</param>
		/// <param name="orgDate">Date the finding was made.</param>
		public void AddInfItemTarget
			(
			string type,
			DateTime? startDateTime,
			DateTime? endDateTime,
			DateTime? orgDate)
		{
			XmlClasses.Patient patParent = GetTarget<XmlClasses.Patient>();
			XmlClasses.InfItem infItem = new XmlClasses.InfItem();
			infItem.__Type = GetCS(MessageCode.KithCode.code_8233_KliniskOpplysning , type);
			infItem.__StartDateTime = GetTS(startDateTime);
			infItem.__EndDateTime = GetTS(endDateTime);
			infItem.__OrgDate = GetTS(orgDate);
			// The collection is created on first use. Later calls append to it, so several
			// InfItems keep their call order.
			CollectionHelper.InitCollection(ref patParent.__InfItemCollection);
			patParent.__InfItemCollection.Add(infItem);
			PushTarget(infItem);
		}
		#endregion InfItem

		#region Comment
		/// <summary>
		/// Change target to the next element in the Mig 5.1 REKVISISJON type Comment.
		/// </summary>
		/// <remarks>
		/// Each call changes the target to the next Comment element, 
		/// until all the elements are returned <code>false</code> is returned. 
		/// The enumerator is then reset, so the next call starts from the beginning again.
		/// </remarks>
		/// <returns><code>True</code> if the target is changed.</returns>
		public bool TargetNextComment()
		{
			StepOutIfCurrentTargetTypeOf<XmlClasses.Comment>();
			XmlClasses.ICommentCollectionParent target = GetTarget<XmlClasses.ICommentCollectionParent>();
			System.Collections.IEnumerator enumerator = target.CommentEnum;
			return TargetNext(target.CommentCollection, ref enumerator);
		}

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element Comment and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element Comment.
		/// </remarks>
		/// <param name="heading">Heading of comment.</param>
		/// <param name="textResultValue">Comment in free text.</param>
		public void GetComment
			(
			out string heading,
			out string textResultValue)
		{
			XmlClasses.Comment comment = GetTarget<XmlClasses.Comment>();
			textResultValue = comment.__TextResultValue;
			heading = GetCSValue(comment.__Heading);
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element Comment and its direct properties.
		/// </summary>
		/// <param name="heading">Heading of comment.</param>
		/// <param name="textResultValue">Comment in free text.</param>
		public void AddCommentTarget(string heading, string textResultValue)
		{
			XmlClasses.ICommentCollectionParent commentParent = GetTarget<XmlClasses.ICommentCollectionParent>();
			XmlClasses.Comment comment = new XmlClasses.Comment();
			comment.__Heading = GetCS(MessageCode.KithCode.code_8231_typeTekstsvar , heading);
			comment.__TextResultValue = textResultValue;
			// The comment collection is created on first use. Each call appends a new comment and
			// targets it.
			if (commentParent.CommentCollection == null)
			{
				commentParent.CommentCollection = new XmlClasses.CommentCollection();
			}
			commentParent.CommentCollection.Add(comment);
			PushTarget(comment);
		}
		#endregion Comment

		#region CopyDest
		#region Navigation

		/// <summary>
		/// Change target to thenext element in the Mig 5.1 REKVISISJON type CopyDest.
		/// </summary>
		/// <remarks>
		/// Each call changes the target to the next CopyDest element, 
		/// until all the elements are returned <code>false</code> is returned. 
		/// The enumerator is then reset, so the next call starts from the beginning again.
		/// </remarks>
		/// <returns><code>True</code> if the target is changed.</returns>
		public bool TargetNextCopyDest()
		{
			StepOutIfCurrentTargetTypeOf<XmlClasses.CopyDest>();
			XmlClasses.ServReq target = GetTarget<XmlClasses.ServReq>();
			System.Collections.IEnumerator enumerator = target.CopyDestEnumerator;
			return TargetNext(target.__CopyDestCollection, ref enumerator);
		}
		#endregion Navigation

		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element CopyDest and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element CopyDest.
		/// </remarks>
		/// <param name="role">Message receiver role.</param>
		public void GetCopyDest(out string role)
		{
			XmlClasses.CopyDest copyDest = GetTarget<XmlClasses.CopyDest>();
			role = GetCSValue(copyDest.__Role);
		}

		/// <summary>
		/// Create a Mig 5.1 REKVISISJON message element CopyDest and its direct properties.
		/// </summary>
		/// <param name="role">Message receiver role.</param>
		public void AddCopyDestTarget(string role)
		{
			XmlClasses.ServReq servReqParent = GetTarget<XmlClasses.ServReq>();
			XmlClasses.CopyDest copyDest = new XmlClasses.CopyDest();
			copyDest.__Role = GetCS(MessageCode.KithCode.code_8112_RolleTilMottaker , role);
			// Copy receivers are appended. FindIdentInOtherReceivers and
			// GetAppRecOtherReceiverInfo read them in this order, so the first match wins.
			CollectionHelper.InitCollection(ref servReqParent.__CopyDestCollection);
			servReqParent.__CopyDestCollection.Add(copyDest);
			PushTarget(copyDest);
		}

		#region CopyDestRole
		/// <summary>
		/// Get the contents of a Mig 5.1 REKVISISJON message element CopyDestRole and its direct properties.
		/// </summary>
		/// <remarks>
		/// See the class XmlClasses.Message for information on the sub properties of the element CopyDestRole.
		/// </remarks>
		/// <param name="msgType">Message type to receiver role.</param>
		/// <param name="reqComMethod">Requested method of communication.</param>
		/// <param name="actComMethod">Method of communication used.</param>
        /// <returns>True if an element is returned.</returns>
		public bool GetNextCopyDestRole
			(
			out string msgType,
			out string reqComMethod,
			out string actComMethod)
        {
            XmlClasses.CopyDest target = GetTarget<XmlClasses.CopyDest>();
            System.Collections.IEnumerator enumerator = target.CopyDestRoleEnum;
            // Unlike the Target* methods, this only reads the next CopyDestRole and does not push
            // it, so the target stays on the CopyDest.
            XmlClasses.CopyDestRole copyDestRole = GetNext<XmlClasses.CopyDestRole>(target.__CopyDestRoleCollection, ref enumerator); 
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
        /// Create a Mig 5.1 REKVISISJON message element CopyDestRole and its direct properties.
        /// </summary>
        /// <remarks>
        /// This method may be called several times, under the same parent.
        /// </remarks>
        /// <param name="msgType">Message type to receiver role.</param>
        /// <param name="reqComMethod">Requested method of communication.</param>
        /// <param name="actComMethod">Method of communication used.</param>
        public void AddCopyDestRole(string msgType, string reqComMethod, string actComMethod)
        {
            XmlClasses.CopyDest parent = GetTarget<XmlClasses.CopyDest>();
            XmlClasses.CopyDestRole copyDestRole = new XmlClasses.CopyDestRole();
            copyDestRole.__MsgType = GetCS(MessageCode.KithCode.code_8263_MeldingstyperHenvisning , msgType);
            copyDestRole.__ReqComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode , reqComMethod);
            copyDestRole.__ActComMethod = GetCS(MessageCode.KithCode.code_8235_Kommunikasjonsmetode , actComMethod);
            // A CopyDest may carry several roles. They are appended and not targeted, so the
            // target stays on the CopyDest.
            CollectionHelper.InitCollection(ref parent.__CopyDestRoleCollection);
            parent.__CopyDestRoleCollection.Add(copyDestRole);
        }
        #endregion CopyDestRole
        #endregion CopyDest

        #region RefDoc

		#region Navigation
		/// <summary>
		/// Change target to the next element in the Mig 5.1 REKVISISJON type RefDoc.
		/// </summary>
		/// <remarks>
		/// Each call changes the target to the next RefDoc element, 
		/// until all the elements are returned <code>false</code> is returned. 
		/// The enumerator is then reset, so the next call starts from the beginning again.
		/// </remarks>
		/// <returns><code>True</code> if the target is changed.</returns>
		public bool TargetNextRefDoc()
        {
			StepOutIfCurrentTargetTypeOf<XmlClasses.RefDoc>();
            XmlClasses.ServReq target = GetTarget<XmlClasses.ServReq>();
            System.Collections.IEnumerator enumerator = target.RefDocEnumerator;
            return TargetNext(target.__RefDocCollection, ref enumerator);
        }
        #endregion

        /// <summary>
        /// Get the contents of a Mig 5.1 REKVISISJON message element RefDoc and its direct properties
        /// where the RefDoc Content is given as a string.
        /// </summary>
        /// <remarks>
        /// See the class XmlClasses.Message for information on the sub properties of the element RefDoc.
        /// </remarks>
        /// <param name="issueDate">Issue date of document.</param>
        /// <param name="msgType">Type of referred message.</param>
        /// <param name="id">Identifier of referred message.</param>
        /// <param name="mimeType">MIME type of referred document.</param>
        /// <param name="description">Description of referred document.</param>
        /// <param name="compression">Compression for compound document.</param>
        /// <param name="fileReference">File name.</param>
        /// <param name="content">Referred document with all contained documents..</param>
        public void GetRefDoc(
			out DateTime? issueDate,
			out string msgType,
			out string id,
			out string mimeType,
			out string description,
			out string compression,
			out string fileReference,
			out string content)
        {
            MemoryStream contentAsStream;
            GetRefDocStream(out issueDate, out msgType, out id, out mimeType, out description, out compression, out fileReference, out contentAsStream);
            // A RefDoc without XML content yields an empty string, not null, so callers cannot
            // tell absent content from empty content.
            if (contentAsStream != null)
            {
                contentAsStream.Position = 0;
                // The reader detects the encoding from the stream, which XmlWriter wrote as UTF-8
                // by default.
                StreamReader reader = new StreamReader(contentAsStream);
                content = reader.ReadToEnd();
            }
            else
            {
                content = "";
            }
        }

        /// <summary>
        /// Get the contents of a Mig 5.1 REKVISISJON message element RefDoc and its direct properties 
        /// where the RefDoc Content is given as a stream.
        /// </summary>
        /// <remarks>
        /// See the class XmlClasses.Message for information on the sub properties of the element RefDoc.
        /// </remarks>
        /// <param name="issueDate">Issue date of document.</param>
        /// <param name="msgType">Type of referred message.</param>
        /// <param name="id">Identifier of referred message.</param>
        /// <param name="mimeType">MIME type of referred document.</param>
        /// <param name="description">Description of referred document.</param>
        /// <param name="compression">Compression for compound document.</param>
        /// <param name="fileReference">File name.</param>
        /// <param name="content">Referred document with all contained documents..</param>
        public void GetRefDocStream(
            out DateTime? issueDate,
            out string msgType,
            out string id,
            out string mimeType,
            out string description,
            out string compression,
            out string fileReference,
            out MemoryStream content)
        {
            XmlClasses.RefDoc refDoc = GetTarget<XmlClasses.RefDoc>();
            content = null;
            // Only the first XML element of Content is returned; any further elements are ignored.
            if (refDoc.__Content != null && refDoc.__Content.Any != null && refDoc.__Content.Any.Length > 0)
            {
                content = RekvisisjonHandler.XmlElementToMemoryStream(refDoc.__Content.Any[0]);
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
        /// Writes an XML element to a new stream positioned at its start.
        /// </summary>
        /// <param name="content">XML element to write.</param>
        /// <returns>The stream, or null if the element has no XML.</returns>
        protected static MemoryStream XmlElementToMemoryStream(XmlElement content)
        {
            // The element is round-tripped through its outer XML so the stream contains just this
            // element as a standalone document.
            string xml = content.OuterXml;
            if (string.IsNullOrEmpty(xml))
            {
                return null;
            }

            XmlDocument contentDoc = new XmlDocument();
            // With no resolver, external entities or DTDs referenced by the content make
            // loading fail instead of being fetched.
            contentDoc.XmlResolver = null;
            contentDoc.LoadXml(xml);
            MemoryStream sDoc = new MemoryStream();
            XmlWriter writer = XmlWriter.Create(sDoc);
            contentDoc.WriteTo(writer);
            writer.Flush();
            // The stream is rewound so callers can read it from the start without seeking.
            sDoc.Seek(0, SeekOrigin.Begin);
            return sDoc;
        }


        /// <summary>
        /// Create a Mig 5.1 REKVISISJON message element RefDoc and its direct properties
        /// where the RefDoc Content is given as a string.
        /// </summary>
        /// <param name="issueDate">Issue date of document.</param>
        /// <param name="msgType">Type of referred message.</param>
        /// <param name="id">Identifier of referred message.</param>
        /// <param name="mimeType">MIME type of referred document.</param>
        /// <param name="description">Description of referred document.</param>
        /// <param name="compression">Compression for compound document.</param>
        /// <param name="fileReference">File name.</param>
        /// <param name="content">Referred document with all contained documents..</param>
        public void AddRefDocTarget(
            DateTime? issueDate,
            string msgType,
            string id,
            string mimeType,
            string description,
            string compression,
            string fileReference,
            string content)
        {
            this.AddRefDocStreamTarget(
                issueDate, 
                msgType, 
                id, 
                mimeType, 
                description, 
                compression, 
                fileReference, 
                new MemoryStream(Encoding.GetEncoding("UTF-8").GetBytes(content)));
        }

        /// <summary>
        /// Create a Mig 5.1 REKVISISJON message element RefDoc and its direct properties
        /// where the RefDoc Content is given as a stream.
        /// </summary>
        /// <remarks>
        /// This method may be called several times, under the same parent.
        /// The content won't be verified for schema validity here, but the result will 
        /// be verified later when the schema is validated.
        /// </remarks>
        /// <param name="issueDate">Issue date of document.</param>
        /// <param name="msgType">Type of referred message.</param>
        /// <param name="id">Identifier of referred message.</param>
        /// <param name="mimeType">MIME type of referred document.</param>
        /// <param name="description">Description of referred document.</param>
        /// <param name="compression">Compression for compound document.</param>
        /// <param name="fileReference">File name.</param>
        /// <param name="content">Referred document with all contained documents..</param>
        public void AddRefDocStreamTarget(
            DateTime? issueDate,
            string msgType,
            string id,
            string mimeType,
            string description,
            string compression,
            string fileReference,
            MemoryStream content)
        {
            XmlClasses.ServReq servReqParent = GetTarget<XmlClasses.ServReq>();
            XmlClasses.RefDoc refDoc = new XmlClasses.RefDoc();
            refDoc.__IssueDate = GetTS(issueDate);
            refDoc.__MsgType = GetCS(MessageCode.KithCode.code_8114_TypeDokumentreferanse , msgType);
            refDoc.__Id = id;
            refDoc.__MimeType = mimeType;
            refDoc.__Description = description;
            refDoc.__Compression = GetCS(MessageCode.KithCode.code_1204_Komprimeringsalgoritme, compression);
            refDoc.__FileReference = fileReference;

            if (content != null)
            {
                XmlDocument document = new XmlDocument();
                // The content is parsed as XML here, and non-XML content throws at this point.
                // Only its root element is stored as the single Content element.
                document.Load(content);
                refDoc.__Content = new XmlClasses.Content();
                refDoc.__Content.Any = new XmlElement[1];
                refDoc.__Content.Any[0] = document.DocumentElement;
            }

			CollectionHelper.InitCollection(ref servReqParent.__RefDocCollection);
			// The RefDoc is targeted through the value returned by Add, so further calls act on
			// the stored instance.
			PushTarget( servReqParent.__RefDocCollection.Add(refDoc));
        }
        #endregion RefDoc


        #region ReasonAsText
        /// <summary>
        /// Change target to the next element in the Mig 5.1 REKVISISJON type ReasonAsText.
        /// </summary>
        /// <remarks>
        /// Each call changes the target to the next ReasonAsText element, 
        /// until all the elements are returned <code>false</code> is returned. 
        /// The enumerator is then reset, so the next call starts from the beginning again.
        /// </remarks>
        /// <returns><code>True</code> if the target is changed.</returns>
        public bool TargetNextReasonAsText()
        {
            StepOutIfCurrentTargetTypeOf<XmlClasses.ReasonAsText>();
            XmlClasses.ServReq target = GetTarget<XmlClasses.ServReq>();
            System.Collections.IEnumerator enumerator = target.ReasonAsTextEnumerator;
            return TargetNext(target.ReasonAsTextCollection, ref enumerator);
        }

        /// <summary>
        /// Get the contents of a Mig 5.1 REKVISISJON message element ReasonAsText and its direct properties.
        /// </summary>
        /// <remarks>
        /// See the class XmlClasses.Message for information on the sub properties of the element ReasonAsText.
        /// </remarks>
        /// <param name="heading">Reason as text type.</param>
        /// <param name="textResultValue">Block of text.</param>
        public void GetReasonAsText
            (
            out string heading,
            out string textResultValue)
        {
            XmlClasses.ReasonAsText reasonAsText = GetTarget<XmlClasses.ReasonAsText>();
            // The text value is stringified. A null value gives null, not an empty string.
            textResultValue = reasonAsText.__TextResultValue != null ? reasonAsText.__TextResultValue.ToString() : null;
            heading = GetCSValue(reasonAsText.__Heading);
        }

        /// <summary>
        /// Create a Mig 5.1 REKVISISJON message element ReasonAsText and its direct properties.
        /// </summary>
        /// <param name="heading">Reason as text type.</param>
        /// <param name="textResultValue">Block of text.</param>
        public void AddReasonAsTextTarget(string heading, string textResultValue)
        {
            XmlClasses.ServReq parent = GetTarget<XmlClasses.ServReq>();
            XmlClasses.ReasonAsText reasonAsText = new XmlClasses.ReasonAsText();
            reasonAsText.__Heading = GetCS(MessageCode.KithCode.code_8231_typeTekstsvar , heading);
            reasonAsText.__TextResultValue = textResultValue;
            CollectionHelper.InitCollection(ref parent.__ReasonAsTextCollection);
            parent.__ReasonAsTextCollection.Add(reasonAsText);
            PushTarget(reasonAsText);
        }
        #endregion ReasonAsText
		#endregion Methods per Tag

		#region TargetElement
		/// <summary>
		/// Make the ServReq element the current target element.
		/// </summary>
		/// <remarks>
		/// All "Get" and "Add" methods called after this one will retrieve/add data in the ServReq element structure.
		/// </remarks>
		public void TargetServReq()
		{
			PushServReq();
		}

		/// <summary>
		/// Make the Patient element the current target element.
		/// </summary>
		/// <remarks>
		/// All "Get" and "Add" methods called after this one will retrieve/add data in the Patient element structure.
		/// This "Target" method is not repeteable.
		/// <para>
		/// Returns null if the structure is empty.</para>
		/// <para>Throws an exception if the parent ServReq element is not initialized.</para>
		/// </remarks>
		public bool TargetPatient()
		{
			XmlClasses.IPatientParent patientTarget = GetTarget<XmlClasses.IPatientParent>();
			// PushTarget returns false when the child is absent, and the caller's target then
			// remains on the parent. Patient() relies on this to throw a mandatory-tag error.
			return PushTarget(patientTarget.Patient);
		}

		/// <summary>
		/// Make the Requester element the current target element.
		/// </summary>
		/// <remarks>
		/// All "Get" and "Add" methods called after this one will retrieve/add data in the Requester element structure.
		/// This "Target" method is not repeteable.
		/// <para>
		/// Returns null if the structure is empty.</para>
		/// <para>Throws an exception if the parent ServReq element is not initialized.</para>
		/// </remarks>
		public bool TargetRequester()
		{
			XmlClasses.IRequesterParent requesterTarget = GetTarget<XmlClasses.IRequesterParent>();
			return PushTarget(requesterTarget.Requester);
		}

		/// <summary>
		/// Make the ServProvider element the current target element.
		/// </summary>
		/// <remarks>
		/// All "Get" and "Add" methods called after this one will retrieve/add data in the ServProvider element structure.
		/// This "Target" method is not repeteable.
		/// <para>
		/// Returns null if the structure is empty.</para>
		/// <para>Throws an exception if the parent ServReq element is not initialized.</para>
		/// </remarks>
		public bool TargetServProvider()
		{
			XmlClasses.IServProviderParent serverProviderTarget = GetTarget<XmlClasses.IServProviderParent>();
			return PushTarget(serverProviderTarget.ServProvider);
		}

		/// <summary>
		/// Make the HCP element the current target element.
		/// </summary>
		/// <remarks>
		/// All "Get" and "Add" methods called after this one will retrieve/add data in the HCP element structure.
		/// This "Target" method is not repeteable.
		/// <para>
		/// Returns null if the structure is empty.</para>
		/// <para>Throws an exception if the parent Requester/ServProvider element is not initialized.</para>
		/// </remarks>
		public bool TargetHCP()
		{
			XmlClasses.IHCPParent hCPTarget = GetTarget<XmlClasses.IHCPParent>();
			// This navigation step leaves the target where it is when the HCP is missing. The
			// SenderX and ReceiverX chains call it without checking the result.
			return PushTarget(hCPTarget.Hcp);
		}

		/// <summary>
		/// Make the Inst element the current target element.
		/// </summary>
		/// <remarks>
		/// All "Get" and "Add" methods called after this one will retrieve/add data in the Inst element structure.
		/// This "Target" method is not repeteable.
		/// <para>
		/// Returns null if the structure is empty.</para>
		/// <para>Throws an exception if the parent HCP element is not initialized.</para>
		/// </remarks>
		public bool TargetInst()
		{
			XmlClasses.IInstParent instTarget = GetTarget<XmlClasses.IInstParent>();
			return PushTarget(instTarget.Inst);
		}

		/// <summary>
		/// Make the HCProf element the current target element.
		/// </summary>
		/// <remarks>
		/// All "Get" and "Add" methods called after this one will retrieve/add data in the HCProf element structure.
		/// This "Target" method is not repeteable.
		/// <para>
		/// Returns null if the structure is empty.</para>
		/// <para>Throws an exception if the parent HCP element is not initialized.</para>
		/// </remarks>
		public bool TargetHCProf()
		{
			XmlClasses.IHCProfParent hCProfTarget = GetTarget<XmlClasses.IHCProfParent>();
			return PushTarget(hCProfTarget.HCProf);
		}

		/// <summary>
		/// Change target to the next element in the Dept type.
		/// </summary>
		/// <remarks>
		/// Each call changes the target to the next Dept element, 
		/// until all the elements are returned <code>false</code> is returned. 
		/// The enumerator is then reset, so the next call starts from the beginning again.
		/// The Target may be on the element above to, but is then stepped into.
		/// </remarks>
		/// <returns><code>True</code> if the target is changed.</returns>
		public bool TargetNextDept()
		{
			// Stepping out of a current Dept lets callers call this repeatedly from inside the
			// loop body. Each call moves to the next sibling instead of descending.
			StepOutIfCurrentTargetTypeOf<XmlClasses.Dept>();
			XmlClasses.IDeptCollectionParent target = GetTarget<XmlClasses.IDeptCollectionParent>();
			System.Collections.IEnumerator enumerator = target.DeptEnumerator;
			return TargetNext(target.DeptCollection, ref enumerator);
		}

		/// <summary>
		/// Change target to the next element in the HCPerson type.
		/// </summary>
		/// <remarks>
		/// Each call changes the target to the next HCPerson element, 
		/// until all the elements are returned <code>false</code> is returned. 
		/// The enumerator is then reset, so the next call starts from the beginning again.
		/// The Target may be on the element above to, but is then stepped into.
		/// </remarks>
		/// <returns><code>True</code> if the target is changed.</returns>
		public bool TargetNextHCPerson()
		{
			StepOutIfCurrentTargetTypeOf<XmlClasses.HCPerson>();
			XmlClasses.IHCPersonCollectionParent target = GetTarget<XmlClasses.IHCPersonCollectionParent>();
			System.Collections.IEnumerator enumerator = target.HCPersonEnumerator;
			return TargetNext(target.HCPersonCollection, ref enumerator);
		}

		/// <summary>
		/// Make the Address element the current target element.
		/// </summary>
		/// <remarks>
		/// All "Get" and "Add" methods called after this one will retrieve/add data in the Address element structure.
		/// This "Target" method is not repeteable.
		/// <para>
		/// Returns null if the structure is empty.</para>
		/// <para>Throws an exception if the parent Inst element or its parent is not initialized.</para>
		/// </remarks>
		public bool TargetAddress()
		{
			XmlClasses.IAddressParent addressTarget = GetTarget<XmlClasses.IAddressParent>();
			return PushTarget(addressTarget.Address);
		}

		#endregion

		#region APPREQ Extra Services

		/// <summary>
		/// Get a filled messageInfo instance for creating apprec.
		/// </summary>
		/// <returns>message info</returns>
		public MessageInfo GetApprecMessageInfo()
		{
			return new MessageInfo(this.ExternalMessageTypeId, this.MessageDate, this.OriginalMsgId);
		}

		/// <summary>
		/// Get the message sender identificatiokn information.
		/// </summary>
        /// <returns>sender identifications</returns>
		public List<OrganizationIdent> GetMyOrganizationIdents()
		{
			return this.MyOrganizationIdents;
		}

		/// <summary>
		/// Get the message requester identification information.
		/// </summary>
		/// <returns>requester information</returns>
		public HcpInfo GetAppRecReceiverInfo()
		{
			this.SaveTargetStack(restorePoint);
			this.TargetServReq();
			this.TargetRequester();
			this.TargetHCP();
			string medSpeciality;
			bool isInst;
			bool isHCProf;
			this.GetHCP(out medSpeciality, out isInst, out isHCProf);
			HcpInfo hcpInfo = new HcpInfo(medSpeciality);
			// This handler's stack is restored afterwards. HcpInfo holds its own copy of the data
			// read, so later navigation does not change it.
			this.SetHCP(hcpInfo);
			this.RestoreTargetStack(restorePoint);
			return hcpInfo;
		}

		/// <summary>
		/// Get the message serviceprovider identification information.
		/// </summary>
		/// <returns>service provider information</returns>
		public HcpInfo GetAppRecSenderInfo()
		{
			this.SaveTargetStack(restorePoint);
			this.TargetServReq();
			this.TargetServProvider();
			this.TargetHCP();
			string medSpeciality;
			bool isInst;
			bool isHCProf;
			this.GetHCP(out medSpeciality, out isInst, out isHCProf);
			HcpInfo hcpInfo = new HcpInfo(medSpeciality);
			this.SetHCP(hcpInfo);
			this.RestoreTargetStack(restorePoint);
			return hcpInfo;
		}

		/// <summary>
		/// Get the message other receivers identification information.
		/// </summary>
		/// <returns>other receivers information</returns>
		public List<HcpInfo> GetAppRecOtherReceiverInfo()
		{
			List<HcpInfo> list = new List<HcpInfo>();

			this.SaveTargetStack(restorePoint);
			// Copy receivers are read straight from the message, not through the target stack.
			// Each HCP is pushed onto the current stack and the whole stack is restored once at
			// the end.
			if (_message.__ServReq.__CopyDestCollection != null)
			{
				foreach (XmlClasses.CopyDest copyDest in _message.__ServReq.__CopyDestCollection)
				{
					// Null copy receivers and copy receivers without an HCP are skipped, so the
					// list can be shorter than the CopyDest collection.
					if (copyDest != null && copyDest.Hcp != null)
					{
						// Each HCP is pushed on top of the previous one without stepping out.
						// SetHCP only resolves from the top of the stack, and the restore below
						// discards them all.
						this.PushTarget(copyDest.Hcp);
						string medSpeciality;
						bool isInst;
						bool isHCProf;
						this.GetHCP(out medSpeciality, out isInst, out isHCProf);
						HcpInfo hcpInfo = new HcpInfo(medSpeciality);
						this.SetHCP(hcpInfo);
						list.Add(hcpInfo);
					}
				}
			}

			this.RestoreTargetStack(restorePoint);
			return list;
		}

		private void SetHCP(IAppRecHandler appRec)
		{
			// Address, when present, is copied first and stepped out of at once, so the INST and
			// HCPROF lookups below run against the HCP again.
			if (this.TargetAddress())
			{
				string type;
				string streetAdr;
				string postalCode;
				string city;
				string county;
				string country;
				string cityDistr;
				this.GetAddress(out type, out streetAdr, out postalCode, out city, out county, out country, out cityDistr);
				appRec.AddAddress(type, streetAdr, postalCode, city, county, country);
				this.StepOut();
			}

			// An HCP with an INST takes this branch only. Any HCPROF on the same HCP is then
			// ignored.
			if (this.TargetInst())
			{
				string name;
				string id;
				string typeId;
				this.GetInst(out name, out id, out typeId);
				appRec.AddInst(name, id, typeId);
				string xid;
				string xtype;
				while (this.GetNextAdditionalId(out xid, out xtype)) ;
				// The drain above resets the INST's additional-id enumerator, so every INST id is
				// copied once, in order.
				while (this.GetNextAdditionalId(out xid, out xtype))
				{
					appRec.AddAdditionalId(xid, xtype);
				}

				while (this.TargetNextDept()) ;
				// Each department is copied with its ids. Both the receipt and this handler step
				// out afterwards, keeping the two target stacks level for the next department.
				while (this.TargetNextDept())
				{
					string type1;
					string name1;
					string id1;
					string typeId1;
					this.GetDept(out type1, out name1, out id1, out typeId1);
					appRec.AddDept(type1, name1, id1, typeId1);
					string xid1;
					string xtype1;
					while (this.GetNextAdditionalId(out xid1, out xtype1)) ;
					while (this.GetNextAdditionalId(out xid1, out xtype1))
					{
						appRec.AddAdditionalId(xid1, xtype1);
					}
					// appRec.AddDept is expected to have targeted the new department in the
					// receipt. This step-out returns it to the INST before the next sibling is
					// added.
					appRec.StepOut();
					this.StepOut();
				}

				while (this.TargetNextHCPerson()) ;
				// Health-care persons are copied after all departments, each with its additional
				// ids, with both stacks stepped out per person just as for departments.
				while (this.TargetNextHCPerson())
				{
					string name2;
					string id2;
					string typeId2;
					this.GetHCPerson(out name2, out id2, out typeId2);
					appRec.AddHCPerson(name2, id2, typeId2);
					string xid2;
					string xtype2;
					while (this.GetNextAdditionalId(out xid2, out xtype2)) ;
					while (this.GetNextAdditionalId(out xid2, out xtype2))
					{
						appRec.AddAdditionalId(xid2, xtype2);
					}

					appRec.StepOut();
					this.StepOut();
				}
				// The INST remains pushed on this handler's stack. Callers restore the saved stack
				// afterwards, so it is not stepped out here.
				return;
			}
			else if (this.TargetHCProf())
			{
				string type;
				string name;
				string id;
				string typeId;
				this.GetHCProf(out type, out name, out id, out typeId);
				appRec.AddHCProf(type, name, id, typeId);
				string xid;
				string xtype;
				while (this.GetNextAdditionalId(out xid, out xtype)) ;
				while (this.GetNextAdditionalId(out xid, out xtype))
				{
					appRec.AddAdditionalId(xid, xtype);
				}
			}
		}

		private void SetHCP(HcpInfo hcpInfo)
		{
			if (this.TargetAddress())
			{
				string type;
				string streetAdr;
				string postalCode;
				string city;
				string county;
				string country;
				string cityDistr;
				this.GetAddress(out type, out streetAdr, out postalCode, out city, out county, out country, out cityDistr);
				hcpInfo.AddAddress(type, streetAdr, postalCode, city, county, country);
				this.StepOut();
			}

			if (this.TargetInst())
			{
				string name;
				string id;
				string typeId;
				this.GetInst(out name, out id, out typeId);
				InstInfo instInfo = hcpInfo.AddInst(name, id, typeId);
				string xid;
				string xtype;
				while (this.GetNextAdditionalId(out xid, out xtype)) ;
				while (this.GetNextAdditionalId(out xid, out xtype))
				{
					instInfo.AddAdditionalId(xid, xtype);
				}

				while (this.TargetNextDept()) ;
				// The HcpInfo variant needs no receipt-side step-out, because AddDept returns the
				// container to fill directly instead of moving a target.
				while (this.TargetNextDept())
				{
					string type1;
					string name1;
					string id1;
					string typeId1;
					this.GetDept(out type1, out name1, out id1, out typeId1);
					// Department additional ids go onto the returned department container, not
					// onto the INST.
					IHcpIdContainer deptInfo = instInfo.AddDept(type1, name1, id1, typeId1);
					string xid1;
					string xtype1;
					while (this.GetNextAdditionalId(out xid1, out xtype1)) ;
					while (this.GetNextAdditionalId(out xid1, out xtype1))
					{
						deptInfo.AddAdditionalId(xid1, xtype1);
					}
					this.StepOut();
				}

				while (this.TargetNextHCPerson()) ;
				while (this.TargetNextHCPerson())
				{
					string name2;
					string id2;
					string typeId2;
					this.GetHCPerson(out name2, out id2, out typeId2);
					// Each person's additional ids go onto that person's own container.
					IHcpIdContainer personInfo = instInfo.AddHCPerson(name2, id2, typeId2);
					string xid2;
					string xtype2;
					while (this.GetNextAdditionalId(out xid2, out xtype2)) ;
					while (this.GetNextAdditionalId(out xid2, out xtype2))
					{
						personInfo.AddAdditionalId(xid2, xtype2);
					}
					this.StepOut();
				}
				return;
			}
			else if (this.TargetHCProf())
			{
				string type;
				string name;
				string id;
				string typeId;
				this.GetHCProf(out type, out name, out id, out typeId);
				IHcpIdContainer profInfo = hcpInfo.AddHCProf(type, name, id, typeId);
				string xid;
				string xtype;
				while (this.GetNextAdditionalId(out xid, out xtype)) ;
				while (this.GetNextAdditionalId(out xid, out xtype))
				{
					profInfo.AddAdditionalId(xid, xtype);
				}
			}
		}


        #region MainIdentifications

        /// <summary>
        /// Get requester identifications
        /// </summary>
        /// <returns>requester identifications</returns>
        public List<string> GetSenderIdList()
        {
            List<string> idList = new List<string>();

            // Only the main INST id counts, and only when its type is HER. Additional ids are not
            // examined, so the list has at most one entry.
            if (_message.__ServReq.Requester.Hcp.Inst != null && _message.__ServReq.Requester.Hcp.Inst.__TypeId != null && _message.__ServReq.Requester.Hcp.Inst.__TypeId.__V == "HER")
            {
                idList.Add(_message.__ServReq.Requester.Hcp.Inst.__Id);
            }

            return idList;
        }

        /// <summary>
        /// Get serviceprovider identifications
        /// </summary>
        /// <returns>serviceprovider identifications</returns>
        public List<string> GetReceiverIdList()
        {
            List<string> idList = new List<string>();

            // The HER check is the same as for the sender, applied to the service provider's INST.
            if (_message.__ServReq.ServProvider.Hcp.Inst != null && _message.__ServReq.ServProvider.Hcp.Inst.__TypeId != null && _message.__ServReq.ServProvider.Hcp.Inst.__TypeId.__V == "HER")
            {
                idList.Add(_message.__ServReq.ServProvider.Hcp.Inst.__Id);
            }

            return idList;
        }

		#endregion

		#endregion
	}
}
