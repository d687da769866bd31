/*
 * Typed ArrayList for KontaktpersonHelsepersonell items. Each member delegates to the base list,
 * and the indexer casts each entry back to the item type.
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
    public class KontaktpersonHelsepersonellCollection : System.Collections.ArrayList
    {
        public KontaktpersonHelsepersonell Add(KontaktpersonHelsepersonell obj)
        {
            base.Add(obj);
            return obj;
        }
        /// <summary>
        /// Appends a newly constructed item and returns it, so callers can add and then populate an
        /// entry in one step.
        /// </summary>
        public KontaktpersonHelsepersonell Add()
        {
            return Add(new KontaktpersonHelsepersonell());
        }
        public void Insert(int index, KontaktpersonHelsepersonell obj)
        {
            base.Insert(index, obj);
        }
        public void Remove(KontaktpersonHelsepersonell obj)
        {
            // Matching uses Equals: only the first equal entry is removed, and a missing item is
            // ignored.
            base.Remove(obj);
        }
        public new KontaktpersonHelsepersonell this[int index]
        {
            get
            {
                return (KontaktpersonHelsepersonell)base[index];
            }
            set
            {
                base[index] = value;
            }
        }
    }
}
