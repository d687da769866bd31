// The content classes of the EPJ journal-note component (Notater, root in the epj2 namespace) that
// EPJJournalnotatHandler reads and writes; for IEPJJournalnotatMessage and the collection-parent interfaces beside them,
// in Legemidler's form. Journaltekst is also what a cave's allergy note holds.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses
{
    /// <summary>
    /// An EPJ journal-note component: the EPJ meta attributes, marked as other notes.
    /// </summary>
    [Serializable]
    public abstract class JournalnotatKomponent : EPJKomponent
    {
        public void setMetaData()
        {
            this.informasjonskategori = informasjonskategori.Andre_notater;
        }
    }

    /// <summary>Root element of the message, as the Namespaces registry names it.</summary>
    [Serializable]
    public class Notater : JournalnotatKomponent, IGenereltJournalnotatCollectionParent
    {
        private IEnumerator _genereltJournalnotatEnum;

        [XmlElement(Type = typeof(GenereltJournalnotat), ElementName = "GenereltJournalnotat", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __GenereltJournalnotatCollection;

        [XmlIgnore]
        public ArrayList GenereltJournalnotatCollection { get { return __GenereltJournalnotatCollection; } set { __GenereltJournalnotatCollection = value; } }
        [XmlIgnore]
        public IEnumerator GenereltJournalnotatEnum => CollectionHelper.GetEnumerator(__GenereltJournalnotatCollection, ref _genereltJournalnotatEnum);
    }

    /// <summary>One general journal note: its texts.</summary>
    [Serializable]
    public class GenereltJournalnotat : JournalnotatKomponent, IJournaltekstCollectionParent
    {
        private IEnumerator _journaltekstEnum;

        [XmlElement(Type = typeof(Journaltekst), ElementName = "Journaltekst", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __JournaltekstCollection;

        [XmlIgnore]
        public ArrayList JournaltekstCollection { get { return __JournaltekstCollection; } set { __JournaltekstCollection = value; } }
        [XmlIgnore]
        public IEnumerator JournalTekstEnum => CollectionHelper.GetEnumerator(__JournaltekstCollection, ref _journaltekstEnum);
    }

    /// <summary>A journal text: its heading code (code and code system), the note and a remark.</summary>
    [Serializable]
    public class Journaltekst
    {
        [XmlElement(Type = typeof(CV), ElementName = "Overskriftskode", IsNullable = false, Form = XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __Overskriftskode;
        [XmlElement(ElementName = "Notat", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Notat;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }
}
