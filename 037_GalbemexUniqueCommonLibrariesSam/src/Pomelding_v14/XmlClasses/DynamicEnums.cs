using System;
using System.Collections;
using System.ComponentModel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using LegemiddelXml = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.XmlClasses
{
    #region LegemiddelinfoCollection
    /** 
      <summary>
      <para>This class represents a collection superclass of the object: LegemiddelinfoCollection. The class is heavily based on the structure of the ArrayList class, and will behave very similarly.</para>
      </summary>
    **/
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class LegemiddelinfoCollection: ArrayList
    {
        /// <summary>
        /// Adder for LegemiddelinfoCollection.
        /// </summary>
        public LegemiddelXml.Legemiddelinfo Add(LegemiddelXml.Legemiddelinfo obj)
        {
            // ArrayList accepts null and duplicates, so the same instance can be added twice and
            // null entries are kept.
            base.Add(obj);
            // The argument is returned unchanged so callers can keep populating the item after
            // adding it.
            return obj;
        }
    
    
        /// <summary>
        /// Adder for LegemiddelinfoCollection.
        /// </summary>
        public LegemiddelXml.Legemiddelinfo Add()
        {
            // Creates an empty Legemiddelinfo, appends it at the end and returns it for filling
            // in.
            return Add(new LegemiddelXml.Legemiddelinfo());
        }
    
        /// <summary>
        /// Inserter for LegemiddelinfoCollection.
        /// </summary>
        public void Insert(int index, LegemiddelXml.Legemiddelinfo obj)
        {
            // Index must be between 0 and Count inclusive, otherwise ArrayList throws
            // ArgumentOutOfRangeException.
            base.Insert(index, obj);
        }
    
        /// <summary>
        /// Remover for LegemiddelinfoCollection.
        /// </summary>
        public void Remove(LegemiddelXml.Legemiddelinfo obj)
        {
            // Removes only the first match by Equals; nothing happens if the item is absent.
            base.Remove(obj);
        }

        /// <summary>
        /// Indexer for the collection LegemiddelinfoCollection.
        /// </summary>
        public new LegemiddelXml.Legemiddelinfo this[int index]
        {
            get
            {
                // The cast throws InvalidCastException if a non-Legemiddelinfo item was added
                // through the untyped ArrayList methods.
                return (LegemiddelXml.Legemiddelinfo)base[index];
        }
        set
        {
            // Replaces an existing slot only; an index equal to Count throws instead of appending.
            base[index] = value;
        }
    }
    }
    #endregion

    #region TjenesteBehovCollection
    /** 
      <summary>
      <para>This class represents a collection superclass of the object: TjenesteBehovCollection. The class is heavily based on the structure of the ArrayList class, and will behave very similarly.</para>
      </summary>
    **/
    [Serializable, EditorBrowsable(EditorBrowsableState.Advanced)]
    public class TjenesteBehovCollection: ArrayList
    {
        /// <summary>
        /// Adder for TjenesteBehovCollection.
        /// </summary>
        public TjenesteBehov Add(TjenesteBehov obj)
        {
            // Null and duplicate entries are accepted, as with ArrayList.
            base.Add(obj);
            return obj;
        }
    
    
        /// <summary>
        /// Adder for TjenesteBehovCollection.
        /// </summary>
        public TjenesteBehov Add()
        {
            // Appends a new empty TjenesteBehov at the end and returns it.
            return Add(new TjenesteBehov());
        }
    
        /// <summary>
        /// Inserter for TjenesteBehovCollection.
        /// </summary>
        public void Insert(int index, TjenesteBehov obj)
        {
            base.Insert(index, obj);
        }
    
        /// <summary>
        /// Remover for TjenesteBehovCollection.
        /// </summary>
        public void Remove(TjenesteBehov obj)
        {
            base.Remove(obj);
        }

        /// <summary>
        /// Indexer for the collection TjenesteBehovCollection.
        /// </summary>
        public new TjenesteBehov this[int index]
        {
            get
            {
                // Fails with InvalidCastException if a foreign type was stored through the base
                // ArrayList members.
                return (TjenesteBehov)base[index];
        }
        set
        {
            // The setter does not grow the list; the index must already exist.
            base[index] = value;
        }
    }
    }
    #endregion
}
