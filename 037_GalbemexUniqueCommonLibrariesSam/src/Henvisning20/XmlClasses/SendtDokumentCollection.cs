/*
 * Typed ArrayList for SendtDokument items. The members delegate to the base list, and the indexer
 * casts entries back on read.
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
    public class SendtDokumentCollection : System.Collections.ArrayList
    {
        public SendtDokument Add(SendtDokument obj)
        {
            base.Add(obj);
            return obj;
        }
        /// <summary>
        /// Creates a default SendtDokument, appends it and returns it, so it can be filled while it
        /// is already in the list.
        /// </summary>
        public SendtDokument Add()
        {
            return Add(new SendtDokument());
        }
        public void Insert(int index, SendtDokument obj)
        {
            // Accepts an index from 0 through Count; any other value makes ArrayList throw
            // ArgumentOutOfRangeException.
            base.Insert(index, obj);
        }
        public void Remove(SendtDokument obj)
        {
            base.Remove(obj);
        }
        public new SendtDokument this[int index]
        {
            get
            {
                return (SendtDokument)base[index];
            }
            set
            {
                base[index] = value;
            }
        }
    }
}
