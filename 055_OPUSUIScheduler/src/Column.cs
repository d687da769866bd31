/*
 * Represents one scheduler column, a date and optionally a resource, that owns three lazily
 * created TimeSlots collections for bookings, pre-blocks and working hours. It also sorts their
 * overlapping entries into side-by-side lanes. When a TimeSlots collection whose Parent is this
 * column receives an entry, it calls back into the matching Order method. That method rewrites
 * each slot's TSPos lane and TSOccurrences count. The footer text is built from the booking
 * collection unless a custom text has been set. Columns keeps the columns in order and stores each
 * added column's index in its Col.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;

namespace OPUS.UI.Scheduler
{
	/// <summary>
	/// Summary description for Column.
	/// </summary>
	[DesignTimeVisible(false),ToolboxItem(false)]
	public class Column:Component
	{
		/// <summary>
		/// Starts as a small placeholder size until the layout code assigns the real bounds.
		/// </summary>
		private Rectangle _rect=new Rectangle(0,0,5,5);
		private TimeSlots _timeslots;
		private TimeSlots _workingHours;
		private TimeSlots _preBlocks;
		private int _whiteWidth;
		
		private string _footer="";
		private string _footerTooltip="";
		public Column()
		{}

		public Column(string header,DateTime date,bool isHolliday)
		{
			Header=header;
			Date=date;
			IsHolliday=isHolliday;
		}
		
		public Column(Resource resource, DateTime date, bool isHolliday)
		{
			Resource = resource;
			Header = resource.Header;
			this.Date=date;
			this.IsHolliday=isHolliday;
			// Any column built from a virtual resource is flagged as an employee column; other
			// resources leave IsEmployee false.
			if (resource.Virtual == true)
				this.IsEmployee = true;
		}

		public Column(string header,DateTime date,bool isHolliday,bool isEmployee)
		{
			Header=header;
			Date=date;
			IsHolliday=isHolliday;
			IsEmployee=isEmployee;
		}


		[NotifyParentProperty(true)]
		public string Header{get;set;}
		public DateTime Date{get;set;}
		/// <summary>
		/// Week number from the current culture's calendar and week rule, always counting Monday as
		/// the first day of the week.
		/// </summary>
		public short Week{get{return (short)(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.Calendar.GetWeekOfYear(this.Date,System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.CalendarWeekRule,DayOfWeek.Monday));}}
		public int Col{get;set;}
		public bool IsHolliday{get;set;}
		
		/// <summary>
		/// Sums Cost over the Booking entries that the collection's current Filter lets through;
		/// other slot kinds add nothing.
		/// </summary>
		public decimal GetTotalAmount()
		{
			decimal amount = new decimal(0.0);
			foreach(TimeSlot timeslot in _timeslots)
				if(timeslot is Booking)
					amount+=((Booking)timeslot).Cost;
			return amount;
		}

		/// <summary>
		/// Sums Duration over Booking entries only, with the same Filter applied as in
		/// GetTotalAmount.
		/// </summary>
		public int GetTotalTime()
		{
			int minutes=0;
			foreach(TimeSlot timeslot in _timeslots)
				if(timeslot is Booking)
					minutes+=timeslot.Duration;
			return minutes;
		}
		public string Footer
		{
			get
			{
				// An empty or null footer falls back to the computed default, so assigning ""
				// restores it.
				if(_footer==""||_footer==null)
					return DefaultFooter();
				else
					return _footer;
			}
			set{_footer=value;}
		}
		public string FooterTooltip
		{
			get
			{
				if(_footerTooltip==""||_footerTooltip==null)
					return DefaultFooterTooltip();
				else
					return _footerTooltip;
			}
			set{_footerTooltip=value;}
		}
		
		public string DefaultFooter()
		{
			// Yields "count | hh:mm | amount symbol". Count is the raw number of entries of every
			// kind, while time and amount cover only filtered bookings. Timeslots is evaluated
			// first, which creates the collection before the totals read the field. For example,
			// 150 booked minutes become Time(0,150), shown as 02:30.
			return (String.Format("{0} | {1} | {2} {3}",
				Timeslots.Count.ToString(),
				(new Time(0,GetTotalTime()).ToString()),
				GetTotalAmount().ToString(),
				System.Globalization.CultureInfo.CurrentUICulture.NumberFormat.CurrencySymbol));
		}
		public string DefaultFooterTooltip()
		{
			return ( String.Format("{0}: {1} | {2}: {3} | {4}: {5} {6}",
				"Bookings",
				Timeslots.Count.ToString(),
				"Total time",
				(new Time(0,GetTotalTime()).ToString()),
				"Total amount",
				GetTotalAmount().ToString(),
				System.Globalization.CultureInfo.CurrentUICulture.NumberFormat.CurrencySymbol));
		}


		public bool IsEmployee{get;set;}
		

		public Resource Resource { get; set; }
		public int PlannerNoteID { get; set; }
		public string PlannerNote { get; set; }

		[Browsable(false)]
		public TimeSlots Timeslots
		{
			// The first read creates the collection and sets its Parent to this column, which lets
			// later adds trigger OrderBookings. A collection assigned through the setter keeps
			// whatever Parent it already has.
			get{if(_timeslots==null){_timeslots=new TimeSlots();_timeslots.Parent=this;}return (_timeslots);}
			set{_timeslots=value;}
		}

		[Browsable(false)]		
		public TimeSlots PreBlocks
		{
			get{if(_preBlocks==null){_preBlocks=new TimeSlots();_preBlocks.Parent=this;}return (_preBlocks);}
			set{_preBlocks=value;}
		}

		[Browsable(false)]
		public TimeSlots WorkingHours
		{
			get{if(_workingHours==null){_workingHours=new TimeSlots();_workingHours.Parent=this;}return (_workingHours);}
			set{_workingHours=value;}
		}
		
		internal Rectangle Rect
		{
			get{return _rect;}
			set{_rect=value;}
		}
		
		internal int WhiteWidth
		{
			get
			{
				try
				{
					// The gap is 15% of the width, capped at 4 and truncated. For example, width
					// 20 gives 3 and width 100 gives 4.
					return ((int)Math.Min(4.0,(double)(_rect.Width*0.15)));
				}
				catch
				{
					return 0;
				}
			}
		}


		#region Timeslot positioning methods
		/* Position methods */
		public void OrderBookings(TimeSlots timeslots)
		{
			// Column 0 of each row counts the slots covering that row. Columns 1 to 49 are lanes
			// that hold a slot's sorted index plus one, with 0 meaning the cell is free. Stored
			// indexes are positions in the full unfiltered list, while foreach sees only entries
			// that pass the current Filter.
			int[,] priorityMatrix = new int[289,50];
			
			foreach(TimeSlot ts in timeslots)
			{
				ts.TSOccurrences = 0;
				ts.TSPos = 0;
				int from = ts.RowStart / 5;
				// Rows are the slot's RowStart/RowEnd divided by five; the loops use the half-open
				// range from..to. For example, RowStart 12 and RowEnd 24 give from 2 and to
				// ((24+1)/5)-1 = 4, so rows 2 and 3. RowEnd 25 gives to 5.
				int to = ((ts.RowEnd + (5 - ts.RowEnd % 5))/5)-1;
				bool full = true;
				
				// The slot takes the lowest lane whose cells are all free across its rows. If all
				// 49 lanes are taken, TSPos stays 0 and the slot goes into no row.
				for(byte b=1;b<50;b++)
				{
					for (int i = from; i < to; i++)
					{
						if (priorityMatrix[i, b] > 0)
						{
							full = false;
							break;
						}
					}

					if(full)
					{
						for (int i = from; i < to; i++)
						{
							priorityMatrix[i, b] = (timeslots.GetIndex(ts) + 1);
							priorityMatrix[i, 0]++;
						}

						ts.TSPos = b;
						break;
					}
					else
						full = true;
				}
			}

			// Once a virtual booking for another employee is met, a stays false for every later
			// slot and every later pass, so those slots keep the TSOccurrences of 0 set above.
			bool a = true;
			bool changes;
			// Repeats until a pass raises no slot's count above 1 or more. Each slot's
			// TSOccurrences becomes the largest lane count or neighbour count over its rows, and
			// is copied to every slot sharing those rows. In this way a whole chain of overlapping
			// slots ends up with the same number.
			do
			{
				changes = false;
				foreach (TimeSlot ts in timeslots)
				{
					// If a virtual appointment then check if the correct employee then do the stuff, otherwise do not check for overlappings
					if (ts is Booking && ((Booking)ts).Virtual && ((Booking)ts).RespEmployeeID != Resource.OwnerID)
					{
						a = false;
					}

					if (a)
					{
						byte mx = 1;
						int from = ts.RowStart / 5;
						int to = ((ts.RowEnd + (5 - ts.RowEnd % 5)) / 5)-1;

						for (int i = from; i < to; i++)
						{
							for (byte j = 1; j < priorityMatrix[i, 0] + 1; j++)
							{
								if (priorityMatrix[i, j] > 0)
								{
									mx = Math.Max(timeslots[priorityMatrix[i, j] - 1].TSOccurrences, mx);
								}
							}

							mx = (byte)Math.Max(priorityMatrix[i, 0], mx);
						}

						if (ts.TSOccurrences < mx && mx > 1)
							changes = true;
						
						ts.TSOccurrences = mx;
						for (int i = from; i < to; i++)
						{
							for (byte j = 1; j < priorityMatrix[i, 0] + 1; j++)
							{
								if (priorityMatrix[i, j] > 0)
								{
									if (timeslots[priorityMatrix[i, j] - 1].TSOccurrences < mx && mx > 1)
										changes = true;

									timeslots[priorityMatrix[i, j] - 1].TSOccurrences = mx;
								}
							}
						}
					}
				}
			} while (changes == true);
		}

		/// <summary>
		/// Same lane assignment as OrderBookings, but with only 9 lanes, every slot is processed,
		/// and counts spread in one pass with no repeat.
		/// </summary>
		public void OrderPreBlock(TimeSlots preBlocks)
		{
			int[,] priorityMatrix = new int[289,10];
			
			foreach(TimeSlot ts in preBlocks)
			{
				ts.TSOccurrences = 0;
				ts.TSPos = 0;
				int from = ts.RowStart / 5;
				int to = ( (ts.RowEnd + (5 - ts.RowEnd % 5)) /5)-1;
				int xs=ts.StartHour ;

				bool full = true;
				
				for(byte b=1;b<10;b++)
				{
					for (int i = from; i < to; i++)
					{
						if (priorityMatrix[i, b] > 0)
						{
							full = false;
							break;
						}
					}

					if(full)
					{
						for (int i = from; i < to; i++)
						{
							priorityMatrix[i, b] = (preBlocks.GetIndex(ts) + 1);
							priorityMatrix[i, 0]++;
						}

						ts.TSPos = b;
						break;
					}
					else
						full = true;
				}
			}

			bool a = true;
			foreach(TimeSlot ts in preBlocks)
			{
				if(a)
				{
					byte mx = 1;
					int from = ts.RowStart / 5;
					int to = ((ts.RowEnd + (5 - ts.RowEnd % 5))/5)-1;

					for (int i = from; i < to; i++)
					{
						for (byte j = 1; j < priorityMatrix[i, 0]+1; j++)
						{
							if (priorityMatrix[i, j] > 0)
							{
								mx = Math.Max(preBlocks[priorityMatrix[i, j] - 1].TSOccurrences, mx);								
							}
						}

						mx = (byte)Math.Max(priorityMatrix[i, 0], mx);
					}
					ts.TSOccurrences = mx;
					for (int i = from; i < to; i++)
					{
						for (byte j = 1; j < priorityMatrix[i, 0] + 1; j++)
						{
							if (priorityMatrix[i, j] > 0)
								preBlocks[priorityMatrix[i, j] - 1].TSOccurrences = mx;
						}
					}
				}
			}
		}
		/// <summary>
		/// Identical to OrderPreBlock, applied to working-hour slots.
		/// </summary>
		public void OrderWorkingHour(TimeSlots workingHours)
		{
			int[,] priorityMatrix = new int[289,10];

			foreach(TimeSlot ts in workingHours)
			{
				ts.TSOccurrences = 0;
				ts.TSPos = 0;
				int from = ts.RowStart / 5;
				int to = ( (ts.RowEnd + (5 - ts.RowEnd % 5)) /5)-1;
				int xs=ts.StartHour ;

				bool full = true;
				
				for(byte b=1;b<10;b++)
				{
					for (int i = from; i < to; i++)
					{
						if (priorityMatrix[i, b] > 0)
						{
							full = false;
							break;
						}
					}

					if(full)
					{
						for (int i = from; i < to; i++)
						{
							priorityMatrix[i, b] = (workingHours.GetIndex(ts) + 1);
							priorityMatrix[i, 0]++;
						}

						ts.TSPos = b;
						break;
					}
					else
						full = true;
				}
			}

			bool a = true;
			foreach(TimeSlot ts in workingHours)
			{
				if(a)
				{
					byte mx = 1;
					int from = ts.RowStart / 5;
					int to =  ( (ts.RowEnd + (5 - ts.RowEnd % 5)) /5)-1;

					for (int i = from; i < to; i++)
					{
						for (byte j = 1; j < priorityMatrix[i, 0] + 1; j++)
						{
							if (priorityMatrix[i, j] > 0)
							{
								mx = Math.Max(workingHours[priorityMatrix[i, j] - 1].TSOccurrences, mx);
							}
						}

						mx = (byte)Math.Max(priorityMatrix[i, 0], mx);
					}
					ts.TSOccurrences = mx;
					for (int i = from; i < to; i++)
					{
						for (byte j = 1; j < priorityMatrix[i, 0] + 1; j++)
						{
							if (priorityMatrix[i, j] > 0)
								workingHours[priorityMatrix[i, j] - 1].TSOccurrences = mx;
						}
					}
				}
			}
		}
		#endregion


	}
	
	public class Columns:CollectionBase
	{
		public Column this[int index] 
		{
			get { 	try
					{
						// Out-of-range reads are clamped: a negative index gives the first column
						// and an index past the end gives the last. An empty list gives null. The
						// setter does no clamping.
						if(index<0)
						{
							if(List.Count>=1)
								return (Column) List[0]; 
							else
								return null;
						}
						else if(index<List.Count)
							return (Column) List[index]; 
						else
						{
							if(List.Count>=1)
								return (Column) List[List.Count-1]; 
							else
								return null;
						}
					}
					catch
					{return null;}
				} 
			set { List[index] = value; } 
		}

		public Columns()
		{}
		
		public int Add(Column value)
		{
			int p = this.List.Add(value);
			// Col is set only here; Insert and Remove leave the existing columns' Col values
			// unchanged.
			value.Col = p;
			return p; 
		}
		
		public void AddRange(Column[] columns)
		{
			for(int i=0;i<=columns.GetUpperBound(0);i++)
				Add(columns[i]);
		}
		
		public int IndexOf(Column value)
		{
			return List.IndexOf(value); 
		}
		
		public void Insert(int index, Column value)
		{
			List.Insert(index, value); 
		}
		
		public void Remove(Column value)
		{
			List.Remove(value); 
		}
		
		public bool Contains(Column value)
		{
			return List.Contains(value); 
		}
		
		protected override void OnInsert(int index, Object value)
		{
			// The check compares exact types, so subclasses of Column are rejected here and in the
			// other validation hooks.
			if(value.GetType() != Type.GetType("OPUS.UI.Scheduler.Column"))
				throw new ArgumentException("value must be of type Column.", "value");
		}
		
		protected override void OnRemove(int index, Object value)
		{
			if(value.GetType() != Type.GetType("OPUS.UI.Scheduler.Column"))
				throw new ArgumentException("value must be of type Column.", "value");
		}
		
		protected override void OnSet(int index, Object oldValue, Object newValue)
		{
			if(newValue.GetType() != Type.GetType("OPUS.UI.Scheduler.Column"))
				throw new ArgumentException("newValue must be of type Column.",
					"newValue");
		}
		
		protected override void OnValidate(Object value)
		{
			if (value.GetType() != Type.GetType("OPUS.UI.Scheduler.Column"))
				throw new ArgumentException("value must be of type Column.");
		}

	}
}
