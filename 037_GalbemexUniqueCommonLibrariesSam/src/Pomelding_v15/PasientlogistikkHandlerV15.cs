/*
 * Wraps one Pasientlogistikk message object and lets callers read or build it through a stack of
 * targets shared with the base handler. Both constructors put the root on TargetStack so that
 * later Get, Target and Add calls have a Pasientlogistikk to work on. A stream in the 2008-02-20
 * namespace is passed to a v14 compatibility handler instead, and the root is left null and
 * nothing is pushed. Each Target method pushes an existing child of the current Pasientlogistikk.
 * Each Add method creates a new child, attaches it to that Pasientlogistikk and pushes it. The
 * namespace, schema file and schema set used for output and checking come from the overridden
 * properties.
 */
using System;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15
{
    public class PasientlogistikkHandlerV15 : poKomponentHandlerBaseV15, IPasientlogistikkHandler, IPomeldingHandlerBase
    {
        /// <summary>
        /// Root message object, which is also what RootNode returns; it stays null when the stream
        /// was handed to the v14 handler.
        /// </summary>
        private readonly Pasientlogistikk _pasientlogistikk;

        public PasientlogistikkHandlerV15()
        {
            _pasientlogistikk = new Pasientlogistikk();
            PushPasientlogistikk();
        }

        public PasientlogistikkHandlerV15(System.IO.Stream xmlStream, bool verifySchema)
        {
            // The match is an exact string comparison, so only this one older namespace takes the
            // v14 path. Any other namespace is deserialized as v1.5.
            if (MessageHandler.GetMessageNamespace(xmlStream) == "http://www.kith.no/xmlstds/po/Pasientlogistikk/2008-02-20")
            {
                // Nothing is pushed here; a later TargetPasientlogistikk call would throw because
                // the root is still null.
                _compability_v14 = new PoV14PasientlogistikkHandlerObsolete(xmlStream, verifySchema);
            }
            else
            {
                _pasientlogistikk = DeserializeMessage<Pasientlogistikk>(xmlStream, verifySchema, false);
                PushPasientlogistikk();
            }
        }

        /// <summary>
        /// Throws MandatoryTagMissingException when there is no root. Otherwise it pushes the root
        /// and returns it; each call pushes the same object again, so the stack grows by one per
        /// call.
        /// </summary>
        protected Pasientlogistikk PushPasientlogistikk()
        {
            if (_pasientlogistikk == null)
            {
                throw new MandatoryTagMissingException("Pasientlogistikk");
            }
            TargetStack.Push(_pasientlogistikk);
            return _pasientlogistikk;
        }

        protected override Object RootNode
        {
            get { return _pasientlogistikk; }
        }

        protected override string SerializeToNamespace
        {
            get { return "http://www.kith.no/xmlstds/po/Pasientlogistikk/2009-06-30"; }
        }

        protected override string SchemaLocation
        {
            get { return "Pasientlogistikk-v1.5.xsd"; }
        }

        /// <summary>
        /// A new schema set is built on every read, and its references are resolved through
        /// XmlResourceResolver.
        /// </summary>
        protected override XmlSchemaSet? SchemaSet
        {
            get
            {
                var schemaSet = new XmlSchemaSet();
                schemaSet.XmlResolver = new XmlResourceResolver();
                schemaSet.Add(Namespaces.PoPasientlogistikk_v15_2009_06_30.schema);
                return schemaSet;
            }
        }

        public override MessageType MessageType
        {
            get { return MessageType.PASIENTLOGISTIKK; }
        }

        public override MessageVersion MessageVersion
        {
            get { return MessageVersion.v15; }
        }

        public void TargetPasientlogistikk()
        {
            PushPasientlogistikk();
        }

        /// <summary>
        /// Requires a Pasientlogistikk as the current target. Each flag is true only when the
        /// matching child is non-null, so a message holding only MeldingInnlagtPasient yields true
        /// for that flag and false for the other four.
        /// </summary>
        public void GetPasientlogistikk(out bool hasOrienteringOmDod, out bool hasMeldingOmUtskrevetPasient, out bool hasMeldingOmUtskrivngsklarPasient, out bool hasAvmeldingUtskrivningsklarPasient, out bool hasMeldingInnlagtPasient)
        {
            var t = GetTarget<Pasientlogistikk>();
            hasMeldingInnlagtPasient = t.__MeldingInnlagtPasient != null;
            hasAvmeldingUtskrivningsklarPasient = t.__AvmeldingUtskrivningsklarPasient != null;
            hasMeldingOmUtskrivngsklarPasient = t.__MeldingUtskrivningsklarPasient != null;
            hasMeldingOmUtskrevetPasient = t.__MeldingOmUtskrevetPasient != null;
            hasOrienteringOmDod = t.__OrienteringOmDod != null;
        }

        #region OrienteringOmDod
        public void TargetOrienteringOmDod()
        {
            // The child may be null when the message lacks it, and it is passed to PushTarget as
            // it is.
            var target = GetTarget<Pasientlogistikk>().__OrienteringOmDod;
            PushTarget(target);
        }

        public void AddOrienteringOmDodTarget()
        {
            var parent = GetTarget<Pasientlogistikk>();
            var target = new OrienteringOmDod();
            // Overwrites any existing child, so content already built under it is lost.
            parent.__OrienteringOmDod = target;
            PushTarget(target);
        }

        #endregion

        #region MeldingOmUtskrevetPasient

        public bool TargetMeldingOmUtskrevetPasient()
        {
            var target = GetTarget<Pasientlogistikk>().__MeldingOmUtskrevetPasient;
            // This is the only Target method that returns PushTarget's result; the others discard
            // it.
            return PushTarget(target);
        }

        public void AddMeldingOmUtskrevetPasientTarget()
        {
            var parent = GetTarget<Pasientlogistikk>();
            var target = new MeldingOmUtskrevetPasient();
            // The new child starts empty and becomes the current target for the calls that fill
            // it.
            parent.__MeldingOmUtskrevetPasient = target;
            PushTarget(target);
        }
        #endregion

        #region MeldingUtskrivningsklarPasient

        public void TargetMeldingUtskrivningsklarPasient()
        {
            // Same pattern as the other Target methods: no null check before pushing.
            var target = GetTarget<Pasientlogistikk>().__MeldingUtskrivningsklarPasient;
            PushTarget(target);
        }

        public void AddMeldingUtskrivningsklarPasientTarget()
        {
            var parent = GetTarget<Pasientlogistikk>();
            var target = new MeldingUtskrivningsklarPasient();
            parent.__MeldingUtskrivningsklarPasient = target;
            PushTarget(target);
        }
        #endregion

        #region AvmeldingUtskrivningsklarPasient

        public void TargetAvmeldingUtskrivningsklarPasient()
        {
            var target = GetTarget<Pasientlogistikk>().__AvmeldingUtskrivningsklarPasient;
            PushTarget(target);
        }

        public void AddAvmeldingUtskrivningsklarPasientTarget()
        {
            var parent = GetTarget<Pasientlogistikk>();
            // Replaces any earlier AvmeldingUtskrivningsklarPasient on the same parent.
            var target = new AvmeldingUtskrivningsklarPasient();
            parent.__AvmeldingUtskrivningsklarPasient = target;
            PushTarget(target);
        }
        #endregion

        #region MeldingInnlagtPasient

        public void TargetMeldingInnlagtPasient()
        {
            var target = GetTarget<Pasientlogistikk>().__MeldingInnlagtPasient;
            PushTarget(target);
        }

        public void AddMeldingInnlagtPasientTarget()
        {
            var parent = GetTarget<Pasientlogistikk>();
            // Each call attaches a fresh object, so calling it twice leaves only the second one.
            var target = new MeldingInnlagtPasient();
            parent.__MeldingInnlagtPasient = target;
            PushTarget(target);
        }
        #endregion
    }
}
