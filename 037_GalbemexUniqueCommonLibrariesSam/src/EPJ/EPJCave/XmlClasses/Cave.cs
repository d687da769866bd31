// The content classes of the EPJ cave component (Cave, root in the epj1 namespace) that EPJCaveHandler reads and
// writes; for IEPJCaveMessage and the parent interfaces beside them, in Legemidler's form: the cave, its case header
// with keywords and allergy notes, each note an allergy and journal texts.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses
{
    /// <summary>
    /// An EPJ cave component: the EPJ meta attributes, marked as cave/allergies.
    /// </summary>
    [Serializable]
    public abstract class CaveKomponent : EPJKomponent
    {
        public void setMetaData()
        {
            this.informasjonskategori = informasjonskategori.Cave_allergier;
        }
    }

    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class Cave : CaveKomponent
    {
        [XmlElement(Type = typeof(SakshodeCave), ElementName = "SakshodeCave", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public SakshodeCave __SakshodeCave;
    }

    /// <summary>The cave's case header: its keywords and allergy notes.</summary>
    [Serializable]
    public class SakshodeCave : CaveKomponent, IAllerginotatCollectionParent
    {
        private IEnumerator _allerginotatEnum;

        [XmlElement(ElementName = "StikkordCave", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string[] __StikkordCave;
        [XmlElement(Type = typeof(Allerginotat), ElementName = "Allerginotat", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __AllerginotatCollection;

        [XmlIgnore]
        public IEnumerator StikkordCaveEnumerator;
        [XmlIgnore]
        public ArrayList AllerginotatCollection { get { return __AllerginotatCollection; } set { __AllerginotatCollection = value; } }
        [XmlIgnore]
        public IEnumerator AllerginotatEnum => CollectionHelper.GetEnumerator(__AllerginotatCollection, ref _allerginotatEnum);
    }

    /// <summary>One allergy note: the allergy and its journal texts.</summary>
    [Serializable]
    public class Allerginotat : CaveKomponent, IJournaltekstCollectionParent
    {
        private IEnumerator _journaltekstEnum;

        [XmlElement(Type = typeof(Allergi), ElementName = "Allergi", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Allergi __Allergi;
        [XmlElement(Type = typeof(Journaltekst), ElementName = "Journaltekst", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __JournaltekstCollection;

        [XmlIgnore]
        public ArrayList JournaltekstCollection { get { return __JournaltekstCollection; } set { __JournaltekstCollection = value; } }
        [XmlIgnore]
        public IEnumerator JournalTekstEnum => CollectionHelper.GetEnumerator(__JournaltekstCollection, ref _journaltekstEnum);
    }

    /// <summary>What the patient is allergic to and how it is to be heeded.</summary>
    [Serializable]
    public class Allergi
    {
        [XmlElement(ElementName = "HensynVedForskrivning", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "boolean"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __HensynVedForskrivning;
        [XmlElement(ElementName = "HensynMatDrikke", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "boolean"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __HensynMatDrikke;
        [XmlElement(ElementName = "Kontaktallergi", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "boolean"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __Kontaktallergi;
        [XmlElement(ElementName = "PollenInnsektstikk", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "boolean"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __PollenInnsektstikk;
        [XmlElement(ElementName = "AllergiskMot", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __AllergiskMot;
        [XmlElement(Type = typeof(CV), ElementName = "VirkestoffLegemiddel", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __VirkestoffLegemiddel;
        [XmlElement(Type = typeof(CV), ElementName = "KodeAnnetStoff", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __KodeAnnetStoff;
        [XmlElement(ElementName = "AnafylaktiskeReaksjoner", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __AnafylaktiskeReaksjoner;
    }
}
