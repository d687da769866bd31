/*
 * Stores XmlClasses2.ParorendeForesatt items in an ArrayList and puts typed members on top of it,
 * so reads come back already cast.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    [System.SerializableAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class ParorendeForesattCollection : System.Collections.ArrayList
    {
        public XmlClasses2.ParorendeForesatt Add(XmlClasses2.ParorendeForesatt obj)
        {
            base.Add(obj);
            return obj;
        }
        /// <summary>
        /// Creates, appends and returns a default item so the caller can populate it afterwards.
        /// </summary>
        public XmlClasses2.ParorendeForesatt Add()
        {
            return Add(new XmlClasses2.ParorendeForesatt());
        }
        public void Insert(int index, XmlClasses2.ParorendeForesatt obj)
        {
            base.Insert(index, obj);
        }
        public void Remove(XmlClasses2.ParorendeForesatt obj)
        {
            base.Remove(obj);
        }
        public new XmlClasses2.ParorendeForesatt this[int index]
        {
            get
            {
                // A null entry reads back as null, and an entry of another type makes this cast
                // throw InvalidCastException.
                return (XmlClasses2.ParorendeForesatt)base[index];
            }
            set
            {
                base[index] = value;
            }
        }
    }
}
