/*
 * Wraps a repeatable list of StatusHjelpemiddel entries and doubles as a collection over them.
 * Adding, indexing, counting, clearing, removal and enumeration are all passed on to a single
 * backing collection. Each of these members reaches the backing collection through the
 * StatusHjelpemiddelCollection property, never the field directly. So the first call of any kind
 * creates an empty collection if none is stored. The field is what the serializer writes, as
 * repeated StatusHjelpemiddel elements.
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
    [XmlRoot(ElementName = "OpplysningerOmHjelpemidler", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class OpplysningerOmHjelpemidler
    {


        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StatusHjelpemiddel[] StatusHjelpemiddel
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StatusHjelpemiddel), ElementName = "StatusHjelpemiddel", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public StatusHjelpemiddelCollection __StatusHjelpemiddelCollection;


        /// standard collection methods
        [DispId(-4)] //required for collections
        public IEnumerator GetEnumerator()
        {
            // The DispId of -4 marks the COM enumerator member, so COM clients can iterate the
            // entries; enumeration is delegated unchanged.
            return this.StatusHjelpemiddelCollection.GetEnumerator();
        }

        /// standard collection methods
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StatusHjelpemiddel Add(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StatusHjelpemiddel obj)
        {
            // The result of the backing collection's Add is passed straight back to the caller.
            return this.StatusHjelpemiddelCollection.Add(obj);
        }

        /// standard collection methods
        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StatusHjelpemiddel this[int index]
        {
            get
            {
                // Uses the backing collection's indexer, so its bounds rules apply unchanged.
                return this.StatusHjelpemiddelCollection[index];
            }
        }

        /// standard collection methods
        [XmlIgnore]
        public int Count
        {
            get
            {
                // Reading the count on a new instance first creates the empty backing collection.
                return this.StatusHjelpemiddelCollection.Count;
            }
        }

        /// standard collection methods
        public void Clear()
        {
            // Clears the entries but keeps the same collection instance, so references obtained
            // earlier from the property stay valid.
            this.StatusHjelpemiddelCollection.Clear();
        }

        /// standard collection methods
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StatusHjelpemiddel Remove(int index)
        {
            // The entry is read by index before removal so that it can be returned; it is then
            // removed by reference rather than by index.
            Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.StatusHjelpemiddel obj = this.StatusHjelpemiddelCollection[index];
            this.StatusHjelpemiddelCollection.Remove(obj);
            return obj;
        }

        /// standard collection methods
        public void Remove(object obj)
        {
            // Any object may be passed; whether a missing or foreign object is ignored depends on
            // the backing collection.
            this.StatusHjelpemiddelCollection.Remove(obj);
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=unbounded
        [XmlIgnore]
        public StatusHjelpemiddelCollection StatusHjelpemiddelCollection
        {
            get
            {
                // Creates and stores the collection on first access, which every member above
                // depends on.
                if ((this.__StatusHjelpemiddelCollection == null))
                {
                    this.__StatusHjelpemiddelCollection = new StatusHjelpemiddelCollection();
                }
                return this.__StatusHjelpemiddelCollection;
            }
            set
            {
                // Null is allowed; the next access through any member above replaces it with a new
                // empty collection.
                this.__StatusHjelpemiddelCollection = value;
            }
        }
    }
}
