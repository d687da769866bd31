/*
 * Keeps Treatment objects in a list that rejects any other runtime type: the inherited List calls
 * OnValidate and then OnInsert, OnSet or OnRemove before changing the inner list, and each throws
 * ArgumentException on a mismatch. The typed indexer therefore casts without checks, and lookups
 * go by reference or by the first matching lnkBookingTreatmentID.
 */
using System;
using System.Collections;

namespace OPUS.UI.Scheduler
{
    public class Treatments : CollectionBase
    {
        public Treatment this[int index]
        {
            get { return (Treatment)List[index]; }
            set { List[index] = value; }
        }

        public int Add(Treatment value)
        {
            return (List.Add(value));
        }

        /// <summary>
        /// Adds in array order, so a failing element leaves the earlier ones added.
        /// </summary>
        public void Add(Treatment[] value)
        {
            foreach (Treatment element in value)
            {
                this.Add(element);
            }
        }

        public void Add(int lnkBookingTreatmentID, string treatmentGUID, string text, string printoutText, decimal price, bool isMain, int itemCodeGroup_ID)
        {
            Add(new Treatment(lnkBookingTreatmentID, treatmentGUID, text, printoutText, price, isMain, itemCodeGroup_ID));
        }

        public int IndexOf(Treatment value)
        {
            return (List.IndexOf(value));
        }

        /// <summary>
        /// Returns the first index whose lnkBookingTreatmentID matches, or -1; with IDs 12, 15, 12,
        /// asking for 12 gives 0.
        /// </summary>
        public int IndexOf(int lnkBookingTreatmentID)
        {
            for (int counter = 0; counter < List.Count; counter++)
            {
                if (((Treatment)List[counter]).lnkBookingTreatmentID == lnkBookingTreatmentID)
                    return counter;
            }

            return -1;
        }

        public void Insert(int index, Treatment value)
        {
            List.Insert(index, value);
        }

        public void Remove(Treatment value)
        {
            List.Remove(value);
        }

        /// <summary>
        /// Treatment does not override Equals, so this is a reference check; a different object
        /// with the same lnkBookingTreatmentID is not found, unlike with IndexOf(int).
        /// </summary>
        public bool Contains(Treatment value)
        {
            return (List.Contains(value));
        }

        protected override void OnInsert(int index, Object value)
        {
            if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.Treatment"))
                throw new ArgumentException("value must be of type Treatment.", "value");
        }

        protected override void OnRemove(int index, Object value)
        {
            if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.Treatment"))
                throw new ArgumentException("value must be of type Treatment.", "value");
        }

        protected override void OnSet(int index, Object oldValue, Object newValue)
        {
            if (newValue.GetType() != Type.GetType("OPUS.UI.Scheduler.Treatment"))
                throw new ArgumentException("newValue must be of type Treatment.", "newValue");
        }

        /// <summary>
        /// Compares the exact runtime type, so derived types fail and a null value throws
        /// NullReferenceException at GetType.
        /// </summary>
        protected override void OnValidate(Object value)
        {
            if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.Treatment"))
                throw new ArgumentException("value must be of type Treatment.");
        }
    }
}
