using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Personer.XmlClasses
{
    #region Personer
    /// <summary>
    /// A Personer object.
    /// </summary>
    [Serializable, XmlRoot(ElementName= "Personer", Namespace = "http://www.kith.no/xmlstds/person/2014-03-28", IsNullable=false)]
    public class Personer : ConvertToTypeBase
        , IPersonParent
    {
        /// <summary>
        /// The serializer writes each item as a repeated Person element directly under Personer,
        /// with no wrapper element.
        /// </summary>
        [XmlElement(ElementName = "Person", Type = typeof(Person), IsNullable=false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/person/2014-03-28")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public PersonCollection __PersonCollection;

        /// <summary>
        /// Holder for a person reference. Not serialized.
        /// </summary>
        [XmlIgnore]
        public IPerson Person { get; set; }

        /// <summary>
        /// Will create a new Person and add it to the collection.
        /// </summary>
        /// <returns>An empty Person, which can be populated as needed.</returns>
        public IPerson CreatePerson()
        {
            // The new person is added before it is returned, so it is already in the collection
            // while being filled in.
            var result = new Person();
            Add(result);
            return result;
        }

        /// <summary>
        /// Will implement GetEnumerator
        /// </summary>
        /// <returns>Enumerator for the collection PersonCollection</returns>
        [System.Runtime.InteropServices.DispId(-4)]
        public new IEnumerator GetEnumerator()
        {
            // Reading the lazy property here creates an empty collection, so enumerating a fresh
            // object yields nothing rather than throwing.
            return PersonCollection.GetEnumerator();
        }


        /// <summary>
        /// Adder for Person.
        /// </summary>
        /// <returns>Added object, returned for further population in client code.</returns>
        public Person Add(Person obj)
        {
            // Goes through the lazy property so adding works even when no persons were
            // deserialised.
            return PersonCollection.Add(obj);
        }

        /// <summary>
        /// Indexer for the collection PersonCollection.
        /// </summary>
        /// <returns>Return contained object by index.</returns>
        [XmlIgnore]
        public Person this[int index]
        {
            get
            {
                // Throws ArgumentOutOfRangeException for an index outside 0 to Count minus 1.
                return PersonCollection[index];
            }
        }
        
        /// <summary>
        /// Will return the Count of the collection Person
        /// </summary>
        /// <returns>The count in the collection Person</returns>
        [XmlIgnore]
        public new int Count
        {
            get
            {
                // Returns 0 when the message has no persons, because the property creates an empty
                // collection.
                return PersonCollection.Count;
            }
        }

        /// <summary>
        /// Will Clear all objects from the collection class PersonCollection. 
        /// </summary>
        public void Clear()
        {
            PersonCollection.Clear();
        }

        /// <summary>
        /// Will Remove object at index position from the collection class PersonCollection.
        /// </summary>
        public Person Remove(int index)
        {
            // The item is looked up first so it can be returned; a bad index throws before
            // anything is removed.
            var result = PersonCollection[index];
            // Removal is by value, so with a duplicate instance the first occurrence goes, which
            // may sit before the given index.
            PersonCollection.Remove(result);
            
            return result; 
        }

        /// <summary>
        /// Will Remove object obj from the collection class PersonCollection.
        /// </summary>
        public void Remove(object obj)
        {
            // Accepts any object; if it is absent or of another type, nothing changes.
            PersonCollection.Remove(obj);    
        }

        /// <summary>
        /// Will the get or set PersonCollection objects from the class Personer. PersonCollection objects are created on demand.
        /// </summary>
        [XmlIgnore]
        public PersonCollection PersonCollection
        {
            get
            {
                // Lazy creation spares callers a null check, but also means reading the property
                // on an empty message adds an empty collection to the object.
                if (__PersonCollection == null)
                {
                    __PersonCollection = new PersonCollection();
                }
                
                return __PersonCollection;
            }
            set
            {
                // Setting null is allowed; the next read replaces it with a new empty collection.
                __PersonCollection = value;
            }
        }
    }
    #endregion

    /// <summary>
    /// <para>This class represents a collection superclass of the object: PersonCollection. The class is heavily based on the structure of the ArrayList class, and will behave very similarly.</para>
    /// </summary>
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class PersonCollection: ArrayList
    {
        /// <summary>
        /// Adder for PersonCollection.
        /// </summary>
        public Person Add(Person obj)
        {
            // ArrayList accepts null and duplicate persons here as well.
            base.Add(obj);
            return obj;
        }

        /// <summary>
        /// Adder for PersonCollection.
        /// </summary>
        public Person Add()
        {
            return Add(new Person());
        }

        /// <summary>
        /// Inserter for PersonCollection.
        /// </summary>
        public void Insert(int index, Person obj)
        {
            base.Insert(index, obj);
        }

        /// <summary>
        /// Remover for PersonCollection.
        /// </summary>
        public void Remove(Person obj)
        {
            base.Remove(obj);
        }

        /// <summary>
        /// Indexer for the collection PersonCollection.
        /// </summary>
        public new Person this[int index]
        {
            get
            {
                // The cast fails if a non-Person item was inserted through the untyped base
                // methods.
                return (Person)base[index];
            }
            set 
            {
                // Only overwrites an existing index and never appends.
                base[index] = value;
            }
        }
    }
}
