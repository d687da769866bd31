/*
 * Adds a settable decimal priority to an id-and-name item and orders items by it through
 * IComparable. Sorting an array of these items therefore puts lower priorities first.
 */
using System;

namespace OPUS.UI.General
{
    public class CboPriorityItemOpus : CboItemOpus,IComparable
    {
        private decimal _priority;

        public CboPriorityItemOpus(int id, string displayedName, decimal priority) : base(id,displayedName) 
        {
            _priority = priority;
        }

        public decimal Priority
        {
            set
            {
                _priority = value;
            }

            get
            {
                return _priority;
            }
        }

        #region IComparable Members

        /// <summary>
        /// This is an explicit implementation, so callers reach it only through IComparable. obj
        /// must be a CboPriorityItemOpus, or the cast throws. Example: priorities 1.5 and 2 give
        /// -1.
        /// </summary>
        int IComparable.CompareTo(object obj)
        {
            CboPriorityItemOpus item = (CboPriorityItemOpus)obj;
            if (this.Priority < item.Priority)
                return -1;
            else if (this.Priority > item.Priority)
                return 1;
            else if (this.Priority == item.Priority)
                return 0;

            return 0;
        }

        #endregion
    }
}
