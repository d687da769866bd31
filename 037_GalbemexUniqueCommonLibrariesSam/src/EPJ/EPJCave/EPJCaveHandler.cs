// EPJCaveHandler, named by MessageSerializer's EPJCAVE case and the PO handlers' cave members (Pomelding v14-v16); for
// IEPJCaveMessage and ICaveParent in EPJLegemiddelHandler's form.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using static Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Namespaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave
{
    /// <summary>
    /// Handler for one Cave message: the root lives in _cave, and the inherited TargetStack marks
    /// where the Target and Add methods work; each AddXTarget method creates a node with meta data
    /// and a new GUID as komponentID, links it to the targeted parent, pushes it and returns the
    /// id.
    /// </summary>
    public class EPJCaveHandler : EPJMessageHandler, IEPJCaveMessage, IEPJMessageHandler
    {
        /// <summary>
        /// The message root, replaced by AddCaveTarget when no Cave parent is on the stack;
        /// KomponentId and MessageId read it.
        /// </summary>
        private Cave _cave;

        public EPJCaveHandler()
        {
            // A new message starts as an empty Cave that is the only target.
            _cave = NewCave();

            PushCave();
        }

        public EPJCaveHandler(Stream xmlStream, bool verifySchema)
        {
            // A stream that yields no Cave makes PushCave throw MandatoryTagMissingException.
            _cave = DeserializeMessage<Cave>(xmlStream, verifySchema);

            PushCave();
        }

        protected override object RootNode => _cave;

        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                // A new schema set is built on each read, with its imports resolved through
                // XmlResourceResolver.
                XmlSchemaSet result = new XmlSchemaSet();
                result.XmlResolver = new XmlResourceResolver();
                result.Add(EPJCave_2008_02_20.schema);
                return result;
            }
        }

        protected override string SerializeToNamespace => EPJCave_2008_02_20.Namespace;

        protected override string XsltResourceName()
        {
            return null;
        }

        protected override string SchemaLocation => EPJCave_2008_02_20.SchemaFileName;

        protected override List<KeyValuePair<string, string>> ExtraNamespaces()
        {
            // Prefixes for the output: m1 is the meta namespace of EPJKomponent's qualified
            // attributes and epj1 the message's own namespace.
            return new List<KeyValuePair<string, string>>
            {
                new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"),
                new KeyValuePair<string, string>("m1", "http://www.kith.no/xmlstds/epj/meta/2008-02-20"),
                new KeyValuePair<string, string>("epj1", EPJCave_2008_02_20.Namespace),
            };
        }

        #region Cave_2008_02_20

        private static Cave NewCave()
        {
            Cave cave = new Cave();
            cave.setMetaData();
            // The id is set after setMetaData, and each Cave created gets a fresh one.
            cave.__komponentID = Guid.NewGuid().ToString();
            return cave;
        }

        private void PushCave()
        {
            // The stack is cleared first, so any deeper target is dropped and the root becomes the
            // only one; on a null root the stack is left empty when the exception is thrown.
            TargetStack.Clear();
            if (_cave == null)
            {
                throw new MandatoryTagMissingException("Cave");
            }

            TargetStack.Push(_cave);
        }

        /// <summary>
        /// Targets the cave of the nearest node that holds one (a PO message sharing this stack), else this message's root.
        /// </summary>
        public void TargetCave()
        {
            ICaveParent parent = GetTarget<ICaveParent>();
            // Without a Cave parent on the stack, the handler falls back to its own root and
            // resets the stack.
            if (parent == null)
            {
                PushCave();
                return;
            }
            // A false return from PushTarget is reported as a missing Cave.
            if (!PushTarget(parent.Cave))
            {
                throw new MandatoryTagMissingException("Cave");
            }
        }

        public string AddCaveTarget()
        {
            Cave cave = NewCave();
            ICaveParent parent = GetTarget<ICaveParent>();
            if (parent == null)
            {
                // Replaces the whole message tree, as AddLegemidlerTarget does.
                _cave = cave;
                PushCave();
            }
            else
            {
                // Any Cave the parent already held is replaced, not merged.
                parent.Cave = cave;
                PushTarget(cave);
            }
            return cave.__komponentID;
        }

        public void TargetSakshodeCave()
        {
            Cave target = GetTarget<Cave>();
            // A Cave without SakshodeCave cannot be targeted; callers add one first with
            // AddSakshodeCaveTarget.
            if (target.__SakshodeCave == null)
            {
                throw new MandatoryTagMissingException("SakshodeCave");
            }

            PushTarget(target.__SakshodeCave);
        }

        public string AddSakshodeCaveTarget()
        {
            Cave target = GetTarget<Cave>();

            SakshodeCave sakshode = new SakshodeCave();
            sakshode.setMetaData();
            sakshode.__komponentID = Guid.NewGuid().ToString();
            // Replaces any SakshodeCave the targeted Cave already had.
            target.__SakshodeCave = sakshode;

            PushTarget(sakshode);
            return sakshode.__komponentID;
        }

        public bool TargetNextAllerginotat()
        {
            // A current Allerginotat target is stepped out of first, so the lookup below starts
            // from the level above the notes.
            StepOutIfCurrentTargetTypeOf<Allerginotat>();

            IAllerginotatCollectionParent target = GetTarget<IAllerginotatCollectionParent>();
            IEnumerator enumerator = target.AllerginotatEnum;
            return TargetNext(target.AllerginotatCollection, ref enumerator);
        }

        public string AddAllerginotatTarget()
        {
            StepOutIfCurrentTargetTypeOf<Allerginotat>();

            IAllerginotatCollectionParent target = GetTarget<IAllerginotatCollectionParent>();
            Allerginotat notat = new Allerginotat();
            notat.setMetaData();
            notat.__komponentID = Guid.NewGuid().ToString();

            // The collection is created as an ArrayList on the first note; later notes are
            // appended, so one parent can hold many.
            if (target.AllerginotatCollection == null)
            {
                target.AllerginotatCollection = new ArrayList();
            }
            target.AllerginotatCollection.Add(notat);

            PushTarget(notat);
            return notat.__komponentID;
        }

        public void GetAllergi(out bool hensynVedForskrivning, out bool hensynMatDrikke, out bool kontaktallergi, out bool pollenInnsektstikk,
            out string allergiskMot, out string virkestoffLegemiddel, out string virkestoffLegemiddelKodeverk, out string kodeAnnetStoff,
            out string kodeAnnetStoffKodeverk, out string anafylaktiskeReaksjoner)
        {
            // Reads from the targeted note; a note without Allergi throws, while absent coded
            // values come back as a null value and kodeverk through GetCV.
            Allergi target = GetTarget<Allerginotat>().__Allergi;
            if (target == null)
            {
                throw new MandatoryTagMissingException("Allergi");
            }

            hensynVedForskrivning = target.__HensynVedForskrivning;
            hensynMatDrikke = target.__HensynMatDrikke;
            kontaktallergi = target.__Kontaktallergi;
            pollenInnsektstikk = target.__PollenInnsektstikk;
            allergiskMot = target.__AllergiskMot;
            GetCV(target.__VirkestoffLegemiddel, out virkestoffLegemiddel, out virkestoffLegemiddelKodeverk);
            GetCV(target.__KodeAnnetStoff, out kodeAnnetStoff, out kodeAnnetStoffKodeverk);
            anafylaktiskeReaksjoner = target.__AnafylaktiskeReaksjoner;
        }

        public void AddAllergi(bool hensynVedForskrivning, bool hensynMatDrikke, bool kontaktallergi, bool pollenInnsektstikk,
            string allergiskMot, string virkestoffLegemiddelKode, string virkestoffLegemiddelKodeverk, string virkestoffLegemiddelDN,
            string kodeAnnetStoff, string kodeAnnetStoffKodeverk, string anafylaktiskeReaksjoner)
        {
            Allerginotat target = GetTarget<Allerginotat>();

            Allergi allergi = new Allergi();
            allergi.__HensynVedForskrivning = hensynVedForskrivning;
            allergi.__HensynMatDrikke = hensynMatDrikke;
            allergi.__Kontaktallergi = kontaktallergi;
            allergi.__PollenInnsektstikk = pollenInnsektstikk;
            allergi.__AllergiskMot = allergiskMot;
            // The substance codes come with their code systems from the caller (as the ATC code of a medicine does).
            if (virkestoffLegemiddelKode != null)
            {
                // A CV is built only when a code is given: a kodeverk or display name passed with
                // a null code is dropped, and the other substance's CV below gets no display name.
                allergi.__VirkestoffLegemiddel = new CV { __V = virkestoffLegemiddelKode, __S = virkestoffLegemiddelKodeverk, __DN = virkestoffLegemiddelDN };
            }
            if (kodeAnnetStoff != null)
            {
                allergi.__KodeAnnetStoff = new CV { __V = kodeAnnetStoff, __S = kodeAnnetStoffKodeverk };
            }
            allergi.__AnafylaktiskeReaksjoner = anafylaktiskeReaksjoner;

            // Replaces any Allergi the note already held; the note stays the target.
            target.__Allergi = allergi;
        }

        public bool GetNextJournaltekst(out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
        {
            // Journal texts are shared with EPJJournalnotatHandler, which works on the
            // IJournaltekstCollectionParent that GetTarget finds.
            return EPJJournalnotatHandler.GetNextJournaltekst(GetTarget<IJournaltekstCollectionParent>(), out overskriftskode, out overskriftskodeKodeverk, out notat, out merknad);
        }

        public void AddJournaltekst(string overskriftskode, string overskriftskodeKodeverk, string notat, string merknad)
        {
            EPJJournalnotatHandler.AddJournaltekst(GetTarget<IJournaltekstCollectionParent>(), overskriftskode, overskriftskodeKodeverk, notat, merknad);
        }

        public bool GetNextStikkordCave(out string caveStikkord)
        {
            SakshodeCave target = GetTarget<SakshodeCave>();
            // The enumerator is kept in the SakshodeCave's StikkordCaveEnumerator field, so the
            // position survives between calls: with entries a and b, calls return true with a,
            // true with b, then false, and the next call starts again at a; a null entry also
            // returns false early.
            caveStikkord = GetNext<string>(target.__StikkordCave, ref target.StikkordCaveEnumerator);
            return caveStikkord != null;
        }

        public void AddStikkordCave(string caveStikkord)
        {
            SakshodeCave target = GetTarget<SakshodeCave>();
            // Arrays have a fixed size, so each add copies the array with one more entry: [a] and
            // b give [a, b]; a null array starts from empty.
            target.__StikkordCave = (target.__StikkordCave ?? new string[0]).Concat(new[] { caveStikkord }).ToArray();
        }

        #endregion

        #region IBasiskomponent

        /// <summary>
        /// These values come from the root Cave, not from whatever node is targeted.
        /// </summary>
        public basiskomponenttype Basiskomponenttype => _cave.basiskomponenttype;

        public string Komponenttype => _cave.__komponenttype;

        public informasjonskategori Informasjonskategori => _cave.informasjonskategori;

        public string KomponentId => _cave.__komponentID;

        #endregion

        #region ICommonMessage (parts)

        public MessageType MessageType => MessageType.EPJCAVE;

        public MessageVersion MessageVersion => MessageVersion.v10;

        /// <summary>
        /// The message id is the root's komponentID, so it changes when AddCaveTarget replaces the
        /// root.
        /// </summary>
        public string MessageId => _cave.__komponentID;

        #endregion

        public void Validate()
        {
            // Validation is a serialization of the whole message with the argument true; the
            // output is not used.
            SerializeMessage(true);
        }
    }
}
