/*
 * Defines typed wrappers over the non-generic collection base classes. Two are zero-based lists,
 * one of ToothSurface and one of GraphicsPath. The third is a Hashtable-backed dictionary of
 * Tooth2 keyed by an int tooth number. Each getter casts the untyped inner item on the way out.
 */
using System;
using System.Data.SqlClient;
using Microsoft.Win32;
using System.Collections;
using System.Collections.Generic;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    public class SurfaceCollection2 : CollectionBase
    {

        public ToothSurface this[int index]
        {
            // An index outside 0..Count-1 throws ArgumentOutOfRangeException.
            get { return ((ToothSurface)List[index]); }
            set { List[index] = value; }
        }

        public int Add(ToothSurface surface)
        {
            // Returns the new item's position, for example 0 for the first Add on an empty
            // collection.
            return (List.Add(surface));
        }

        public void Insert(int index, ToothSurface surface)
        {
            List.Insert(index, surface);
        }

        public bool Contains(ToothSurface surface)
        {
            return List.Contains(surface);
        }

        public void Remove(ToothSurface surface)
        {
            // CollectionBase matches the item by Equals.
            List.Remove(surface);
        }

    }

    public class GraphicsPathCollection : CollectionBase
    {

        public GraphicsPath this[int index]
        {
            get { return ((GraphicsPath)List[index]); }
            set { List[index] = value; }
        }

        /// <summary>
        /// The list holds references only, and Remove never disposes a path.
        /// </summary>
        public int Add(GraphicsPath graphicsPath)
        {
            return (List.Add(graphicsPath));
        }

        public void Insert(int index, GraphicsPath graphicsPath)
        {
            List.Insert(index, graphicsPath);
        }

        public bool Contains(GraphicsPath graphicsPath)
        {
            return List.Contains(graphicsPath);
        }

        public void Remove(GraphicsPath graphicsPath)
        {
            List.Remove(graphicsPath);
        }

    }

    public class TeethCollection2 : DictionaryBase
    {

        public Tooth2 this[int toothNO]
        {
            // A missing key reads back as null instead of throwing, and the setter adds or
            // overwrites.
            get { return ((Tooth2)Dictionary[toothNO]); }
            set { Dictionary[toothNO] = value; }
        }

        public void Add(int toothNO, Tooth2 tooth)
        {
            // Unlike the indexer setter, Add throws ArgumentException when toothNO is already
            // present.
            Dictionary.Add(toothNO, tooth);
        }

        public void Remove(int toothNO)
        {
            Dictionary.Remove(toothNO);
        }

        public bool Contains(int toothNO)
        {
            return (Dictionary.Contains(toothNO));
        }

        public System.Collections.IEnumerator GetEnumerator()
        {
            // Yields DictionaryEntry items in hashtable order, which is not sorted by tooth
            // number.
            return (Dictionary.GetEnumerator());
        }

        public System.Collections.ICollection Keys
        {
            get { return (Dictionary.Keys); }
        }

        public System.Collections.ICollection Values
        {
            get { return (Dictionary.Values); }
        }

    }

}
