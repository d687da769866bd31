/*
 * Wraps one DateTime so Dates can key and store it.
 */
using System;

namespace OPUS.UI.Scheduler
{
	public class DateToDisplay
	{
		public DateToDisplay(DateTime date)
		{
			this.Date = date;
		}

		public DateTime Date
		{
			get;
			set;
		}
	}
}
