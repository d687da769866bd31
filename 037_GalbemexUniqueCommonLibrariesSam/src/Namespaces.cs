/*
 * Maps XML namespace strings to message-schema descriptors and loads the matching XSD schemas from
 * resources embedded in this assembly. The static constructor of Namespaces first sets up the
 * shared reader settings and resource assembly. It then registers one IMessageSchema instance per
 * supported namespace under its lowercased URI. Creating each instance runs that nested class's
 * static constructor, so every registered schema is read from its manifest resource during that
 * first initialization. The three lookup methods lowercase the caller's namespace and consult that
 * dictionary; they differ only in how they treat empty or unknown input. A few static holders such
 * as Kith and XmlDSIG expose only a schema and are never registered for lookup.
 */
using System;
using System.IO;
using System.Net;
using System.Reflection;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using System.Collections.Generic;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages
{
	/// <summary>
	/// XML namespaces and their respective schemafiles.
	/// </summary>
	public class Namespaces
	{
		/// <summary>
		/// Assembly whose manifest resources hold every .xsd read in this file. It stays null until
		/// the static constructor assigns the executing assembly. Every nested loader dereferences
		/// it, so it must be set before any nested type initializes. Reading it from a nested class
		/// forces Namespaces' own static constructor to run first, which is what makes that order
		/// hold.
		/// </summary>
		private static Assembly _resourceAssembly = null;
		/// <summary>
		/// Reader settings shared by every XmlReader.Create call in this file. The static
		/// constructor changes DTD handling and the resolver on this single instance. Any change
		/// here therefore affects every schema loaded afterwards, whether its class is registered
		/// or not.
		/// </summary>
		private static XmlReaderSettings _settings = new XmlReaderSettings();

		/// <summary>
		/// Contract for one registered namespace version. The dictionary stores these instances;
		/// GetNamespaceRoot and GetNamespaceMessageType each read one member, and GetIMessageSchema
		/// hands out the whole object.
		/// </summary>
		public interface IMessageSchema
		{
			MessageType MessageType { get; }
			/// <summary>
			/// Several descriptors with different namespaces report the same value. For example,
			/// v10 is shared by AppRec 2004-11-21, Dialogmelding 2006-10-11, Epikrise and others,
			/// so a version alone never identifies a namespace; pair it with MessageType.
			/// </summary>
			MessageVersion MessageVersion { get; }
			/// <summary>
			/// The type to use for XML serialization of this version. In every implementation here
			/// it is the nested RootTag subclass, except IncomeRequestV1, whose getter throws
			/// NotSupportedException.
			/// </summary>
			Type RootTagType { get; }

			/// <summary>
			/// Implementations in this file return either null or "UTF-8". The "UTF-8" ones are
			/// exactly the Pomelding v1.5 and v1.6 descriptors; every v1.4 Pomelding descriptor and
			/// every non-Pomelding descriptor returns null.
			/// </summary>
			string OverrideMsgHeadEncoding { get; }
		}

		#region Method: GetNamespaceRoot(String), GetNamespaceMessageType(String), GetIMessageSchema(String)

		public static Type GetNamespaceRoot(string ns)
		{
			// Null and empty input are rejected the same way; the exception receives the caller's
			// value unchanged, which may be null.
			if (String.IsNullOrEmpty(ns))
				throw new UnknownXmlNamespaceException(ns);

			// Keys were lowercased with ToLower at registration. The query must be lowercased the
			// same way, or a URI with any capital letter would miss its entry.
			string lowerNS = ns.ToLower();

			// For an unknown namespace, the exception carries the caller's original spelling, not
			// the lowercased form used for the lookup.
			if(!_supportedNamespaces.ContainsKey(lowerNS))
				throw new UnknownXmlNamespaceException(ns);

			return _supportedNamespaces[lowerNS].RootTagType;
		} // GetNamespaceRoot()

		public static MessageType GetNamespaceMessageType(string ns)
		{
			if (String.IsNullOrEmpty(ns))
				return MessageType.UNKNOWN;

			string lowerNS = ns.ToLower();

			if (!_supportedNamespaces.ContainsKey(lowerNS))
				return MessageType.UNKNOWN;

			// Reads a property that every registered descriptor implements with a constant. Unlike
			// RootTagType, this call cannot throw for any registered key.
			return _supportedNamespaces[lowerNS].MessageType;
		} // GetNamespaceMessageType()

		/// <summary>
		/// Returns the registered descriptor itself, or null for null, empty or unknown input.
		/// Callers must null-check before reading its members. The object returned is the instance
		/// stored at registration, so repeated calls for one namespace yield the same reference.
		/// </summary>
		public static IMessageSchema GetIMessageSchema(string ns)
		{
			if (String.IsNullOrEmpty(ns))
				return null;

			string lowerNS = ns.ToLower();

			if (!_supportedNamespaces.ContainsKey(lowerNS))
				return null;

			// Returning the descriptor does not touch RootTagType, so this succeeds even for
			// IncomeRequestV1, whose RootTagType throws.
			return _supportedNamespaces[lowerNS];
		} // GetIMessageSchema()

		#endregion

		/// <summary>
		/// Registry keyed by lowercased namespace URI. It is declared after the lookup methods, but
		/// its initializer runs with the other static field initializers, in textual order, before
		/// the static constructor body fills it. Registration uses Add, so a repeated URI, or two
		/// URIs that differ only by case, would throw ArgumentException during type initialization.
		/// </summary>
		private static Dictionary<string, IMessageSchema> _supportedNamespaces = new Dictionary<string, IMessageSchema>();
		/// <summary>
		/// Lock object taken only inside the static constructor.
		/// </summary>
		private static readonly object _lockObj = new object();

		/// <summary>
		/// Runs once, before Namespaces is first used, and also before a nested class reads
		/// _resourceAssembly or _settings. It fills the shared settings and the assembly reference
		/// before registering anything, because each `new` below runs that class's static
		/// constructor, which reads both fields. If registration ran above the assembly assignment,
		/// those loaders would dereference null. A missing or invalid schema in any registered
		/// class throws here; the runtime then wraps it in TypeInitializationException and leaves
		/// Namespaces unusable for the rest of the process.
		/// </summary>
		static Namespaces()
		{
			lock (_lockObj)
			{
				// On the only run, _resourceAssembly still holds null from its initializer, so
				// setup continues. The check ties "already set up" to that field having been
				// assigned.
				if (_resourceAssembly != null)
					return;

				// Lets schema documents read with these settings contain a DTD instead of having
				// the reader reject it.
				_settings.ProhibitDtd = false;
				// Readers created with these settings resolve external resources through this
				// resolver. When a resource requires authentication, the resolver presents the
				// default credentials of the process's security context.
				_settings.XmlResolver = new XmlUrlResolver() { Credentials = CredentialCache.DefaultCredentials };

				// Must precede every registration below: each registered class's static
				// constructor fetches its .xsd from this assembly's manifest resources as soon as
				// the instance is created.
				_resourceAssembly = Assembly.GetExecutingAssembly();

				// Dialogmelding

				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/dialog/2006-10-11".ToLower(), new Dialogmelding_2006_10_11());
				    // The 2006-10-11 and 2013-01-23 dialog URIs get distinct descriptors that
				    // report versions v10 and v11, and their RootTags derive from different
				    // generated classes.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/dialog/2013-01-23".ToLower(), new Dialogmelding_2013_01_23());

				// Epikrise

				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/epikrise".ToLower(), new Epikrise());
				    // The undated epikrise URI above and this 2006-09-23 URI are separate keys.
				    // Both descriptors' RootTags subclass the same Epikrise XML class, so only the
				    // root namespace tells them apart.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/epikrise/2006-09-23".ToLower(), new Epikrise_2006_09_23());
				    // Epikrise v1.2 has its own Epikrise12 XML class and resource folder, unlike
				    // the two earlier epikrise entries.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/epikrise/2012-02-15".ToLower(), new Epikrise_v12_2012_02_15());

				// Henvisning

				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/henvisning/2005-07-08".ToLower(), new Henvisning_v10_2005_07_08());
				    // The v0.91 2003-10-13 and v1.0 2005-07-08 henvisning descriptors share one
				    // XML base class and one resource folder; only their XmlRoot namespace and
				    // schema file differ.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/henvisning/2003-10-13".ToLower(), new Henvisning_v091_2003_10_13());
				    // Henvisning v1.1 uses a separate Henvisning11 class as its RootTag base.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/henvisning/2012-02-15".ToLower(), new Henvisning_v11_2012_02_15());
				    _supportedNamespaces.Add("http://ehelse.no/xmlstds/henvisning/2017-11-30".ToLower(), new Henvisning_v20_2017_11_30());

				// MsgHead

				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/msghead/2006-05-24".ToLower(), new MsgHead_2006_05_24());

				// AppRec

				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/apprec/2004-11-21".ToLower(), new AppRec_v1_2004_11_21());
				    // The 2012-02-15 apprec URI pairs with AppRec_v11. Its RootTag shares a base
				    // class with the 2004-11-21 descriptor registered just above.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/apprec/2012-02-15".ToLower(), new AppRec_v11());

				// Pomelding

				    // v14
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/OverforingMedisinskeOpplysninger/2008-02-20".ToLower(), new PoOverforingMedisinskeOpplysninger_v14_2008_02_20());
				    // The v1.4 Pomelding keys all carry the 2008-02-20 date. Each maps to a
				    // descriptor whose RootTag subclasses a class from Pomelding_v14.XmlClasses.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/Innleggelsesrapport/2008-02-20".ToLower(), new PoInnleggelsesrapport_v14_2008_02_20());
				    // This v1.4 Konsultasjon URI maps to PoKonsultasjon_v14. The v1.5 Konsultasjon
				    // URI registered further down maps to PoHelseopplysningerTilLege_v15 instead,
				    // so the path segment alone does not decide the descriptor class.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/Konsultasjon/2008-02-20".ToLower(), new PoKonsultasjon_v14_2008_02_20());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/MeldingFravar/2008-02-20".ToLower(), new PoMeldingFravar_v14_2008_02_20());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/OrienteringOmTjenestetilbud/2008-02-20".ToLower(), new PoOrienteringOmTjenestetilbud_v14_2008_02_20());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/Pasientlogistikk/2008-02-20".ToLower(), new PoPasientlogistikk_v14_2008_02_20());
				    // Ends the v1.4 group. All seven v1.4 descriptors return null for
				    // OverrideMsgHeadEncoding, unlike the v1.5 and v1.6 groups.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/TverrfagligEpikrise/2008-02-20".ToLower(), new PoTverrfagligEpikrise_v14_2008_02_20());

				    // v15
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/Konsultasjon/2009-06-30".ToLower(), new PoHelseopplysningerTilLege_v15_2009_06_30());
				    // The v1.5 group uses the 2009-06-30 date. Every descriptor in it returns
				    // "UTF-8" as its encoding override.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/HelseopplysningerVedSoknad/2009-06-30".ToLower(), new PoHelseopplysningerVedSoknad_v15_2009_06_30());
				    // The v1.5 key keeps the OverforingMedisinskeOpplysninger path segment used by
				    // v1.4.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/OverforingMedisinskeOpplysninger/2009-06-30".ToLower(), new PoOverforingMedisinskeOpplysninger_v15_2009_06_30());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/Innleggelsesrapport/2009-06-30".ToLower(), new PoInnleggelsesrapport_v15_2009_06_30());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/MeldingFravar/2009-06-30".ToLower(), new PoMeldingFravar_v15_2009_06_30());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/OrienteringOmTjenestetilbud/2009-06-30".ToLower(), new PoOrienteringOmTjenestetilbud_v15_2009_06_30());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/Pasientlogistikk/2009-06-30".ToLower(), new PoPasientlogistikk_v15_2009_06_30());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/TverrfagligEpikrise/2009-06-30".ToLower(), new PoTverrfagligEpikrise_v15_2009_06_30());


				    // v16
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/HelseopplysningerTilLege/2012-04-01".ToLower(), new PoHelseopplysningerTilLege_v16_2012_04_01());
				    // HelseopplysningerVedSoknad/2012-04-01 maps to PoHelseopplysninger_v16. That
				    // descriptor reports MessageType.HELSEOPPLYSNINGER, not the
				    // HelseopplysningerVedSoknad type that the v1.5 entry reports.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/HelseopplysningerVedSoknad/2012-04-01".ToLower(), new PoHelseopplysninger_v16_2012_04_01());
				    // The v1.6 key uses the path segment MedisinskeOpplysninger, while the v1.4
				    // and v1.5 keys use OverforingMedisinskeOpplysninger. A v1.6-dated URI in the
				    // older path form therefore has no entry.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/MedisinskeOpplysninger/2012-04-01".ToLower(), new PoOverforingMedisinskeOpplysninger_v16_2012_04_01());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/Innleggelsesrapport/2012-04-01".ToLower(), new PoInnleggelsesrapport_v16_2012_04_01());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/OrienteringOmTjenestetilbud/2012-04-01".ToLower(), new PoOrienteringOmTjenestetilbud_v16_2012_04_01());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/Pasientlogistikk/2012-04-01".ToLower(), new PoPasientlogistikk_v16_2012_04_01());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/po/TverrfagligEpikrise/2012-04-01".ToLower(), new PoTverrfagligEpikrise_v16_2012_04_01());

				// LabSvar
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/labsvar/2012-02-15".ToLower(), new Labsvar_v14_2012_02_15());
				    // The four labsvar keys are not in date order here. Dictionary lookup does not
				    // depend on insertion order, so the order has no effect.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/labsvar/2008-12-01".ToLower(), new Labsvar_v13_2008_12_01());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/labsvar/2005-03-14".ToLower(), new Labsvar_v12_2005_03_14());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/labsvar/2004-09-14".ToLower(), new Labsvar_v11_2004_09_14());

				// EPJ

				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/epj/EPJEkstrakt/2008-02-20".ToLower(), new EPJEkstrakt_2008_02_20());
				    // The path segments epj1, epj2 and epj3 map to the Cave, Journalnotat and
				    // Legemiddel descriptors respectively. EPJEkstrakt and EPJTilleggsinfo use
				    // their own names as segments.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/epj/epj1/2008-02-20".ToLower(), new EPJCave_2008_02_20());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/epj/epj2/2008-02-20".ToLower(), new EPJJournalnotat_2008_02_20());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/epj/epj3/2008-02-20".ToLower(), new EPJLegemiddel_2008_02_20());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/epj/EPJTilleggsinfo/2008-02-20".ToLower(), new EPJTilleggsinfo_2008_02_20());

				// BKM

				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/bkm/2006-12-20".ToLower(), new BehandlerKrav_v12_2006_12_20());

				// SysVak

				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/sysvak/hendelserequest/2008-01-01".ToLower(), new SysvakHendelseRequest_v10_2008_01_01());
				    // Each Sysvak request and response is a separate key with its own descriptor,
				    // message type and RootTag class, all at version v10.
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/sysvak/hendelseresponse/2008-01-01".ToLower(), new SysvakHendelseResponse_v10_2008_01_01());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/sysvak/kodeverkrequest/2008-01-01".ToLower(), new SysvakKodeverkRequest_v10_2008_01_01());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/sysvak/kodeverkresponse/2008-01-01".ToLower(), new SysvakKodeverkResponse_v10_2008_01_01());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/sysvak/sokrequest/2008-01-01".ToLower(), new SysvakSokRequest_v10_2008_01_01());
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/sysvak/sokresponse/2008-01-01".ToLower(), new SysvakSokResponse_v10_2008_01_01());

				// Personer

				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/person/2014-03-28".ToLower(), new Personer_2014_03_28());

				// Tjenesteoversikt

				    _supportedNamespaces.Add("http://ehelse.no/xmlstds/tjenesteoversikt".ToLower(), new TjenesteOversikt_v10());

				// Vederlagstrekk
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/nav/innrapporteringtrekk/2010-02-04".ToLower(), new Vederlagstrekk_2009_12_16());

				// Rekvisisjon v1.5
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/rekvisisjon/2008-12-01".ToLower(), new Rekvisisjon_v15_2008_02_15());

				// Rekvisisjon v1.6
				    _supportedNamespaces.Add("http://www.kith.no/xmlstds/rekvisisjon/2012-02-15".ToLower(), new Rekvisisjon_v16_2012_02_15());

				// IncomeRequestV1
				    _supportedNamespaces.Add("http://nav.no/ekstern/virkemiddelokonomi/tjenester/utbetaling/v1".ToLower(), new IncomeRequestV1());
				}
		}

		#region Class: Kith
		/// <summary>
		/// Schema holder with no IMessageSchema role and no dictionary entry. Its schema is read by
		/// the field initializer when the type initializes, which any read of schema forces.
		/// Namespace and SchemaFileName are consts compiled into callers, so reading them does not
		/// initialize the type.
		/// </summary>
		public static class Kith
		{
			public const string Namespace = "http://www.kith.no/xmlstds";
			public const string SchemaFileName = "kith.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Schemas.kith.xsd";
			/// <summary>
			/// The stream goes straight to XmlReader.Create, so a missing resource surfaces as an
			/// exception from that call rather than the "Unable to load schemafile" message.
			/// Because it is raised during type initialization, the runtime rethrows it as
			/// TypeInitializationException. Reading _resourceAssembly here first forces Namespaces'
			/// static constructor, so the field is set by this point.
			/// </summary>
			public static XmlSchema schema = XmlSchema.Read(XmlReader.Create(
				_resourceAssembly.GetManifestResourceStream(schemaFile), _settings), null);
		}
		#endregion

		#region Class: KithBase64
		/// <summary>
		/// Same load-on-initialization pattern as Kith, but it exposes only schema. The private
		/// resource name points at kith-base64.xsd in the same resource folder as kith.xsd.
		/// </summary>
		public static class KithBase64
		{
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Schemas.kith-base64.xsd";
			public static XmlSchema schema = XmlSchema.Read(XmlReader.Create(
				_resourceAssembly.GetManifestResourceStream(schemaFile), _settings), null);
		}
		#endregion

		#region Class: Labsvar_v11_2004_09_14

		/// <summary>
		/// Descriptor for the labsvar 2004-09-14 namespace, reported as LABSVAR v11. Namespaces'
		/// static constructor creates its registered instance, and that creation is what triggers
		/// the schema load in this class's static constructor.
		/// </summary>
		public  class Labsvar_v11_2004_09_14 : IMessageSchema
		{
			/// <summary>
			/// Being const, this text is copied into any caller at compile time, so a change here
			/// reaches other assemblies only after they are rebuilt.
			/// </summary>
			public const string MIGVersion = "v1.1 2004-09-14";
			public const string Namespace = "http://www.kith.no/xmlstds/labsvar/2004-09-14";
			public const string SchemaFileName = "svar-v1_1.xsd";
			/// <summary>
			/// Full manifest resource name. GetManifestResourceStream matches it exactly and
			/// returns null on any mismatch, which the static constructor turns into an exception;
			/// renaming or moving the .xsd breaks that match.
			/// </summary>
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.Schemas.svar-v1_1.xsd";
			/// <summary>
			/// Set by the static constructor. If loading fails, the class fails to initialize
			/// rather than leaving this field null.
			/// </summary>
			public static XmlSchema schema;

			/// <summary>
			/// Looks up the embedded stream, fails with a message naming the resource if it is
			/// absent, then parses the stream with the shared settings. Because the
			/// ValidationEventHandler passed to XmlSchema.Read is null, a malformed schema throws
			/// XmlSchemaException instead of being reported and skipped.
			/// </summary>
			static Labsvar_v11_2004_09_14()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.LABSVAR; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v11; } }
			/// <summary>
			/// Points at the nested RootTag, not at the generated Labsvar class directly, so
			/// serialization picks up this version's root attribute.
			/// </summary>
			public Type RootTagType { get { return typeof(Labsvar_v11_2004_09_14.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }


			#region Class: RootTag

			/// <summary>
			/// Empty subclass whose only job is its XmlRoot attribute: a root element named Message
			/// in the 2004-09-14 labsvar namespace. The v1.2 and v1.3 descriptors subclass the same
			/// Labsvar XML class, so this attribute is all that separates the three versions.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Labsvar_v11_2004_09_14.Namespace)]
			public class RootTag : Labsvar.XmlClasses.Labsvar
			{

			}

			#endregion
		}
		#endregion

		#region Class: Labsvar_v12_2005_03_14

		/// <summary>
		/// Descriptor for labsvar 2005-03-14, reported as LABSVAR v12. It matches the v1.1
		/// descriptor except for namespace, version and schema file svar-v12.xsd, which sits in the
		/// same Labsvar resource folder.
		/// </summary>
		public  class Labsvar_v12_2005_03_14 : IMessageSchema
		{
			public const string MIGVersion = "v1.2 2005-03-14";
			public const string Namespace = "http://www.kith.no/xmlstds/labsvar/2005-03-14";
			/// <summary>
			/// Public short file name. The loader reads the private full resource name instead, so
			/// editing this constant does not change which schema is loaded.
			/// </summary>
			public const string SchemaFileName = "svar-v12.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.Schemas.svar-v12.xsd";
			public static XmlSchema schema;

			/// <summary>
			/// Runs when Namespaces' static constructor creates the registered instance. An absent
			/// resource stops initialization with the resource name in the message.
			/// </summary>
			static Labsvar_v12_2005_03_14()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.LABSVAR; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v12; } }
			public Type RootTagType { get { return typeof(Labsvar_v12_2005_03_14.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Message in the 2005-03-14 namespace, built on the same Labsvar XML
			/// class as v1.1 and v1.3.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Labsvar_v12_2005_03_14.Namespace)]
			public class RootTag : Labsvar.XmlClasses.Labsvar
			{

			}

			#endregion
		}
		#endregion

		#region Class: Labsvar_v13_2008_12_01

		/// <summary>
		/// Descriptor for labsvar 2008-12-01, reported as LABSVAR v13, the last labsvar version
		/// that shares the Labsvar resource folder and XML class.
		/// </summary>
		public  class Labsvar_v13_2008_12_01 : IMessageSchema
		{
			public const string MIGVersion = "v1.3 2008-12-01";
			public const string Namespace = "http://www.kith.no/xmlstds/labsvar/2008-12-01";
			public const string SchemaFileName = "svar-v13.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.Schemas.svar-v13.xsd";
			public static XmlSchema schema;

			/// <summary>
			/// The failure message embeds the full resource name, which identifies the exact
			/// resource the lookup expected.
			/// </summary>
			static Labsvar_v13_2008_12_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.LABSVAR; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v13; } }
			public Type RootTagType { get { return typeof(Labsvar_v13_2008_12_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Message in the 2008-12-01 namespace. Only this attribute differs from
			/// the v1.1 and v1.2 RootTags.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Labsvar_v13_2008_12_01.Namespace)]
			public class RootTag : Labsvar.XmlClasses.Labsvar
			{

			}

			#endregion
		}
		#endregion

		#region Class: Labsvar_v14_2012_02_15

		/// <summary>
		/// Labsvar descriptor for 2012-02-15, reported as LABSVAR v14. Unlike v1.1 to v1.3, its
		/// schema lives in the Labsvar_v14 resource folder and its RootTag derives from a separate
		/// Labsvar_v14 XML class.
		/// </summary>
		public  class Labsvar_v14_2012_02_15 : IMessageSchema
		{
			public const string MIGVersion = "v1.4 2012-02-15";
			public const string Namespace = "http://www.kith.no/xmlstds/labsvar/2012-02-15";
			public const string SchemaFileName = "svar-v1.4.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.Schemas.svar-v1.4.xsd";
			public static XmlSchema schema;

			static Labsvar_v14_2012_02_15()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				// Uses the shared _settings, so DTD handling and resolver credentials configured
				// in Namespaces' static constructor apply to this schema as well.
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.LABSVAR; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v14; } }
			public Type RootTagType { get { return typeof(Labsvar_v14_2012_02_15.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Message in the 2012-02-15 namespace, built on the dedicated Labsvar_v14
			/// class rather than the older shared Labsvar class.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Labsvar_v14_2012_02_15.Namespace)]
			public class RootTag : Labsvar_v14.XmlClasses.Labsvar_v14
			{

			}
			#endregion
		}
		#endregion

		#region Class: AppRec_v1_2004_11_21

		/// <summary>
		/// Descriptor for apprec 2004-11-21, reported as APPREC v10, with its schema in the AppRec
		/// resource folder.
		/// </summary>
		public class AppRec_v1_2004_11_21 : IMessageSchema
		{
			public const string MIGVersion = "1.0 2004-11-21";
			public const string Namespace = "http://www.kith.no/xmlstds/apprec/2004-11-21";
			public const string SchemaFileName = "AppRec-v1-2004-11-21.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Schemas.AppRec-v1-2004-11-21.xsd";
			public static XmlSchema schema;

			static AppRec_v1_2004_11_21()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw(new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.APPREC; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(AppRec_v1_2004_11_21.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element AppRec rather than Message. The apprec 2012-02-15 descriptor subclasses
			/// the same AppRec XML class, so the namespace here is the only difference between
			/// them.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "AppRec", IsNullable = false, Namespace = AppRec_v1_2004_11_21.Namespace)]
			public class RootTag : AppRec.XmlClasses.AppRec
			{

			}
			#endregion
		}
		#endregion

		#region Class: AppRec_v11

		/// <summary>
		/// Descriptor for apprec 2012-02-15, reported as APPREC v11. Its schema comes from the
		/// AppRec11 resource folder, yet its RootTag reuses the AppRec XML class of the 2004-11-21
		/// version.
		/// </summary>
		public class AppRec_v11 : IMessageSchema
		{
			public const string MIGVersion = "v1.1 2012-02-15";
			public const string Namespace = "http://www.kith.no/xmlstds/apprec/2012-02-15";
			public const string SchemaFileName = "AppRec-v1.1.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec11.Schemas.AppRec-v1.1.xsd";
			public static XmlSchema schema;

			static AppRec_v11()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.APPREC; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v11; } }
			public Type RootTagType { get { return typeof(AppRec_v11.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element AppRec in the 2012-02-15 namespace on the shared AppRec class.
			/// Serialization differs from the older version only in the root namespace this
			/// attribute sets.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "AppRec", IsNullable = false, Namespace = AppRec_v11.Namespace)]
			public class RootTag : AppRec.XmlClasses.AppRec
			{

			}

			#endregion
		}

		#endregion

		#region Class: BehandlerKrav_v12_2006_12_20

		/// <summary>
		/// Descriptor for the bkm 2006-12-20 namespace, with message type BEHANDLERKRAV. Any caller
		/// that compares versions receives v17 for this key through GetIMessageSchema. It defines
		/// no MIGVersion constant.
		/// </summary>
		public  class BehandlerKrav_v12_2006_12_20 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/bkm/2006-12-20";
			public const string SchemaFileName = "BehandlerKrav.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.Schemas.BehandlerKrav.xsd";
			public static XmlSchema schema;

			static BehandlerKrav_v12_2006_12_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.BEHANDLERKRAV; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v17; } }
			public Type RootTagType { get { return typeof(BehandlerKrav_v12_2006_12_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element BehandlerKrav in the bkm namespace, on the generated BehandlerKrav
			/// class.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "BehandlerKrav", IsNullable = false, Namespace = BehandlerKrav_v12_2006_12_20.Namespace)]
			public class RootTag : BehandlerKrav.XmlClasses.BehandlerKrav
			{

			}

			#endregion
		}
		#endregion

		#region Class: Dialogmelding_2006_10_11

		/// <summary>
		/// Descriptor for dialog 2006-10-11, reported as DIALOGMELDING v10, with schema
		/// dialogmelding.xsd from the Dialogmelding resource folder.
		/// </summary>
		public class Dialogmelding_2006_10_11 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/dialog/2006-10-11";
			public const string SchemaFileName = "dialogmelding.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.Schemas.dialogmelding.xsd";
			public static XmlSchema schema;

			static Dialogmelding_2006_10_11()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.DIALOGMELDING; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(Dialogmelding_2006_10_11.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Dialogmelding in the 2006-10-11 namespace, on the Dialogmelding XML
			/// class.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Dialogmelding", IsNullable = false, Namespace = Dialogmelding_2006_10_11.Namespace)]
			public class RootTag : Dialogmelding.XmlClasses.Dialogmelding
			{

			}
			#endregion
		}
		#endregion

		#region Class: Dialogmelding_2013_01_23

		/// <summary>
		/// Descriptor for dialog 2013-01-23, reported as DIALOGMELDING v11. Its schema sits in the
		/// Dialogmelding11 resource folder and its RootTag uses the Dialogmelding11 class, so
		/// nothing is shared with the 2006 version.
		/// </summary>
		public class Dialogmelding_2013_01_23 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23";
			public const string SchemaFileName = "dialogmelding-v1.1.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.Schemas.dialogmelding-v1.1.xsd";
			public static XmlSchema schema;

			static Dialogmelding_2013_01_23()
			{
				var resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));

				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.DIALOGMELDING; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v11; } }
			public Type RootTagType { get { return typeof(Dialogmelding_2013_01_23.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Dialogmelding again, but in the 2013-01-23 namespace and on the
			/// Dialogmelding11 class.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Dialogmelding", IsNullable = false, Namespace = Dialogmelding_2013_01_23.Namespace)]
			public class RootTag : Dialogmelding11.XmlClasses.Dialogmelding
			{

			}

			#endregion
		}
		#endregion

		#region Class: Epikrise

		/// <summary>
		/// Descriptor for the undated epikrise namespace, reported as EPIKRISE v10, using
		/// Epikrise-v1.0.xsd.
		/// </summary>
		public class Epikrise : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/epikrise";
			public const string SchemaFileName = "Epikrise-v1.0.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise.Schemas.Epikrise-v1.0.xsd";
			public static XmlSchema schema;

			static Epikrise()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.EPIKRISE; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }

			/// <summary>
			/// Inside this class the bare name Epikrise means this nested descriptor, so
			/// typeof(Epikrise.RootTag) refers to its own RootTag.
			/// </summary>
			public Type RootTagType { get { return typeof(Epikrise.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// The base is written as Messages.Epikrise.XmlClasses.Epikrise because a bare Epikrise
			/// here resolves to this nested descriptor class, not the generated XML namespace. Root
			/// element Message in the undated namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Epikrise.Namespace)]
			public class RootTag : Messages.Epikrise.XmlClasses.Epikrise
			{

			}
			#endregion
		}
		#endregion

		#region Class: Epikrise_2006_09_23

		/// <summary>
		/// Descriptor for epikrise 2006-09-23, reported as EPIKRISE v11. It loads Epikrise-v1.1.xsd
		/// from the same Epikrise resource folder as the undated version.
		/// </summary>
		public class Epikrise_2006_09_23 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/epikrise/2006-09-23";
			public const string SchemaFileName = "Epikrise-v1.1.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise.Schemas.Epikrise-v1.1.xsd";
			public static XmlSchema schema;

			static Epikrise_2006_09_23()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.EPIKRISE; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v11; } }
			public Type RootTagType { get { return typeof(Epikrise_2006_09_23.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Also qualified through Messages, because Epikrise inside Namespaces names the
			/// sibling descriptor. The root namespace is the only difference from the undated
			/// version's RootTag.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Epikrise_2006_09_23.Namespace)]
			public class RootTag : Messages.Epikrise.XmlClasses.Epikrise
			{

			}
			#endregion
		}
		#endregion

		#region Class: Epikrise_v12_2012_02_15

		/// <summary>
		/// Descriptor for epikrise 2012-02-15, reported as EPIKRISE v12, with its own Epikrise12
		/// resource folder and XML class.
		/// </summary>
		public class Epikrise_v12_2012_02_15 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/epikrise/2012-02-15";
			public const string SchemaFileName = "Epikrise-v1.2.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.Schemas.Epikrise-v1.2.xsd";
			public static XmlSchema schema;

			static Epikrise_v12_2012_02_15()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.EPIKRISE; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v12; } }
			public Type RootTagType { get { return typeof(Epikrise_v12_2012_02_15.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Message in the 2012-02-15 namespace, on
			/// Epikrise12.XmlClasses.Epikrise12.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Epikrise_v12_2012_02_15.Namespace)]
			public class RootTag : Epikrise12.XmlClasses.Epikrise12
			{

			}

			#endregion
		}
		#endregion

		#region Class: Felleskomponent1

		/// <summary>
		/// Static holder for the felleskomponent1 schema, not registered and with no IMessageSchema
		/// role. Its schema loads through the field initializer as in Kith, so a missing resource
		/// appears as an initialization failure on first read of schema.
		/// </summary>
		public static class Felleskomponent1
		{
			public const string Namespace = "http://www.kith.no/xmlstds/felleskomponent1";
			public const string SchemaFileName = "felleskomponent1.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.Schemas.felleskomponent1.xsd";
			public static XmlSchema schema = XmlSchema.Read(XmlReader.Create(
				_resourceAssembly.GetManifestResourceStream(schemaFile), _settings), null);
		}
		#endregion

		#region Class: Henvisning_v10_2005_07_08

		/// <summary>
		/// Descriptor for henvisning 2005-07-08, reported as HENVISNING v10, with
		/// Henvisning-v1.0.xsd from the Henvisning resource folder.
		/// </summary>
		public class Henvisning_v10_2005_07_08 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/henvisning/2005-07-08";
			public const string SchemaFileName = "Henvisning-v1.0.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning.Schemas.Henvisning-v1.0.xsd";
			public static XmlSchema schema;

			static Henvisning_v10_2005_07_08()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.HENVISNING; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }

			public Type RootTagType { get { return typeof(Henvisning_v10_2005_07_08.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Message in the 2005-07-08 namespace, on the Henvisning XML class that
			/// the v0.91 descriptor also uses.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Henvisning_v10_2005_07_08.Namespace)]
			public class RootTag : Henvisning.XmlClasses.Henvisning
			{

			}

			#endregion
		}
		#endregion

		#region Class: Henvisning_v11_2012_02_15

		/// <summary>
		/// Descriptor for henvisning 2012-02-15, reported as HENVISNING v11, with its own
		/// Henvisning11 resource folder.
		/// </summary>
		public class Henvisning_v11_2012_02_15 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/henvisning/2012-02-15";
			public const string SchemaFileName = "Henvisning-v1.1.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.Schemas.Henvisning-v1.1.xsd";
			public static XmlSchema schema;

			static Henvisning_v11_2012_02_15()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.HENVISNING; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v11; } }

			public Type RootTagType { get { return typeof(Henvisning_v11_2012_02_15.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Message in the 2012-02-15 namespace. The base is
			/// Henvisning11.Henvisning11, reached without an XmlClasses segment, unlike the other
			/// henvisning RootTags.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Henvisning_v11_2012_02_15.Namespace)]
			public class RootTag : Henvisning11.Henvisning11
			{
			}

			#endregion
		}
		#endregion

		#region Class: Henvisning_v20_2017_11_30

		/// <summary>
		/// Descriptor for henvisning 2017-11-30 on the ehelse.no host, reported as HENVISNING v20,
		/// with its schema in the Henvisning20 resource folder.
		/// </summary>
		public class Henvisning_v20_2017_11_30 : IMessageSchema
		{
			public const string Namespace = "http://ehelse.no/xmlstds/henvisning/2017-11-30";
			public const string SchemaFileName = "Henvisning-v2.0.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.Schemas.Henvisning-v2.0.xsd";
			public static XmlSchema schema;

			static Henvisning_v20_2017_11_30()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.HENVISNING; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v20; } }

			public Type RootTagType { get { return typeof(Henvisning_v20_2017_11_30.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// The root element is Henvisning, not the Message root used by the older henvisning
			/// versions, so documents of this version start with a different element.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Henvisning", IsNullable = false, Namespace = Henvisning_v20_2017_11_30.Namespace)]
			public class RootTag : Henvisning20.XmlClasses.Henvisning
			{
			}

			#endregion
		}
		#endregion

		#region Class: Henvisning_v091_2003_10_13

		/// <summary>
		/// Descriptor for henvisning 2003-10-13, reported as HENVISNING v091, with
		/// Henvisning-v0.91.xsd in the same resource folder as v1.0.
		/// </summary>
		public class Henvisning_v091_2003_10_13 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/henvisning/2003-10-13";
			public const string SchemaFileName = "Henvisning-v0.91.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning.Schemas.Henvisning-v0.91.xsd";
			public static XmlSchema schema;

			static Henvisning_v091_2003_10_13()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.HENVISNING; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v091; } }

			public Type RootTagType { get { return typeof(Henvisning_v091_2003_10_13.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Message in the 2003-10-13 namespace, on the Henvisning XML class shared
			/// with v1.0.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Henvisning_v091_2003_10_13.Namespace)]
			public class RootTag : Henvisning.XmlClasses.Henvisning
			{

			}
			#endregion
		}
		#endregion

		#region Class: Medaxess_v10_2004_01_01

		/// <summary>
		/// Descriptor with no Namespace constant and no registry entry, so none of the lookup
		/// methods return it. Its schema loads only when code touches this class, not during
		/// Namespaces' static constructor. It reports MEDAXESS v10.
		/// </summary>
		public class Medaxess_v10_2004_01_01 : IMessageSchema
		{
			public const string SchemaFileName = "medaxess.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess.Schemas.medaxess.xsd";
			public static XmlSchema schema;

			static Medaxess_v10_2004_01_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.MEDAXESS; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }

			public Type RootTagType { get { return typeof(Medaxess_v10_2004_01_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// XmlRoot names only the element maMessage and sets no Namespace. The root's namespace
			/// therefore comes from whatever default the serializer is given, unlike every other
			/// RootTag here.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "maMessage", IsNullable = false)]
			public class RootTag : Medaxess.XmlClasses.maMessage
			{

			}
			#endregion
		}
		#endregion

		#region Class: MsgHead_2006_05_24

		/// <summary>
		/// Descriptor for msghead 2006-05-24, reported as HODEMELDING v12, with MsgHead-v1_2.xsd
		/// from the MsgHead resource folder.
		/// </summary>
		public class MsgHead_2006_05_24 : IMessageSchema
		{
			public const string MIGVersion = "v1.2 2006-05-24";
			public const string Namespace = "http://www.kith.no/xmlstds/msghead/2006-05-24";
			public const string SchemaFileName = "MsgHead-v1_2.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.Schemas.MsgHead-v1_2.xsd";
			public static XmlSchema schema;

			static MsgHead_2006_05_24()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.HODEMELDING; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v12; } }
			public Type RootTagType { get { return typeof(MsgHead_2006_05_24.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element MsgHead in the 2006-05-24 namespace, on the MsgHead XML class.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "MsgHead", IsNullable = false, Namespace = MsgHead_2006_05_24.Namespace)]
			public class RootTag : MsgHead.XmlClasses.MsgHead
			{

			}
			#endregion
		}
		#endregion

		#region Class: Personer_2014_03_28

		/// <summary>
		/// Descriptor for person 2014-03-28, reported as PERSONER v10.
		/// </summary>
		public class Personer_2014_03_28 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/person/2014-03-28";
			public const string SchemaFileName = "personer-2014-03-28.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Personer.Schemas.personer-2014-03-28.xsd";
			public static XmlSchema schema;

			static Personer_2014_03_28()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.PERSONER; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(Personer_2014_03_28.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Personer in the 2014-03-28 person namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Personer", IsNullable = false, Namespace = Personer_2014_03_28.Namespace)]
			public class RootTag : Personer.XmlClasses.Personer
			{

			}

			#endregion
		}
		#endregion

		#region Class: PoOverforingMedisinskeOpplysninger_v14_2008_02_20

		/// <summary>
		/// Descriptor for Pomelding v1.4 OverforingMedisinskeOpplysninger, reported as
		/// MEDISINSKE_OPPLYSNINGER v14. Here MIGVersion and schemaFile are static fields assigned
		/// in the static constructor rather than consts, so they hold null until the type
		/// initializes; reading either one forces that initialization and with it the schema load.
		/// There is no SchemaFileName.
		/// </summary>
		public class PoOverforingMedisinskeOpplysninger_v14_2008_02_20 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/po/OverforingMedisinskeOpplysninger/2008-02-20";
			public static string MIGVersion;
			public static XmlSchema schema;
			public static string schemaFile;

			static PoOverforingMedisinskeOpplysninger_v14_2008_02_20()
			{
				// These assignments must stay before the stream lookup, which reads schemaFile.
				MIGVersion = "v1.4 2008-02-20";
				schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.Schemas.OverforingMedisinskeOpplysninger.xsd";

				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.MEDISINSKE_OPPLYSNINGER; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v14; } }
			public Type RootTagType { get { return typeof(PoOverforingMedisinskeOpplysninger_v14_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element OverforingMedisinskeOpplysninger in the v1.4 namespace, on the
			/// Pomelding_v14 class of the same name.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "OverforingMedisinskeOpplysninger", IsNullable = false, Namespace = PoOverforingMedisinskeOpplysninger_v14_2008_02_20.Namespace)]
			public class RootTag : Pomelding_v14.XmlClasses.OverforingMedisinskeOpplysninger
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoInnleggelsesrapport_v14_2008_02_20

		/// <summary>
		/// Descriptor for Pomelding v1.4 Innleggelsesrapport, reported as INNLEGGELSESRAPPORT v14.
		/// It exposes no SchemaFileName, only the private resource name.
		/// </summary>
		public class PoInnleggelsesrapport_v14_2008_02_20 : IMessageSchema
		{
			public const string MIGVersion = "v1.4 2008-02-20";
			public const string Namespace = "http://www.kith.no/xmlstds/po/Innleggelsesrapport/2008-02-20";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.Schemas.Innleggelsesrapport.xsd";
			public static XmlSchema schema;

			static PoInnleggelsesrapport_v14_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.INNLEGGELSESRAPPORT; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v14; } }
			public Type RootTagType { get { return typeof(PoInnleggelsesrapport_v14_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Innleggelsesrapport in the 2008-02-20 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Innleggelsesrapport", IsNullable = false, Namespace = PoInnleggelsesrapport_v14_2008_02_20.Namespace)]
			public class RootTag : Pomelding_v14.XmlClasses.Innleggelsesrapport
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoKonsultasjon_v14_2008_02_20

		/// <summary>
		/// Descriptor for Pomelding v1.4 Konsultasjon, reported as KONSULTASJON v14. This is the
		/// only descriptor that reports that message type.
		/// </summary>
		public class PoKonsultasjon_v14_2008_02_20 : IMessageSchema
		{
			public const string MIGVersion = "v1.4 2008-02-20";
			public const string Namespace = "http://www.kith.no/xmlstds/po/Konsultasjon/2008-02-20";
			public const string SchemaFileName = "Konsultasjon.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.Schemas.Konsultasjon.xsd";
			public static XmlSchema schema;

			static PoKonsultasjon_v14_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.KONSULTASJON; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v14; } }
			public Type RootTagType { get { return typeof(PoKonsultasjon_v14_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Konsultasjon in the v1.4 namespace. The v1.5 and v1.6
			/// HelseopplysningerTilLege descriptors also use a Konsultasjon root, but in their own
			/// namespaces.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Konsultasjon", IsNullable = false, Namespace = PoKonsultasjon_v14_2008_02_20.Namespace)]
			public class RootTag : Pomelding_v14.XmlClasses.Konsultasjon
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoMeldingFravar_v14_2008_02_20

		/// <summary>
		/// Descriptor for Pomelding v1.4 MeldingFravar, reported as FRAVARSMELDING v14.
		/// </summary>
		public class PoMeldingFravar_v14_2008_02_20 : IMessageSchema
		{
			public const string MIGVersion = "v1.4 2008-02-20";
			public const string Namespace = "http://www.kith.no/xmlstds/po/MeldingFravar/2008-02-20";
			public const string SchemaFileName = "MeldingFravar.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.Schemas.MeldingFravar.xsd";
			
			public static XmlSchema schema;

			static PoMeldingFravar_v14_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.FRAVARSMELDING; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v14; } }
			public Type RootTagType { get { return typeof(PoMeldingFravar_v14_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element MeldingFravar in the 2008-02-20 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "MeldingFravar", IsNullable = false, Namespace = PoMeldingFravar_v14_2008_02_20.Namespace)]
			public class RootTag : Pomelding_v14.XmlClasses.MeldingFravar
			{

			}
			#endregion
		}
		#endregion
	
		#region Class: PoOrienteringOmTjenestetilbud_v14_2008_02_20

		/// <summary>
		/// Descriptor for Pomelding v1.4 OrienteringOmTjenestetilbud, reported as
		/// ORIENTERING_TJENESTETILBUD v14, with no SchemaFileName constant.
		/// </summary>
		public class PoOrienteringOmTjenestetilbud_v14_2008_02_20 : IMessageSchema
		{
			public const string MIGVersion = "v1.4 2008-02-20";
			public const string Namespace = "http://www.kith.no/xmlstds/po/OrienteringOmTjenestetilbud/2008-02-20";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.Schemas.OrienteringOmTjenestetilbud.xsd";
			public static XmlSchema schema;

			static PoOrienteringOmTjenestetilbud_v14_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.ORIENTERING_TJENESTETILBUD; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v14; } }
			public Type RootTagType { get { return typeof(PoOrienteringOmTjenestetilbud_v14_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element OrienteringOmTjenestetilbud in the v1.4 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "OrienteringOmTjenestetilbud", IsNullable = false, Namespace = PoOrienteringOmTjenestetilbud_v14_2008_02_20.Namespace)]
			public class RootTag : Pomelding_v14.XmlClasses.OrienteringOmTjenestetilbud
			{

			}
			#endregion
		}
		#endregion
		
		#region Class: PoPasientlogistikk_v14_2008_02_20

		/// <summary>
		/// Descriptor for Pomelding v1.4 Pasientlogistikk, reported as PASIENTLOGISTIKK v14.
		/// </summary>
		public  class PoPasientlogistikk_v14_2008_02_20 : IMessageSchema
		{
			public const string MIGVersion = "v1.4 2008-02-20";
			public const string Namespace = "http://www.kith.no/xmlstds/po/Pasientlogistikk/2008-02-20";
			public const string SchemaFileName = "Pasientlogistikk.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.Schemas.Pasientlogistikk.xsd";
			public static XmlSchema schema;

			static PoPasientlogistikk_v14_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.PASIENTLOGISTIKK; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v14; } }
			public Type RootTagType { get { return typeof(PoPasientlogistikk_v14_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Pasientlogistikk in the 2008-02-20 namespace, on
			/// Pomelding_v14.XmlClasses.Pasientlogistikk.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Pasientlogistikk", IsNullable = false, Namespace = PoPasientlogistikk_v14_2008_02_20.Namespace)]
			public class RootTag : Pomelding_v14.XmlClasses.Pasientlogistikk
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoTverrfagligEpikrise_v14_2008_02_20

		/// <summary>
		/// Descriptor for Pomelding v1.4 TverrfagligEpikrise, reported as TVERRFAGLIG_EPIKRISE v14,
		/// with no SchemaFileName constant.
		/// </summary>
		public  class PoTverrfagligEpikrise_v14_2008_02_20 : IMessageSchema
		{
			public const string MIGVersion = "v1.4 2008-02-20";
			public const string Namespace = "http://www.kith.no/xmlstds/po/TverrfagligEpikrise/2008-02-20";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.Schemas.TverrfagligEpikrise.xsd";
			public static XmlSchema schema;

			static PoTverrfagligEpikrise_v14_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.TVERRFAGLIG_EPIKRISE; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v14; } }
			public Type RootTagType { get { return typeof(PoTverrfagligEpikrise_v14_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element TverrfagligEpikrise in the v1.4 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "TverrfagligEpikrise", IsNullable = false, Namespace = PoTverrfagligEpikrise_v14_2008_02_20.Namespace)]
			public class RootTag : Pomelding_v14.XmlClasses.TverrfagligEpikrise
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoHelseopplysningerTilLege_v15_2009_06_30

		/// <summary>
		/// Descriptor registered under the Konsultasjon/2009-06-30 URI, yet it reports
		/// MessageType.HelseopplysningerTilLege v15 and loads HelseopplysningerTilLege-v1.5.xsd. It
		/// is the first of the v1.5 descriptors, all of which return an encoding override.
		/// </summary>
		public  class PoHelseopplysningerTilLege_v15_2009_06_30 : IMessageSchema
		{
			public const string MIGVersion = "v1.5 2009-06-30";
			public const string Namespace = "http://www.kith.no/xmlstds/po/Konsultasjon/2009-06-30";
			public const string SchemaFileName = "HelseopplysningerTilLege-v1.5.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Schemas.HelseopplysningerTilLege-v1.5.xsd";
			public static XmlSchema schema;

			static PoHelseopplysningerTilLege_v15_2009_06_30()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.HelseopplysningerTilLege; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v15; } }
			public Type RootTagType { get { return typeof(PoHelseopplysningerTilLege_v15_2009_06_30.RootTag); } }

			/// <summary>
			/// Fixed "UTF-8" for this descriptor, as for every v1.5 and v1.6 Pomelding descriptor.
			/// </summary>
			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Konsultasjon in the Konsultasjon/2009-06-30 namespace, on
			/// Pomelding_v15.XmlClasses.Konsultasjon.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Konsultasjon", IsNullable = false, Namespace = PoHelseopplysningerTilLege_v15_2009_06_30.Namespace)]
			public class RootTag : Pomelding_v15.XmlClasses.Konsultasjon
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoHelseopplysningerVedSoknad_v15_2009_06_30

		/// <summary>
		/// Descriptor for Pomelding v1.5 HelseopplysningerVedSoknad, reported with
		/// MessageType.HelseopplysningerVedSoknad v15.
		/// </summary>
		public  class PoHelseopplysningerVedSoknad_v15_2009_06_30 : IMessageSchema
		{
			public const string MIGVersion = "v1.5 2009-06-30";
			public const string Namespace = "http://www.kith.no/xmlstds/po/HelseopplysningerVedSoknad/2009-06-30";
			public const string SchemaFileName = "HelseopplysningerVedSoknad-v1.5.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Schemas.HelseopplysningerVedSoknad-v1.5.xsd";
			public static XmlSchema schema;

			static PoHelseopplysningerVedSoknad_v15_2009_06_30()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.HelseopplysningerVedSoknad; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v15; } }
			public Type RootTagType { get { return typeof(PoHelseopplysningerVedSoknad_v15_2009_06_30.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element HelseopplysningerVedSoknad in the 2009-06-30 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "HelseopplysningerVedSoknad", IsNullable = false, Namespace = PoHelseopplysningerVedSoknad_v15_2009_06_30.Namespace)]
			public class RootTag : Pomelding_v15.XmlClasses.HelseopplysningerVedSoknad
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoInnleggelsesrapport_v15_2009_06_30

		/// <summary>
		/// Descriptor for Pomelding v1.5 Innleggelsesrapport, reported as INNLEGGELSESRAPPORT v15.
		/// It has the same message type as v1.4 and differs from it in version and encoding
		/// override.
		/// </summary>
		public  class PoInnleggelsesrapport_v15_2009_06_30 : IMessageSchema
		{
			public const string MIGVersion = "v1.5 2009-06-30";
			public const string Namespace = "http://www.kith.no/xmlstds/po/Innleggelsesrapport/2009-06-30";
			public const string SchemaFileName = "Innleggelsesrapport-v1.5.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Schemas.Innleggelsesrapport-v1.5.xsd";
			public static XmlSchema schema;

			static PoInnleggelsesrapport_v15_2009_06_30()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.INNLEGGELSESRAPPORT; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v15; } }
			public Type RootTagType { get { return typeof(PoInnleggelsesrapport_v15_2009_06_30.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Innleggelsesrapport in the v1.5 namespace, on the Pomelding_v15 class.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Innleggelsesrapport", IsNullable = false, Namespace = PoInnleggelsesrapport_v15_2009_06_30.Namespace)]
			public class RootTag : Pomelding_v15.XmlClasses.Innleggelsesrapport
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoOverforingMedisinskeOpplysninger_v15_2009_06_30

		/// <summary>
		/// Descriptor for Pomelding v1.5 OverforingMedisinskeOpplysninger, reported as
		/// MEDISINSKE_OPPLYSNINGER v15. It loads MedisinskeOpplysninger-v1.5.xsd through the
		/// private resource name.
		/// </summary>
		public  class PoOverforingMedisinskeOpplysninger_v15_2009_06_30 : IMessageSchema
		{
			public const string MIGVersion = "v1.5 2009-06-30";
			public const string Namespace = "http://www.kith.no/xmlstds/po/OverforingMedisinskeOpplysninger/2009-06-30";
			public const string SchemaFileName = ".MedisinskeOpplysninger-v1.5.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Schemas.MedisinskeOpplysninger-v1.5.xsd";
			public static XmlSchema schema;

			static PoOverforingMedisinskeOpplysninger_v15_2009_06_30()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.MEDISINSKE_OPPLYSNINGER; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v15; } }
			public Type RootTagType { get { return typeof(PoOverforingMedisinskeOpplysninger_v15_2009_06_30.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element OverforingMedisinskeOpplysninger in the 2009-06-30 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "OverforingMedisinskeOpplysninger", IsNullable = false, Namespace = PoOverforingMedisinskeOpplysninger_v15_2009_06_30.Namespace)]
			public class RootTag : Pomelding_v15.XmlClasses.OverforingMedisinskeOpplysninger
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoMeldingFravar_v15_2009_06_30

		/// <summary>
		/// Descriptor for Pomelding v1.5 MeldingFravar, reported as FRAVARSMELDING v15.
		/// </summary>
		public  class PoMeldingFravar_v15_2009_06_30 : IMessageSchema
		{
			public const string MIGVersion = "v1.5 2009-06-30";
			public const string Namespace = "http://www.kith.no/xmlstds/po/MeldingFravar/2009-06-30";
			public const string SchemaFileName = "MeldingFravar-v1.5.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Schemas.MeldingFravar-v1.5.xsd";
			public static XmlSchema schema;

			static PoMeldingFravar_v15_2009_06_30()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.FRAVARSMELDING; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v15; } }
			public Type RootTagType { get { return typeof(PoMeldingFravar_v15_2009_06_30.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element MeldingFravar in the v1.5 namespace, on
			/// Pomelding_v15.XmlClasses.MeldingFravar.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "MeldingFravar", IsNullable = false, Namespace = PoMeldingFravar_v15_2009_06_30.Namespace)]
			public class RootTag : Pomelding_v15.XmlClasses.MeldingFravar
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoOrienteringOmTjenestetilbud_v15_2009_06_30

		/// <summary>
		/// Descriptor for Pomelding v1.5 OrienteringOmTjenestetilbud, reported as
		/// ORIENTERING_TJENESTETILBUD v15.
		/// </summary>
		public  class PoOrienteringOmTjenestetilbud_v15_2009_06_30 : IMessageSchema
		{
			public const string MIGVersion = "v1.5 2009-06-30";
			public const string Namespace = "http://www.kith.no/xmlstds/po/OrienteringOmTjenestetilbud/2009-06-30";
			public const string SchemaFileName = "OrienteringOmTjenestetilbud-v1.5.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Schemas.OrienteringOmTjenestetilbud-v1.5.xsd";
			public static XmlSchema schema;

			static PoOrienteringOmTjenestetilbud_v15_2009_06_30()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.ORIENTERING_TJENESTETILBUD; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v15; } }
			public Type RootTagType { get { return typeof(PoOrienteringOmTjenestetilbud_v15_2009_06_30.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element OrienteringOmTjenestetilbud in the 2009-06-30 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "OrienteringOmTjenestetilbud", IsNullable = false, Namespace = PoOrienteringOmTjenestetilbud_v15_2009_06_30.Namespace)]
			public class RootTag : Pomelding_v15.XmlClasses.OrienteringOmTjenestetilbud
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoPasientlogistikk_v15_2009_06_30

		/// <summary>
		/// Descriptor for Pomelding v1.5 Pasientlogistikk, reported as PASIENTLOGISTIKK v15.
		/// </summary>
		public  class PoPasientlogistikk_v15_2009_06_30 : IMessageSchema
		{
			public const string MIGVersion = "v1.5 2009-06-30";
			public const string Namespace = "http://www.kith.no/xmlstds/po/Pasientlogistikk/2009-06-30";
			public const string SchemaFileName = "Pasientlogistikk-v1.5.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Schemas.Pasientlogistikk-v1.5.xsd";
			public static XmlSchema schema;

			static PoPasientlogistikk_v15_2009_06_30()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.PASIENTLOGISTIKK; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v15; } }
			public Type RootTagType { get { return typeof(PoPasientlogistikk_v15_2009_06_30.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Pasientlogistikk in the v1.5 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Pasientlogistikk", IsNullable = false, Namespace = PoPasientlogistikk_v15_2009_06_30.Namespace)]
			public class RootTag : Pomelding_v15.XmlClasses.Pasientlogistikk
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoTverrfagligEpikrise_v15_2009_06_30

		/// <summary>
		/// Descriptor for Pomelding v1.5 TverrfagligEpikrise, reported as TVERRFAGLIG_EPIKRISE v15,
		/// the last of the v1.5 group.
		/// </summary>
		public  class PoTverrfagligEpikrise_v15_2009_06_30 : IMessageSchema
		{
			public const string MIGVersion = "v1.5 2009-06-30";
			public const string Namespace = "http://www.kith.no/xmlstds/po/TverrfagligEpikrise/2009-06-30";
			public const string SchemaFileName = "TverrfagligEpikrise-v1.5.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Schemas.TverrfagligEpikrise-v1.5.xsd";
			public static XmlSchema schema;

			static PoTverrfagligEpikrise_v15_2009_06_30()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.TVERRFAGLIG_EPIKRISE; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v15;  } }
			public Type RootTagType { get { return typeof(PoTverrfagligEpikrise_v15_2009_06_30.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element TverrfagligEpikrise in the 2009-06-30 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "TverrfagligEpikrise", IsNullable = false, Namespace = PoTverrfagligEpikrise_v15_2009_06_30.Namespace)]
			public class RootTag : Pomelding_v15.XmlClasses.TverrfagligEpikrise
			{

			}
			#endregion
		}
		#endregion
		
		#region Class: PoHelseopplysningerTilLege_v16_2012_04_01

		/// <summary>
		/// Descriptor for Pomelding v1.6 HelseopplysningerTilLege, reported with
		/// MessageType.HelseopplysningerTilLege v16. Its namespace uses the
		/// HelseopplysningerTilLege path segment, unlike the v1.5 entry's Konsultasjon segment.
		/// </summary>
		public  class PoHelseopplysningerTilLege_v16_2012_04_01 : IMessageSchema
		{
			public const string MIGVersion = "v1.6 2012-04-01";
			public const string Namespace = "http://www.kith.no/xmlstds/po/HelseopplysningerTilLege/2012-04-01";
			public const string SchemaFileName = "HelseopplysningerTilLege-v1.6.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Schemas.HelseopplysningerTilLege-v1.6.xsd";
			public static XmlSchema schema;

			static PoHelseopplysningerTilLege_v16_2012_04_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.HelseopplysningerTilLege; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v16; } }
			public Type RootTagType { get { return typeof(PoHelseopplysningerTilLege_v16_2012_04_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// The root element is still Konsultasjon, now in the
			/// HelseopplysningerTilLege/2012-04-01 namespace, on
			/// Pomelding_v16.XmlClasses.Konsultasjon.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Konsultasjon", IsNullable = false, Namespace = PoHelseopplysningerTilLege_v16_2012_04_01.Namespace)]
			public class RootTag : Pomelding_v16.XmlClasses.Konsultasjon
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoHelseopplysninger_v16_2012_04_01

		/// <summary>
		/// Descriptor registered under HelseopplysningerVedSoknad/2012-04-01 that reports
		/// MessageType.HELSEOPPLYSNINGER v16 and loads Helseopplysninger-v1.6.xsd. Code switching
		/// on MessageType sees a different value here than for the v1.5 HelseopplysningerVedSoknad
		/// descriptor.
		/// </summary>
		public  class PoHelseopplysninger_v16_2012_04_01 : IMessageSchema
		{
			public const string MIGVersion = "v1.6 2012-04-01";
			public const string Namespace = "http://www.kith.no/xmlstds/po/HelseopplysningerVedSoknad/2012-04-01";
			public const string SchemaFileName = "Helseopplysninger-v1.6.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Schemas.Helseopplysninger-v1.6.xsd";
			public static XmlSchema schema;

			static PoHelseopplysninger_v16_2012_04_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.HELSEOPPLYSNINGER; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v16; } }
			public Type RootTagType { get { return typeof(PoHelseopplysninger_v16_2012_04_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element HelseopplysningerVedSoknad in the 2012-04-01 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "HelseopplysningerVedSoknad", IsNullable = false, Namespace = PoHelseopplysninger_v16_2012_04_01.Namespace)]
			public class RootTag : Pomelding_v16.XmlClasses.HelseopplysningerVedSoknad
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoInnleggelsesrapport_v16_2012_04_01

		/// <summary>
		/// Descriptor for Pomelding v1.6 Innleggelsesrapport, reported as INNLEGGELSESRAPPORT v16.
		/// </summary>
		public  class PoInnleggelsesrapport_v16_2012_04_01 : IMessageSchema
		{
			public const string MIGVersion = "v1.6 2012-04-01";
			public const string Namespace = "http://www.kith.no/xmlstds/po/Innleggelsesrapport/2012-04-01";
			public const string SchemaFileName = "Innleggelsesrapport-v1.6.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Schemas.Innleggelsesrapport-v1.6.xsd";
			public static XmlSchema schema;

			static PoInnleggelsesrapport_v16_2012_04_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.INNLEGGELSESRAPPORT; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v16; } }
			public Type RootTagType { get { return typeof(PoInnleggelsesrapport_v16_2012_04_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Innleggelsesrapport in the v1.6 namespace, on the Pomelding_v16 class.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Innleggelsesrapport", IsNullable = false, Namespace = PoInnleggelsesrapport_v16_2012_04_01.Namespace)]
			public class RootTag : Pomelding_v16.XmlClasses.Innleggelsesrapport
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoOverforingMedisinskeOpplysninger_v16_2012_04_01

		/// <summary>
		/// Descriptor for the MedisinskeOpplysninger/2012-04-01 namespace, reported as
		/// MEDISINSKE_OPPLYSNINGER v16. The namespace path drops the Overforing prefix used by
		/// earlier versions.
		/// </summary>
		public  class PoOverforingMedisinskeOpplysninger_v16_2012_04_01 : IMessageSchema
		{
			public const string MIGVersion = "v1.6 2012-04-01";
			public const string Namespace = "http://www.kith.no/xmlstds/po/MedisinskeOpplysninger/2012-04-01";
			public const string SchemaFileName = ".MedisinskeOpplysninger-v1.6.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Schemas.MedisinskeOpplysninger-v1.6.xsd";
			public static XmlSchema schema;

			static PoOverforingMedisinskeOpplysninger_v16_2012_04_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.MEDISINSKE_OPPLYSNINGER; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v16; } }
			public Type RootTagType { get { return typeof(PoOverforingMedisinskeOpplysninger_v16_2012_04_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// The root element keeps the longer OverforingMedisinskeOpplysninger name even though
			/// the namespace path is MedisinskeOpplysninger.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "OverforingMedisinskeOpplysninger", IsNullable = false, Namespace = PoOverforingMedisinskeOpplysninger_v16_2012_04_01.Namespace)]
			public class RootTag : Pomelding_v16.XmlClasses.OverforingMedisinskeOpplysninger
			{

			}
			#endregion
		}

		#endregion
		
		#region Class: PoOrienteringOmTjenestetilbud_v16_2012_04_01

		/// <summary>
		/// Descriptor for Pomelding v1.6 OrienteringOmTjenestetilbud, reported as
		/// ORIENTERING_TJENESTETILBUD v16.
		/// </summary>
		public  class PoOrienteringOmTjenestetilbud_v16_2012_04_01 : IMessageSchema
		{
			public const string MIGVersion = "v1.6 2012-04-01";
			public const string Namespace = "http://www.kith.no/xmlstds/po/OrienteringOmTjenestetilbud/2012-04-01";
			public const string SchemaFileName = "OrienteringOmTjenestetilbud-v1.6.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Schemas.OrienteringOmTjenestetilbud-v1.6.xsd";
			public static XmlSchema schema;

			static PoOrienteringOmTjenestetilbud_v16_2012_04_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.ORIENTERING_TJENESTETILBUD; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v16; } }
			public Type RootTagType { get { return typeof(PoOrienteringOmTjenestetilbud_v16_2012_04_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element OrienteringOmTjenestetilbud in the 2012-04-01 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "OrienteringOmTjenestetilbud", IsNullable = false, Namespace = PoOrienteringOmTjenestetilbud_v16_2012_04_01.Namespace)]
			public class RootTag : Pomelding_v16.XmlClasses.OrienteringOmTjenestetilbud
			{
			}

			#endregion
		}
		#endregion

		#region Class: PoPasientlogistikk_v16_2012_04_01

		/// <summary>
		/// Descriptor for Pomelding v1.6 Pasientlogistikk, reported as PASIENTLOGISTIKK v16.
		/// </summary>
		public  class PoPasientlogistikk_v16_2012_04_01 : IMessageSchema
		{
			public const string MIGVersion = "v1.6 2012-04-01";
			public const string Namespace = "http://www.kith.no/xmlstds/po/Pasientlogistikk/2012-04-01";
			public const string SchemaFileName = "Pasientlogistikk-v1.6.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Schemas.Pasientlogistikk-v1.6.xsd";
			public static XmlSchema schema;

			static PoPasientlogistikk_v16_2012_04_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.PASIENTLOGISTIKK; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v16; } }
			public Type RootTagType { get { return typeof(PoPasientlogistikk_v16_2012_04_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Pasientlogistikk in the v1.6 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Pasientlogistikk", IsNullable = false, Namespace = PoPasientlogistikk_v16_2012_04_01.Namespace)]
			public class RootTag : Pomelding_v16.XmlClasses.Pasientlogistikk
			{

			}
			#endregion
		}
		#endregion

		#region Class: PoTverrfagligEpikrise_v16_2012_04_01

		/// <summary>
		/// Descriptor for Pomelding v1.6 TverrfagligEpikrise, reported as TVERRFAGLIG_EPIKRISE v16,
		/// the last of the v1.6 group.
		/// </summary>
		public  class PoTverrfagligEpikrise_v16_2012_04_01 : IMessageSchema
		{
			public const string MIGVersion = "v1.6 2012-04-01";
			public const string Namespace = "http://www.kith.no/xmlstds/po/TverrfagligEpikrise/2012-04-01";
			public const string SchemaFileName = "TverrfagligEpikrise-v1.6.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Schemas.TverrfagligEpikrise-v1.6.xsd";
			public static XmlSchema schema;

			static PoTverrfagligEpikrise_v16_2012_04_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.TVERRFAGLIG_EPIKRISE; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v16; } }
			public Type RootTagType { get { return typeof(PoTverrfagligEpikrise_v16_2012_04_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return "UTF-8"; } }

			#region Class: RootTag

			/// <summary>
			/// Root element TverrfagligEpikrise in the 2012-04-01 namespace, on
			/// Pomelding_v16.XmlClasses.TverrfagligEpikrise.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "TverrfagligEpikrise", IsNullable = false, Namespace = PoTverrfagligEpikrise_v16_2012_04_01.Namespace)]
			public class RootTag : Pomelding_v16.XmlClasses.TverrfagligEpikrise
			{

			}
			#endregion
		}
		#endregion

		#region Class: Rekvisisjon_v15_2008_02_15

		/// <summary>
		/// Descriptor registered under rekvisisjon/2008-12-01, reported as REKVISISJON v15, with
		/// Rekvisisjon-v1.5.xsd. Its schema and XML class are shared in folder and base type with
		/// the 2012-02-15 descriptor.
		/// </summary>
		public  class Rekvisisjon_v15_2008_02_15 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/rekvisisjon/2008-12-01";
			public const string SchemaFileName = "Rekvisisjon-v1.5.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon.Schemas.Rekvisisjon-v1.5.xsd";
			public static XmlSchema schema;

			static Rekvisisjon_v15_2008_02_15()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.REKVISISJON; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v15; } }
			public Type RootTagType { get { return typeof(Rekvisisjon_v15_2008_02_15.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Message in the 2008-12-01 namespace, on Rekvisisjon.XmlClasses.Message.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Rekvisisjon_v15_2008_02_15.Namespace)]
			public class RootTag : Rekvisisjon.XmlClasses.Message
			{

			}
			#endregion
		}
		#endregion

		#region Class: Rekvisisjon_v16_2012_02_15

		/// <summary>
		/// Descriptor for rekvisisjon 2012-02-15, reported as REKVISISJON v16, loading
		/// Rekvisisjon-v1.6.xsd from the same resource folder as v1.5.
		/// </summary>
		public  class Rekvisisjon_v16_2012_02_15 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/rekvisisjon/2012-02-15";
			public const string SchemaFileName = "Rekvisisjon-v1.6.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon.Schemas.Rekvisisjon-v1.6.xsd";
			public static XmlSchema schema;

			static Rekvisisjon_v16_2012_02_15()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}
			public MessageType MessageType { get { return MessageType.REKVISISJON; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v16; } }
			public Type RootTagType { get { return typeof(Rekvisisjon_v16_2012_02_15.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Same Message base class as v1.5, so only this root namespace separates the two
			/// rekvisisjon versions when serializing.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Message", IsNullable = false, Namespace = Rekvisisjon_v16_2012_02_15.Namespace)]
			public class RootTag : Rekvisisjon.XmlClasses.Message
			{

			}
			#endregion

		}
		#endregion

		#region Class: XmlDSIG

		/// <summary>
		/// Static holder for the XML signature schema, not registered for lookup. Namespace here is
		/// a static field, not a const, so reading it initializes the class and loads the signature
		/// schema along with it.
		/// </summary>
		public static class XmlDSIG
		{
			public const string SchemaFileName = "xmldsig-core-schema.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Schemas.xmldsig-core-schema.xsd";
			public static string Namespace = "http://www.w3.org/2000/09/xmldsig#";
			/// <summary>
			/// As in Kith, the stream goes directly into XmlReader.Create, so a missing resource
			/// shows up as a type-initialization failure on first use.
			/// </summary>
			public static XmlSchema schema = XmlSchema.Read(XmlReader.Create(
				_resourceAssembly.GetManifestResourceStream(schemaFile), _settings), null);
		}
		#endregion

		#region Class: XMLSchema

		/// <summary>
		/// Static holder for the XML Schema definition schema, following the same pattern as
		/// XmlDSIG: reading Namespace, a static field, initializes the class and reads the schema.
		/// </summary>
		public static class XMLSchema
		{
			public const string SchemaFileName = "XMLSchema.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Schemas.XMLSchema.xsd";
			public static string Namespace = "http://www.w3.org/2001/XMLSchema";
			public static XmlSchema schema = XmlSchema.Read(XmlReader.Create(
				_resourceAssembly.GetManifestResourceStream(schemaFile), _settings), null);
		}
		#endregion

		#region Class: EPJEkstrakt_2008_02_20

		/// <summary>
		/// Descriptor for EPJEkstrakt 2008-02-20, reported as EPJEKSTRAKT v10, with its schema
		/// under EPJ.EPJEkstrakt.
		/// </summary>
		public  class EPJEkstrakt_2008_02_20 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/epj/EPJEkstrakt/2008-02-20";
			public const string SchemaFileName = "EPJEkstrakt.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJEkstrakt.Schemas.EPJEkstrakt.xsd";
			public static XmlSchema schema;

			static EPJEkstrakt_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.EPJEKSTRAKT; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(EPJEkstrakt_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Node in the EPJEkstrakt namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Node", IsNullable = false, Namespace = EPJEkstrakt_2008_02_20.Namespace)]
			public class RootTag : EPJ.EPJEkstrakt.XmlClasses.Node
			{

			}
			#endregion
		}
		#endregion

		#region Class: EPJCave_2008_02_20

		/// <summary>
		/// Descriptor registered under the epj1 path segment, reported as EPJCAVE v10, loading
		/// EPJ-cave-mv.xsd.
		/// </summary>
		public  class EPJCave_2008_02_20 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/epj/epj1/2008-02-20";
			public const string SchemaFileName = "EPJ-cave-mv.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.Schemas.EPJ-cave-mv.xsd";
			public static XmlSchema schema;

			static EPJCave_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.EPJCAVE; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(EPJCave_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Cave in the epj1 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Cave", IsNullable = false, Namespace = EPJCave_2008_02_20.Namespace)]
			public class RootTag : EPJ.EPJCave.XmlClasses.Cave
			{

			}
			#endregion
		}
		#endregion

		#region Class: EPJJournalnotat_2008_02_20

		/// <summary>
		/// Descriptor registered under the epj2 path segment, reported as EPJJOURNALNOTAT v10.
		/// </summary>
		public  class EPJJournalnotat_2008_02_20 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/epj/epj2/2008-02-20";
			public const string SchemaFileName = "EPJ-journalnotat-mv.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.Schemas.EPJ-journalnotat-mv.xsd";
			public static XmlSchema schema;

			static EPJJournalnotat_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.EPJJOURNALNOTAT; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(EPJJournalnotat_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Notater in the epj2 namespace, on the generated Notater class.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Notater", IsNullable = false, Namespace = EPJJournalnotat_2008_02_20.Namespace)]
			public class RootTag : EPJ.EPJJournalnotat.XmlClasses.Notater
			{

			}
			#endregion
		}
		#endregion
		
		#region Class: EPJLegemiddel_2008_02_20

		/// <summary>
		/// Descriptor registered under the epj3 path segment, reported as EPJLEGEMIDDEL v10.
		/// </summary>
		public  class EPJLegemiddel_2008_02_20 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/epj/epj3/2008-02-20";
			public const string SchemaFileName = "EPJ-legemiddel-mv.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.Schemas.EPJ-legemiddel-mv.xsd";
			public static XmlSchema schema;

			static EPJLegemiddel_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.EPJLEGEMIDDEL; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(EPJLegemiddel_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element Legemidler in the epj3 namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "Legemidler", IsNullable = false, Namespace = EPJLegemiddel_2008_02_20.Namespace)]
			public class RootTag : EPJ.EPJLegemiddel.XmlClasses.Legemidler
			{

			}
			#endregion
		}
		#endregion

		#region Class: EPJTilleggsinfo_2008_02_20

		/// <summary>
		/// Descriptor for EPJTilleggsinfo 2008-02-20, reported as EPJTILLEGGSINFO v10.
		/// </summary>
		public class EPJTilleggsinfo_2008_02_20 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/epj/EPJTilleggsinfo/2008-02-20";
			public const string SchemaFileName = "EPJTilleggsinfo.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJTilleggsinfo.Schemas.EPJTilleggsinfo.xsd";
			public static XmlSchema schema;

			static EPJTilleggsinfo_2008_02_20()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.EPJTILLEGGSINFO; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(EPJTilleggsinfo_2008_02_20.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element tilleggsinfoEPJKomponent, lower-case first letter as written, in the
			/// EPJTilleggsinfo namespace. Root matching is case-sensitive, so the spelling must
			/// stay exactly as it is.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "tilleggsinfoEPJKomponent", IsNullable = false, Namespace = EPJTilleggsinfo_2008_02_20.Namespace)]
			public class RootTag : EPJ.EPJTilleggsinfo.XmlClasses.tilleggsinfoEPJKomponent
			{

			}
			#endregion
		}
		#endregion

		#region Class: SysvakHendelseRequest_v10_2008_01_01

		/// <summary>
		/// Descriptor for the Sysvak hendelserequest namespace, reported as SYSVAKHENDELSEREQUEST
		/// v10. All six Sysvak schemas load from the Sysvak resource folder.
		/// </summary>
		public class SysvakHendelseRequest_v10_2008_01_01 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/sysvak/hendelserequest/2008-01-01";
			public const string MIGVersion = "v1.2 2006-05-24";
			/// <summary>
			/// Declared before schemaFile, but the static constructor assigns it only after all
			/// const and field setup, so declaration order here has no effect.
			/// </summary>
			public static XmlSchema schema;

			public const string SchemaFileName = "HendelseRequest.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.Schemas.HendelseRequest.xsd";

			static SysvakHendelseRequest_v10_2008_01_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.SYSVAKHENDELSEREQUEST; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(SysvakHendelseRequest_v10_2008_01_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element HendelseRequest in the hendelserequest namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "HendelseRequest", IsNullable = false, Namespace = SysvakHendelseRequest_v10_2008_01_01.Namespace)]
			public class RootTag : Sysvak.HendelseRequest.XmlClasses.HendelseRequest
			{

			}
			#endregion
		}
		#endregion

		#region Class: SysvakHendelseResponse_v10_2008_01_01

		/// <summary>
		/// Descriptor for the Sysvak hendelseresponse namespace, reported as SYSVAKHENDELSERESPONSE
		/// v10.
		/// </summary>
		public class SysvakHendelseResponse_v10_2008_01_01 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/sysvak/hendelseresponse/2008-01-01";
			public const string MIGVersion = "v1.2 2006-05-24";
			public static XmlSchema schema;

			public const string SchemaFileName = "HendelseResponse.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.Schemas.HendelseResponse.xsd";

			static SysvakHendelseResponse_v10_2008_01_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.SYSVAKHENDELSERESPONSE; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(SysvakHendelseResponse_v10_2008_01_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element HendelseResponse, on
			/// Sysvak.HendelseResponse.XmlClasses.HendelseResponse.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "HendelseResponse", IsNullable = false, Namespace = SysvakHendelseResponse_v10_2008_01_01.Namespace)]
            public class RootTag : Sysvak.HendelseResponse.XmlClasses.HendelseResponse
			{

			}
			#endregion
		}
		#endregion

		#region Class: SysvakKodeverkRequest_v10_2008_01_01

		/// <summary>
		/// Descriptor for the Sysvak kodeverkrequest namespace, reported as SYSVAKKODEVERKREQUEST
		/// v10.
		/// </summary>
		public class SysvakKodeverkRequest_v10_2008_01_01 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/sysvak/kodeverkrequest/2008-01-01";
			public const string MIGVersion = "v1.2 2006-05-24";
			public static XmlSchema schema;

			public const string SchemaFileName = "KodeverkRequest.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.Schemas.KodeverkRequest.xsd";

			static SysvakKodeverkRequest_v10_2008_01_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.SYSVAKKODEVERKREQUEST; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(SysvakKodeverkRequest_v10_2008_01_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element KodeverkRequest in the kodeverkrequest namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "KodeverkRequest", IsNullable = false, Namespace = SysvakKodeverkRequest_v10_2008_01_01.Namespace)]
			public class RootTag : Sysvak.KodeverkRequest.XmlClasses.KodeverkRequest
			{

			}
			#endregion
		}
		#endregion

		#region Class: SysvakKodeverkResponse_v10_2008_01_01

		/// <summary>
		/// Descriptor for the Sysvak kodeverkresponse namespace, reported as SYSVAKKODEVERKRESPONSE
		/// v10.
		/// </summary>
		public class SysvakKodeverkResponse_v10_2008_01_01 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/sysvak/kodeverkresponse/2008-01-01";
			public const string MIGVersion = "v1.2 2006-05-24";
			public static XmlSchema schema;

			public const string SchemaFileName = "KodeverkResponse.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.Schemas.KodeverkResponse.xsd";

			static SysvakKodeverkResponse_v10_2008_01_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.SYSVAKKODEVERKRESPONSE; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(SysvakKodeverkResponse_v10_2008_01_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element KodeverkResponse in the kodeverkresponse namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "KodeverkResponse", IsNullable = false, Namespace = SysvakKodeverkResponse_v10_2008_01_01.Namespace)]
			public class RootTag : Sysvak.KodeverkResponse.XmlClasses.KodeverkResponse
			{

			}
			#endregion
		}
		#endregion

		#region Class: SysvakSokRequest_v10_2008_01_01

		/// <summary>
		/// Descriptor for the Sysvak sokrequest namespace, reported as SYSVAKSOKREQUEST v10.
		/// </summary>
		public class SysvakSokRequest_v10_2008_01_01 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/sysvak/sokrequest/2008-01-01";
			public const string MIGVersion = "v1.2 2006-05-24";
			public static XmlSchema schema;

			public const string SchemaFileName = "SokRequest.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.Schemas.SokRequest.xsd";

			static SysvakSokRequest_v10_2008_01_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.SYSVAKSOKREQUEST; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(SysvakSokRequest_v10_2008_01_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element SokRequest in the sokrequest namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "SokRequest", IsNullable = false, Namespace = SysvakSokRequest_v10_2008_01_01.Namespace)]
			public class RootTag : Sysvak.SokRequest.XmlClasses.SokRequest
			{

			}
			#endregion
		}
		#endregion

		#region Class: SysvakSokResponse_v10_2008_01_01

		/// <summary>
		/// Descriptor for the Sysvak sokresponse namespace, reported as SYSVAKSOKRESPONSE v10, the
		/// last of the Sysvak group.
		/// </summary>
		public class SysvakSokResponse_v10_2008_01_01 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/sysvak/sokresponse/2008-01-01";
			public const string MIGVersion = "v1.2 2006-05-24";
			public static XmlSchema schema;

			public const string SchemaFileName = "SokResponse.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.Schemas.SokResponse.xsd";

			static SysvakSokResponse_v10_2008_01_01()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.SYSVAKSOKRESPONSE; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(SysvakSokResponse_v10_2008_01_01.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element SokResponse in the sokresponse namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "SokResponse", IsNullable = false, Namespace = SysvakSokResponse_v10_2008_01_01.Namespace)]
			public class RootTag : Sysvak.SokResponse.XmlClasses.SokResponse
			{

			}
			#endregion
		}
		#endregion

		#region Class: TjenesteOversikt_v10

		/// <summary>
		/// Descriptor for the undated tjenesteoversikt namespace on the ehelse.no host, reported as
		/// TJENESTEOVERSIKT v10.
		/// </summary>
		public class TjenesteOversikt_v10 : IMessageSchema
		{
			public const string Namespace = "http://ehelse.no/xmlstds/tjenesteoversikt";
			public const string SchemaFileName = "TjenesteOversiktv1.0.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.TjenesteOversikt.Schemas.TjenesteOversiktv1.0.xsd";
			public static XmlSchema schema;

			static TjenesteOversikt_v10()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.TJENESTEOVERSIKT; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(TjenesteOversikt_v10.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element TjenesteOversikt in the tjenesteoversikt namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "TjenesteOversikt", IsNullable = false, Namespace = TjenesteOversikt_v10.Namespace)]
			public class RootTag : TjenesteOversikt.XmlClasses.TjenesteOversikt
			{

			}

			#endregion
		}
		#endregion

		#region Class: Vederlagstrekk_2009_12_16

		/// <summary>
		/// Descriptor registered under nav/innrapporteringtrekk/2010-02-04, reported as
		/// VEDERLAGSTREKK v10, loading InnrapporteringTrekk-2010-02-04.xsd.
		/// </summary>
		public class Vederlagstrekk_2009_12_16 : IMessageSchema
		{
			public const string Namespace = "http://www.kith.no/xmlstds/nav/innrapporteringtrekk/2010-02-04";
			public const string MIGVersion = "v1.0 2010-02-04";
			public static XmlSchema schema;

			public const string SchemaFileName = "InnrapporteringTrekk-2010-02-04.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.Schemas.InnrapporteringTrekk-2010-02-04.xsd";

			static Vederlagstrekk_2009_12_16()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.VEDERLAGSTREKK; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			public Type RootTagType { get { return typeof(Vederlagstrekk_2009_12_16.RootTag); } }

			public string OverrideMsgHeadEncoding { get { return null; } }

			#region Class: RootTag

			/// <summary>
			/// Root element InnrapporteringTrekk in the innrapporteringtrekk namespace.
			/// </summary>
			[Serializable]
			[XmlRoot(ElementName = "InnrapporteringTrekk", IsNullable = false, Namespace = Vederlagstrekk_2009_12_16.Namespace)]
			public class RootTag : Vederlagstrekk.XmlClasses.InnrapporteringTrekk
			{

			}
			#endregion
		}
		#endregion

		#region Class: IncomeRequestV1

		/// <summary>
		/// Descriptor registered under a nav.no URI, reported as INCOMEREQUEST v10. Its schema
		/// loads like the others, but it has no RootTag class.
		/// </summary>
		public class IncomeRequestV1 : IMessageSchema
		{
			public const string Namespace = "http://nav.no/ekstern/virkemiddelokonomi/tjenester/utbetaling/v1";
			public const string MIGVersion = "v1.2 2006-05-24";
			public static XmlSchema schema;

			public const string SchemaFileName = "inntektsforesporsel.xsd";
			private const string schemaFile = "Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.Schemas.inntektsforesporsel.xsd";

			static IncomeRequestV1()
			{
				Stream resourceStream = _resourceAssembly.GetManifestResourceStream(schemaFile);
				if (resourceStream == null)
					throw (new Exception(string.Format("Unable to load schemafile: {0}", schemaFile)));
				schema = XmlSchema.Read(XmlReader.Create(resourceStream, _settings), null);
			}

			public MessageType MessageType { get { return MessageType.INCOMEREQUEST; } }
			public MessageVersion MessageVersion { get { return MessageVersion.v10; } }
			/// <summary>
			/// Throws on every read. GetNamespaceRoot for this registered namespace therefore
			/// propagates NotSupportedException instead of returning a type, while
			/// GetNamespaceMessageType and GetIMessageSchema still succeed because they never read
			/// this property.
			/// </summary>
			public Type RootTagType { get { throw new NotSupportedException(); } }

			public string OverrideMsgHeadEncoding { get { return null; } }
		}
		#endregion
	}
}
