// Members moved unchanged out of OpusAppGrid.3.cs: each waits for what stands in no built piece (its first error is listed in the project file's reason).
// What they wait for is named in the project file (RecalculatePeriods stands nowhere; OnKeyUp waits for SchedulerUI).
using System;
using OPUS.UI.General;
using System.Drawing;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using System.Drawing.Printing;
using System.Data;
using System.Security.Principal;

namespace OPUS.UI.Scheduler
{
	public partial class OpusAppGrid : ctrlBase
    {
		protected override void OnDragOver(DragEventArgs drgevent)
		{
			base.OnDragOver (drgevent);

			if (drgevent.Data.GetDataPresent(typeof(WorkingHour)) == false && 
				drgevent.Data.GetDataPresent(typeof(Booking)) == false)
			{
				drgevent.Effect=DragDropEffects.None;
				return;
			}

			Point gridPoint = this.PointToClient(new Point(drgevent.X, drgevent.Y));

			if (!this._rectColumnArea.Contains(gridPoint))
			{
				drgevent.Effect=DragDropEffects.None;

				// Outside the column area only the auto-scroll band keeps the drag live. The point
				// is snapped to the area's top so the hit cell is the first visible row.
				if (DoScroll(gridPoint.X, gridPoint.Y))
				{
					gridPoint.Y=_rectColumnArea.Y;
					drgevent.Effect=DragDropEffects.Scroll;
				}
				else
					return;
			}
			else if ((drgevent.KeyState & 4)==4 && (drgevent.AllowedEffect & DragDropEffects.Move)==DragDropEffects.Move)
			{
				drgevent.Effect=DragDropEffects.Move;
			}
			else if ((drgevent.KeyState & 8)==8 && (drgevent.AllowedEffect & DragDropEffects.Copy)==DragDropEffects.Copy)
			{
				drgevent.Effect=DragDropEffects.Copy;
			}
			else if ((drgevent.AllowedEffect & DragDropEffects.Move)==DragDropEffects.Move)
			{
				drgevent.Effect=DragDropEffects.Move;
			}
			else
			{
				drgevent.Effect=DragDropEffects.None;
			}

			this._bBlocking=false;
			SelStartCell.Invalidate();

		
			Cell newCell=GetCellFromCordinats(gridPoint.X, gridPoint.Y, false);
			if (this._dragType==DragType.dtBooking)
			{
				OpusAppDragEventArgs drgEventArgs= new OpusAppDragEventArgs(_dragSourceTimeSlot, this.Columns[newCell.Col], new KeyEventArgs(ModifierKeys));
				if (TimeSlotDragOver != null)
				{
					this.TimeSlotDragOver(this, drgEventArgs);
				}
				if (drgEventArgs.Cancel)
				{
					drgevent.Effect = DragDropEffects.None;
				}
			}

			// Work is done only when the pointer enters a new initialized cell; _activeCell is
			// updated below for the next call.
			if (!newCell.Equals(_activeCell) && newCell.Initialized)
			{
				_droppedOnCell=newCell;
				// Clamp so the slot fits between _minRow and _maxRow; the upper bound is applied
				// first, so the lower one wins if the duration exceeds the range.
				int ro=newCell.FiveMinRow *5;

				TimeSlot s;
				if (drgevent.Data.GetDataPresent(typeof(WorkingHour)))
					s=(TimeSlot)drgevent.Data.GetData(typeof(WorkingHour));
				else
					s=(TimeSlot)drgevent.Data.GetData(typeof(Booking));
				
				if (this._dragType==DragType.dtBooking)
				{
					if (ro+s.Duration>(_maxRow)*5)
					{
						ro=(_maxRow)*5 - s.Duration;
						// Row index from units; if (int)_rowTime is 3 each row spans 15 units, and
						// ro 440 gives row 29 by integer division.
						this._droppedOnCell.Row=ro/((int)this._rowTime*5);
					}
					if (ro<(_minRow-1)*5)
					{
						ro = (_minRow-1)*5 ;
						this._droppedOnCell.Row=ro/((int)this._rowTime*5);
					}

					int v=s.RowEnd-s.RowStart;
					int rowOld=ro-s.RowStart;
					
					s.RowStart=ro;
					s.RowEnd=s.RowStart+v;

					if (s is Booking)
					{
						s=RecalculatePeriods((Booking)s,rowOld);
					}

					if (s.Col != newCell.Col)
					{
						int colOld = s.Col;
						s.Col=newCell.Col;						
						Invalidate(this._columns[colOld].Rect);
					}
					Invalidate(this._columns[s.Col].Rect);
				}
				else if (this._dragType==DragType.dtSizeN)
				{
					// The top moves only while it stays above the end. The slot is changed only
					// while it is out of its column's Timeslots list.
					if (s.RowEnd>ro)
					{
						if (s.RowStart!=ro)
						{
							this._columns[s.Col].Timeslots.Remove(s);
							s.RowStart=ro;
							if (s is Booking)
							{
								s=RecalculatePeriods((Booking)s);
							}
							this._columns[s.Col].Timeslots.Add(s);
						}
						Invalidate();
					}
				}
				else if (this._dragType==DragType.dtSizeS)
				{
					// Extend by one row so the end covers the whole hovered row; with
					// (int)_rowTime 3 that adds 15.
					ro=ro+(int)this._rowTime*5;
				}

				// Sets the end only when ro lies after the start, so the slot never ends at or
				// before its start.
				if (s.RowEnd != ro && s.RowStart < ro)
				{
					this._columns[s.Col].Timeslots.Remove(s);
					s.RowEnd=ro;
					if (s is Booking)
					{
						s=RecalculatePeriods((Booking)s);
					}
					this._columns[s.Col].Timeslots.Add(s);
				}

				Invalidate();
			}
			this._activeCell=newCell;
		}

