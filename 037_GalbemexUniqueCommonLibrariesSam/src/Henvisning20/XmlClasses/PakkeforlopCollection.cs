/*
 * Wraps ArrayList for Pakkeforlop items, with typed add, insert, remove and index access, while
 * the base list does the storage.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    [System.SerializableAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class PakkeforlopCollection : System.Collections.ArrayList
    {
        public Pakkeforlop Add(Pakkeforlop obj)
        {
            base.Add(obj);
            return obj;
        }
        /// <summary>
        /// Adds a new default Pakkeforlop at the end and returns it for the caller to fill.
        /// </summary>
        public Pakkeforlop Add()
        {
            return Add(new Pakkeforlop());
        }
        public void Insert(int index, Pakkeforlop obj)
        {
            base.Insert(index, obj);
        }
        public void Remove(Pakkeforlop obj)
        {
            base.Remove(obj);
        }
        public new Pakkeforlop this[int index]
        {
            get
            {
                return (Pakkeforlop)base[index];
            }
            set
            {
                // Setting an index at or past Count throws ArgumentOutOfRangeException; use Add to
                // grow the list.
                base[index] = value;
            }
        }
    }
}
