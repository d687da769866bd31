/*
 * Typed ArrayList for XmlClasses2.PasientrelatertKontaktperson items. Every member passes through
 * to the base list, and the indexer casts on read.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    [System.SerializableAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class PasientrelatertKontaktpersonCollection : System.Collections.ArrayList
    {
        public XmlClasses2.PasientrelatertKontaktperson Add(XmlClasses2.PasientrelatertKontaktperson obj)
        {
            base.Add(obj);
            return obj;
        }
        /// <summary>
        /// Appends a new default item and returns it, so one call both adds the entry and yields it
        /// to fill.
        /// </summary>
        public XmlClasses2.PasientrelatertKontaktperson Add()
        {
            return Add(new XmlClasses2.PasientrelatertKontaktperson());
        }
        public void Insert(int index, XmlClasses2.PasientrelatertKontaktperson obj)
        {
            // An index equal to Count appends; a negative index or one above Count throws
            // ArgumentOutOfRangeException.
            base.Insert(index, obj);
        }
        public void Remove(XmlClasses2.PasientrelatertKontaktperson obj)
        {
            // Removes only the first entry equal to obj; nothing happens if none is found.
            base.Remove(obj);
        }
        public new XmlClasses2.PasientrelatertKontaktperson this[int index]
        {
            get
            {
                return (XmlClasses2.PasientrelatertKontaktperson)base[index];
            }
            set
            {
                base[index] = value;
            }
        }
    }
}
