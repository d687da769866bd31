/*
 * Builds and reads the v1.6 Pasientlogistikk message through a stack of targets. Both constructors
 * push the root object, unless an older namespace is detected. The Target methods push an existing
 * child section of the root. The Add methods create a section, attach it to the root and push it.
 * A stream in either of the two older Pasientlogistikk namespaces is handed to the v15 handler
 * instead of being deserialized here. Serialization uses the v1.6 namespace, schema location and
 * schema set given below.
 */
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16
{
	public class PasientlogistikkHandler : poKomponentHandlerBase, IPasientlogistikkHandler
	{
		/// <summary>
		/// Root of the message. It stays null when the constructor hands the stream to the v15
		/// handler.
		/// </summary>
		private readonly Pasientlogistikk _pasientlogistikk;

		public PasientlogistikkHandler()
		{
			// Starts an empty message and pushes it, so Add calls have a root to fetch through
			// GetTarget.
			_pasientlogistikk = new Pasientlogistikk();
			PushPasientlogistikk();
		}

		public PasientlogistikkHandler(Stream xmlStream, bool verifySchema)
		{
			// The namespace is read before any deserialization, because it decides which version's
			// handler parses the stream.
			string ns = MessageHandler.GetMessageNamespace(xmlStream);
			// On an older namespace the v15 handler does all the parsing. The early return leaves
			// _pasientlogistikk null and pushes nothing.
			if (ns == @"http://www.kith.no/xmlstds/po/Pasientlogistikk/2009-06-30" || ns == @"http://www.kith.no/xmlstds/po/Pasientlogistikk/2008-02-20")
			{
				_compability_v15 = new Pomelding_v15.PasientlogistikkHandlerV15(xmlStream, verifySchema);
				return;
			}

			// verifySchema is passed through, so schema checking can be switched off by the
			// caller.
			_pasientlogistikk = DeserializeMessage<Pasientlogistikk>(xmlStream, verifySchema, false);
			PushPasientlogistikk();
		}

		protected Pasientlogistikk PushPasientlogistikk()
		{
			// Throws MandatoryTagMissingException when there is no root, for example after the v15
			// branch of the stream constructor.
			if (_pasientlogistikk == null) throw new MandatoryTagMissingException("Pasientlogistikk");

			TargetStack.Push(_pasientlogistikk);
			return _pasientlogistikk;
		}

		protected override object RootNode
		{
			get { return _pasientlogistikk; }
		}

		protected override string SerializeToNamespace
		{
			// Output is always written in this v1.6 namespace, whichever constructor was used.
			get { return @"http://www.kith.no/xmlstds/po/Pasientlogistikk/2012-04-01"; }
		}

		protected override string SchemaLocation
		{
			get { return "Pasientlogistikk-v1.6.xsd"; }
		}

		protected override XmlSchemaSet SchemaSet
		{
			get
			{
				// A new set is built on every read. The resolver is assigned before Add, so
				// references inside the schema are resolved through it.
				var xmlSchema = new XmlSchemaSet { XmlResolver = new XmlResourceResolver() };
				xmlSchema.Add(Namespaces.PoPasientlogistikk_v16_2012_04_01.schema);
				return xmlSchema;
			}
		}

		#region Message metadata
		public override MessageType MessageType { get { return MessageType.PASIENTLOGISTIKK; } }
		public override MessageVersion MessageVersion { get { return MessageVersion.v16; } }
		#endregion

		#region IPasientlogistikk target
		public void TargetPasientlogistikk()
		{
			PushPasientlogistikk();
		}

		/// <summary>
		/// Each flag is true when its section is non-null on the Pasientlogistikk fetched by
		/// GetTarget. For a message holding only MeldingInnlagtPasient, hasMeldingInnlagtPasient is
		/// true and the other four are false.
		/// </summary>
		public void GetPasientlogistikk(out bool hasOrienteringOmDod, out bool hasMeldingOmUtskrevetPasient, out bool hasMeldingOmUtskrivngsklarPasient, out bool hasAvmeldingUtskrivningsklarPasient, out bool hasMeldingInnlagtPasient)
		{
			var pasientlogistikk = GetTarget<Pasientlogistikk>();

			hasMeldingInnlagtPasient = (pasientlogistikk.__MeldingInnlagtPasient != null);
			hasAvmeldingUtskrivningsklarPasient = (pasientlogistikk.__AvmeldingUtskrivningsklarPasient != null);
			hasMeldingOmUtskrivngsklarPasient = (pasientlogistikk.__MeldingUtskrivningsklarPasient != null);
			hasMeldingOmUtskrevetPasient = (pasientlogistikk.__MeldingOmUtskrevetPasient != null);
			hasOrienteringOmDod = (pasientlogistikk.__OrienteringOmDod != null);

		}

		#endregion

		#region OrienteringOmDod target
		/// <summary>
		/// Pushes the section as it stands on the root, even when the message lacks it.
		/// </summary>
		public void TargetOrienteringOmDod()
		{
			var orienteringOmDod = GetTarget<Pasientlogistikk>().__OrienteringOmDod;
			PushTarget(orienteringOmDod);
		}

		/// <summary>
		/// Assigning the new section replaces any OrienteringOmDod already on the root. The other
		/// Add methods also replace their existing section.
		/// </summary>
		public void AddOrienteringOmDodTarget()
		{
			var pasientlogistikk = GetTarget<Pasientlogistikk>();
			var orienteringOmDod = new OrienteringOmDod();
			pasientlogistikk.__OrienteringOmDod = orienteringOmDod;
			PushTarget(orienteringOmDod);
		}

		#endregion

		#region MeldingOmUtskrevetPasient target
		/// <summary>
		/// Of the five Target methods for child sections, only this one returns PushTarget's result
		/// to the caller.
		/// </summary>
		public bool TargetMeldingOmUtskrevetPasient()
		{
			var meldingOmUtskrevetPasient = GetTarget<Pasientlogistikk>().__MeldingOmUtskrevetPasient;
			return PushTarget(meldingOmUtskrevetPasient);
		}

		public void AddMeldingOmUtskrevetPasientTarget()
		{
			var pasientlogistikk = GetTarget<Pasientlogistikk>();
			var meldingOmUtskrevetPasient = new MeldingOmUtskrevetPasient();
			pasientlogistikk.__MeldingOmUtskrevetPasient = meldingOmUtskrevetPasient;
			PushTarget(meldingOmUtskrevetPasient);
		}

		#endregion

		#region MeldingUtskrivningsklarPasient target
		public void TargetMeldingUtskrivningsklarPasient()
		{
			var meldingUtskrivningsklarPasient = GetTarget<Pasientlogistikk>().__MeldingUtskrivningsklarPasient;
			PushTarget(meldingUtskrivningsklarPasient);
		}

		public void AddMeldingUtskrivningsklarPasientTarget()
		{
			var pasientlogistikk = GetTarget<Pasientlogistikk>();
			var meldingUtskrivningsklarPasient = new MeldingUtskrivningsklarPasient();
			pasientlogistikk.__MeldingUtskrivningsklarPasient = meldingUtskrivningsklarPasient;
			PushTarget(meldingUtskrivningsklarPasient);
		}

		#endregion

		#region AvmeldingUtskrivningsklarPasient target
		public void TargetAvmeldingUtskrivningsklarPasient()
		{
			var avmeldingUtskrivningsklarPasient = GetTarget<Pasientlogistikk>().__AvmeldingUtskrivningsklarPasient;
			PushTarget(avmeldingUtskrivningsklarPasient);
		}

		public void AddAvmeldingUtskrivningsklarPasientTarget()
		{
			var pasientlogistikk = GetTarget<Pasientlogistikk>();
			var avmeldingUtskrivningsklarPasient = new AvmeldingUtskrivningsklarPasient();
			pasientlogistikk.__AvmeldingUtskrivningsklarPasient = avmeldingUtskrivningsklarPasient;
			PushTarget(avmeldingUtskrivningsklarPasient);
		}

		#endregion

		#region MeldingInnlagtPasient target
		public void TargetMeldingInnlagtPasient()
		{
			var meldingInnlagtPasient = GetTarget<Pasientlogistikk>().__MeldingInnlagtPasient;
			PushTarget(meldingInnlagtPasient);
		}

		public void AddMeldingInnlagtPasientTarget()
		{
			var pasientlogistikk = GetTarget<Pasientlogistikk>();
			var meldingInnlagtPasient = new MeldingInnlagtPasient();
			pasientlogistikk.__MeldingInnlagtPasient = meldingInnlagtPasient;
			PushTarget(meldingInnlagtPasient);
		}

		#endregion

	}
}
