/*
 * Keeps XmlClasses2.InfoAssistertKommunikasjon items in an ArrayList and adds typed members that
 * cast on read, so callers never handle object values.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    [System.SerializableAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class InfoAssistertKommunikasjonCollection : System.Collections.ArrayList
    {
        public XmlClasses2.InfoAssistertKommunikasjon Add(XmlClasses2.InfoAssistertKommunikasjon obj)
        {
            base.Add(obj);
            return obj;
        }
        /// <summary>
        /// Builds a new default item, appends it through the typed Add and returns it, so it can be
        /// filled while it is already in the list.
        /// </summary>
        public XmlClasses2.InfoAssistertKommunikasjon Add()
        {
            return Add(new XmlClasses2.InfoAssistertKommunikasjon());
        }
        public void Insert(int index, XmlClasses2.InfoAssistertKommunikasjon obj)
        {
            // An index equal to Count appends; any index outside 0 to Count makes ArrayList throw
            // ArgumentOutOfRangeException.
            base.Insert(index, obj);
        }
        public void Remove(XmlClasses2.InfoAssistertKommunikasjon obj)
        {
            base.Remove(obj);
        }
        public new XmlClasses2.InfoAssistertKommunikasjon this[int index]
        {
            get
            {
                return (XmlClasses2.InfoAssistertKommunikasjon)base[index];
            }
            set
            {
                base[index] = value;
            }
        }
    }
}
