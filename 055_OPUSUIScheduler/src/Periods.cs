/*
 * Holds the Period entries of one Booking, the Parent. Adding a period through Add copies the
 * parent's Column and Col into it and links it back to the parent, so Parent must be set before
 * any Add. Insert and the indexer setter store the period without that linking. The validation
 * hooks accept only objects whose exact type is Period.
 */
using System;
using System.Collections;
using System.Drawing;

namespace OPUS.UI.Scheduler
{
	/// <summary>
	/// Summary description for Periods.
	/// </summary>
	public class Periods:CollectionBase
	{
		#region Get/Set
		public Period this[int index] 
		{
			get { return (Period) List[index]; } 
			set { List[index] = value; } 
		}
		internal Booking Parent{get;set;}
		#endregion


		public Periods()
		{}
		
		public int Add(Period value)
		{
			value.Column=Parent.Column;
			value.Col=Parent.Col;
			value.Parent=Parent;
			return List.Add(value); 
		}

		public void Add(Period [] value)
		{
			foreach(Period p in value)
			{
				Add(p);
			}
		}
		
		public void Add(int periodID, int startHour, int startMinute, int duration, ePosition position, string description, Color colour, ePride pride)
		{
			// Builds the Period with this collection's Parent and then runs it through Add, which
			// applies the same linking.
			Add(new Period(periodID, Parent, startHour, startMinute, duration,position, description, colour, pride));
		}

		public int IndexOf(Period value) 
		{
			return List.IndexOf(value); 
		}
		
		public void Insert(int index, Period value) 
		{
			List.Insert(index, value); 
		}
		
		public void Remove(Period value) 
		{
			List.Remove(value); 
		}
		
		public bool Contains(Period value) 
		{
			return List.Contains(value); 
		}
		
		protected override void OnInsert(int index, Object value) 
		{
			if(value.GetType() != Type.GetType("OPUS.UI.Scheduler.Period"))
				throw new ArgumentException("value must be of type Period.", "value");
		}
		
		protected override void OnRemove(int index, Object value) 
		{
			if(value.GetType() != Type.GetType("OPUS.UI.Scheduler.Period"))
				throw new ArgumentException("value must be of type Period.", "value");
		}
		
		protected override void OnSet(int index, Object oldValue, Object newValue) 
		{
			if(newValue.GetType() != Type.GetType("OPUS.UI.Scheduler.Period"))
				throw new ArgumentException("newValue must be of type Period.",
					"newValue");
		}
		
		protected override void OnValidate(Object value)
		{
			if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.Period"))
				throw new ArgumentException("value must be of type Period.");
		}



	}
}
