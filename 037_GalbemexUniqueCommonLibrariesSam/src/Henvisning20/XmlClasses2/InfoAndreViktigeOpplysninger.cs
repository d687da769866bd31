/*
 * Holds two repeatable lists for XML serialization, one of general journal notes and one of
 * allergy notes, each kept in its own collection. The serializer reads and writes the public
 * double-underscore fields. The same-named properties are marked to be skipped and give calling
 * code a view that never returns null. Reading either property creates an empty collection on
 * first use, so callers can add items without a null check.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "InfoAndreViktigeOpplysninger", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class InfoAndreViktigeOpplysninger
    {


        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses.GenereltJournalnotat[] GenereltJournalnotat
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses.GenereltJournalnotat), ElementName = "GenereltJournalnotat", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/epj/epj2/2008-02-20")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public GenereltJournalnotatCollection __GenereltJournalnotatCollection;

        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses.Allerginotat[] Allerginotat
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses.Allerginotat), ElementName = "Allerginotat", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/epj/epj1/2008-02-20")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public AllerginotatCollection __AllerginotatCollection;


        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=unbounded
        [XmlIgnore]
        public GenereltJournalnotatCollection GenereltJournalnotatCollection
        {
            // Creates the collection on first read and keeps it in the field, so later reads
            // return the same instance and the items added through it are the ones serialized.
            get
            {
                if ((this.__GenereltJournalnotatCollection == null))
                {
                    this.__GenereltJournalnotatCollection = new GenereltJournalnotatCollection();
                }
                return this.__GenereltJournalnotatCollection;
            }
            // Assigning null leaves the field empty, and a null field produces no elements in the
            // output; the next read of the property then replaces it with a new empty collection.
            set
            {
                this.__GenereltJournalnotatCollection = value;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=unbounded
        [XmlIgnore]
        public AllerginotatCollection AllerginotatCollection
        {
            // Same lazy creation as the journal-note list. The attribute on the field places these
            // items in a namespace that differs from both the class root and the journal-note
            // elements.
            get
            {
                if ((this.__AllerginotatCollection == null))
                {
                    this.__AllerginotatCollection = new AllerginotatCollection();
                }
                return this.__AllerginotatCollection;
            }
            // As with the journal notes, null is accepted here and is swapped for a fresh empty
            // collection on the next read.
            set
            {
                this.__AllerginotatCollection = value;
            }
        }
    }
}
