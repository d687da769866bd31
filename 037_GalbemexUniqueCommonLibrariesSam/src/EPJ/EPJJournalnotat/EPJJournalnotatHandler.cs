// EPJJournalnotatHandler, named by MessageSerializer's EPJJOURNALNOTAT case and the PO handlers' journal-note members
// (Pomelding v14/v16); for IEPJJournalnotatMessage in EPJLegemiddelHandler's form.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using static Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Namespaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat
{
    /// <summary>
    /// Keeps one Notater tree in _notater and moves a current target over it through the base
    /// TargetStack: the root is pushed first, a general note is pushed above it, and the
    /// Journaltekst members act on whatever journal-text parent is on top.
    /// </summary>
    public class EPJJournalnotatHandler : EPJMessageHandler, IEPJJournalnotatMessage, IEPJMessageHandler
    {
        /// <summary>
        /// Never null once a constructor has returned, because PushNotater throws when the tree is
        /// missing; the IBasiskomponent and MessageId members below rely on this.
        /// </summary>
        private Notater _notater;

        /// <summary>
        /// A new message starts as an empty Notater root with a fresh GUID, and that root is the
        /// only target.
        /// </summary>
        public EPJJournalnotatHandler()
        {
            AddNotaterTarget();
        }

        /// <summary>
        /// If the stream yields no Notater root, PushNotater throws MandatoryTagMissingException
        /// and no handler is created.
        /// </summary>
        public EPJJournalnotatHandler(Stream xmlStream, bool verifySchema)
        {
            _notater = DeserializeMessage<Notater>(xmlStream, verifySchema);

            PushNotater();
        }

        protected override object RootNode => _notater;

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                XmlSchemaSet result = new XmlSchemaSet();
                // The resolver is set before Add, so references inside the schema are resolved
                // through XmlResourceResolver while the schema is loaded.
                result.XmlResolver = new XmlResourceResolver();
                result.Add(EPJJournalnotat_2008_02_20.schema);
                return result;
            }
        }

        protected override string SerializeToNamespace => EPJJournalnotat_2008_02_20.Namespace;

        protected override string XsltResourceName()
        {
            return null;
        }

        protected override string SchemaLocation => EPJJournalnotat_2008_02_20.SchemaFileName;

        /// <summary>
        /// Unlike the extract handler, this one also binds the epj2 prefix to the message's own
        /// namespace.
        /// </summary>
        protected override List<KeyValuePair<string, string>> ExtraNamespaces()
        {
            return new List<KeyValuePair<string, string>>
            {
                new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"),
                new KeyValuePair<string, string>("m1", "http://www.kith.no/xmlstds/epj/meta/2008-02-20"),
                new KeyValuePair<string, string>("epj2", EPJJournalnotat_2008_02_20.Namespace),
            };
        }

        #region Notater_2008_02_20

        private void PushNotater()
        {
            // The stack is cleared before the null check, so a failed push leaves no stale targets
            // behind.
            TargetStack.Clear();
            if (_notater == null)
            {
                throw new MandatoryTagMissingException("Notater");
            }

            TargetStack.Push(_notater);
        }

        /// <summary>
        /// Drops any nested target (such as a general note) and makes the root the current target
        /// again.
        /// </summary>
        public void TargetNotater()
        {
            PushNotater();
        }

        public string AddNotaterTarget()
        {
            // Replaces the whole message tree, as AddLegemidlerTarget does.
            _notater = new Notater();
            // Marks the root as informasjonskategori Andre_notater before it gets its id.
            _notater.setMetaData();
            _notater.__komponentID = Guid.NewGuid().ToString();

            PushNotater();
            return _notater.__komponentID;
        }

        /// <summary>
        /// Stepping out of a current GenereltJournalnotat first makes repeated calls walk the
        /// root's notes one after another, instead of searching inside the note that was just
        /// reached.
        /// </summary>
        public bool TargetNextGenereltJournalnotat()
        {
            StepOutIfCurrentTargetTypeOf<GenereltJournalnotat>();

            IGenereltJournalnotatCollectionParent target = GetTarget<IGenereltJournalnotatCollectionParent>();
            IEnumerator enumerator = target.GenereltJournalnotatEnum;
            return TargetNext(target.GenereltJournalnotatCollection, ref enumerator);
        }

        public string AddGenereltJournalnotatTarget()
        {
            // Because of this step out, a new note is added to the root even when another note is
            // the current target.
            StepOutIfCurrentTargetTypeOf<GenereltJournalnotat>();

            IGenereltJournalnotatCollectionParent target = GetTarget<IGenereltJournalnotatCollectionParent>();
            GenereltJournalnotat notat = new GenereltJournalnotat();
            notat.setMetaData();
            notat.__komponentID = Guid.NewGuid().ToString();

            // The collection is created on the first add, so a root read from XML with no
            // GenereltJournalnotat can still take notes.
            if (target.GenereltJournalnotatCollection == null)
            {
                target.GenereltJournalnotatCollection = new ArrayList();
            }
            target.GenereltJournalnotatCollection.Add(notat);

            // The new note becomes the current target, so AddJournaltekst calls that follow write
            // into it; the returned value is its GUID.
            PushTarget(notat);
            return notat.__komponentID;
        }

        /// <summary>Reads the first journal text of the current note (nulls when it has none).</summary>
        public void GtalsaNixtekst(out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
        {
            // Always reads element 0 and leaves the enumerator of GetNextJournaltekst alone; a
            // null or empty collection gives null for all four outputs.
            IJournaltekstCollectionParent target = GetTarget<IJournaltekstCollectionParent>();
            Journaltekst tekst = target.JournaltekstCollection == null || target.JournaltekstCollection.Count == 0
                ? null : (Journaltekst)target.JournaltekstCollection[0];
            GetJournaltekst(tekst, out overskriftskode, out overskriftskodeKodeverk, out notat, out merknad);
        }

        public bool GetNextJournaltekst(out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
        {
            return GetNextJournaltekst(GetTarget<IJournaltekstCollectionParent>(), out overskriftskode, out overskriftskodeKodeverk, out notat, out merknad);
        }

        /// <summary>
        /// The current target must be a journal-text parent, for example a note pushed by
        /// AddGenereltJournalnotatTarget or TargetNextGenereltJournalnotat.
        /// </summary>
        public void AddJournaltekst(string overskriftskode, string overskriftskodeKodeverk, string notat, string merknad)
        {
            AddJournaltekst(GetTarget<IJournaltekstCollectionParent>(), overskriftskode, overskriftskodeKodeverk, notat, merknad);
        }

        // The journal texts of a general note and of a cave's allergy note are read and written alike.
        internal static bool GetNextJournaltekst(IJournaltekstCollectionParent target, out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
        {
            // The parent's enumerator is copied into a local and handed to GetNext by ref.
            IEnumerator enumerator = target.JournalTekstEnum;
            Journaltekst tekst = GetNext<Journaltekst>(target.JournaltekstCollection, ref enumerator);
            GetJournaltekst(tekst, out overskriftskode, out overskriftskodeKodeverk, out notat, out merknad);
            // False means no text was returned, and all four outputs are then set from a null
            // text.
            return tekst != null;
        }

        internal static void AddJournaltekst(IJournaltekstCollectionParent target, string overskriftskode, string overskriftskodeKodeverk, string notat, string merknad)
        {
            Journaltekst tekst = new Journaltekst();
            // The heading comes with its code system from the caller, so it is not looked up in a shipped code list.
            if (overskriftskode != null)
            {
                tekst.__Overskriftskode = new CV { __V = overskriftskode, __S = overskriftskodeKodeverk };
            }
            tekst.__Notat = notat;
            tekst.__Merknad = merknad;

            // The collection is created here on first use, as it is for the notes.
            if (target.JournaltekstCollection == null)
            {
                target.JournaltekstCollection = new ArrayList();
            }
            target.JournaltekstCollection.Add(tekst);
        }

        /// <summary>
        /// The ?. operators let a null text through: notat and merknad come out null, and the
        /// heading parts come from GetCVValue and GetCVKodeverk given null.
        /// </summary>
        private static void GetJournaltekst(Journaltekst tekst, out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
        {
            overskriftskode = GetCVValue(tekst?.__Overskriftskode);
            overskriftskodeKodeverk = GetCVKodeverk(tekst?.__Overskriftskode);
            notat = tekst?.__Notat;
            merknad = tekst?.__Merknad;
        }

        #endregion

        #region IBasiskomponent

        public basiskomponenttype Basiskomponenttype => _notater.basiskomponenttype;

        public string Komponenttype => _notater.__komponenttype;

        public informasjonskategori Informasjonskategori => _notater.informasjonskategori;

        public string KomponentId => _notater.__komponentID;

        #endregion

        #region ICommonMessage (parts)

        public MessageType MessageType => MessageType.EPJJOURNALNOTAT;

        public MessageVersion MessageVersion => MessageVersion.v10;

        /// <summary>
        /// The message id is the root component's id, the same value that KomponentId returns.
        /// </summary>
        public string MessageId => _notater.__komponentID;

        #endregion

        /// <summary>
        /// Validation runs through SerializeMessage(true); the serialized result is not kept.
        /// </summary>
        public void Validate()
        {
            SerializeMessage(true);
        }
    }
}
