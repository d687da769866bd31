/*
 * Wraps a repeatable list of medical diagnoses and also behaves like a collection itself.
 * Enumeration, adding, indexing, counting, clearing and removal are all forwarded to one backing
 * collection. Every forwarding member goes through the MedisinskDiagnoseCollection property rather
 * than the field. As a result, any of them, even Count, first creates an empty backing collection
 * when none exists. The serializer writes the field's items as repeated MedisinskDiagnose
 * elements.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.Collections;
    using System.ComponentModel;
    using System.Runtime.InteropServices;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "InfoMedisinskDiagnose", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class InfoMedisinskDiagnose
    {


        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.MedisinskDiagnose[] MedisinskDiagnose
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.MedisinskDiagnose), ElementName = "MedisinskDiagnose", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public MedisinskDiagnoseCollection __MedisinskDiagnoseCollection;


        /// standard collection methods
        [DispId(-4)] //required for collections
        public IEnumerator GetEnumerator()
        {
            // DispId -4 is the COM enumerator dispatch ID, which lets COM clients loop over the
            // diagnoses; the enumerator itself comes from the backing collection.
            return this.MedisinskDiagnoseCollection.GetEnumerator();
        }

        /// standard collection methods
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.MedisinskDiagnose Add(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.MedisinskDiagnose obj)
        {
            // Returns whatever the backing collection's Add returns for obj.
            return this.MedisinskDiagnoseCollection.Add(obj);
        }

        /// standard collection methods
        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.MedisinskDiagnose this[int index]
        {
            get
            {
                // Index bounds and out-of-range behaviour are those of the backing collection's
                // indexer.
                return this.MedisinskDiagnoseCollection[index];
            }
        }

        /// standard collection methods
        [XmlIgnore]
        public int Count
        {
            get
            {
                // Creates the empty backing collection, if needed, before reading its count.
                return this.MedisinskDiagnoseCollection.Count;
            }
        }

        /// standard collection methods
        public void Clear()
        {
            this.MedisinskDiagnoseCollection.Clear();
        }

        /// standard collection methods
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.MedisinskDiagnose Remove(int index)
        {
            // Fetches the item by position first so it can be returned, then removes it by
            // reference through the backing collection.
            Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.MedisinskDiagnose obj = this.MedisinskDiagnoseCollection[index];
            this.MedisinskDiagnoseCollection.Remove(obj);
            return obj;
        }

        /// standard collection methods
        public void Remove(object obj)
        {
            // Accepts any object; the backing collection decides what happens when obj is absent
            // or is not a MedisinskDiagnose.
            this.MedisinskDiagnoseCollection.Remove(obj);
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=unbounded
        [XmlIgnore]
        public MedisinskDiagnoseCollection MedisinskDiagnoseCollection
        {
            // Lazy creation here is what every forwarding member above relies on to avoid a null
            // reference.
            get
            {
                if ((this.__MedisinskDiagnoseCollection == null))
                {
                    this.__MedisinskDiagnoseCollection = new MedisinskDiagnoseCollection();
                }
                return this.__MedisinskDiagnoseCollection;
            }
            // After a null assignment, the next member call swaps in a new empty collection.
            set
            {
                this.__MedisinskDiagnoseCollection = value;
            }
        }
    }
}
