/*
 * Describes an item code group with a numeric ID, two names, an allow flag and a scheduler colour,
 * and keeps such groups in a list that accepts only that exact type. Changes made through the
 * inherited List pass OnValidate and then the matching insert, set or remove hook, each of which
 * throws ArgumentException for any other type, so the typed indexer casts without checks. Groups
 * are found by reference or by the first matching ID.
 */
using System;
using System.Collections;
using System.Drawing;

namespace OPUS.UI.Scheduler
{
    public class ItemCodeGroups : CollectionBase
    {
        public ItemCodeGroup this[int index]
        {
            get { return (ItemCodeGroup)List[index]; }
            set { List[index] = value; }
        }

        public int Add(ItemCodeGroup value)
        {
            return (List.Add(value));
        }

        /// <summary>
        /// Adds in array order, so a failing element leaves the earlier ones in the list; a null
        /// array throws before any add.
        /// </summary>
        public void Add(ItemCodeGroup[] value)
        {
            foreach (ItemCodeGroup element in value)
            {
                this.Add(element);
            }
        }

        public void Add(int itemCodeGroup_ID, string fullName, string shortName, bool allowItem, Color colourInScheduler)
        {
            Add(new ItemCodeGroup(itemCodeGroup_ID, fullName, shortName, allowItem, colourInScheduler));
        }

        public int IndexOf(ItemCodeGroup value)
        {
            return (List.IndexOf(value));
        }

        /// <summary>
        /// Linear scan returning the first position whose ItemCodeGroup_ID matches; IDs are not
        /// kept unique, so for IDs 5, 7, 5 a lookup of 5 gives 0, and 9 gives -1.
        /// </summary>
        public int IndexOf(int itemCodeGroup_ID)
        {
            for (int counter = 0; counter < List.Count; counter++)
            {
                if (((ItemCodeGroup)List[counter]).ItemCodeGroup_ID == itemCodeGroup_ID)
                    return counter;
            }

            return -1;
        }

        public void Insert(int index, ItemCodeGroup value)
        {
            List.Insert(index, value);
        }

        /// <summary>
        /// Goes through OnValidate and OnRemove, then matches by reference; removing a group that
        /// is not present throws ArgumentException from the inherited Remove.
        /// </summary>
        public void Remove(ItemCodeGroup value)
        {
            List.Remove(value);
        }

        public bool Contains(ItemCodeGroup value)
        {
            return (List.Contains(value));
        }

        protected override void OnInsert(int index, Object value)
        {
            if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.ItemCodeGroup"))
                throw new ArgumentException("value must be of type ItemCodeGroup.", "value");
        }

        protected override void OnRemove(int index, Object value)
        {
            if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.ItemCodeGroup"))
                throw new ArgumentException("value must be of type ItemCodeGroup.", "value");
        }

        protected override void OnSet(int index, Object oldValue, Object newValue)
        {
            if (newValue.GetType() != Type.GetType("OPUS.UI.Scheduler.ItemCodeGroup"))
                throw new ArgumentException("newValue must be of type ItemCodeGroup.", "newValue");
        }

        /// <summary>
        /// Compares the exact runtime type, so subclasses of ItemCodeGroup are rejected and a null
        /// value throws NullReferenceException at GetType.
        /// </summary>
        protected override void OnValidate(Object value)
        {
            if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.ItemCodeGroup"))
                throw new ArgumentException("value must be of type ItemCodeGroup.");
        }
    }

    public class ItemCodeGroup
    {
        /// <summary>
        /// Leaves both names null, the ID zero and ColourInScheduler at the default empty Color
        /// until the setters are used.
        /// </summary>
        public ItemCodeGroup()
        {
        }

        public ItemCodeGroup(int itemCodeGroup_ID, string fullName, string shortName, bool allowItem, Color colourInScheduler)
        {
            ItemCodeGroup_ID = itemCodeGroup_ID;
            FullName = fullName;
            ShortName = shortName;
            AllowItem = allowItem;
            ColourInScheduler = colourInScheduler;
        }

        public int ItemCodeGroup_ID { get; set; }

        public string FullName { get; set; }

        public string ShortName { get; set; }

        public bool AllowItem { get; set; }

        public Color ColourInScheduler { get; set; }
    }
}
