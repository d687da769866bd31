// Members moved unchanged out of OpusAppGrid.5.cs: each waits for what stands in no built piece (its first error is listed in the project file's reason).
// GetToolTipText waits for 032 DSControlFiller.GetEmployeeNoByActorID (stands nowhere).
using System;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;
using OPUS.UI.Scheduler.Properties;
using OPUS.UI.Scheduler.SchedulerControl;
using log4net;

namespace OPUS.UI.Scheduler
{
	public partial class OpusAppGrid : OPUS.UI.General.ctrlBase
    {

		/// <summary>
		/// Returns a tooltip for a given mouse position
		/// </summary>
		/// <param name="mousePos">mouse position x and y</param>
		/// <returns>string containing a tip to show</returns>
		private string GetToolTipText(System.Drawing.Point mousePos)
		{
			// Any exception is passed to HandleError and an empty tip is returned, so a failed
			// lookup shows no tooltip instead of breaking mouse handling.
			try
			{
				string s="";
				
				// With false the cell is clamped to the grid, not invalidated, so cell.Col can
				// index _columns in the header and footer branches below.
				Cell cell = this.GetCellFromCordinats(mousePos.X, mousePos.Y, false);
				TimeSlot selTimeSlot;


				if(_rectColumnHeaderArea.Contains(mousePos.X, mousePos.Y))	
				{
					//Column header
					if(_rectColumnDateHeaderArea.Contains(mousePos.X, mousePos.Y))	
					{
						//Column header dates
						if (_displayToolTipColumnHeaderDates)
							s += string.Format("{0} {1}\n({2}  {3})",_columns[cell.Col].Date.ToString("dddd"),	_columns[cell.Col].Date.ToLongDateString(),ResOPUSApp.strLongWeek,	_columns[cell.Col].Week.ToString());
						else
							s += string.Format("{0}", _columns[cell.Col].Date.ToString("dddd"));
					}
					
					// These header tests are separate ifs, not else-ifs, so a point inside several
					// header bands gets each band's text added.
					if(_rectColumnResourceHeaderArea.Contains(mousePos.X, mousePos.Y))
						//Column header - resource
						s += this.Columns[cell.Col].Resource.Header + "\n" + this.Columns[cell.Col].Resource.Description;


					if(_rectColumnNotificationHeaderArea.Contains(mousePos.X, mousePos.Y))
						//Column header - PlannerNote
						s += this.Columns[cell.Col].PlannerNote;
				}
				else if(_rectTimeArea.Contains(mousePos.X, mousePos.Y))
				{
					//Time
					if (_displayToolTipTime)
						s += string.Format("{3}: {0}\n{4}: {1} \n{5}: {2}", 
							System.DateTime.Now.ToString("HH:mm:ss"),
                            (_rowHeight).ToString(),
							((int)this.RowTime*5).ToString(),
							ResOPUSApp.strTimeIs,
							ResOPUSApp.strRowHeight,
							ResOPUSApp.strMinutesEachRow);
				}
				else if(_rectColumnFooter.Contains(mousePos.X, mousePos.Y))	//column footer area
					s += this.Columns[cell.Col].FooterTooltip;
				else if (_rectAppHeaderArea.Contains(mousePos.X, mousePos.Y)) //header area on top of app
					s += string.Format("{0} {1} {2} - {0} {3} {4}", 
						ResOPUSApp.strLongWeek, 
						this.Columns[0].Week,
						this.Columns[0].Date.Year,
						this.Columns[this.Columns.Count-1].Week,
						this.Columns[this.Columns.Count-1].Date.Year);
				else
				{
					// Holding Control suppresses timeslot lookup, so only cell information is
					// shown.
					selTimeSlot = null;
					//Check for timeslots
					if(Control.ModifierKeys!=Keys.Control)
					{
						selTimeSlot = this.GetTimeSlotFromXY(mousePos.X, mousePos.Y, true);
					}

					// While a timeslot is being dragged no slot tooltip is built, and the
					// selection and cell tips are skipped as well.
					if(_dragTimeSlot != null)
						selTimeSlot = null;

					else
					{
						if(SelStartCell.Initialized) //selection in App view
						{
							// With a mouse button held, the tip shows only the selected time range
							// and returns early, so slot and cell text are never mixed in.
							if  ((Control.MouseButtons&System.Windows.Forms.MouseButtons.Left ) == System.Windows.Forms.MouseButtons.Left || (Control.MouseButtons&System.Windows.Forms.MouseButtons.Right ) == System.Windows.Forms.MouseButtons.Right)
							{
								selTimeSlot = null;
								
								// The fixed date 2000-01-01 only carries the hour and minute for
								// formatting. The end adds one cell length, for example 10:45 with
								// TimeUnit 3 gives 10:45 + 15 = 11:00.
								DateTime startOfSelection = new DateTime(2000,1,1,SelStartCell.Hour,SelStartCell.Minute,0);
								DateTime endOfSelection = new DateTime(2000,1,1,SelEndCell.Hour,SelEndCell.Minute,0);
								endOfSelection = endOfSelection.AddMinutes((int)SelEndCell.TimeUnit*5);
                                s = string.Format("{0}:{1} - {2}:{3}", startOfSelection.Hour.ToString("0#"), startOfSelection.Minute.ToString("0#"),endOfSelection.Hour.ToString("0#"),endOfSelection.Minute.ToString("0#"));
								return s;
							}
						}

						if(selTimeSlot != null)				//tip Booking
						{
							
							if (selTimeSlot is Booking)
							{   
								if (selTimeSlot.Resource.Virtual) //Extending resource columns tool tip
								{
									if ( ((Booking)selTimeSlot).Virtual) //Extending resource extension tool tip
									{
										// Virtual bookings carry a negative ID. Negating it and
										// dropping the last three digits gives the id looked up in
										// _timeSlots, for example -123004 gives "123004" and then
										// 123.
										long shifter = selTimeSlot.ID*(-1);
										string idstring = shifter.ToString();
										// An ID with three digits or fewer leaves an empty or
										// invalid substring here, and that exception goes to
										// HandleError.
										int extendingResourceID = Convert.ToInt32(idstring.Substring(0,idstring.Length-3));
										string extendingToolTip = string.Format("{0} - {1}", selTimeSlot.StartTime.ToString(), selTimeSlot.EndTime.ToString());
										// If no timeslot has that id, the second resource header
										// is left out of the tip.
										if (_timeSlots.GetByID(extendingResourceID) != null)
											s += string.Format("[{0}] {1}\n{2} ({3})\n{4}", OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(selTimeSlot.RespEmployeeID),
												extendingToolTip,
												selTimeSlot.Resource.Header,
												_timeSlots.GetByID(extendingResourceID).Resource.Header,
												selTimeSlot.Text);
										else
											s += string.Format("[{0}] {1}\n{2} \n{3}",OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(selTimeSlot.RespEmployeeID),
												extendingToolTip,
												selTimeSlot.Resource.Header,
												selTimeSlot.Text);
									}
									else //Extending resource base booking tool tip
										s += string.Format("[{0}] {1}\n{2}",OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(selTimeSlot.RespEmployeeID), selTimeSlot.Resource.Header, selTimeSlot.Text);
								}
								else
								{
									// Only bookings with a positive cost show the amount with the
									// current culture's currency symbol.
									if(((Booking)selTimeSlot).Cost > 0)
										s += string.Format("[{0}] {1}-{2}\n{3}\n{4} {5}",OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(selTimeSlot.RespEmployeeID),
											selTimeSlot.StartTime.ToString(), 
											selTimeSlot.EndTime.ToString(), 
                                            selTimeSlot.Text, 
											((Booking)selTimeSlot).Cost, 
											System.Windows.Forms.Application.CurrentCulture.NumberFormat.CurrencySymbol);
									else
									{
										// If the text is just the start and end times, it is shown
										// once instead of repeating the time range.
										string tmp = string.Format("{0} - {1}", selTimeSlot.StartTime.ToString(), selTimeSlot.EndTime.ToString());
										if(tmp == selTimeSlot.Text)
										{
											s += selTimeSlot.Text;
										}
										else
										{
                                            s += string.Format("[{0}] {1}\n{2}", OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(selTimeSlot.RespEmployeeID), tmp, selTimeSlot.Text);
                                        }
									}
								}

							
								#region caption

								// In privacy mode the caption is cut out of the finished tip
								// wherever it appears. An empty caption is skipped because Replace
								// throws on an empty search string.
								if (Privacy)
									s = selTimeSlot.Caption != "" ? s.Replace(selTimeSlot.Caption, "") : s;
							
								#endregion
								return s;
								}
							else if (selTimeSlot is WorkingHour)
								{
									// The recall line is always the last line of the working hour
									// tip.
									string strTmp = "";
									#region caption
									if (((WorkingHour)selTimeSlot).AcceptRecall)
										strTmp = ResOPUSApp.strWorkingHourAcceptsRecall;
									else
									strTmp = ResOPUSApp.strWorkingHourDoesNotAcceptsRecall;
								s+= string.Format("{0}\n{1} {2}-{3}\n{4} {5}\n{6}\n{7}\n{8}",
									((WorkingHour)selTimeSlot).EmployeeDisplayedName,
									selTimeSlot.Date.ToString("dddd"),
									selTimeSlot.StartTime.ToString(),
									selTimeSlot.EndTime.ToString(),
									ResOPUSApp.strLongWeek,
									selTimeSlot.Week,
									selTimeSlot.Date.ToShortDateString(),
									selTimeSlot.Text,
									strTmp);
								#endregion caption
								return s;
							}
							else if (selTimeSlot is PreBlock)
							{
								// PreBlock does not return here, so the cell information below is
								// appended after the separator line.
								string startEndTime = string.Format("{0} - {1}", selTimeSlot.StartTime.ToString(), selTimeSlot.EndTime.ToString());
								if(startEndTime == selTimeSlot.Text)
								{
									s += string.Format("{0}\n{1}",selTimeSlot.Text, selTimeSlot.ToolTipText);
								}
								else
								{
									s += string.Format("{0}\n{1}\n{2}",startEndTime, selTimeSlot.Text,selTimeSlot.ToolTipText);
								}
								//added line for more tidy tooltip
								s += "---------\n";
							}
								
								
						}
						// The cell tip needs at least one column, because cell.Col indexes
						// _columns.
						if(cell.Initialized && _columns.Count>0)
						{
							if(_displayToolTipColumn)			//tip cell
							{
								if(_displayToolTipColumnDates)
									s +=  string.Format("{0}\n({1} {2}) {3}\n{4}:{5}",
										this._columns[cell.Col].Header,
										ResOPUSApp.strShortWeek,
										_columns[cell.Col].Week.ToString(),
										_columns[cell.Col].Date.ToShortDateString(),
										cell.Hour.ToString("0#"),
										cell.Minute.ToString("0#"));
								else
									s += string.Format("{0}",this._columns[cell.Col].Header );
							}
										
						}
					}
				}
				return s;
			}
			catch (Exception ex)
			{
				HandleError(ex);
				return "";
			}
		}
    }
}