		protected override void OnMouseMove (MouseEventArgs e)
		{
			try{
			
			base.OnMouseMove (e);
			// Hover rectangle centered on the pointer; a 10x10 size at (100,50) starts at (95,45).
			this._mouseHoverRect=new Rectangle(new Point(e.X-hoverSize.Width/2,e.Y-hoverSize.Height/2),hoverSize);
			// Restarted on every move, so hover fires only after the pointer rests for the system
			// hover time.
			timerHover.Interval=System.Windows.Forms.SystemInformation.MouseHoverTime;
			timerHover.Start();
			
			if ((toolTipActivated || onHooverActivated) && 
				!_hoverRect.Contains(e.X,e.Y))
			{
				if (toolTipActivated)
				{
					timerToolTip.Enabled=false;
					Invalidate(rectToolTip);
					toolTipActivated=false;
				}
				else if (onHooverActivated)
				{
					onHooverActivated=false;
				}
			}

			// Bitwise test, so left plus another button also counts. An Empty drag box means no
			// drag is armed.
			if ((e.Button & System.Windows.Forms.MouseButtons.Left)==System.Windows.Forms.MouseButtons.Left && 
				!dragBoxFromMouseDown.Equals(Rectangle.Empty) && !dragBoxFromMouseDown.Contains(e.X,e.Y ))
			{
				DateTime now=DateTime.Now;
				// Ticks are 100 ns, so milliseconds times 10000 gives ticks; 300 ms is 3,000,000
				// ticks. Leaving the drag box before the delay starts a block selection instead of
				// a drag.
				if (now.Ticks - _mouseDownTime.Ticks > ( _millisecondsToStartDrag * 10000))
				{
								// If a cursor resource fails to load, both cursors fall back to
								// the default.
								try
								{
									if (_dragType==DragType.dtBooking)
									{
										MyNormalCursor = new Cursor(this.GetType(), "SchedulerControl.Images.MovingTruck.CUR");
										MyCopyCursor = new Cursor(this.GetType(), "SchedulerControl.Images.MovingTruck_Copy.CUR");
									}
									else if (_dragType==DragType.dtSizeN || _dragType==DragType.dtSizeS)
									{
										MyNormalCursor = new Cursor(this.GetType(), "SchedulerControl.Images.BookingExp.CUR");
									}
								}
								catch (Exception)
								{
									MyNormalCursor = Cursors.Default; 
									MyCopyCursor =  Cursors.Default; 
								}

                                if (_dragType==DragType.dtBooking)
                                {
                                    OpusAppDragEventArgs drgEventArgs= new OpusAppDragEventArgs(_dragSourceTimeSlot,this.Columns[_dragSourceTimeSlot.Col],new KeyEventArgs(ModifierKeys));
                                    if (TimeSlotBeforeDragDrop!=null)
                                        TimeSlotBeforeDragDrop(this,drgEventArgs);

                                    if  (!drgEventArgs.Cancel)
                                    {
                                        // The clone is the payload. The source is grayed to mark
                                        // the origin and reset to solid on cancel or completion.
                                        _dragTimeSlot=(TimeSlot)_dragSourceTimeSlot.Clone();
                                        _dragTimeSlot.Selected=false;
                                        _dragTimeSlot.ChangeOrigin=TimeSlot.ChangeRequester.Scheduler;
                                        _dragTimeSlot.TSOccurrences=1;
                                        _dragTimeSlot.TSPos=1;
                                        _dragSourceTimeSlot.Style=eDrawingStyle.dsGrayTransparent;
                                        UnSelectBooking();

										// DoDragDrop blocks until the drop ends, so OnDragDrop and
										// DragCompleted run before it returns.
										DoDragDrop(_dragTimeSlot, DragDropEffects.Scroll | DragDropEffects.Move | DragDropEffects.Copy);
                                    }
                                    else
                                        // Drag operation has been cancelled
                                        if (_dragTimeSlot != null)
                                        {
                                            _dragSourceTimeSlot.Style=eDrawingStyle.dsSolid;
                                            _dragTimeSlot=null;
                                        }
                                }
                                else if (_dragType==DragType.dtSizeN || _dragType==DragType.dtSizeS)
                                {
                                    OpusAppDragEventArgs drgEventArgs= new OpusAppDragEventArgs(_dragSourceTimeSlot,this.Columns[_dragSourceTimeSlot.Col],new KeyEventArgs(ModifierKeys));
                                    if (TimeSlotBeforeResize!=null)
                                        TimeSlotBeforeResize(this,drgEventArgs);

                                    if (!drgEventArgs.Cancel)
                                    {
                                        // Drag operation has not been cancelled
                                        _dragTimeSlot=(TimeSlot)_dragSourceTimeSlot.Clone();
										// For a resize the source slot itself is the drag payload,
										// so OnDragOver edits it in place while _dragTimeSlot
										// keeps the clone with the starting bounds.
										DoDragDrop(_dragSourceTimeSlot, DragDropEffects.Scroll | DragDropEffects.Move | DragDropEffects.Copy);
                                        
										new OpusAppDropEventArgs(_dragType,_dragTimeSlot,_dragSourceTimeSlot,_droppedOnCell);
                                    }
									ResetDragOperation();
									this.Invalidate();
                                }
								// The cursors are disposed only after DoDragDrop returns, because
								// OnGiveFeedback uses them during the drag.
								if (MyNormalCursor != null)
									MyNormalCursor.Dispose();

								if (MyCopyCursor != null)
									MyCopyCursor.Dispose();
				}
				else
				{
							// Released the button too soon to drag, so start a block selection at
							// the cell under the pointer.
							Cell left=GetCellFromCordinats(e.X,e.Y,false);
							ResetDragOperation();
							_bBlocking=true;
							_prevSelEndCell=SelEndCell;
							_prevSelStartCell=SelStartCell;
							_selStartCell=_selEndCell=_activeCell=left;

							Graphics leftG=this.CreateGraphics();
							MarkSelection(leftG);
							leftG.Dispose();
							return;
				}
			}

			if ((e.Button==System.Windows.Forms.MouseButtons.Left || e.Button==System.Windows.Forms.MouseButtons.Right) && _bBlocking)
			{
				Cell newCell=GetCellFromCordinats(e.X,e.Y,false);

				if (ChangeSelection(newCell))
				{
					Graphics gr=this.CreateGraphics();
					MarkSelection(gr);
					gr.Dispose();
				}

				if (DoScroll(e.X, e.Y))
				{
					this.Cursor = MyScrollCursor;
					return;
				}
				else
				{
					this.Cursor=Cursors.Hand;
				}
			}

			// The resize cursor is shown only while no button is down.
			if (_allowResize && e.Button == MouseButtons.None && this._dragType != DragType.dtOutsideBooking)
			{	
				DragType dtResize = DragType.dtNone;
				if (MouseOverResizeBooking(e.X, e.Y, ref dtResize))
				{
					this.Cursor = Cursors.SizeNS;
				}
				else
				{
					this.Cursor=Cursors.Hand;
				}
			}

			if (_dragType==DragType.dtOutsideBooking)
			{
				// Found if the drag is moving outside
				Cell newCell=GetCellFromCordinats(e.X,e.Y,false);
				
				if (!newCell.Equals(_activeCell))
				{
					OpusAppDragEventArgs drgEventArgs= new OpusAppDragEventArgs(_dragTimeSlot, this.Columns[newCell.Col], new KeyEventArgs(Keys.None));
					if (TimeSlotDragOver!=null)
					{
						TimeSlotDragOver(this, drgEventArgs);
					}
					if (drgEventArgs.Cancel)
					{
						Cursor.Current = Cursors.No;
					}
					else
					{	
						Cursor.Current = MyNormalCursor;
					}

					ResetBlocking();

					// A null drag slot means only the highlighted cell follows the pointer.
					if (_dragTimeSlot==null)
					{
						// We are moving something

						// Color new cell, so we know were we are
						_prevSelEndCell=SelEndCell;
						_prevSelStartCell=SelStartCell;
						_selStartCell=newCell;
						_selEndCell=newCell;
						_activeCell=newCell;
						Graphics gr=this.CreateGraphics();
						MarkSelection(gr);
						gr.Dispose();
					}
					else
					{
						// We are serizing
						TimeSlot ts=_dragTimeSlot;
						// Same clamp as in OnDragOver: with _maxRow 100 and Duration 60, sr is
						// capped at 440 so the end stays at 500.
						int sr=newCell.FiveMinRow*5;
						
						if (sr+ts.Duration>_maxRow*5)
						{
							sr=_maxRow*5 - ts.Duration;
						}
						if (sr<(_minRow-1)*5)
						{
							sr = (_minRow-1)*5 ;
						}
						// v keeps the slot's length across the move; rowOld is the shift handed to
						// RecalculatePeriods.
						int v=ts.RowEnd-ts.RowStart;
						int rowOld = sr-ts.RowStart;
						
						ts.RowStart=sr;
						ts.RowEnd=ts.RowStart+v;
						// Takes the day from the target cell and the hour and minute from the
						// slot, read after RowStart has changed.
						ts.Date=new DateTime(newCell.Date.Year, newCell.Date.Month, newCell.Date.Day, ts.StartHour, ts.StartMinute, 0);
						ts.Resource=newCell.Resource;

						if (_dragTimeSlot is Booking)
						{
							ts=RecalculatePeriods((Booking)ts,rowOld);
						}

						if (ts.Col != newCell.Col)
						{
							int colOld = ts.Col;
							ts.Col=newCell.Col;						
							// The old column is invalidated too so the slot is erased from where
							// it was.
							Invalidate(this._columns[colOld].Rect);
						}
						Invalidate(this._columns[ts.Col].Rect);
					}
				}
			}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

    }
}
