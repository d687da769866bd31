/*
 * Typed ArrayList for TilknyttetEnhet items: add, insert and remove go straight to the base list,
 * and the indexer casts entries back to TilknyttetEnhet.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    [System.SerializableAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class TilknyttetEnhetCollection : System.Collections.ArrayList
    {
        public TilknyttetEnhet Add(TilknyttetEnhet obj)
        {
            base.Add(obj);
            return obj;
        }
        /// <summary>
        /// Appends a new default TilknyttetEnhet and returns it, so a caller can add and populate
        /// an entry in one step.
        /// </summary>
        public TilknyttetEnhet Add()
        {
            return Add(new TilknyttetEnhet());
        }
        public void Insert(int index, TilknyttetEnhet obj)
        {
            base.Insert(index, obj);
        }
        public void Remove(TilknyttetEnhet obj)
        {
            // Only the first entry equal to obj is removed; a missing item leaves the list
            // unchanged.
            base.Remove(obj);
        }
        public new TilknyttetEnhet this[int index]
        {
            get
            {
                return (TilknyttetEnhet)base[index];
            }
            set
            {
                base[index] = value;
            }
        }
    }
}
