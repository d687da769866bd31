/*
 * Typed ArrayList for ReasonAsText items, with members that take and return ReasonAsText and
 * delegate to the base list.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
    [Serializable()]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public class ReasonAsTextCollection : ArrayList
    {
        public ReasonAsText Add(ReasonAsText obj)
        {
            base.Add(obj);
            return obj;
        }
        /// <summary>
        /// Appends a newly constructed ReasonAsText and returns it for the caller to fill.
        /// </summary>
        public ReasonAsText Add()
        {
            return Add(new ReasonAsText());
        }
        public void Insert(int index, ReasonAsText obj)
        {
            base.Insert(index, obj);
        }
        public void Remove(ReasonAsText obj)
        {
            base.Remove(obj);
        }
        public new ReasonAsText this[int index]
        {
            get
            {
                // The cast fails with InvalidCastException if another type was added through the
                // base object overloads.
                return (ReasonAsText)base[index];
            }
            set
            {
                base[index] = value;
            }
        }
    }
}
