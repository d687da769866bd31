/*
 * Builds and reads a Vederlagstrekk message whose single root is an InnrapporteringTrekk object
 * tree that XmlSerializer maps to XML. Either constructor sets _innrapporteringTrekk, blank or
 * read from a stream, and pushes it onto TargetStack. The Add, Get and Target methods then work on
 * whatever GetTarget yields. Methods ending in Target attach a child (Identifisering or Kreditor)
 * and push it, so AddDebitorId and GetIdentifisering come after AddIdentifiseringTarget or
 * TargetIdentifisering, and AddOrgNr comes after AddKreditorTarget or TargetKreditor. Each child
 * slot on the root holds one element, so adding again replaces the earlier one. Validate
 * serializes the current tree and checks it against the schema set.
 */
using System;
using System.Collections.Generic;
using System.Xml;
using System.Xml.Serialization;
using System.IO;
using System.Xml.Schema;

using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.Interfaces;

using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;

using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;

using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;

using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk
{
	public class VederlagstrekkHandler : MessageHandler, IPartialMessage, IVederlagstrekkHandler
	{

		#region XmlClass variables

		/// <summary>
		/// Root of the message tree and the value RootNode returns. CreateInnrapporteringTrekk
		/// replaces it, and everything the Add methods build hangs below it.
		/// </summary>
		private InnrapporteringTrekk _innrapporteringTrekk;
		#endregion XmlClass variables

		#region Constructors and related methods

		/// <summary>
		/// Create a new VederlagstrekkHandler instance with a blank XML document
		/// </summary>
		public VederlagstrekkHandler()
		{
			// The new root has no Aksjonskode and no children. CreateInnrapporteringTrekk is the
			// method that sets the action code.
			_innrapporteringTrekk = new InnrapporteringTrekk();

			// Pushing the root makes it the first target, so root-level Add and Get calls work
			// right after construction.
			this.PushInnrapporteringTrekk();
		}

		/// <summary>
		/// Try to parse the stream as an XML message and return a VederlagstrekkHandler instance
		/// on success.
		/// </summary>
		/// <param name="xmlStream"></param>
		/// <param name="verifySchema"></param>
		public VederlagstrekkHandler(Stream xmlStream, bool verifySchema)
		{
			// verifySchema is passed on to DeserializeMessage, which maps the stream onto an
			// InnrapporteringTrekk.
			_innrapporteringTrekk = DeserializeMessage<InnrapporteringTrekk>(xmlStream, verifySchema, false);

			// If DeserializeMessage leaves the field null, PushInnrapporteringTrekk throws
			// MandatoryTagMissingException here, so this constructor either puts a root on the
			// stack or fails.
			this.PushInnrapporteringTrekk();
		}

		/// <summary>
		/// Returns a one-item list that pairs the prefix kith (key) with its namespace (value).
		/// </summary>
		protected override List<KeyValuePair<string, string>> ExtraNamespaces()
		{
			List<KeyValuePair<string, string>> result = new List<KeyValuePair<string, string>>();

			result.Add(new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"));

			return result;
		}

		#endregion Constructors and related methods

		#region Common push XML structures

		/// <summary>
		/// Pushes the root onto TargetStack and returns it. When _innrapporteringTrekk is null it
		/// throws MandatoryTagMissingException instead, so this method never pushes null.
		/// </summary>
		protected InnrapporteringTrekk PushInnrapporteringTrekk()
		{
			if (_innrapporteringTrekk == null)
				throw new MandatoryTagMissingException("InnrapporteringTrekk");

			this.TargetStack.Push(_innrapporteringTrekk);

			return _innrapporteringTrekk;
		}

		#endregion Common push XML structures

		#region IMessageHandler implementation

		/// <summary>
		/// Reads the field on every access, so it reflects any replacement made by
		/// CreateInnrapporteringTrekk.
		/// </summary>
		protected override object RootNode
		{
			get
			{
				return _innrapporteringTrekk;
			}
		}

		/// <summary>
		/// Builds a new XmlSchemaSet on each read, holding the single schema from
		/// Namespaces.Vederlagstrekk_2009_12_16.
		/// </summary>
		protected override XmlSchemaSet SchemaSet
		{
			get
			{
				XmlSchemaSet ss = new XmlSchemaSet();

				// Attach XmlResolver so XMLSchema handles redirection of external resources on the local computer, for example
				// the XML Schema files.
				ss.XmlResolver = new Tools.XmlResourceResolver();

				ss.Add(Namespaces.Vederlagstrekk_2009_12_16.schema);

				return ss;
			}
		}

		/// <summary>
		/// Target namespace used when the root is serialized.
		/// </summary>
		protected override string SerializeToNamespace
		{
			get
			{
				return "http://www.kith.no/xmlstds/nav/innrapporteringtrekk/2010-02-04";
			}
		}

		#region XSL / XSD name resolution

		/// <summary>
		/// Returns the name of the XSL resource for this message type.
		/// </summary>
		protected override string XsltResourceName()
		{
			return "InnrapporteringTrekk2html.xsl";
		}

		/// <summary>
		/// File name of the XSD for this message. Its date part matches the one in
		/// SerializeToNamespace.
		/// </summary>
		protected override string SchemaLocation
		{
			get
			{
				return "InnrapporteringTrekk-2010-02-04.xsd";
			}
		}

		#endregion XSL / XSD name resolution

		#endregion IMessageHandler implementation

		#region IPartialMessage implementation

		/// <summary>
		/// This partial message identifies itself as type VEDERLAGSTREKK with version v10.
		/// </summary>
		public MessageType MessageType
		{
			get { return MessageType.VEDERLAGSTREKK; }
		}

		public MessageVersion MessageVersion
		{
			get { return MessageVersion.v10; }
		}

		/// <summary>
		/// Validates the in-memory tree rather than any original stream. It serializes the current
		/// state first, so edits made through the Add methods are checked too.
		/// </summary>
		public void Validate()
		{
			this.VerifySchema(this.SerializeMessage());
		}

		#endregion IPartialMessage implementation

		#region IVederlagstrekkHandler implementation
		/// <summary>
		/// Target the mandatory InnrapporteringTrekk element
		///<para></para>
		/// </summary>
		public void TargetInnrapporteringTrekk()
		{
			// Pushes the root again without removing earlier targets.
			this.PushInnrapporteringTrekk();
		}

		/// <summary>
		/// Create a new InnrapporteringTrekk element, overwriting the old one
		///<para></para>
		/// </summary>
		public void CreateInnrapporteringTrekk(string aksjonskodeValue)
		{
			// Replaces the whole tree. Any Identifisering, Trekk, Periode or Kreditor added before
			// is dropped along with the old root.
			_innrapporteringTrekk = new InnrapporteringTrekk();
			// The action code is stored as a CS built from code list 8121 and the given value.
			_innrapporteringTrekk.__Aksjonskode = this.GetCS(MessageCode.KithCode.code_8121_Aksjonskode, aksjonskodeValue);

			// Clearing the stack first removes targets that still point into the old tree, so
			// later calls cannot write into elements no longer reachable from the root.
			this.TargetStack.Clear();

			this.TargetInnrapporteringTrekk();
		}

		/// <summary>
		/// Get data from InnrapporteringTrekk element
		///<para></para>
		/// </summary>
		public void GetInnrapporteringTrekk(out string aksjonskodeValue)
		{
			InnrapporteringTrekk target = this.GetTarget<InnrapporteringTrekk>();

			// GetCSValue reads the value part back from the stored CS.
			aksjonskodeValue = MessageHandlerTargetingBase.GetCSValue(target.__Aksjonskode);
		}

		/// <summary>
		/// Add new Identifisering element and target it
		/// <para></para>
		/// </summary>
		public void AddIdentifiseringTarget(string kreditorTrekkId, string navTrekkId)
		{
			InnrapporteringTrekk tmpTarget1 = this.GetTarget<InnrapporteringTrekk>();

			Identifisering element = new Identifisering();
			element.__KreditorTrekkId = kreditorTrekkId;
			element.__NavTrekkId = navTrekkId;

			// Assigning replaces any earlier Identifisering on the root, together with its
			// DebitorId.
			tmpTarget1.__Identifisering = element;

			// Pushing the new element makes it the target for AddDebitorId and GetIdentifisering.
			this.PushTarget(element);
		}

		/// <summary>
		/// Get data from Identifisering element
		///<para></para>
		/// </summary>
		public void GetIdentifisering(out string kreditorTrekkId, out string navTrekkId)
		{
			// Works on the targeted Identifisering, which AddIdentifiseringTarget or
			// TargetIdentifisering sets.
			Identifisering target = this.GetTarget<Identifisering>();

			kreditorTrekkId = target.__KreditorTrekkId;
			navTrekkId = target.__NavTrekkId;
		}

		/// <summary>
		/// Target the Identifisering element
		///<para></para>
		/// </summary>
		public void TargetIdentifisering()
		{
			InnrapporteringTrekk tmpTarget1 = this.GetTarget<InnrapporteringTrekk>();

			// Pushes the root's current Identifisering as read, without checking it.
			this.PushTarget(tmpTarget1.__Identifisering);
		}

		/// <summary>
		/// Add DebitorId element
		///<para></para>
		/// </summary>
		public void AddDebitorId(string id, string idType, string idKodeverk)
		{
			Identifisering tmpTarget1 = this.GetTarget<Identifisering>();

			Ident element = new Ident();
			element.Id = id;
			// GetCV takes the code system first and the type second, the reverse of this method's
			// parameter order.
			element.TypeId = this.GetCV(idKodeverk, idType);

			tmpTarget1.__DebitorId = element;
		}

		/// <summary>
		/// Get data from DebitorId element
		///<para></para>
		/// </summary>
		public void GetDebitorId(out string id, out string idType, out string idKodeverk)
		{
			// DebitorId is optional. When it is absent, all three outputs are null; unlike
			// GetTrekk and GetOrgNr, this method returns no bool.
			Ident member = this.GetTarget<Identifisering>().__DebitorId;

			if (member != null)
			{
				id = member.Id;
				// GetCVValue and GetCVKodeverk split the stored CV back into the type and
				// code-system parts given to AddDebitorId.
				idType = MessageHandlerTargetingBase.GetCVValue(member.TypeId);
				idKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(member.TypeId);
			}
			else
			{
				id = null;
				idType = null;
				idKodeverk = null;
			}
		}

		/// <summary>
		/// Add Trekk element
		///<para></para>
		/// </summary>
		public void AddTrekk(string kodeTrekktypeValue, string kodeTrekkAlternativValue, Nullable<decimal> satsValue, string satsUnit, Nullable<decimal> saldoValue, string saldoUnit, Nullable<DateTime> gyldigTomDato)
		{
			InnrapporteringTrekk tmpTarget1 = this.GetTarget<InnrapporteringTrekk>();

			Trekk element = new Trekk();
			// Both codes are stored as CS values, from code lists 8123 and 8122.
			element.__KodeTrekktype = this.GetCS(MessageCode.KithCode.code_8123_KodeTrekktype, kodeTrekktypeValue);
			element.__KodeTrekkAlternativ = this.GetCS(MessageCode.KithCode.code_8122_KodeTrekkAlternativ, kodeTrekkAlternativValue);
			// GetMO builds Sats and Saldo from a nullable amount and a unit. GetTrekk reads them
			// back with GetMOValue and GetMOUnit.
			element.__Sats = this.GetMO(satsValue, satsUnit);
			element.__Saldo = this.GetMO(saldoValue, saldoUnit);
			// Setting the GyldigTomDato property also sets __GyldigTomDatoSpecified, which
			// XmlSerializer checks before writing the date. With null, the flag stays false and
			// GyldigTomDato is left out of the XML.
			if (gyldigTomDato.HasValue)
			{
				element.GyldigTomDato = gyldigTomDato.Value;
			}

			// Replaces any earlier Trekk on the root.
			tmpTarget1.__Trekk = element;
		}

		/// <summary>
		/// Get data from Trekk element
		///<para></para>
		/// </summary>
		public bool GetTrekk(out string kodeTrekktypeValue, out string kodeTrekkAlternativValue, out Nullable<decimal> satsValue, out string satsUnit, out Nullable<decimal> saldoValue, out string saldoUnit, out Nullable<DateTime> gyldigTomDato)
		{
			// All outputs are cleared first, so the early return leaves them null.
			kodeTrekktypeValue = null;
			kodeTrekkAlternativValue = null;
			satsValue = null;
			satsUnit = null;
			saldoValue = null;
			saldoUnit = null;
			gyldigTomDato = null;
			Trekk member = this.GetTarget<InnrapporteringTrekk>().__Trekk;

			// Returns false when the root has no Trekk. A true result means the outputs were read,
			// though any of them may still be null.
			if (member == null)
			{
				return false;
			}

			kodeTrekktypeValue = MessageHandlerTargetingBase.GetCSValue(member.__KodeTrekktype);
			kodeTrekkAlternativValue = MessageHandlerTargetingBase.GetCSValue(member.__KodeTrekkAlternativ);
			satsValue = MessageHandlerTargetingBase.GetMOValue(member.__Sats);
			satsUnit = MessageHandlerTargetingBase.GetMOUnit(member.__Sats);
			saldoValue = MessageHandlerTargetingBase.GetMOValue(member.__Saldo);
			saldoUnit = MessageHandlerTargetingBase.GetMOUnit(member.__Saldo);
			// The date is reported only when its Specified flag is set; otherwise a default
			// DateTime in the field would look like a real date.
			if (member.__GyldigTomDatoSpecified)
			{
				gyldigTomDato = member.__GyldigTomDato;
			}

			return true;
		}

		/// <summary>
		/// Add Periode element
		///<para></para>
		/// </summary>
		public void AddPeriode(DateTime periodeFomDato, Nullable<DateTime> periodeTomDato)
		{
			InnrapporteringTrekk tmpTarget1 = this.GetTarget<InnrapporteringTrekk>();

			Periode element = new Periode();
			// The flag must be true for XmlSerializer to write PeriodeFomDato. The field is set
			// directly here, bypassing the property that would set the flag.
			element.__PeriodeFomDatoSpecified = true;
			element.__PeriodeFomDato = periodeFomDato;
			// For example, AddPeriode(fom, null) writes only PeriodeFomDato, and GetPeriode then
			// reports periodeTomDato as null.
			if (periodeTomDato.HasValue)
			{
				element.__PeriodeTomDatoSpecified = true;
				element.__PeriodeTomDato = periodeTomDato.Value;
			}
			else
			{
				element.__PeriodeTomDatoSpecified = false;
			}

			// Replaces any earlier Periode on the root.
			tmpTarget1.__Periode = element;
		}

		/// <summary>
		/// Get data from Periode element
		///<para></para>
		/// </summary>
		public void GetPeriode(out DateTime periodeFomDato, out Nullable<DateTime> periodeTomDato)
		{
			Periode member = this.GetTarget<InnrapporteringTrekk>().__Periode;

			// The from date is returned as stored, without checking its Specified flag.
			periodeFomDato = member.__PeriodeFomDato;
			if (member.__PeriodeTomDatoSpecified)
			{
				periodeTomDato = member.__PeriodeTomDato;
			}
			else
			{
				periodeTomDato = null;
			}
		}

		/// <summary>
		/// Add new Kreditor element and target it
		/// <para></para>
		/// Elements: TSSId, OrgNr, Navn, Adresse, Ref, Kontonr, KID
		/// </summary>
		public void AddKreditorTarget(string TSSId, string navn, string ref_, string kontonr, string kid)
		{
			InnrapporteringTrekk tmpTarget1 = this.GetTarget<InnrapporteringTrekk>();

			Kreditor element = new Kreditor();
			element.__TSSId = TSSId;
			element.__Navn = navn;
			element.__Ref = ref_;
			element.__Kontonr = kontonr;
			element.__KID = kid;

			// OrgNr and Adresse are not set here. AddOrgNr fills OrgNr once this Kreditor is
			// targeted, and Adresse is reached through Kreditor's Address property.
			tmpTarget1.__Kreditor = element;

			// Pushing makes this Kreditor the target for AddOrgNr, GetKreditor and GetOrgNr.
			this.PushTarget(element);
		}

		/// <summary>
		/// Get data from Kreditor element
		///<para></para>
		/// </summary>
		public void GetKreditor(out string TSSId, out string navn, out string ref_, out string kontonr, out string kid)
		{
			Kreditor target = this.GetTarget<Kreditor>();

			TSSId = target.__TSSId;
			navn = target.__Navn;
			ref_ = target.__Ref;
			kontonr = target.__Kontonr;
			kid = target.__KID;
		}

		/// <summary>
		/// Target the Kreditor element
		///<para></para>
		/// </summary>
		public void TargetKreditor()
		{
			InnrapporteringTrekk tmpTarget1 = this.GetTarget<InnrapporteringTrekk>();

			// Pushes the root's current Kreditor as read, without checking it.
			this.PushTarget(tmpTarget1.__Kreditor);
		}

		/// <summary>
		/// Add OrgNr element
		///<para></para>
		/// </summary>
		public void AddOrgNr(string id, string idType, string idKodeverk)
		{
			Kreditor tmpTarget1 = this.GetTarget<Kreditor>();

			Ident element = new Ident();
			element.Id = id;
			// Same Ident layout as DebitorId: the id plus a CV built with code system first and
			// type second.
			element.TypeId = this.GetCV(idKodeverk, idType);

			// Replaces any earlier OrgNr on the targeted Kreditor.
			tmpTarget1.__OrgNr = element;
		}

		/// <summary>
		/// Get data from OrgNr element
		///<para></para>
		/// </summary>
		public bool GetOrgNr(out string id, out string idType, out string idKodeverk)
		{
			// Returns true with the three parts when OrgNr exists, and otherwise false with all
			// outputs null.
			Ident member = this.GetTarget<Kreditor>().__OrgNr;

			if (member != null)
			{
				id = member.Id;
				idType = MessageHandlerTargetingBase.GetCVValue(member.TypeId);
				idKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(member.TypeId);

				return true;
			}

			id = null;
			idType = null;
			idKodeverk = null;

			return false;
		}

		#endregion IVederlagstrekkHandler implementation
	}
}
