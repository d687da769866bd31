/*
 * Builds the grid's cell geometry, selection highlighting, hit-testing, drag-from-outside state
 * and hover tooltips. Mouse coordinates become a Cell through GetCellFromCordinats, which either
 * clamps the cell to the grid or invalidates it. ChangeSelection moves the selection edges
 * relative to ActiveCell and saves the old edges in _prevSelStartCell/_prevSelEndCell, so
 * MarkSelection can invert the old region back before inverting the new one. GetTimeSlotFromXY and
 * GetPreBlockFromXY hit-test timeslots through the same rectangles that ResizeEditorToTimeSlot
 * uses to place the text editor. GetToolTipText builds a hint for a point, and ShowToolTip paints
 * such a hint straight onto the control.
 */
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
		#region Methods

		/// <summary>
		/// Paints the tip with CreateGraphics rather than a ToolTip component. It only draws when
		/// the whole box fits inside ClientRectangle; otherwise nothing is painted and no tooltip
		/// state changes.
		/// </summary>
		private void ShowToolTip(string tooltip)
		{
			try
			{
				System.Drawing.Graphics g = this.CreateGraphics();
				Form f = this.FindForm();
				g.ResetTransform();
				g.ResetClip();

				int toolTipXStart = 0;
				int toolTipYStart = 0;
				// Control.MousePosition is in screen coordinates, so it is converted to client
				// coordinates before any comparison with Width and Height.
				System.Drawing.Point mousePos = this.PointToClient(new Point(Control.MousePosition.X, Control.MousePosition.Y));
                System.Drawing.Font tfont = new System.Drawing.Font("Arial", 10);
                // The text is measured in Arial 10 and the float size is truncated to int, so the
                // box size follows the text length.
                int toolTipMaxWidth = (int)g.MeasureString(tooltip, tfont).Width;
                int toolTipHeight = (int)g.MeasureString(tooltip, tfont).Height;
				// Horizontal placement: the box goes 10 px right of the cursor if it fits, else
				// left of it. Example: Width 500, text width 150, cursor X 300 gives
				// 300+150+10=460<500, so offset 10; at cursor X 400 it gives 560, so offset -160
				// and the box starts at X 240.
				if(this.Width > mousePos.X + toolTipMaxWidth +10)
				{
					toolTipXStart = 10;
				}
				else
				{
					toolTipXStart = -10 - toolTipMaxWidth;
				}

				// Vertical placement: offset 0 keeps the box top level with the cursor; if it
				// would pass the bottom edge, the box is lifted by its height plus 5.
				if(this.Height > mousePos.Y + toolTipHeight +10)
				{
					toolTipYStart = 0;
				}
				else
				{
					toolTipYStart = -5 - toolTipHeight;
				}

				// When flipping left pushes the box past the left edge, its left side is pinned at
				// client X 10. The font then shrinks in 2-point steps until the text is no wider
				// than the control or the size reaches 2.
				if(mousePos.X + toolTipXStart < 0)
				{
                    toolTipXStart = 10 - mousePos.X;
                    while (this.Width < g.MeasureString(tooltip, tfont).Width && tfont.Size > 2)
                    {
                        tfont = new Font(tfont.Name, tfont.Size - 2);
                        toolTipMaxWidth = (int)g.MeasureString(tooltip, tfont).Width;
                        toolTipHeight = (int)g.MeasureString(tooltip, tfont).Height;
                    }
				}

				// Adds 10 px of padding to the width and 5 px to the height around the measured
				// text.
				System.Drawing.Rectangle r=new System.Drawing.Rectangle(mousePos.X + toolTipXStart, 
					mousePos.Y + toolTipYStart, toolTipMaxWidth+10, toolTipHeight+5);
                
				if(this.ClientRectangle.Contains(r))
				{
					g.FillRectangle(Brushes.LightYellow, r);
					g.DrawString(tooltip,
                        tfont,
						Brushes.Black,
						r);
					// Width-1 and Height-1 keep the border inside r, because DrawRectangle draws
					// one pixel past the given size.
					g.DrawRectangle(System.Drawing.Pens.Black, r.X, r.Y, r.Width - 1, r.Height - 1);

                    // The painted area and the active flag are stored before timerToolTip starts,
                    // so later code knows which region holds the tip.
                    rectToolTip = r;
					toolTipActivated = true;
					timerToolTip.Enabled = true;
				}
				g.Dispose();
            
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// invert cell to show active cell and normal cell
		/// </summary>
		/// <param name="grfx"></param>
		private void MarkCell(System.Drawing.Graphics grfx)
		{
			// Uses GDI InvertRect on the HDC: inverting the previous active cell again undoes its
			// earlier highlight, then the new active cell is inverted. This needs _prevActiveCell
			// to be the cell inverted last time; if it is the same as ActiveCell, the two
			// inversions cancel.
			try{

				RECT r = new RECT();
				Rectangle newRect =  GetRectFromCell(_prevActiveCell);
                // GetRectFromCell is relative to the cell area, so the row-header width and
                // column-header height are added. RECT stores edges, so right and bottom are
                // left+width and top+height.
                r.left = newRect.Left + _rowHeaderWidth;
				r.right = newRect.Width + newRect.Left + _rowHeaderWidth;
				r.bottom = newRect.Height + newRect.Top + _colHeaderHeight;
				r.top = newRect.Top + _colHeaderHeight;
				
				// While the HDC is held, grfx must not be used for GDI+ drawing; ReleaseHdc comes
				// after both inversions.
				IntPtr hdc = grfx.GetHdc();
				
				InvertRect(hdc, r);
				
				newRect =GetRectFromCell(ActiveCell);
                r.left = newRect.Left + _rowHeaderWidth;
				r.right = newRect.Width + newRect.Left + _rowHeaderWidth;
				r.bottom = newRect.Height + newRect.Top + _colHeaderHeight;
				r.top = newRect.Top + _colHeaderHeight;
				InvertRect(hdc, r);

			
				grfx.ReleaseHdc(hdc);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// mark the selected cells
		/// </summary>
		/// <param name="grfx"></param>
		private void MarkSelection(System.Drawing.Graphics grfx)
		{
			// Inverts the previous selection first, which restores it, then the current one. Each
			// is inverted twice: once in the column area and once as a band of the same height in
			// the time area, so the matching time labels light up too.
			try
			{
				Rectangle mRect;
				System.Drawing.Point pt;
				pt = new System.Drawing.Point();

				if(_prevSelStartCell.Initialized)
				{
				    mRect = GetRectFromSelection(_prevSelStartCell, _prevSelEndCell);
					// GetRectFromSelection returns a rectangle relative to the column area; the
					// area's origin is added to get control coordinates.
					mRect.Y += _rectColumnArea.Y;
					mRect.X += _rectColumnArea.X;
					if(_rectColumnArea.IntersectsWith(mRect))
					{
						// CopyFromScreen takes its source point in screen coordinates. The
						// DestinationInvert raster operation inverts the destination pixels over
						// mRect.
						pt = PointToScreen(mRect.Location);
								
						grfx.CopyFromScreen(pt, mRect.Location, mRect.Size, CopyPixelOperation.DestinationInvert);
                        // The same vertical band is reused with the time area's X and width, so
                        // the row labels beside the selection are inverted as well.
                        mRect.X = _rectTimeArea.X;
						mRect.Width = _rectTimeArea.Width;
						pt = PointToScreen(mRect.Location);

						grfx.CopyFromScreen(pt, mRect.Location, mRect.Size, CopyPixelOperation.DestinationInvert);
					}
				}

				mRect = GetRectFromSelection(SelStartCell, SelEndCell);
                mRect.Y += _rectColumnArea.Y;
				mRect.X += _rectColumnArea.X;
				if(_rectColumnArea.IntersectsWith(mRect))
				{
					// If the current selection has scrolled above the column area, its top is
					// moved down to the area's top so header pixels are not inverted.
					if(mRect.Top<_rectColumnArea.Y)
						mRect.Y = _rectColumnArea.Y;

					pt = PointToScreen(mRect.Location);
					grfx.CopyFromScreen(pt, mRect.Location, mRect.Size, CopyPixelOperation.DestinationInvert);

					mRect.X = _rectTimeArea.X;
					mRect.Width = _rectTimeArea.Width;
					pt = PointToScreen(mRect.Location);

					grfx.CopyFromScreen(pt, mRect.Location, mRect.Size, CopyPixelOperation.DestinationInvert);

				}
				
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// make sure a new cell is within it boundrys
		/// </summary>
		/// <param name="_newCell"></param>
		/// <returns></returns>
		private Cell CorrectCellToGrid(Cell _newCell)
		{
			// Col is clamped to 0..Columns.Count-1; with no columns it ends at 0. The row bounds
			// _minRow and _maxRow are compared in 5-minute rows through FiveMinRow and turned back
			// into row units by dividing by TimeUnit. Example: _maxRow 288 and TimeUnit 3 give Row
			// = 287/3 = 95.
			try
			{
				if(_newCell.Col > Columns.Count-1 ) 
					_newCell.Col = Columns.Count-1;

				if(_newCell.Col <0)
					_newCell.Col = 0;

				if(_newCell.FiveMinRow < _minRow-1)
				{
					_newCell.Row = (_minRow/(int)_newCell.TimeUnit);
				}

				if(_newCell.FiveMinRow >= _maxRow)
				{
					_newCell.Row = (_maxRow-1)/(int)_newCell.TimeUnit;

				}
				
				
				return _newCell;
			}
			catch(Exception ex)
			{
				HandleError(ex);
				return _newCell;
			}
		}
		
		/// <summary>
		/// rebuilds the current selection depending on the new cell position
		/// </summary>
		/// <param name="_newCell"></param>
		/// <returns>true if the selection is different</returns>
		private bool ChangeSelection(Cell _newCell)
		{
			// Uses ActiveCell as the cursor's last position: moving past an edge pushes that edge
			// outward, and moving back inside pulls the nearer edge in. Example: rows 4..8 with
			// ActiveCell 8 and a new row 10 make End 10; with ActiveCell 4 and a new row 6, Start
			// becomes 6. The return is true whenever the cell differs from ActiveCell, even if no
			// edge moved.
			try
			{
				bool retVal = false;

				// An uninitialized cell leaves the selection and ActiveCell untouched.
				if(!_newCell.Initialized)
					return false;

				if(!_newCell.Equals(ActiveCell))
				{
					// The old edges are saved before any change so MarkSelection can invert them
					// back.
					_prevSelEndCell = SelEndCell;
					_prevSelStartCell = SelStartCell;
					retVal = true;

					if(_newCell.Row > ActiveCell.Row)
					{	//mouse down or right
						if(_newCell.Row > SelEndCell.Row)
							_selEndCell.Row = _newCell.Row;   
						else if (_newCell.Row > SelStartCell.Row)
							_selStartCell.Row = _newCell.Row;
					}
					else if(_newCell.Row < ActiveCell.Row)
					{	//mouse up or left
						if(_newCell.Row < SelStartCell.Row)
							_selStartCell.Row= _newCell.Row;
						else if(_newCell.Row <SelEndCell.Row)
							_selEndCell.Row= _newCell.Row;
					}

					if(_newCell.Col > ActiveCell.Col)
					{	//right
						
						if(_newCell.Col > SelEndCell.Col)
						{
							// Date is copied together with Col so each selection edge keeps the
							// date of its column.
							_selEndCell.Col = _newCell.Col;
							_selEndCell.Date = _newCell.Date;   
						}
						else if (_newCell.Col > SelStartCell.Col)
						{
							_selStartCell.Col = _newCell.Col;
							_selStartCell.Date = _newCell.Date;
						}
					}
					else if(_newCell.Col < ActiveCell.Col)
					{	//left
						if(_newCell.Col < SelStartCell.Col)
						{
							_selStartCell.Col= _newCell.Col;
							_selStartCell.Date = _newCell.Date;
						}
						else if(_newCell.Col <SelEndCell.Col)
						{
							_selEndCell.Col= _newCell.Col;
							_selEndCell.Date = _newCell.Date;
						}
					}
				}
				// ActiveCell is updated even when the cell did not change, so the next call
				// compares against this position.
				ActiveCell = _newCell;
				
				return retVal;
			}
			catch(Exception ex)
			{
				HandleError(ex);
				return false;
			}
		}

		#region Dispose
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			try{
				// The base is disposed first, then the _ia object, the selected-booking pen and
				// the scroll cursor; any exception goes to HandleError.
				base.Dispose(disposing);

				if(_ia != null)
					_ia.Dispose();

				_penSelectedBooking.Dispose();
				if (MyScrollCursor != null)
					MyScrollCursor.Dispose();
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
		}

		#endregion

		private void vScrollBar1_Scroll(object sender, System.Windows.Forms.ScrollEventArgs e)
		{
			// Scrolling only asks for a full repaint; positions are derived from ImageY when
			// painting.
			Invalidate();
		}
		#endregion

		#region CorB's

	
		/// <summary>
		/// gething a cell from cordinats
		/// </summary>
		/// <param name="x"></param>
		/// <param name="y"></param>
		/// <returns></returns>
		private Cell GetCellFromCordinats(int x, int y, bool Invalidate)
		{
			// Columns come in day blocks that are _colWidth*_columnsPerDay wide, followed by a
			// divider of _colDividerWidth. tmp counts the whole day blocks to the left, and the
			// remainder gives the column inside the block. Example: width 50, 2 per day, divider
			// 4, area X 60 and x 220 give tmp=160/104=1 and col=(160-104)/50+2=3.
			int row;
			int col;
			int tmp;

			if(_colWidth != 0)
			{
				tmp = x-_rectColumnArea.X;
				tmp = tmp / (_colWidth*_columnsPerDay+_colDividerWidth);
				col = (x-_rectColumnArea.X - tmp*(_colWidth*_columnsPerDay+_colDividerWidth)) / _colWidth + tmp*_columnsPerDay;
			}
			else
				col = x-_rectColumnArea.X;
						
			// ImageY is added so the row counts from the top of the scrolled content, not from the
			// visible top.
			row = (ImageY + y - _rectColumnArea.Y) / _rowHeight;

			// The 1900-01-01 date and null resource are placeholders until the column's real
			// values are copied in below.
			Cell tmpCell = new Cell(row, col, RowTime, new DateTime(1900, 1, 1), null);
            
            // With Invalidate set, or x inside _colHeaderHeight, cells off the grid are marked
            // invalid; otherwise they are clamped onto the grid by CorrectCellToGrid.
            if(Invalidate || x <= _colHeaderHeight)						
			{
				if(tmpCell.FiveMinRow >= _maxRow |
					tmpCell.FiveMinRow < _minRow-1)
					tmpCell.Invalidate();
				if(tmpCell.Col > this.Columns.Count-1 |
					tmpCell.Col < 0)
					tmpCell.Invalidate();
			}
			else
				tmpCell = this.CorrectCellToGrid(tmpCell);


			// Checks the computed col, not tmpCell.Col. A clamped cell therefore gets its resource
			// and date only if the raw column was already in range.
			if (tmpCell.Initialized && col > -1 && this.Columns.Count>col)
			{
				Column col2 = this.Columns[col];
				if(col2 != null)
				{
					tmpCell.Resource =col2.Resource;
					tmpCell.Date = col2.Date;
				}
			}

			return tmpCell;
		}

		/// <summary>
		/// Create a cell from Row and Col
		/// </summary>
		/// <param name="col"></param>
		/// <param name="row"></param>
		/// <returns></returns>
		public Cell GetCell(int col, int row)
		{
			try
			{
                // Any failure, such as a column index out of range, is caught below and turned
                // into an invalidated cell at -1,-1.
                Cell cell = new Cell(row, col, RowTime, this.Columns[col].Date, this.Columns[col].Resource);
                return cell;
			}
			catch
			{
				Cell tmpCell = new Cell(-1, -1, RowTime, new DateTime(1900, 1, 1), null );
				tmpCell.Invalidate();
				return tmpCell;
			}
		}

		/// <summary>
		/// retruns a ractangle representing a cell
		/// </summary>
		/// <param name="_cell"></param>
		/// <returns></returns>
		private Rectangle GetRectFromCell(Cell _cell)
		{
            // X is Col*_colWidth with no divider offset. Width is _colWidth-1, leaving a one-pixel
            // gap. Y steps TimeUnit 5-minute rows per row, minus the scroll offset, and the height
            // is one 5-minute row.
            Rectangle TmpRect = new Rectangle(0, 0, 1, 1);
            try
			{
                TmpRect.X = _cell.Col * (_colWidth);
				TmpRect.Width = _colWidth - 1;

                TmpRect.Y = _cell.Row * _rowHeight5 * (int)_cell.TimeUnit - ImageY; //for every 5-min-row move down 1 pixel
                TmpRect.Height = _rowHeight5;
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
				
			return TmpRect;
		
		}

		/// <summary>
		/// Find rectangle for a TimeSlot
		/// </summary>
		/// <param name="timeSlot">TimeSlot to retrieve rectangle from</param>
		/// <param name="addX">X value of offset</param>
		/// <param name="addY">Y value of offset</param>
		/// <returns></returns>
		private Rectangle GetRectangleFromTimeSlot(TimeSlot timeSlot, int addX, int addY)
		{
            // Forwards the grid's current _colWidth as the column width.
            return GetRectangleFromTimeSlot(timeSlot, addX, addY, _colWidth);
		}
		

		/// <summary>
		/// <B>OBSOLETE</B> Find rectangle for a TimeSlot
		/// </summary>
		/// <param name="timeSlot">TimeSlot to retrieve rectangle from</param>
		/// <param name="addX">X value of offset</param>
		/// <param name="addY">Y value of offset</param>
		/// <param name="colWidth">parameter phased out in new class, do not use!!!!</param>
		/// <returns></returns>
		private Rectangle GetRectangleFromTimeSlot(TimeSlot _timeSlot, int addX, int addY, int colWidth)
		{
			// RowStart and RowEnd are divided by 5 to get 5-minute rows, each _rowHeight5 pixels
			// tall. Example: RowStart 60, RowEnd 90 and _rowHeight5 6 give Y 72 and Height
			// 108-72+1=37. An unplaced slot (Col or RowStart -1) gives an empty rectangle.
			Rectangle tmpRectangle = new Rectangle(0,0,0,0);

			if(!(_timeSlot.Col == -1) && !(_timeSlot.RowStart == -1))
			{
				tmpRectangle.X = addX;
				tmpRectangle.Width = colWidth;
				tmpRectangle.Y = (_timeSlot.RowStart)*_rowHeight5 / 5;
				tmpRectangle.Height = _timeSlot.RowEnd*_rowHeight5 / 5- tmpRectangle.Y + 1;
				tmpRectangle.Y += addY;
				//for extended resource (each extension eats up part of the space)
				if(_timeSlot.TSOccurrences > 1)
				{
					// Slots sharing a column split its width by TSOccurrences, and TSPos is
					// 1-based. Example: width 100, 3 occurrences and TSPos 2 give width 33 at
					// X+33. The integer remainder is left unused.
					tmpRectangle.Width  = tmpRectangle.Width / _timeSlot.TSOccurrences;
					tmpRectangle.X = tmpRectangle.X + tmpRectangle.Width*(_timeSlot.TSPos-1); // width of normal column/number of extended columns
                }
			}
			
			return tmpRectangle;
		}

		private Rectangle GetRectangleFromPeriod(Period period, int width)
		
		{
            // X and width come from the parent timeslot. Y and height are recomputed from the
            // period's own RowStart and Duration on the same scale, without the extra pixel.
            Rectangle TmpRect = GetRectangleFromTimeSlot(period.Parent, 0, 0, width);
            try
			{
				TmpRect.Y = (period.RowStart)*_rowHeight5 / 5; // for every 5 min row move 1 row;
				TmpRect.Height = period.Duration*_rowHeight5 / 5;
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
			return TmpRect;
			
		}

		/// <summary>
		/// returns true if a booking exists in the selected area
		/// </summary>
		/// <param name="_selStartCell"></param>
		/// <param name="_selEndCell"></param>
		/// <returns></returns>
		internal bool IsBookingInSelection(Cell _selStartCell, Cell _selEndCell)
		{
			// Columns from start to end are checked inclusively, so both Col values must be valid
			// indexes. Virtual bookings are skipped, while non-Booking timeslots are always
			// tested.
			for(int i = _selStartCell.Col; i <= _selEndCell.Col; i++)
			{
                foreach (TimeSlot _booking in Columns[i].Timeslots)
                {
                    // A match is a slot that starts inside the range, ends inside it, or covers
                    // the whole range. The end test uses >, so a slot ending exactly at the
                    // selection start does not count.
                    if (_booking.GetType() != typeof(Booking) || ((Booking)_booking).Virtual == false)
                        if (_booking.StartTime >= _selStartCell.Time && _booking.StartTime <= _selEndCell.Time)
                            return true;
                        else if (_booking.EndTime > _selStartCell.Time && _booking.EndTime <= _selEndCell.Time)
                            return true;
                        else if (_booking.StartTime <= _selStartCell.Time && _booking.EndTime >= _selEndCell.Time)
                            return true;
                }
			}
			return false;
		}

		/// <summary>
		/// reurns a new TimeSlots collection containing ( the reference to ) the booking with in the supplied selection
		/// </summary>
		/// <param name="_selStartCell"></param>
		/// <param name="_selEndCell"></param>
		/// <returns></returns>
		internal TimeSlots GetTimeSlotsInSelection(Cell _selStartCell, Cell _selEndCell)
		{
			// Uses Booking as the type, which reads each column's Timeslots collection.
			return GetTimeSlotsInSelection(_selStartCell, _selEndCell, OPUS.UI.Scheduler.eBookingsType.Booking);
		}

		/// <summary>
		/// reurns a new TimeSlots collection containing ( the reference to ) TimeSlot with in the supplied selection
		/// </summary>
		/// <param name="_selStartCell">TL coordinate</param>
		/// <param name="_selEndCell">BR cooridinate</param>
		/// <param name="bookingType">Type of timeslot</param>
		/// <returns></returns>
		internal TimeSlots GetTimeSlotsInSelection(Cell _selStartCell, Cell _selEndCell, eBookingsType bookingType)
		{
			TimeSlots tmpTimeSlots = new TimeSlots();
			TimeSlots sourceTimeSlot;
			

			// Same overlap rules as IsBookingInSelection, but the third case needs EndTime
			// strictly after the end cell's time. The source collection is chosen per column by
			// bookingType, and ScheduleBookings falls to the default Timeslots.
			for(int i = _selStartCell.Col; i <= _selEndCell.Col; i++)
			{
				switch(bookingType)
				{
					case eBookingsType.Booking:
						sourceTimeSlot = this.Columns[i].Timeslots;
						break;
					case eBookingsType.WorkingHour:
						sourceTimeSlot = this.Columns[i].WorkingHours;
						break;
					case eBookingsType.PreBlock:
						sourceTimeSlot = this.Columns[i].PreBlocks;
						break;
					default:
						sourceTimeSlot = this.Columns[i].Timeslots;
						break;
				}
				foreach (TimeSlot _timeSlot in sourceTimeSlot)
				{
					if (_timeSlot.StartTime >= _selStartCell.Time && _timeSlot.StartTime <= _selEndCell.Time)
					{
						// The Contains check keeps a timeslot from being added twice when it is
						// reached through more than one column.
						if(!tmpTimeSlots.Contains(_timeSlot))
							tmpTimeSlots.Add(_timeSlot);
					}
					else if (_timeSlot.EndTime > _selStartCell.Time && _timeSlot.EndTime <= _selEndCell.Time)
					{
						if(!tmpTimeSlots.Contains(_timeSlot))
							tmpTimeSlots.Add(_timeSlot);
					}
			
					else if (_timeSlot.StartTime <= _selStartCell.Time && _timeSlot.EndTime > _selEndCell.Time)
					{
						if(!tmpTimeSlots.Contains(_timeSlot))
							tmpTimeSlots.Add(_timeSlot);
					}
					
				}
			}
			return tmpTimeSlots;
		}

		private PreBlock GetPreBlockFromXY(int x, int y)
		{
			PreBlock selPreBlock =  null;
			// The column is found without clamping, so points outside the grid give an
			// out-of-range column and null.
			int col = GetCellFromCordinats(x, y, true).Col;
			if(col < this._columns.Count && col >= 0)
			{
				foreach (PreBlock _timeSlot in this._columns[col].PreBlocks)
				{
					Rectangle tmpRect = GetRectangleFromTimeSlot(_timeSlot, _columns[col].Rect.X, -this.ImageY + _columns[col].Rect.Y);
					// The loop does not stop at a hit, so with overlapping preblocks the last
					// match in the collection wins.
					if (tmpRect.Contains(x, y))
					{
						selPreBlock = _timeSlot;
					}
				}
				return selPreBlock;
			}
			return null;
		}


		/// <summary>
		/// returns the rectangle covered by the selection
		/// </summary>
		/// <param name="_startCell"></param>
		/// <param name="_endCell"></param>
		/// <returns></returns>
		private Rectangle GetRectFromSelection(Cell _startCell, Cell _endCell)
		{
			// X adds one divider for each completed day before the column. Example: col 3, 2 per
			// day, width 50, divider 4 gives X 154. Height example with TimeUnit 1, ImageY 0,
			// _rowHeight5 6, rows 2..4: Y 12 and Height 24-12+6+1=19. Both rows use the start
			// cell's TimeUnit.
			Rectangle TmpRect = new Rectangle(0, 0, 0, 0);

			try
			{
				// An uninitialized start cell (-1) gives an empty rectangle, which never
				// intersects the column area in MarkSelection.
				if(!(_startCell.Col == -1) && !(_startCell.Row == -1))				//_startCell.Initialized
				{
					TmpRect.X = (_startCell.Col) * (_colWidth) + _colDividerWidth * (_startCell.Col / _columnsPerDay);
					TmpRect.Width = _endCell.Col * (_colWidth) + _colDividerWidth * (_endCell.Col /_columnsPerDay) + _colWidth - TmpRect.X;

					TmpRect.Y = (_startCell.Row) * _rowHeight5*(int)_startCell.TimeUnit  - ImageY;
					TmpRect.Height = (_endCell.Row) * _rowHeight5*(int)_startCell.TimeUnit - (ImageY + TmpRect.Y) + (_rowHeight5*(int)_startCell.TimeUnit) + 1;
				}
				return TmpRect;
			}
			catch(Exception ex)
			{
				HandleError(ex);
				return TmpRect;
			}
		}

		#endregion

		#region Editors
		/// <summary>
		/// eventHandler for leave event of bookingeditor
		/// used for updating/cancel Booking comment text
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void txtBooking_Leave(object sender, System.EventArgs e)
		{
			try
			{
				// The editor's Tag holds the booking being edited. The text is written back, edit
				// mode is cleared and TimeSlotTextEditCompleted is raised. Tag is then cleared, so
				// a second Leave only hides the box.
				if(((TextBox)sender).Tag!= null)
				{
					Booking _booking = (Booking)((TextBox)sender).Tag;
					_booking.Description = ((TextBox)sender).Text;
					_booking.IsInEditMode = false;
					if (this.TimeSlotTextEditCompleted != null)
						TimeSlotTextEditCompleted(this, new OpusAppEventArgs(_booking));
					this.Invalidate();

				}
				((TextBox)sender).Visible = false;
				((TextBox)sender).Tag = null;

			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion
		#region public Methods

		/// <summary>
		/// Invokes when drag with timeslot started or stoppt outside controller
		/// </summary>
		public void ActivateDragFromOutside(TimeSlot timeslot, Column column, bool moveAllDay)
		{
			// The source timeslot is drawn gray-transparent while a clone serves as the drag
			// image. The clone's Selected, TSOccurrences and TSPos are reset so it is drawn
			// unselected at full column width. CancelDragFromOutside restores the source.
			MyNormalCursor = new Cursor(this.GetType(), "SchedulerControl.Images.MovingTruck.CUR");
			_dragType = DragType.dtOutsideBooking;
			Cursor.Current = MyNormalCursor;
			if (timeslot != null)
			{
				_dragOutSideSourceTimeSlot = timeslot; //save original timeslot id
				timeslot.Style = eDrawingStyle.dsGrayTransparent;
				_dragTimeSlot = (TimeSlot)timeslot.Clone();
				_dragTimeSlot.Selected = false;
				_dragTimeSlot.TSOccurrences = 1;
				_dragTimeSlot.TSPos = 1;
			}
			else
			{
				_dragTimeSlot = null;
			}
			// The event args are built with an empty Cell; they keep the original column, employee
			// and business IDs, and the all-day flag if requested.
			_dragFromOutsideEventArgs = new OpusAppDropEventArgs(DragType.dtOutsideBooking, timeslot, _dragTimeSlot, new Cell());
			_dragFromOutsideEventArgs.OriginalColumn = column;
			if (_dragTimeSlot != null)
			{
				_dragFromOutsideEventArgs.OriginalEmployeeID = _dragTimeSlot.RespEmployeeID;
				_dragFromOutsideEventArgs.OriginalBusinessID = _dragTimeSlot.BusinessID;
			}
			if(moveAllDay) _dragFromOutsideEventArgs.IsAllDay = true;
		}

		/// <summary>
		/// To be invoked if drag wasn't completed for whatever reason. Resets all, shows the truck again.
		/// </summary>
		public void CancelDragFromOutside()
		{
			// Undoes ActivateDragFromOutside: the source gets its solid style back, the drag state
			// is cleared and the default cursor returns. It does nothing harmful if no drag is
			// active.
			if(_dragOutSideSourceTimeSlot != null) //restore sourcetimeslot if dragged outside controller
				_dragOutSideSourceTimeSlot.Style = eDrawingStyle.dsSolid;
			
			_dragType = DragType.dtNone;
			Cursor.Current = Cursors.Default;
			if (_dragTimeSlot != null)
				_dragTimeSlot.Style = eDrawingStyle.dsSolid;
			_dragTimeSlot = null;
			_dragOutSideSourceTimeSlot = null;
		}

		/// <summary>
		/// Binds the timeslot collection matching the current content type and rebinds the columns
		/// </summary>
		public void SwitchTimeSlotView()
		{
			// _timeSlotsContains chooses which collection becomes _timeSlots: working hours,
			// preblocks, or bookings for ScheduleBookings. Any other value is set to Booking with
			// bookings. The columns are then rebound.
			if (_timeSlotsContains == eBookingsType.WorkingHour)
			{
				_timeSlotsContains = eBookingsType.WorkingHour;
				_timeSlots = _workingHours;
			}
			else if (_timeSlotsContains == eBookingsType.PreBlock)
			{
				_timeSlotsContains = eBookingsType.PreBlock;
				this._timeSlots = this._preBlocks;
			}
            else if(_timeSlotsContains == eBookingsType.ScheduleBookings)
            {
                _timeSlotsContains = eBookingsType.ScheduleBookings;
                this._timeSlots = this._bookings;
            }
			else
			{
				_timeSlotsContains = eBookingsType.Booking;
				this._timeSlots = this._bookings;
			}
			RebindDataToColumns();
		}

		/// <summary>
		/// Warns if a booking lies outside the displayed hours or on a hidden day
		/// </summary>
		public void ShowWarningIfBookingIsOutsideView()
		{
			// Only bookings with a positive ID are checked. The loop breaks at the first hit, so
			// at most one warning appears per call.
			if(!WarningIfAppmtOutsideView)
				return;
			foreach(Booking b in  _bookings)
			{
				if (b.ID > 0)
				{
					// A booking starting at or after _maxTime, or ending at or before _minTime,
					// lies outside the shown hours.
					if (b.StartTime >= _maxTime || b.EndTime <= _minTime)
					{
						UI.General.UserMessage.ShowWarning(Properties.Resources.frmBooking_WarningBookingsOutsideDisplayedView); 
						break;
					}
					else if (IsMissingDay(b.Date))
					{
                        UI.General.UserMessage.ShowWarning(Properties.Resources.frmBooking_WarningBookingsOnHiddenDays); 
						break;
					}
				}

			}
		}

		#endregion

		#region helper functions for ShowWarningIfBookingIsOutsideView
		/// <summary>
		/// Get max date from collection of Columns
		/// </summary>
		/// <returns></returns>
		private DateTime GetMaxDate()
		{
			// Columns[0] is read first, so the grid must have at least one column.
			DateTime tmpDate = this.Columns[0].Date;
			foreach(Column col in this.Columns )
			{
				if(col.Date > tmpDate)
				{
					tmpDate = col.Date;
				}
			}
			return tmpDate;
		}

		/// <summary>
		/// Get min date from collection of Columns
		/// </summary>
		/// <returns></returns>
		private DateTime GetMinDate()
		{
			DateTime tmpDate = this.Columns[0].Date;
			foreach(Column col in this.Columns )
			{
				if(col.Date < tmpDate)
				{
					tmpDate = col.Date;
				}
			}
			return tmpDate;
		}

		/// <summary>
		/// True if booking is on a hidden day
		/// </summary>
		/// <param name="bookingDate"></param>
		/// <returns></returns>
		private bool IsMissingDay(DateTime bookingDate)
		{
			// Dates outside the shown columns' range count as not missing, because only days
			// between the first and last column can be hidden ones.
			DateTime minDate = GetMinDate();
			DateTime maxDate = GetMaxDate();

			//false if booking is not between start and endday. We dont know if hidden days are weekend days.
			if (bookingDate.Date < minDate|| bookingDate.Date > maxDate)
				return false;
			//look for day in columns, if found return false, else return true
			foreach(Column col in this.Columns)
			{
				if(col.Date== bookingDate.Date)
					return false;
			}
			return true;
		}
		#endregion
		#region privatemethods

		private void ResizeEditorToTimeSlot(TextBox txtBox, TimeSlot selTimeSlot)
		{			
			try
			{
				// Uses the same rectangle as the hit test, so the editor sits exactly over the
				// drawn timeslot, shifted by the scroll offset.
				Rectangle r = GetRectangleFromTimeSlot(selTimeSlot, selTimeSlot.Column.Rect.X, -this.ImageY + selTimeSlot.Column.Rect.Y);

                txtBox.Left = r.Left;
				txtBox.Top = r.Top;
				txtBox.Font = this.FontBooking;
				txtBox.Width = r.Width;
				txtBox.Height = r.Height;
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
		}
		#endregion

		/// <summary>
		/// Receive first TimeSlot in x,y coordinates
		/// </summary>
		/// <param name="x"></param>
		/// <param name="y"></param>
		/// <param name="includePreblock">return preblock if no timeslot found in x,y</param>
        /// <param name="selectInSchedulerView">check if SchedulerView is in set to ServiceRequestView, if so, make sure we find right booking for SR</param>
		/// <returns></returns>
		private TimeSlot GetTimeSlotFromXY(int x, int y, bool includePreblock, bool selectInSchedulerView = false)
		{
			TimeSlot selTimeSlot = null;

			// Invalidate=true keeps out-of-grid points from being clamped onto a column.
			Cell cell = this.GetCellFromCordinats(x, y, true);
			int col = cell.Col;
            OPUS.Main.eSchedulerView schedulerView = OPUS.Main.eSchedulerView.vmNormal;


            // The view mode is only read when the parent is a frmScheduler; otherwise the normal
            // view is assumed.
            if (ParentForm.GetType() == typeof(frmScheduler))
                schedulerView = ((frmScheduler)this.ParentForm).SchedulerView;

            // In the service-request view, the first non-deleted Booking under the point whose
            // patient ActorID is 0 is returned. Otherwise the result falls back to a preblock
            // whatever includePreblock says.
            if(selectInSchedulerView && schedulerView == OPUS.Main.eSchedulerView.vmServiceRequest)
            {
                if (col < this._columns.Count && col >= 0)
                {
                    foreach (TimeSlot _tmpTimeSlot in _columns[col].Timeslots)
                    {
                        TimeSlot _timeSlot = (_tmpTimeSlot);
                        Rectangle tmpRect = GetRectangleFromTimeSlot(_timeSlot, _columns[col].Rect.X, -this.ImageY + _columns[col].Rect.Y);

                        if (tmpRect.Contains(x, y))
                        {
                            // Make sure tmpTimeSlot is a booking and not a workinghour
                            if (_tmpTimeSlot.GetType() == typeof(Booking))
                            {
                                Booking _booking = (Booking)_tmpTimeSlot;
                                int actorId = _booking.Patient.ActorID;
                                bool isDeleted = _booking.Deleted;

                                if (actorId == 0 && !isDeleted)
                                {
                                    return _tmpTimeSlot;
                                }
                            }
                        }
                    }
                }
                return GetPreBlockFromXY(x, y);
            }
            else if (col < this._columns.Count && col >= 0)
			{
				// A non-deleted Booking under the point is returned at once. Deleted bookings and
				// other timeslot types are kept as a fallback, and the last such match wins.
				foreach (TimeSlot _timeSlot in _columns[col].Timeslots)
				{
					Rectangle tmpRect = GetRectangleFromTimeSlot(_timeSlot, _columns[col].Rect.X, -this.ImageY + _columns[col].Rect.Y);
					if (tmpRect.Contains(x, y))
					{
							if (_timeSlot.GetType() == typeof(Booking))
							{
								if (!((Booking)_timeSlot).Deleted)
								{
									return _timeSlot;
								}
								else
								{
									selTimeSlot = _timeSlot;
								}
							}
							else
							{
								selTimeSlot = _timeSlot;
							}
					}
				}
            }
            // Preblocks are only looked up when no timeslot was hit and the caller asked for them.
            if (selTimeSlot == null & includePreblock == true)
            {
                selTimeSlot = this.GetPreBlockFromXY(x, y);
            }
			return selTimeSlot;
		}

		/// <summary>
		/// Returns a tooltip for a given mouse position
		/// </summary>
		/// <param name="mousePos">mouse position x and y</param>
		/// <returns>string containing a tip to show</returns>
		private string GetToolTipText(System.Drawing.Point mousePos)
		{
			// Regions are checked in order: column header, time area, footer, app header, then the
			// grid body. Header sub-areas can add several parts to one tip. The cell is clamped
			// (Invalidate=false), so header and footer lookups index a valid column.
			try
			{
				string s="";
				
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
					// Holding Ctrl skips the timeslot lookup, so the tip describes the cell only.
					selTimeSlot = null;
					//Check for timeslots
					if(Control.ModifierKeys!=Keys.Control)
					{
						selTimeSlot = this.GetTimeSlotFromXY(mousePos.X, mousePos.Y, true);
					}

					// While a timeslot is being dragged, the grid body yields no text.
					if(_dragTimeSlot != null)
						selTimeSlot = null;

					else
					{
						if(SelStartCell.Initialized) //selection in App view
						{
							// While a mouse button is held with a selection, only its time range
							// is returned. The end adds one row's length to the end cell's start,
							// for example 10:30 with TimeUnit 3 becomes 10:45. The fixed
							// 2000-01-01 date exists only to do the minute arithmetic.
							if  ((Control.MouseButtons&System.Windows.Forms.MouseButtons.Left ) == System.Windows.Forms.MouseButtons.Left || (Control.MouseButtons&System.Windows.Forms.MouseButtons.Right ) == System.Windows.Forms.MouseButtons.Right)
							{
								selTimeSlot = null;
								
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
										// The negated ID loses its last three digits to give the
										// related resource ID. For example, ID -1234005 becomes
										// "1234005" and then 1234.
										long shifter = selTimeSlot.ID*(-1);
										string idstring = shifter.ToString();
										int extendingResourceID = Convert.ToInt32(idstring.Substring(0,idstring.Length-3));
										string extendingToolTip = string.Format("{0} - {1}", selTimeSlot.StartTime.ToString(), selTimeSlot.EndTime.ToString());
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
									// A positive cost adds a line with the amount and the current
									// culture's currency symbol.
									if(((Booking)selTimeSlot).Cost > 0)
										s += string.Format("[{0}] {1}-{2}\n{3}\n{4} {5}",OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(selTimeSlot.RespEmployeeID),
											selTimeSlot.StartTime.ToString(), 
											selTimeSlot.EndTime.ToString(), 
                                            selTimeSlot.Text, 
											((Booking)selTimeSlot).Cost, 
											System.Windows.Forms.Application.CurrentCulture.NumberFormat.CurrencySymbol);
									else
									{
										string tmp = string.Format("{0} - {1}", selTimeSlot.StartTime.ToString(), selTimeSlot.EndTime.ToString());
										// When the text is just the time range, it is shown alone
										// instead of repeating the range.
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

								// In privacy mode, every occurrence of the caption is removed from
								// the built text.
								if (Privacy)
									s = selTimeSlot.Caption != "" ? s.Replace(selTimeSlot.Caption, "") : s;
							
								#endregion
								// Bookings and working hours return here without the cell lines.
								// Preblocks fall through, add a separator, and then get the cell
								// information below.
								return s;
								}
							else if (selTimeSlot is WorkingHour)
								{
									string strTmp = "";
									#region caption
									// The last line says whether the working hour accepts recalls.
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
						// Cell lines appear only when _displayToolTipColumn is set. The date and
						// time details also need _displayToolTipColumnDates.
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
				// Any failure gives an empty tip after HandleError.
				HandleError(ex);
				return "";
			}
		}
	}
}
