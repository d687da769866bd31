/*
 * Keeps DateToDisplay entries in a SortedList keyed by their Date, so indexes follow date order
 * and adding a second entry for an existing date throws. The class is its own enumerator:
 * GetEnumerator stores a fresh list enumerator and returns this object, so each instance supports
 * one enumeration at a time. Current yields the stored DateToDisplay, while Key, Value and Entry
 * always return null or default.
 */
using System;
using System.Collections;

namespace OPUS.UI.Scheduler
{
	
	public class Dates: IDictionaryEnumerator
	{
		private SortedList _datesList;
		private IDictionaryEnumerator _datesEnum;

		public Dates()
		{
			_datesList=new SortedList();
		}

		public int Count
		{
			get{return _datesList.Count;}
		}

		public DateToDisplay this[int index] 
		{get{
				// Returns null instead of throwing when the list is empty or the index is out of
				// range.
				DateToDisplay displayDate=null;
				try
				{
					if(_datesList.Count!=0)
						displayDate=(DateToDisplay)_datesList.GetByIndex(index);
					else
						displayDate=null;
				}
				catch(Exception)
				{
					displayDate=null;
				}
				return displayDate;
			}
		}
		public void Remove(DateToDisplay dateToDisplay)
		{
			_datesList.Remove(dateToDisplay.Date);
		}

		public void Clear()
		{
			_datesList.Clear();
		}
		public int GetIndex(DateToDisplay dateToDisplay)
		{
			return _datesList.IndexOfKey(dateToDisplay.Date);
		}

		public void Add(DateToDisplay dateToDisplay)
		{
			_datesList.Add(dateToDisplay.Date,dateToDisplay);
		}

		public IDictionaryEnumerator GetEnumerator()
		{
			_datesEnum=_datesList.GetEnumerator();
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
			_datesEnum.Reset();
		}
		public object Current
		{
			get{return ((DateToDisplay)_datesEnum.Value);}
		}
		
		public bool MoveNext()
		{
			return (_datesEnum.MoveNext());
		}
	}
}
