/*
 * Stores the time slots of one column in two indexes kept side by side: a SortedList with the slot
 * as key and its ID as value, which gives ordered positions and enumeration, and a Hashtable from
 * ID to slot for lookup. Adding an entry while Parent is set links it to that column and
 * recomputes the layout through the column's Order methods. The class is its own enumerator, and
 * MoveNext applies the Filter to Booking entries.
 */
using System;
using System.Collections;

namespace OPUS.UI.Scheduler
{
	public class TimeSlots: IDictionaryEnumerator
	{
		#region Local variables
		private Hashtable _bookingsList;
		private SortedList _booksList;
		private Column _parent;
		protected IDictionaryEnumerator _booksEnum;
		
		private BookingFilter _bookingFilter;
		private BookingFilter _filterInUse;
		#endregion

		/// <summary>
		/// All yields every booking, Bookings skips deleted ones and DeletedBookings yields only
		/// deleted ones.
		/// </summary>
		public enum BookingFilter
		{
			All=0,
			Bookings=1,
			DeletedBookings=2,
		}

		public TimeSlots()
		{
			_booksList=new SortedList();
			_bookingsList=new Hashtable();
		}

		public int Count
		{get{return _booksList.Count;}}

        public long MaxID
        {
            get
            {
                // Stays 0 for an empty collection or when no ID is above 0.
                long maxID = 0;
                try{
                int i=0;
                foreach(TimeSlot ts in _booksList.Keys)
                {
                    if (ts.ID > maxID)
                        maxID = ts.ID;
                    i++;
                }
                return (maxID);
                }
                catch(Exception)
                {return (maxID);}
            }
        }

		internal Column Parent
		{
			get{return (_parent);}
			set{_parent=value;}
		}

		public bool Contains(object obj)
		{
			return (_booksList.Contains(obj));
		}
		
		public BookingFilter Filter
		{
			get{return _bookingFilter;}
			set{_bookingFilter=value;}
		}

		public BookingFilter FilterInUse
		{
			get{return _filterInUse;}
			// Setting FilterInUse also sets Filter. Filter alone is changed for a moment during
			// Add and then set back to FilterInUse.
			set{_filterInUse=value;_bookingFilter=value;}
		}

		public TimeSlot this[int index] 
		{get{
				try
				{
					// Reads by position in sorted order, ignoring the Filter; an out-of-range
					// index gives null.
					return ((TimeSlot)_booksList.GetKey(index));
				}
				catch(Exception)
				{
					return null;
				}
			}
		}

		public TimeSlot GetByPosition(int index) 
		{
			try
			{
				int i=0;
				foreach (TimeSlot ts in _booksList.Keys)
				{
					if(i==index)
						return(ts);
					i++;
				}
				return null;
			}
			catch(Exception)
			{
				return null;
			}
		}

		public TimeSlot GetByID(long bookingID) 
		{
			try
			{
				// A Hashtable returns null for an unknown key, so a missing ID gives null.
				return ((TimeSlot)_bookingsList[bookingID]);
			}
			catch(Exception)
			{
				return null;
			}
		}

		public void Remove(TimeSlot booking)
		{
			_booksList.Remove(booking);
			_bookingsList.Remove(booking.ID);
		}

		public void Remove(long bookingID)
		{
			int index=_booksList.IndexOfValue(bookingID);
			TimeSlot book= ((TimeSlot)_booksList.GetKey(index));
			_booksList.Remove(book);
			_bookingsList.Remove(bookingID);
		}

		public void Clear()
		{
			_booksList.Clear();
			_bookingsList.Clear();
		}

		public int GetIndex(TimeSlot booking)
		{
			return _booksList.IndexOfKey(booking);
		}
		
		
		public void Add(TimeSlot _booking)
		{
			Add(_booking,true);
		}

		public void Add(TimeSlot _booking, bool _order)
		{
			// Both Add calls throw on a duplicate key, so each slot and ID can be added only once.
			_booksList.Add(_booking,_booking.ID);
			_bookingsList.Add(_booking.ID,_booking);

			if(Parent!=null)
			{
				_booking.Column=Parent;
				_booking.Col=Parent.Col;

				if(_order)
				{
					// Exact type checks: Booking runs the layout twice, once for live and once for
					// deleted bookings, so each group gets its own lanes, and then restores the
					// Filter. Any other type, including subclasses, uses OrderBookings under the
					// current Filter.
					if(_booking.GetType()==typeof(Booking))
					{
						Filter=BookingFilter.Bookings;
						Parent.OrderBookings(this);
						Filter=BookingFilter.DeletedBookings;
						Parent.OrderBookings(this);
						Filter=FilterInUse;
					}
					else if(_booking.GetType()==typeof(WorkingHour))
						Parent.OrderWorkingHour(this);
					else if(_booking.GetType()==typeof(PreBlock))
					{	Parent.OrderPreBlock(this);}
					else
						Parent.OrderBookings(this);
				}
			}
		}


		/// <summary>
		/// True when both values fall on the same calendar day, whatever their time of day.
		/// </summary>
		public static bool CompareDate(DateTime date1, DateTime date2)
		{
			if(date1.Year==date2.Year)
				if(date1.Month==date2.Month)
					if(date1.Day==date2.Day)
						return true;
			return false;
		}

		/* IDictionaryEnumerator */
		public IDictionaryEnumerator GetEnumerator()
		{
			_booksEnum=_booksList.GetEnumerator();
			return (this);
		}

		public object Key
		{
			get{return (null);}
		}

		public object Value
		{
			get{return (null);}
		}

		public DictionaryEntry Entry
		{
			get{return (default(DictionaryEntry));}
		}

		public void Reset()
		{
			_booksEnum.Reset();
		}

		public object Current
		{
			// Enumeration yields the sorted keys, which are the TimeSlot objects, not the stored
			// IDs.
			get{return ((TimeSlot)_booksEnum.Key);}
		}
		
		public virtual bool MoveNext()
		{
			bool retVal=_booksEnum.MoveNext();
			
			if(retVal)
			{
				// The Filter applies only when the entry it is looking at is exactly a Booking;
				// entries of other types are always yielded.
				if(_booksEnum.Key.GetType()==typeof(Booking))
				{
					switch(this.Filter)
					{
						case BookingFilter.All:break;
						case BookingFilter.Bookings:
							while(retVal&&((Booking)_booksEnum.Key).Deleted)
								retVal=_booksEnum.MoveNext();
							break;
						case BookingFilter.DeletedBookings:
							while(retVal&&!((Booking)_booksEnum.Key).Deleted)
								retVal=_booksEnum.MoveNext();
							break;
					}
				}
			}
			return (retVal);
		}		
	}
}
