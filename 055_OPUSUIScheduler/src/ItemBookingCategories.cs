/*
 * Pairs a booking category identifier with an allow flag, and keeps such pairs in a list that
 * accepts only that exact type. Every add, insert, set and remove through the inherited List runs
 * the type checks below before the inner list changes, so the indexer's cast back cannot fail.
 * Entries are found by reference or by the first matching identifier.
 */
using System;
using System.Collections;

namespace OPUS.UI.Scheduler
{
    public class ItemBookingCategory
    {
        public ItemBookingCategory()
        {
        }

        public ItemBookingCategory(string bookingCategoryGUID, bool allowItem)
        {
            BookingCategoryGUID = bookingCategoryGUID;
            AllowItem = allowItem;
        }

        public string BookingCategoryGUID { get; set; }

        public bool AllowItem { get; set; }
    }

    public class ItemBookingCategories : CollectionBase
    {
        public ItemBookingCategory this[int index]
        {
            get { return (ItemBookingCategory)List[index]; }
            set { List[index] = value; }
        }

        public int Add(ItemBookingCategory value)
        {
            return (List.Add(value));
        }

        /// <summary>
        /// Adds elements one at a time, so if one fails the type check the earlier ones stay in the
        /// list; a null array throws before anything is added.
        /// </summary>
        public void Add(ItemBookingCategory[] value)
        {
            foreach (ItemBookingCategory element in value)
            {
                this.Add(element);
            }
        }

        public void Add(string bookingCategoryGUID, bool allowItem)
        {
            Add(new ItemBookingCategory(bookingCategoryGUID, allowItem));
        }

        public int IndexOf(ItemBookingCategory value)
        {
            return (List.IndexOf(value));
        }

        /// <summary>
        /// Scans from the front with case-sensitive string equality and returns the first match;
        /// for identifiers x, y, x, looking up x gives 0 and z gives -1.
        /// </summary>
        public int IndexOf(string bookingCategoryGUID)
        {
            for (int counter = 0; counter < List.Count; counter++)
            {
                if (((ItemBookingCategory)List[counter]).BookingCategoryGUID == bookingCategoryGUID)
                    return counter;
            }

            return -1;
        }

        public void Insert(int index, ItemBookingCategory value)
        {
            List.Insert(index, value);
        }

        /// <summary>
        /// Matches by reference because ItemBookingCategory does not override Equals; a value not
        /// in the list makes the inherited Remove throw ArgumentException.
        /// </summary>
        public void Remove(ItemBookingCategory value)
        {
            List.Remove(value);
        }

        public bool Contains(ItemBookingCategory value)
        {
            return (List.Contains(value));
        }

        protected override void OnInsert(int index, Object value)
        {
            if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.ItemBookingCategory"))
                throw new ArgumentException("value must be of type ItemBookingCategory.", "value");
        }

        protected override void OnRemove(int index, Object value)
        {
            if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.ItemBookingCategory"))
                throw new ArgumentException("value must be of type ItemBookingCategory.", "value");
        }

        protected override void OnSet(int index, Object oldValue, Object newValue)
        {
            if (newValue.GetType() != Type.GetType("OPUS.UI.Scheduler.ItemBookingCategory"))
                throw new ArgumentException("newValue must be of type ItemBookingCategory.", "newValue");
        }

        /// <summary>
        /// Runs before every insert, set and remove and compares the exact runtime type, so a
        /// derived type is rejected and a null value throws NullReferenceException at GetType.
        /// </summary>
        protected override void OnValidate(Object value)
        {
            if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.ItemBookingCategory"))
                throw new ArgumentException("value must be of type ItemBookingCategory.");
        }
    }
}
