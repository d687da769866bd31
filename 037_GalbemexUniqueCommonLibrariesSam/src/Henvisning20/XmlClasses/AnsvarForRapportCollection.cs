/*
 * Holds AnsvarForRapport objects from the XmlClasses2 namespace in an ArrayList, with typed add,
 * insert, remove and indexer members over the untyped base list, so callers get items back without
 * casting.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    [System.SerializableAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class AnsvarForRapportCollection : System.Collections.ArrayList
    {
        public XmlClasses2.AnsvarForRapport Add(XmlClasses2.AnsvarForRapport obj)
        {
            base.Add(obj);
            return obj;
        }
        /// <summary>
        /// Appends a default-constructed item and returns it for the caller to fill in.
        /// </summary>
        public XmlClasses2.AnsvarForRapport Add()
        {
            return Add(new XmlClasses2.AnsvarForRapport());
        }
        public void Insert(int index, XmlClasses2.AnsvarForRapport obj)
        {
            base.Insert(index, obj);
        }
        public void Remove(XmlClasses2.AnsvarForRapport obj)
        {
            base.Remove(obj);
        }
        public new XmlClasses2.AnsvarForRapport this[int index]
        {
            get
            {
                // The cast throws InvalidCastException if an element of another type was stored
                // through the ArrayList object overloads, which these members do not hide.
                return (XmlClasses2.AnsvarForRapport)base[index];
            }
            set
            {
                base[index] = value;
            }
        }
    }
}
