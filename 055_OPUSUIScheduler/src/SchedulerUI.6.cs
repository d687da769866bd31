using System;
using System.Data;
using System.Windows.Forms;
using System.Collections;

using Infragistics.Win.UltraWinGrid;
using Infragistics.Win;

using OPUS.Global;

using OPUS.Main;
using OPUS.Data.Main;
using OPUS.BusinessLogic.EventArg.OpenView;

using OPUS.UI.General;
using OPUS.BusinessLogic.Coordinators;

namespace OPUS.UI.Scheduler
{
	public partial class SchedulerUI : BaseUI
	{
		#region **** Event handlers for grid events
		private void BeforeResizeBooking(object sender,OpusAppDragEventArgs e)
		{
			if(e.TimeSlot is Booking)
			{
				//Check user acccess
				if(!OpusGlobal.Instance().Permission.HasAccess(Entity.Appointment, Permission.Change))
				{
					e.Cancel = true;
					return;
				}
				Booking booking = (Booking)e.TimeSlot;
                // Virtual (personal) bookings are copies, so they are resized from their
                // resource's own book.
                if (booking.Virtual)
                {
                    //Not allowed to resize personal bookings
                    UserMessage.ShowWarning(frmScheduler, _resResizePersonalBookingError);
                    e.Cancel = true;
                    return;
                }
				// A booking with several periods spans more than one place and can't be resized as
				// a single block.
				if (booking.Periods.Count > 1)
				{
					//Not allowed to resize junctions
					UserMessage.ShowWarning(frmScheduler, _resResizeCommonBookingError);
					e.Cancel = true;
					return;
				}
			}
			else if(e.TimeSlot is WorkingHour)
			{
				//Check user acccess
				if(!OpusGlobal.Instance().Permission.HasAccess(Entity.WorkingTime, Permission.Change))
				{
					e.Cancel = true;
					return;
				}
			}
		}
		private void BookingResizing(object sender,OpusAppDragEventArgs e)
		{
		}



		/// <summary>
		/// Eg to check on DataRow column, handles the case where the column is null
		/// </summary>
		private bool IsTrue(DataRow row,string columnName)
		{
			// A DBNull value counts as false.
			if(row.IsNull(columnName))
				return false;
			return (bool)row[columnName];
		}

		private void DoubleClickVirtualBooking(object sender, OpusAppEventArgs e)
		{
            UserMessage.ShowInformation(frmScheduler, "You can not edit the text in this appointment from the personal appointmentbook!\nPlease edit the text in the appointment from its resource instead!");
		}

		#endregion

		#region **** Event handlers for form events

		/// <summary>
		/// Checks if the new column count is too much for the grid and shows a warning in that case.
		/// </summary>
		/// <returns></returns>
		private bool ValidateColumnCount()
		{
			if( objUI == null || objUI.resources == null )
				return true;
			int resourceCount = objUI.resources.Count;
			
			// The grid is limited to 600 columns in total (days times resources). Example: 10 days
			// with 61 resources is 610, which is rejected.
			if (_noOfDaysVisible * resourceCount > 600)
			{
				UserMessage.ShowWarning(Properties.Resources.frmScheduler_TotalColumnCountExceeded);
				return false;
			}
			return true;
		}


		private void Form_Activated(object sender, System.EventArgs e)
		{
			try
			{		
				_activatedFormFirstTime = true;
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
		}



		private void PopulatePlannerNotes()
		{
			// All notes are cleared first so that deleted notes don't linger on their columns.
			foreach(Column column in _appGrid.Columns)
			{
				column.PlannerNoteID = 0;
				column.PlannerNote = "";
			}
			if(objUI.dsPlannerNote != null)
			{
				foreach(DataRow row in objUI.dsPlannerNote.Tables["PlannerNote"].Rows)
				{
					foreach(Column column in _appGrid.Columns)
					{
						// A note without a resource belongs to the virtual (personal) columns for
						// that date.
						if(row["Resource_ID"] == System.DBNull.Value)
						{
							if(TimeSlots.CompareDate((System.DateTime)row["PlannerDate"],column.Date) &&
								column.Resource.Virtual)
							{
								column.PlannerNoteID = (int)row["PlannerNoteID"];
								if(row["Note"] == System.DBNull.Value)
									column.PlannerNote = "";
								else
									column.PlannerNote = row["Note"].ToString();
							}
						}
						else if(TimeSlots.CompareDate((System.DateTime)row["PlannerDate"],column.Date) &&
							(int)row["Resource_ID"] == column.Resource.ID)
						{
							column.PlannerNoteID = (int)row["PlannerNoteID"];
							if(row["Note"] == System.DBNull.Value)
								column.PlannerNote = "";
							else
								column.PlannerNote = row["Note"].ToString();
						}
					}
				}
			}
		}

		#endregion

		#region **** Event handlers for menu/button events




		#endregion
		#region **** Event handlers for popup menu events





		#endregion
	}
}
