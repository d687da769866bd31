/*
 * Handles mouse, keyboard and drag-and-drop input for the scheduler grid: selecting cells and time
 * slots, moving or copying bookings, and resizing them from their top or bottom edge. A drag
 * starts in OnMouseMove, which clones the slot, raises the before-drag or before-resize event and
 * calls DoDragDrop. OnDragOver then moves or stretches the dragged slot row by row and records the
 * target cell, and OnDragDrop hands off to DragCompleted, which raises TimeSlotDragCompleted. The
 * fields _dragType, _dragTimeSlot, _dragSourceTimeSlot and _droppedOnCell carry a drag across
 * these handlers, and ResetDragOperation clears them after a drop, a leave or a failure. A
 * separate rubber-band selection, flagged by _bBlocking, grows while the mouse moves and is
 * reported through GridSelectionChanged on mouse up or Enter.
 */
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
		#region private methods


		/// <summary>
		/// Finishes a drop with the effect chosen in OnDragOver. Move keeps the dragged slot's new
		/// rows and takes resource and date from _droppedOnCell. Copy turns the slot into a new one
		/// and adds it to its column. Any other effect just restores the source's solid style. The
		/// completed event is raised only when Move or Copy built arguments, and the drag state is
		/// reset after all three branches.
		/// </summary>
		private void DragCompleted(DragDropEffects dropEffect)
		{
			OpusAppDropEventArgs drpEventArgs=null;
			if (dropEffect==DragDropEffects.Move)
			{
				// Drag operation was moving
				// Update timeslot with the current selected cell information

				_dragTimeSlot.Resource=_droppedOnCell.Resource;
				_dragTimeSlot.Date=this._droppedOnCell.Date;

				// For a resize, DoDragDrop carried _dragSourceTimeSlot and _dragTimeSlot is the
				// clone taken before the drag, so the two swap places here; in both branches the
				// slot carried by DoDragDrop is the second slot argument.
				if (this._dragType==DragType.dtSizeN || _dragType==DragType.dtSizeS)
				{
					drpEventArgs= new OpusAppDropEventArgs(_dragType,_dragTimeSlot,_dragSourceTimeSlot,_droppedOnCell);
				}
				else
				{
					drpEventArgs= new OpusAppDropEventArgs(_dragType,_dragSourceTimeSlot,_dragTimeSlot,_droppedOnCell);
				}
				drpEventArgs.DragDropEffects=dropEffect;
			}
			else if (dropEffect==DragDropEffects.Copy)
			{
				// Drag operation was copying
				if (_dragSourceTimeSlot != null)
					_dragSourceTimeSlot.Style=eDrawingStyle.dsSolid;

				//alter fields inside the bookings identifying this as a new booking
				_dragTimeSlot.ID=0;				
				// GetType() is compared exactly, so only an object whose runtime type is Booking
				// itself has its period IDs cleared; a derived type keeps them.
				if (_dragTimeSlot.GetType() == typeof(Booking))
				{
					foreach (Period period in ((Booking)_dragTimeSlot).Periods) {
						period.PeriodID = 0;
					}
				}

				// Add timeslot to the grid
				this._columns[_dragTimeSlot.Col].Timeslots.Add(_dragTimeSlot);
				
				// Set values for the event
				_dragTimeSlot.Resource=_columns[_dragTimeSlot.Col].Resource;
				// Unlike Move, which reads _droppedOnCell, Copy takes resource and date from the
				// column at the slot's Col, which OnDragOver updated as the pointer moved.
				_dragTimeSlot.Date=_columns[_dragTimeSlot.Col].Date;

				drpEventArgs= new OpusAppDropEventArgs(_dragType,_dragSourceTimeSlot,_dragTimeSlot,_droppedOnCell);
				drpEventArgs.DragDropEffects=dropEffect;
			}
			else if (_dragTimeSlot != null)
			{
				// Reached for None or Scroll, including a drop vetoed in OnDragOver. The source
				// goes back to solid and the dragged copy is dropped; no completion event follows
				// because no arguments were built.
				_dragSourceTimeSlot.Style=eDrawingStyle.dsSolid;
				_dragTimeSlot=null;
			}

			if (drpEventArgs!=null && TimeSlotDragCompleted!=null)
				TimeSlotDragCompleted(this,drpEventArgs);

			ResetDragOperation();

		}
		
		private void print()
		{
			
		}


		/// <summary>
		/// Ends a rubber-band selection and then routes the release to whichever grid area contains
		/// the point.
		/// </summary>
		protected override void OnMouseUp(MouseEventArgs e)
		{
			try
			{
				// _bBlocking is set by OnMouseMove when a quick press moves off its drag box; here
				// the final cell under the pointer is folded into the selection before it is
				// reported.
				if ((e.Button==System.Windows.Forms.MouseButtons.Left || e.Button==System.Windows.Forms.MouseButtons.Right )  && _bBlocking)
				{
					Cell newCell=GetCellFromCordinats(e.X,e.Y,true);

					if (ChangeSelection(newCell))
					{
						Graphics gr=this.CreateGraphics();
						MarkSelection(gr);
						gr.Dispose();
					}
					if (GridSelectionChanged!=null)
					{
						// The report is made for the left button either right after a Ctrl-click
						// on a booking (the flag set by SelectTimeSlot) or when Ctrl is not held,
						// and the flag is cleared so it applies to one release. The last
						// constructor argument tells whether the selection spans more than one
						// cell.
						if ((e.Button==System.Windows.Forms.MouseButtons.Left && this._bCtrlBooking) ||
							(e.Button==System.Windows.Forms.MouseButtons.Left && ModifierKeys!=Keys.Control )
						   )
						{
							_bCtrlBooking=false;
							if (_selStartCell.Row==_selEndCell.Row &&
								_selStartCell.Col==_selEndCell.Col)
							{
								// No drag took place from MouseDown to MouseUp
								GridSelectionChanged(this,new OpusAppGridEventArgs(_selStartCell,_selEndCell,false));
							
							}
							else
							{
								GridSelectionChanged(this,new OpusAppGridEventArgs(_selStartCell,_selEndCell,true));
							}
						}
					}

				}
				// Cleared for every button, so a middle-button release also ends the selection.
				_bBlocking=false;

				// The areas are tested in this order. The first one that contains the point and
				// has a subscriber handles the release and returns, which also skips
				// base.OnMouseUp; the base handler runs only when none matched. Only the column
				// area checks that the hit cell is initialized before indexing Columns.
				if (this._rectColumnArea.Contains(e.X, e.Y) && this.MouseUpInGridArea != null)
				{
					
					Cell cell = GetCellFromCordinats(e.X, e.Y, true );
					if (cell.Initialized)
					{
						this.MouseUpInGridArea(this,new OpusAppMouseEventArgs(null,this.Columns[cell.Col],e));
					}
					return;
				}

				if (this._rectTimeArea.Contains(e.X, e.Y) && this.MouseUpInTimeArea != null)
				{
					Cell cell = GetCellFromCordinats(e.X, e.Y, true );
					this.MouseUpInTimeArea(this,new OpusAppMouseEventArgs(null,this.Columns[cell.Col],e));
					return;
				}

				if (this._rectColumnHeaderArea.Contains(e.X, e.Y) && this.MouseUpInColumnHeader != null)
				{
					Cell cell = GetCellFromCordinats(e.X, e.Y, false );
					this.MouseUpInColumnHeader(this,new OpusAppMouseEventArgs(null,this.Columns[cell.Col],e));
					return;
				}

				if (this._rectAppHeaderArea.Contains(e.X, e.Y) && this.MouseUpInAppHeader != null)
				{
					Cell cell = GetCellFromCordinats(e.X, e.Y, true );
					this.MouseUpInAppHeader(this,new OpusAppMouseEventArgs(null,this.Columns[cell.Col],e));
					return;
				}

				base.OnMouseUp (e);
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
		}



		/// <summary>
		/// Picks up a Booking dragged in from another control. It is accepted only when this grid
		/// has no drag under way and the type is dtNone or already dtBooking. The source stays
		/// null, which DragCompleted checks before restoring a source's style in the Copy case.
		/// </summary>
		protected override void OnDragEnter(DragEventArgs drgevent)
		{

			base.OnDragEnter (drgevent);
			if (drgevent.Data.GetDataPresent((typeof(Booking))) && _dragTimeSlot==null)
			{
				// Dragging from outside Schedular
				if (this._dragType==DragType.dtBooking || _dragType==DragType.dtNone)
				{
					_dragType=DragType.dtBooking;
					_dragTimeSlot=(Booking)drgevent.Data.GetData(typeof(Booking));
					_dragSourceTimeSlot=null;
				}
			}
		}
		
		/// <summary>
		/// If completing the drop throws, the error is reported and the drag state is still
		/// cleared, so the source slot is painted solid again.
		/// </summary>
		protected override void OnDragDrop(DragEventArgs drgevent)
		{
			try
			{
				base.OnDragDrop (drgevent);
				DragCompleted(drgevent.Effect);
			}
			catch(Exception ex)
			{
				this.HandleError(ex,"Drag operation failed");
				this.ResetDragOperation();
			}
		}

		/// <summary>
		/// UseDefaultCursors is turned off so the cursors loaded in OnMouseMove show instead. Flags
		/// are tested in the order Move, Copy, Scroll, so an effect combining Move with Scroll
		/// shows the move cursor. An effect with none of them shows Cursors.No.
		/// </summary>
		protected override void OnGiveFeedback(GiveFeedbackEventArgs e)
		{
			base.OnGiveFeedback (e);
			e.UseDefaultCursors=false;
			if ((e.Effect & DragDropEffects.Move)==DragDropEffects.Move)
				Cursor.Current=MyNormalCursor;
			else if ((e.Effect & DragDropEffects.Copy)==DragDropEffects.Copy)
				Cursor.Current=MyCopyCursor;
			else if ((e.Effect & DragDropEffects.Scroll)==DragDropEffects.Scroll)
				Cursor.Current=MyScrollCursor;
			else
				Cursor.Current=Cursors.No;
		}

		/// <summary>
		/// ResetDragOperation clears everything and paints the source solid again. The source
		/// reference is put back afterwards, so a later DragCompleted still receives it.
		/// </summary>
		protected override void OnDragLeave(EventArgs e)
		{
			base.OnDragLeave (e);
			TimeSlot tempDrag=this._dragSourceTimeSlot;
			this.ResetDragOperation();
			this._dragSourceTimeSlot=tempDrag;
		}

		protected override void OnQueryContinueDrag(QueryContinueDragEventArgs qcdevent)
		{
			base.OnQueryContinueDrag (qcdevent);
			// A KeyState of exactly 32 cancels the drag. Because the scroll test below runs
			// afterwards, a pointer inside a scroll band sets Continue again.
			if (qcdevent.KeyState==32)
			{
				qcdevent.Action=DragAction.Cancel;	
			}

			// Control.MousePosition is in screen coordinates, so it is converted to client
			// coordinates before the scroll-band test.
			Point gridPoint = this.PointToClient(new Point( Control.MousePosition.X, Control.MousePosition.Y));
			
			if (DoScroll(gridPoint.X, gridPoint.Y))
			{
				qcdevent.Action=DragAction.Continue;	
				Cursor.Current=this.MyScrollCursor;
			}
			else
			{
				Form f = this.FindForm();
			}
		}

		/// <summary>
		/// Clears every field that carries a drag between handlers and repaints the whole control.
		/// The source slot is set back to dsSolid before its reference is dropped, undoing the gray
		/// style OnMouseMove gave it when the drag started.
		/// </summary>
		private void ResetDragOperation()
		{
			try
			{
				dragBoxFromMouseDown=Rectangle.Empty;
				_dragTimeSlot=null;
				if (_dragSourceTimeSlot != null)
				{
					_dragSourceTimeSlot.Style=eDrawingStyle.dsSolid;
					_dragSourceTimeSlot=null;
				}
				_dragType=DragType.dtNone;
				Invalidate();
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Each deselected slot is invalidated at its own rectangle, offset by its column's
		/// position and by ImageY so it matches the scrolled drawing, before the list is emptied.
		/// </summary>
		public void UnSelectBooking()
		{
			try
			{
				foreach(TimeSlot ts in SelectedTimeSlots)
				{
					ts.Selected=false;
					this.Invalidate(this.GetRectangleFromTimeSlot(ts, ts.Column.Rect.X, ts.Column.Rect.Y -this.ImageY));
				}
				this.SelectedTimeSlots.Clear();
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}
		/// <summary>
		/// Ends blocking mode without raising any event. The current start and end cells are saved
		/// as the previous selection before they and the active cell are invalidated and
		/// MarkSelection redraws.
		/// </summary>
		public void ResetBlocking()
		{
			try
			{
				_bBlocking=false;
				_prevSelEndCell=_selEndCell;
				_prevSelStartCell=_selStartCell;
				this.ActiveCell.Invalidate();
				_selStartCell.Invalidate();
				_selEndCell.Invalidate();
				Graphics gr=this.CreateGraphics();
				MarkSelection(gr);
				gr.Dispose();
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Applies a click to the selection list. Left with exactly Ctrl toggles the slot and keeps
		/// the others, and right with exactly Ctrl adds the slot and keeps the others. A plain left
		/// or right click on an already selected slot returns at once, leaving a multi-selection
		/// intact. Any other click makes the slot the only selection. Keys must equal Keys.Control,
		/// so Ctrl+Shift counts as plain.
		/// </summary>
		public void SelectTimeSlot(TimeSlot _timeslot, MouseButtons mbutton,Keys keys)
		{
			try
			{
				bool flushSelected=true;
				bool doToggle=false;
				if (mbutton==MouseButtons.Left)
				{
					if (keys==Keys.Control)
					{
						// In case we are not doing what normally would be a drag, only select the timeslot clicked
						_bCtrlBooking=true;
						flushSelected=false;
						doToggle=true;
					}
					else
					{
						if (_timeslot.Selected)
							return;
						flushSelected=true;
					}
				}
				if (mbutton==MouseButtons.Right)
				{
					if (keys==Keys.Control)
						flushSelected=false;
					else
					{
						if (_timeslot.Selected)
							return;
						else
							flushSelected=true;
					}

				}

				// Without toggling, the slot always ends up selected; with toggling, a selected
				// slot is cleared. Example: Ctrl+left on a selected slot sets Selected false, and
				// since the list is not flushed it is removed from SelectedTimeSlots below.
				if (doToggle && _timeslot.Selected)
					_timeslot.Selected=false;
				else
					_timeslot.Selected=true;
				
				if (flushSelected)
				{
					foreach(TimeSlot ts in SelectedTimeSlots)
					{
						ts.Selected=false;
						this.Invalidate(this.GetRectangleFromTimeSlot(ts, ts.Column.Rect.X, ts.Column.Rect.Y -this.ImageY));
					}
					SelectedTimeSlots.Clear();
					if (_timeslot.Selected)
						SelectedTimeSlots.Add(_timeslot);
				}
				else
				{
					if (_timeslot.Selected)
						SelectedTimeSlots.Add(_timeslot);
					else
						SelectedTimeSlots.Remove(_timeslot);
				}

				// Invalidated last, so the clicked slot is repainted in its new state even when it
				// was not in the flushed list.
				Rectangle outSel=GetRectangleFromTimeSlot(_timeslot, _timeslot.Column.Rect.X, 
					_timeslot.Column.Rect.Y - this.ImageY);
				Invalidate(outSel);
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Computes a column rectangle within fixed outer bounds; col is counted from 1 in the X
		/// step, and the last column takes the rest of the width. Example: with _rectColumnArea.X
		/// 40, _colWidth 100 and three columns, column 2 starts at 140 with width 100, and column 3
		/// starts at 240 with width 800-40-2-200 = 558.
		/// </summary>
		private Rectangle GetRectFromCol(int col)
		{
			// Calculate Rect
			int x = _rectColumnArea.X + this._colWidth*(col-1);
			int y= this._colHeaderHeight+ 1;
			int width;
			if (col==this._columns.Count)
			{
				width=800-_rectColumnArea.X-2-(this._colWidth *(Columns.Count -1));
			}
			else
			{
				width=this._colWidth;
			}
			// The height runs from just below the column header down to one pixel above the fixed
			// bottom of 500.
			int height=500-1 - y;
			return new Rectangle(x,y,width,height);
		}

		/// <summary>
		/// Exceptions raised while repainting go to HandleError instead of escaping the Refresh
		/// call.
		/// </summary>
		public override void Refresh()
		{
			try
			{
				base.Refresh ();
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		
		}

		protected override void InitLayout()
		{
			base.InitLayout ();
		}

		/// <summary>
		/// IniGrid runs before base.OnResize, so handlers of the Resize event see the grid already
		/// laid out for the new size.
		/// </summary>
		protected override void OnResize(EventArgs e)
		{
			try
			{
				IniGrid();
				base.OnResize (e);
			}
			catch(Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Tells whether the point lies in a 15-pixel band just above or just below the column area
		/// and, if so, scrolls one small step that way and returns that scroll's result. Example:
		/// area Y 40 and Height 400 give a bottom of 440. Y 450 gives 10, inside the band, so it
		/// scrolls down, and Y 30 gives -10 on the upper test and scrolls up. Y 440 is outside the
		/// area but gives 0, so neither band applies. A point beside the area at a height within it
		/// does not scroll.
		/// </summary>
		private bool DoScroll(int X, int Y)
		{
			int dragEdgeOffset=15;
			if (!this._rectColumnArea.Contains(X, Y))
			{
				// Down Scroll
				int scrollPointer = Y - (this._rectColumnArea.Y + this._rectColumnArea.Height);
				if (scrollPointer<dragEdgeOffset  && scrollPointer>0)
				{
					return DoScroll(eScroll.SmallChange, eScrollDirection.Down);
				}
				scrollPointer = Y - this._rectColumnArea.Y;
				// Up Scroll

				if (scrollPointer > dragEdgeOffset*-1 && scrollPointer<0)
				{
					return DoScroll(eScroll.SmallChange, eScrollDirection.Up);
				}
			}
			return false;
		}
		#endregion

		/// <summary>
		/// Tells whether the pointer is on a resize handle of a selected slot: the bottom three
		/// pixels of its drawn rectangle give dtSizeS and the top three give dtSizeN. The bottom
		/// strip is tested first, so on a slot under six pixels tall the overlap counts as dtSizeS.
		/// Unselected slots and empty space give false.
		/// </summary>
		private bool MouseOverResizeBooking(int X, int Y,ref DragType dragType)
		{
			try
			{
				TimeSlot ts =GetTimeSlotFromXY(X,Y,false, false);
				if (ts!=null)
				{
					if (ts.Selected)
					{
						Rectangle drawRect=GetRectangleFromTimeSlot(ts,ts.Column.Rect.X,-this.ImageY+ts.Column.Rect.Y);
					
						Rectangle n=drawRect;
						drawRect.Y+=drawRect.Height-3;
						drawRect.Height=3;
						n.Height=3;
						if (drawRect.Contains(X,Y))
						{
							dragType=DragType.dtSizeS;
							return true;
						}
						if (n.Contains(X,Y))
						{
							dragType=DragType.dtSizeN;
							return true;
						}
						return false;
					}
					else
						return false;
				}
				else
					return false;
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
				return false;
			}
		}

		protected override void OnKeyUp(KeyEventArgs e)
		{
			try
			{
				// Keyboard handling applies only while ActiveCell is initialized; otherwise the
				// key goes straight to base.OnKeyUp.
				if (ActiveCell.Initialized)
				{
					// Enter reports the current block with the third argument true, even when it
					// is a single cell.
					if (e.KeyData==Keys.Enter)
					{
						// If a block has been dragged over, process it
						if (this._selStartCell.Initialized && GridSelectionChanged!=null)
						{
							GridSelectionChanged(this,new OpusAppGridEventArgs(_selStartCell,_selEndCell,true));
							e.Handled=true;
						}
					}
					else if (e.KeyData == Keys.PageUp)
						// check for the control key (show full screen previous)
						DoScroll(eScroll.LargeChange, eScrollDirection.Up);
					else if (e.KeyData == Keys.PageDown)
						// check for the control key (show full screen next)
						DoScroll(eScroll.LargeChange, eScrollDirection.Down);
					
					// XOR with Keys.Control strips the modifier from KeyData so the case labels
					// can be plain keys. Every Ctrl combination returns from here, which skips
					// base.OnKeyUp.
					if (e.Modifiers==Keys.Control)
					{
						// Control has been pragged
						switch(e.KeyData ^ Keys.Control)
						{
							case Keys.Left:
								// When shift is already being dragged over the block,
								if (NavigateOutsideOfCurrentSelection!=null)
									NavigateOutsideOfCurrentSelection(this,new OpusAppNavigateEventArgs(OpusAppNavigateEventArgs.enumOpusAppNavigate.NavFullScreen_Left));
								e.Handled=true;
								break;
							case Keys.Right:
								// When shift is already being dragged over the block,
								if (NavigateOutsideOfCurrentSelection!=null)
									NavigateOutsideOfCurrentSelection(this,new OpusAppNavigateEventArgs(OpusAppNavigateEventArgs.enumOpusAppNavigate.NavFullScreen_Right));
								e.Handled=true;
								break;

							case Keys.Up:
								DoScroll(eScroll.SmallChange, eScrollDirection.Up);
								e.Handled=true;
								break;
							case Keys.Down:
								DoScroll(eScroll.SmallChange, eScrollDirection.Down);
								e.Handled=true;
								break;

							// Ctrl+E builds a new SchedulerUI and asks it to change to the current
							// date; unlike the other cases it leaves e.Handled unset.
							case Keys.E:
								SchedulerUI sui = new SchedulerUI();
								sui.ChangeDate(System.DateTime.Now,false,true);
								break;
						}
						return;
					}
					else if (e.Modifiers==Keys.Shift || e.Modifiers==Keys.None)
					{
						// Shift Has been pressed
						Keys key;
						// Shift and no modifier share the arrow handling, and XOR removes Shift so
						// the same cases match. Any other key, Enter and paging included, returns
						// at the default case without touching the selection.
						if (e.Modifiers==Keys.Shift)
							key=e.KeyData ^ Keys.Shift;
						else
							key=e.KeyData;

						Cell newCell;
						switch(key)
						{
							case Keys.Left:
                                newCell = new Cell(ActiveCell.Row, ActiveCell.Col - 1, this.RowTime, new DateTime(1900, 1, 1), null);
                                e.Handled=true;
								break;
							case Keys.Right:
                                newCell = new Cell(ActiveCell.Row, ActiveCell.Col + 1, this.RowTime, new DateTime(1900, 1, 1), null);
                                e.Handled=true;
								break;

							case Keys.Up:
                                newCell = new Cell(ActiveCell.Row - 1, ActiveCell.Col, this.RowTime, new DateTime(1900, 1, 1), null);
                                e.Handled=true;
								break;
							case Keys.Down:
                                newCell = new Cell(ActiveCell.Row + 1, ActiveCell.Col, this.RowTime, new DateTime(1900, 1, 1), null);
                                e.Handled=true;
								break;
							default:
								return;
						}

						// Check to see if the new Cell is offscreen, and process the event
						if (newCell.Col<0)
						{
							// Moving past either edge asks the owner to shift by one day, and the
							// column is clamped so the active cell stays on screen. Example: with
							// five columns and ActiveCell.Col 4, Right gives 5, raises
							// NavOneDay_Right and clamps back to 4. Rows are not clamped here.
							if (NavigateOutsideOfCurrentSelection!=null)
								NavigateOutsideOfCurrentSelection(this,new OpusAppNavigateEventArgs(OpusAppNavigateEventArgs.enumOpusAppNavigate.NavOneDay_Left));
							newCell.Col=0;
						}
						else
						{
							if (newCell.Col>this._columns.Count -1)
							{
								if (NavigateOutsideOfCurrentSelection!=null)
									NavigateOutsideOfCurrentSelection(this,new OpusAppNavigateEventArgs(OpusAppNavigateEventArgs.enumOpusAppNavigate.NavOneDay_Right));
								newCell.Col=_columns.Count -1;
							}
						}

						// Shift extends the block from its start; a plain arrow collapses start,
						// end and active cell onto the new cell after saving the old block for
						// redrawing.
						if (e.Modifiers==Keys.Shift)
							// When shift is already being dragged over the block,
							ChangeSelection(newCell);
						else
						{
							// We are performing a key drag operation

							// Increment, and reset the index count
							_prevSelEndCell=SelEndCell;
							_prevSelStartCell=SelStartCell;
							_selStartCell=_selEndCell=_activeCell=newCell;
						}
						Graphics gr=this.CreateGraphics();
						MarkSelection(gr);
						gr.Dispose();
					}
                }
            }
			catch (Exception ex)
			{
				HandleError(ex);
			}

			// Earlier returns skip this for every Ctrl combination and for unhandled keys pressed
			// alone or with Shift.
			base.OnKeyUp (e);
		}

		protected override void OnMouseMove (MouseEventArgs e)
		{
			try{
			
			base.OnMouseMove (e);
			// Every move re-centres the hover rectangle on the pointer, sets the hover timer to
			// the system hover delay and starts it.
			this._mouseHoverRect=new Rectangle(new Point(e.X-hoverSize.Width/2,e.Y-hoverSize.Height/2),hoverSize);
			timerHover.Interval=System.Windows.Forms.SystemInformation.MouseHoverTime;
			timerHover.Start();
			
			// An open tooltip or hover state is closed once the pointer leaves _hoverRect, and the
			// tooltip area is invalidated so it is erased.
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

			// A press that has moved off the drag box set at mouse down becomes either a drag or a
			// selection, depending on how long the button has been down.
			if ((e.Button & System.Windows.Forms.MouseButtons.Left)==System.Windows.Forms.MouseButtons.Left && 
				!dragBoxFromMouseDown.Equals(Rectangle.Empty) && !dragBoxFromMouseDown.Contains(e.X,e.Y ))
			{
				DateTime now=DateTime.Now;
				// Ticks are 100-nanosecond units, so milliseconds times 10000 gives ticks. With
				// _millisecondsToStartDrag 300, the drag starts once more than 3,000,000 ticks
				// have passed since _mouseDownTime; a quicker move starts a rubber-band selection
				// instead.
				if (now.Ticks - _mouseDownTime.Ticks > ( _millisecondsToStartDrag * 10000))
				{
								try
								{
									// Cursors are loaded from embedded resources for the kind of
									// drag. If loading fails, both fall back to Cursors.Default,
									// which the disposal below leaves alone.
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
                                    // Subscribers of TimeSlotBeforeDragDrop can set Cancel to veto
                                    // the move before anything changes.
                                    OpusAppDragEventArgs drgEventArgs= new OpusAppDragEventArgs(_dragSourceTimeSlot,this.Columns[_dragSourceTimeSlot.Col],new KeyEventArgs(ModifierKeys));
                                    if (TimeSlotBeforeDragDrop!=null)
                                        TimeSlotBeforeDragDrop(this,drgEventArgs);

                                    if  (!drgEventArgs.Cancel)
                                    {
                                        // The drag works on a clone marked as a scheduler change
                                        // with one occurrence, while the original is shown
                                        // gray-transparent and all selections are cleared.
                                        // DoDragDrop blocks until the drag ends.
                                        _dragTimeSlot=(TimeSlot)_dragSourceTimeSlot.Clone();
                                        _dragTimeSlot.Selected=false;
                                        _dragTimeSlot.ChangeOrigin=TimeSlot.ChangeRequester.Scheduler;
                                        _dragTimeSlot.TSOccurrences=1;
                                        _dragTimeSlot.TSPos=1;
                                        _dragSourceTimeSlot.Style=eDrawingStyle.dsGrayTransparent;
                                        UnSelectBooking();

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
                                    // A resize can be vetoed by TimeSlotBeforeResize. Otherwise
                                    // the clone keeps the pre-resize values while the source
                                    // itself is passed to DoDragDrop. The drag state is reset
                                    // whether or not the resize went ahead.
                                    OpusAppDragEventArgs drgEventArgs= new OpusAppDragEventArgs(_dragSourceTimeSlot,this.Columns[_dragSourceTimeSlot.Col],new KeyEventArgs(ModifierKeys));
                                    if (TimeSlotBeforeResize!=null)
                                        TimeSlotBeforeResize(this,drgEventArgs);

                                    if (!drgEventArgs.Cancel)
                                    {
                                        // Drag operation has not been cancelled
                                        _dragTimeSlot=(TimeSlot)_dragSourceTimeSlot.Clone();
										DoDragDrop(_dragSourceTimeSlot, DragDropEffects.Scroll | DragDropEffects.Move | DragDropEffects.Copy);
                                        
										new OpusAppDropEventArgs(_dragType,_dragTimeSlot,_dragSourceTimeSlot,_droppedOnCell);
                                    }
									ResetDragOperation();
									this.Invalidate();
                                }
								// The cursors created for this drag are disposed after DoDragDrop
								// has returned; the shared default cursor is skipped.
								if (MyNormalCursor != null && MyNormalCursor != Cursors.Default)
									MyNormalCursor.Dispose();

								if (MyCopyCursor != null && MyCopyCursor != Cursors.Default)
									MyCopyCursor.Dispose();
				}
				else
				{
							// Within the drag delay, the press turns into a rubber-band selection:
							// any drag state is cleared, blocking mode starts and the block begins
							// at the cell under the pointer.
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

			// While blocking, each move extends the block to the hovered cell and redraws only
			// when ChangeSelection reports a change. Near the top or bottom edge the grid scrolls
			// and the scroll cursor is shown.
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

			// With no button down and resizing allowed, the cursor becomes a vertical-resize
			// cursor over a selected slot's top or bottom edge and a hand elsewhere.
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

			// An outside booking moved across the grid is handled here rather than through
			// DoDragDrop, and work is done only when the hovered cell differs from _activeCell.
			if (_dragType==DragType.dtOutsideBooking)
			{
				// Found if the drag is moving outside
				Cell newCell=GetCellFromCordinats(e.X,e.Y,false);
				
				if (!newCell.Equals(_activeCell))
				{
					// TimeSlotDragOver subscribers can refuse the hovered column by setting
					// Cancel, which here changes only the cursor.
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
						// The start is the hovered row times five, clamped so the slot fits
						// between _minRow and _maxRow while keeping its length. Example: _maxRow
						// 100, Duration 60 and FiveMinRow 90 give 450; 450+60 exceeds 500, so the
						// start becomes 440.
						int sr=newCell.FiveMinRow*5;
						
						if (sr+ts.Duration>_maxRow*5)
						{
							sr=_maxRow*5 - ts.Duration;
						}
						if (sr<(_minRow-1)*5)
						{
							sr = (_minRow-1)*5 ;
						}
						// rowOld is how far the start moved, and it is passed with the booking to
						// RecalculatePeriods.
						int v=ts.RowEnd-ts.RowStart;
						int rowOld = sr-ts.RowStart;
						
						ts.RowStart=sr;
						ts.RowEnd=ts.RowStart+v;
						// The date is built after RowStart changes, from the new cell's day and
						// the slot's StartHour and StartMinute.
						ts.Date=new DateTime(newCell.Date.Year, newCell.Date.Month, newCell.Date.Day, ts.StartHour, ts.StartMinute, 0);
						ts.Resource=newCell.Resource;

						if (_dragTimeSlot is Booking)
						{
							ts=RecalculatePeriods((Booking)ts,rowOld);
						}

						// On a column change the old column is invalidated as well, so the slot's
						// previous image is erased.
						if (ts.Col != newCell.Col)
						{
							int colOld = ts.Col;
							ts.Col=newCell.Col;						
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

		/// <summary>
		/// Runs repeatedly while something is dragged over the grid. It picks the drop effect and
		/// lets subscribers veto a booking move. Each time the hovered cell changes, it moves or
		/// stretches the dragged slot and records _droppedOnCell for DragCompleted.
		/// </summary>
		protected override void OnDragOver(DragEventArgs drgevent)
		{
			base.OnDragOver (drgevent);

			// Data that is neither a WorkingHour nor a Booking is refused.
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
				// is snapped to the nearest edge of the area so the hit cell is the first or last
				// visible row.
				if (DoScroll(gridPoint.X, gridPoint.Y))
				{
					gridPoint.Y=gridPoint.Y < _rectColumnArea.Y ? _rectColumnArea.Y : _rectColumnArea.Bottom - 1;
					drgevent.Effect=DragDropEffects.Scroll;
				}
				else
					return;
			}
			else if ((drgevent.KeyState & 4)==4 && (drgevent.AllowedEffect & DragDropEffects.Move)==DragDropEffects.Move)
			{
				// Inside the area the effect follows the key-state bits. Bit 4 with Move allowed
				// gives Move; otherwise bit 8 with Copy allowed gives Copy; otherwise Move if
				// allowed, else None.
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
				// A veto from TimeSlotDragOver sets the effect to None, which DragCompleted treats
				// like a cancelled drop.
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

			// Slot changes happen only when the hovered cell changes and is initialized, while
			// _activeCell below is updated on every call, so each new cell is processed once.
			if (!newCell.Equals(_activeCell) && newCell.Initialized)
			{
				_droppedOnCell=newCell;
				// ro is the hovered row times five, on the same scale as RowStart, RowEnd and
				// Duration. Example: _maxRow 100, Duration 30 and FiveMinRow 95 give 475; 475+30
				// exceeds 500, so ro becomes 470. _droppedOnCell.Row is then recomputed from it,
				// so DragCompleted sees the clamped row.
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
						this._droppedOnCell.Row=ro/((int)this._rowTime*5);
					}
					if (ro<(_minRow-1)*5)
					{
						ro = (_minRow-1)*5 ;
						this._droppedOnCell.Row=ro/((int)this._rowTime*5);
					}

					// The slot keeps its length v, and rowOld, the shift of its start, is passed
					// with the booking to RecalculatePeriods.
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
					// The top edge moves only while it stays above the end. The slot is removed
					// from its column's Timeslots before the change and added back after the
					// booking's periods are recalculated.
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
					// For the bottom edge, ro is advanced one row so the end lands at the bottom
					// of the hovered row. Example: FiveMinRow 12 with (int)_rowTime 3 gives 60 +
					// 15 = 75.
					ro=ro+(int)this._rowTime*5;
				}

				// After a booking move RowStart equals ro, so this block leaves the slot alone.
				// After a bottom-edge step it sets the end to ro when that is past the start,
				// re-adding the slot to its column as above.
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
	}
}
