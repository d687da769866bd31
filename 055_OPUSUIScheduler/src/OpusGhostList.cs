/*
 * Keeps an ordered list of ghost booking entries on top of CollectionBase, so the typed members
 * take only OpusGhostListItem values, each pairing a BookingHistory with a ghost booking ID and a
 * patient ID. Items are added one at a time, built from their three values, or copied from an
 * array, and each add returns the item's position. Lookup and removal compare items by reference,
 * because OpusGhostListItem does not override Equals.
 */
using System;
using System.Collections;
using OPUS.BusinessLogic;
using OPUS.UI.Main;

namespace OPUS.UI.Scheduler
{
	public class OpusGhostList : CollectionBase
	{
		public OpusGhostList()
		{
		}

		public OpusGhostListItem this[int index]
		{
			// Get
			get
			{
				// Any failure in the read, such as an index outside 0..Count-1, is swallowed and
				// returns null, so a caller cannot tell a bad index from an empty slot. The setter
				// has no such guard and throws.
				try
				{
					return (OpusGhostListItem)List[index];
				}
				catch
				{
					return null;
				}
			}

			// Set
			set
			{
				List[index] = value;
			}
		}

		#region Add

		public int Add(OpusGhostListItem value)
		{
			int itemIndex = List.Add(value);

			return itemIndex;
		}

		public int Add(BookingHistory bookingHistory, int ghostBookingID, int patientID)
		{
			OpusGhostListItem ghostBooking = new OpusGhostListItem(bookingHistory, ghostBookingID, patientID);

			int itemIndex = List.Add(ghostBooking);

			return itemIndex;
		}

		public void AddRange(OpusGhostListItem[] listItems)
		{

			// GetUpperBound(0) is Length-1, so an empty array gives -1 and adds nothing, while a
			// two-item array runs for 0 and 1.
			for (int loopCounter = 0; loopCounter <= listItems.GetUpperBound(0); loopCounter++)
			{
				Add(listItems[loopCounter]);
			}
		}

		#endregion Add

		#region Remove

		public int IndexOf(OpusGhostListItem value)
		{
			return List.IndexOf(value);
		}

		public void Insert(int index, OpusGhostListItem value)
		{
			List.Insert(index, value);
		}

		public void Remove(OpusGhostListItem value)
		{
			List.Remove(value);
		}

		public bool Contains(OpusGhostListItem value)
		{
			return List.Contains(value);
		}

		#endregion Remove
	}

	public class OpusGhostListItem
	{
		#region constructors

		public OpusGhostListItem()
		{
			_bookingHistory = null;
			_ghostBookingID = 0;
			_patientID = 0;
		}

		/// <summary>
		/// Runs the default constructor first and then overwrites all three fields with the given
		/// values.
		/// </summary>
		public OpusGhostListItem(BookingHistory bookingHistory, int ghostBookingID, int patientID) : this()
		{
			_bookingHistory = bookingHistory;
			_ghostBookingID = ghostBookingID;
			_patientID = patientID;
		}

		#endregion constructors


		#region properties

		private BookingHistory _bookingHistory = null;

		public BookingHistory BookingHistory
		{
			get { return _bookingHistory; }
			set { _bookingHistory = value; }
		}

		#region PatientID

		private int _patientID;

		public int PatientID
		{
			get
			{
				return _patientID;
			}

			set
			{
				_patientID = value;
			}
		}
		#endregion



		#region GhostBookingID

		private int _ghostBookingID;

		public int GhostBookingID
		{
			get
			{
				return _ghostBookingID;
			}

			set
			{
				_ghostBookingID = value;
			}
		}
		#endregion

		#endregion properties
	}
}
