/*
 * Lays out and fills a scrolling, self-painted day/resource scheduler grid. The constructor sets
 * paint styles, loads a scroll cursor, builds the child scrollbar, the inline text box and the
 * timers, then calls IniGrid. IniGrid turns the control size and the header, footer and row-header
 * switches into pixel rectangles, a row height and one rectangle per column. RebindDataToColumns
 * hands the grid's time slots, working hours and pre-blocks to the columns by date and resource
 * ID, then orders each column. The paint helpers draw inside those rectangles,
 * InitializeCoordinates shifts drawing by the scroll position, and DoPage draws the selection,
 * drag and search overlays.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using log4net;
using OPUS.Global;
using OPUS.BusinessLogic;
using OPUS.UI.General;
using OPUS.UI.Scheduler.SchedulerControl;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid : ctrlBase
    {
        #region Fields

        /// <summary>
        /// A value whose byte cast is 0 makes IniGrid auto-fit _rowHeight to the available height;
        /// any other value leaves _rowHeight as set.
        /// </summary>
        private eRowHeight _rowHeightIndex = eRowHeight.height1;
        /// <summary>
        /// Cast to int, this is the divisor that turns _rowHeight into pixels per base row
        /// (_rowHeight5) and the multiplier that turns visible rows into scroll steps.
        /// </summary>
        private eTimeUnit _rowTime = eTimeUnit.minutes10;

        private eDateHeaderType _dateHeaderType = eDateHeaderType.Date;

        private System.Drawing.Font _fontBooking = new System.Drawing.Font("Arial", 8, GraphicsUnit.Point);
        private System.Drawing.Font _fontHeader = new System.Drawing.Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Point);
        private BorderStyle _borderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
        private string _caption = "";

        private Time _minTime = new Time(8, 00);
        private Time _maxTime = new Time(20, 00);

        /// <summary>
        /// _maxRow - _minRow + 1 is the base-row count (288 by default) used by the auto-fit loops
        /// and by the scrollbar visibility test; it matches the scrollbar's 1..288 range.
        /// </summary>
        private int _minRow = 1;
        private int _maxRow = 288; //1 .. 288 pro rowUnit = 5;

        private bool _allowDrag = true;
        /// <summary>
        /// Public and created up front with the outside-booking drag type and an empty Cell, so it
        /// holds a usable value before any external drag fills it.
        /// </summary>
        public OpusAppDropEventArgs _dragFromOutsideEventArgs = new OpusAppDropEventArgs(DragType.dtOutsideBooking, null, null, new Cell());

        private bool _displayColumnHeader = true;
        private bool _displayNotificationHeader = true;
        private bool _displayResourceHeader = true;
        private bool _displayRowHeader = true;
        private bool _displayIconsOnBooking = true; // Icons visibility
        private int _millisecondsToStartDrag = 500;
        private eBookingsType _timeSlotsContains = eBookingsType.Booking;

        private System.Drawing.Pen _penSelectedBooking = new Pen(Color.Blue, 3);

        private byte _rowHeight = 6;  //Representuje výšku v pixelech pro timeunit
        private byte _rowHeight5 = 3;//Representuje výšku v pixelech pro timeunit.mins5
        /// <summary>
        /// Column rectangles are _rowHeight * _rowsInDay pixels tall, so this and _rowHeight
        /// together set the scrollable height of a column.
        /// </summary>
        private short _rowsInDay = 144;
        /// <summary>
        /// IniGrid overwrites this with 0, 20, 40 or 60: one 20-pixel row each for the date,
        /// notification and resource headers that are shown.
        /// </summary>
        private int _colHeaderHeight = 75;
        private int _rowHeaderWidth = 50;
        /// <summary>
        /// Pixel gap inserted before the first column of each day after the first, so days are
        /// visibly separated.
        /// </summary>
        private byte _colDividerWidth = 4;

        /// <summary>
        /// These 1x1 rectangles are placeholders; IniGrid gives them real positions once the
        /// control has a size and columns.
        /// </summary>
        private System.Drawing.Rectangle _rectColumnArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectTimeArea = new System.Drawing.Rectangle(0, 0, 1, 1);

        private System.Drawing.Rectangle _rectColumnHeaderArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectColumnDateHeaderArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectColumnResourceHeaderArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectColumnNotificationHeaderArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectAppHeaderArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectColumnFooter = new System.Drawing.Rectangle(0, 0, 1, 1);

        /// <summary>
        /// Read once when the control is created, so later changes to the system hover size are not
        /// picked up.
        /// </summary>
        private System.Drawing.Size hoverSize = SystemInformation.MouseHoverSize;

        #endregion Fields

        #region Constructor
        public OpusAppGrid()
        {
            // SupportsTransparentBackColor must be on before BackColor is set to Transparent, or
            // the setter throws; InitializeComponent later sets BackColor to SystemColors.Control,
            // so that is the value the control ends up with.
            this.SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            this.BackColor = System.Drawing.Color.Transparent;
            SetStyle(System.Windows.Forms.ControlStyles.DoubleBuffer, true);
            SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            SetStyle(System.Windows.Forms.ControlStyles.UserPaint, true);
            SetStyle(System.Windows.Forms.ControlStyles.Selectable, true);

            try
            {
                // Loads the cursor from a manifest resource resolved against this type; any
                // failure leaves the plain default cursor, so a missing resource never stops
                // construction.
                MyScrollCursor = new Cursor(this.GetType(), "SchedulerControl.Images.Scroll.CUR");
            }
            catch
            {
                MyScrollCursor = Cursors.Default;
            }

            // InitializeComponent must run first because IniGrid reads vScrollBar1.Width and sets
            // its LargeChange, Value and Visible.
            InitializeComponent();
            IniGrid();

            // Repaints the whole control on every resize, since all layout rectangles depend on
            // Width and Height.
            this.ResizeRedraw = true;
        }

        #endregion Constructor

        #region OnVisible

        /// <summary>
        /// Creates the vertical scrollbar (hidden, range 1..288), the hidden multiline booking
        /// editor that reacts to Leave, and three timers that stay disabled here: tooltip at 5 s,
        /// refresh at 30 s and hover at the default interval. It also sets a 2-pixel padding that
        /// matches the +2 offsets used by IniGrid.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.vScrollBar1 = new System.Windows.Forms.VScrollBar();
            this.txtBooking = new OPUS.UI.General.OpusTextBox();
            this.timerToolTip = new System.Windows.Forms.Timer(this.components);
            this.timerRefresh = new System.Windows.Forms.Timer(this.components);
            this.timerHover = new System.Windows.Forms.Timer(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // vScrollBar1
            // 
            this.vScrollBar1.Dock = System.Windows.Forms.DockStyle.Right;
            this.vScrollBar1.LargeChange = 12;
            this.vScrollBar1.Location = new System.Drawing.Point(566, 2);
            this.vScrollBar1.Maximum = 288;
            this.vScrollBar1.Minimum = 1;
            this.vScrollBar1.Name = "vScrollBar1";
            this.vScrollBar1.Size = new System.Drawing.Size(16, 356);
            this.vScrollBar1.SmallChange = 6;
            this.vScrollBar1.TabIndex = 0;
            this.vScrollBar1.Value = 50;
            this.vScrollBar1.Visible = false;
            this.vScrollBar1.VisibleChanged += new System.EventHandler(this.vScrollBar1_VisibleChanged);
            this.vScrollBar1.Scroll += new System.Windows.Forms.ScrollEventHandler(this.vScrollBar1_Scroll);
            // 
            // txtBooking
            // 
            this.errorProvider.SetAllowEmpty(this.txtBooking, true);
            this.txtBooking.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.txtBooking.BackColor = System.Drawing.SystemColors.Info;
            this.txtBooking.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.errorProvider.SetFieldType(this.txtBooking, OPUS.UI.General.FieldType.TextField);
            this.txtBooking.Location = new System.Drawing.Point(232, 168);
            this.errorProvider.SetMaxSize(this.txtBooking, 0);
            this.errorProvider.SetMinSize(this.txtBooking, 0);
            this.txtBooking.Multiline = true;
            this.txtBooking.Name = "txtBooking";
            this.txtBooking.Size = new System.Drawing.Size(152, 88);
            this.txtBooking.TabIndex = 1;
            this.txtBooking.Visible = false;
            this.txtBooking.Leave += new System.EventHandler(this.txtBooking_Leave);
            // 
            // timerToolTip
            // 
            this.timerToolTip.Interval = 5000;
            this.timerToolTip.Tick += new System.EventHandler(this.timerToolTip_Tick);
            // 
            // timerRefresh
            // 
            this.timerRefresh.Interval = 30000;
            this.timerRefresh.Tick += new System.EventHandler(this.timerRefresh_Tick);
            // 
            // timerHover
            // 
            this.timerHover.Tick += new System.EventHandler(this.timerHover_Tick);
            // 
            // OpusAppGrid
            // 
            this.AccessibleRole = System.Windows.Forms.AccessibleRole.List;
            this.AllowDrop = true;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.Controls.Add(this.txtBooking);
            this.Controls.Add(this.vScrollBar1);
            this.DoubleBuffered = true;
            this.Name = "OpusAppGrid";
            this.Padding = new System.Windows.Forms.Padding(2);
            this.Size = new System.Drawing.Size(584, 360);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }


        #endregion OnVisible

        #region Methods

        /// <summary>
        /// Subscribers to TimeSlotSelected run before the grid scrolls to the slot, so they see the
        /// old TopRow.
        /// </summary>
        private void DoTimeSlotSelected(object sender, OpusAppMouseEventArgs e)
        {
            if (TimeSlotSelected != null)
            {
                TimeSlotSelected(sender, e);
            }
            GoToTimeSlot(e.TimeSlot);
        }

        /// <summary>
        /// Booking and ScheduleBookings modes rebuild bookings, working hours and pre-blocks; any
        /// other mode rebuilds only the time slots and leaves each column's working hours and
        /// pre-blocks as they were. Refresh repaints synchronously afterwards.
        /// </summary>
        public void RebindDataToColumns()
        {
            if (this._timeSlotsContains == eBookingsType.Booking || this._timeSlotsContains == eBookingsType.ScheduleBookings)
            {
                IniColumnsTimeslots();
                IniColumnsWorkingHours();
                IniColumnsPreBlock();
            }
            else
            {
                IniColumnsTimeslots();
            }
            this.Refresh();
        }

        public void GoToTimeSlot(TimeSlot timeslot)
        {
            // Row positions in a slot are divided by 5 and shifted by 1 to compare with TopRow;
            // for example RowStart 100 gives 21, so a TopRow of 30 scrolls up to 21 and the slot's
            // start becomes the first visible row.
            if (this.TopRow > (timeslot.RowStart / 5) + 1)
            {
                this.TopRow = (timeslot.RowStart / 5) + 1;
            }
            else if ((_rectColumnArea.Height / _rowHeight * (int)this.RowTime) + this.TopRow < (timeslot.RowEnd / 5) + 1)
            {
                //Booking is out of view. Lets position it top
                this.TopRow = (timeslot.RowEnd / 5) + 1 - (_rectColumnArea.Height / _rowHeight * (int)this.RowTime);
            }

            this.Refresh();
        }

        /// <summary>
        /// Rebuilds every column's pre-block list from _preBlocks; with _preBlocks null the lists
        /// are only cleared and not reordered.
        /// </summary>
        private void IniColumnsPreBlock()
        {
            //Clean Up before Ini
            foreach (Column col in this.Columns)
            {
                col.PreBlocks.Clear();
            }

            if (this._preBlocks != null)
            {
                foreach (TimeSlot ts in this._preBlocks)
                {
                    // When personal bookings are hidden the employee flag starts true, so the
                    // column scan below stops at the first special-resource match; when shown, it
                    // also has to pass an employee column of that date before it can stop.
                    bool _isEmployeeResourceAssigned = !_showPersonalAppBook;
                    bool _isSpecialResource = false;

                    // The scan continues until both flags are set or the columns run out, so one
                    // pre-block can be added to several columns only when they are reached before
                    // both flags are set.
                    for (int x = 0; (!_isSpecialResource || (!_isEmployeeResourceAssigned)) && x < this.Columns.Count; x++)
                    {
                        Column col = this.Columns[x];

                        if (TimeSlots.CompareDate(ts.Date, col.Date))
                        {
                            // A pre-block whose Resource is null is never added: employee columns
                            // skip it and the special-resource branch requires a non-null
                            // Resource.
                            if (col.IsEmployee) //Employee -> Add all employee PreBlocks for selected day
                            {
                                _isEmployeeResourceAssigned = true;
                                //assigment just for particular employee for the column
                                if (ts.Resource != null)
                                {
                                    if (ts.Resource.ID == col.Resource.ID)
                                    {
                                        col.PreBlocks.Add(ts, false);
                                    }

                                    //Resource ID = 0  - assigment for special resource for all employee
                                    if (ts.Resource.ID == 0)
                                    {
                                        _isSpecialResource = true; //breaks loop
                                    }
                                }


                            }
                            else //Special Resource -> Add PreBlocks just for the right resource
                            // Resource ID = 0 - no Resource assigned for Prblock
                            if (ts.Resource != null && ts.Resource.ID != 0 && ts.Resource.ID == col.Resource.ID)
                            {
                                _isSpecialResource = true; //breaks loop
                                col.PreBlocks.Add(ts, false);
                            }
                        }
                    }
                }

                //Order
                foreach (Column col in this.Columns)
                {
                    // Ordering runs only after all pre-blocks are placed, so each column is sorted
                    // once.
                    col.OrderPreBlock(col.PreBlocks);
                }
            }
        }

        /// <summary>
        /// Same distribution rules as IniColumnsPreBlock, applied to _workingHours; here Resource
        /// is read without a null test, so every working-hour slot must carry a Resource.
        /// </summary>
        private void IniColumnsWorkingHours()
        {
            //Clean Up before Ini
            foreach (Column col in this.Columns)
            {
                col.WorkingHours.Clear();
            }

            if (this._workingHours != null)
            {
                foreach (TimeSlot ts in this._workingHours)
                {
                    bool _isEmployeeResourceAssigned = !_showPersonalAppBook;
                    bool _isSpecialResource = false;
                    // Ends once both the special-resource flag and the employee flag are set, as
                    // in the pre-block scan.
                    for (int x = 0; (!_isSpecialResource || (!_isEmployeeResourceAssigned)) && x < this.Columns.Count; x++)
                    {
                        Column col = this.Columns[x];

                        if (TimeSlots.CompareDate(ts.Date, col.Date))
                        {
                            if (col.IsEmployee) //Employee -> Add all employee working hours for selected day
                            {
                                _isEmployeeResourceAssigned = true;
                                //assigment just for particular employee for the column
                                if (ts.Resource.ID == col.Resource.ID)
                                {
                                    col.WorkingHours.Add(ts, false);
                                }

                                //Resource ID = 0  - assigment for special resource for all employee
                                if (ts.Resource.ID == 0)
                                {
                                    _isSpecialResource = true; //breaks loop
                                }
                            }
                            else //Special Resource -> Add working hours just for the right resource
                            // Resource ID = 0 - no Resource assigned
                            if (ts.Resource.ID != 0 && ts.Resource.ID == col.Resource.ID)
                            {
                                _isSpecialResource = true; //breaks loop
                                col.WorkingHours.Add(ts, false);
                            }
                        }
                    }
                }

                //Order
                foreach (Column col in this.Columns)
                {
                    col.OrderWorkingHour(col.WorkingHours);
                }
            }

        }

        /// <summary>
        /// Puts each slot from _timeSlots into the first column with the same date and resource ID,
        /// restores selection state and adds virtual copies of personal bookings. Clearing
        /// SearchBooking means DoPage paints no search highlight until it is set again.
        /// </summary>
        private void IniColumnsTimeslots()
        {
            //Clean Up before Ini
            foreach (Column col in this.Columns)
            {
                col.Timeslots.Clear();
            }
            SearchBooking = null;

            //Backup SelectedTimeSlots and refresh from _timeSlots List
            TimeSlots selectedTimeSlots = this.SelectedTimeSlots;
            // The local reference is taken before the list behind SelectedTimeSlots is cleared;
            // below, matching slots are added back to both.
            this.SelectedTimeSlots.Clear();

            foreach (TimeSlot ts in this._timeSlots)
            {
                bool _isValid = false;
                // Stops at the first column that matches, so each slot is placed in at most one
                // real column; a slot with no matching date and resource ends up in none.
                for (int x = 0; !_isValid && x < this.Columns.Count; x++)
                {
                    Column col = this.Columns[x];

                    if (TimeSlots.CompareDate(ts.Date, col.Date) && ts.Resource.ID == col.Resource.ID)
                    {
                        _isValid = true;
                        col.Timeslots.Add(ts, false);

                        bool _isReselect = false;
                        for (int y = 0; !_isReselect && y < selectedTimeSlots.Count; y++)
                        {
                            // Every entry in the selection list is cast to Booking, so the list
                            // may hold only Booking objects.
                            Booking selTimeslot = (Booking)selectedTimeSlots[y];

                            if (selTimeslot.BookingID == ts.ID)
                            {
                                // A found match is removed and ends the inner loop; if the new
                                // slot is still Selected, that same object goes back into both
                                // selection lists, so the selection and the column share one
                                // instance.
                                if (selectedTimeSlots.GetByID(selTimeslot.BookingID) != null) //Exist
                                {
                                    _isReselect = true;
                                    selectedTimeSlots.Remove(selTimeslot.BookingID);
                                }
                                //Save As Selected
                                if (ts.Selected)
                                {
                                    selectedTimeSlots.Add(ts); // TimeSlots and Columns link to same object
                                    this.SelectedTimeSlots.Add(ts, false);
                                }
                            }
                        }
                    }
                }

                //Constraint for SchedulerMode and ShowPersonalBooking -> view personal book in each resources
                if (this.ShowPersonalBookingsInResources && this._timeSlotsContains == eBookingsType.Booking && ts.Resource.Virtual &&
                            ts.ID > 0)
                {
                    
                    foreach (Column col in this.Columns)
                    {
                        // && binds tighter than ||, so the test reads ValidFor 2, or ValidFor 3
                        // while Busy; the target column must be a non-virtual resource on the same
                        // date whose ActiveEmployeeWorksAtResource is true.
                        if (TimeSlots.CompareDate(ts.Date, col.Date) &&
                            !col.Resource.Virtual && col.Resource.ActiveEmployeeWorksAtResource && (((Booking)ts).ValidFor == 2 || ((Booking)ts).ValidFor == 3 && ((Booking)ts).Busy))
                        {
                            //Clone virtual object
                            Booking vitrualBook = (Booking)ts.Clone();
                            // Example: booking ID 42 in column 3 becomes -42000 + 3 = -41997; the
                            // result is negative, so it cannot clash with real IDs, and it differs
                            // for each (ID, column) pair while column indexes stay below 1000.
                            vitrualBook.ID = (vitrualBook.ID * -1000) + col.Col; //Unique ID - virtual
                            vitrualBook.Resource = col.Resource;
                            vitrualBook.Virtual = true;
                            // The clone keeps a link to the real booking, so code that handles the
                            // copy can get back to the source.
                            vitrualBook.OriginalBooking = ts;
                            col.Timeslots.Add(vitrualBook, false);
                        }
                    }
                }
            }

            //Order - BookingFilter.Bookings and BookingFilter.DeletedBookings
            foreach (Column col in this.Columns)
            {
                // Each column is ordered twice, once with the active-booking view and once with
                // the deleted-booking view, so both sets get arranged.
                col.Timeslots.Filter = TimeSlots.BookingFilter.Bookings;
                col.OrderBookings(col.Timeslots);
                col.Timeslots.Filter = TimeSlots.BookingFilter.DeletedBookings;
                col.OrderBookings(col.Timeslots);
                // Filter goes back to the column's current FilterInUse; SetFilterInUseOnColumns
                // then sets FilterInUse, not Filter, to the grid's value.
                col.Timeslots.Filter = col.Timeslots.FilterInUse;
            }

            SetFilterInUseOnColumns();
        }

        private void SetFilterInUseOnColumns()
        {
            foreach (Column col in this.Columns)
            {
                col.Timeslots.FilterInUse = this.FilterInUse;
            }
        }

        /// <summary>
        /// Does nothing while the control has zero width or height or has no columns, and
        /// _ControlIsInitialized is set only after a full pass, so callers can tell whether the
        /// rectangles are real.
        /// </summary>
        private void IniGrid()
        {
            int headerRowHeight = 20;

            if (this.Width == 0 || this.Height == 0)
            {
                return;
            }

            if (this.Columns.Count > 0)
            {
                //Column Header
                if (!_displayColumnHeader)
                {
                    _colHeaderHeight = 0;
                }
                else
                {
                    _colHeaderHeight = 0;
                    if (DateHeaderType != eDateHeaderType.NonDisplayable)
                    {
                        _colHeaderHeight += headerRowHeight;  //Date Row
                    }
                    if (DisplayNotificationHeader)
                    {
                        _colHeaderHeight += headerRowHeight;  //Notification Row
                    }
                    if (DisplayResourceHeader)
                    {
                        _colHeaderHeight += headerRowHeight;  //Resource Row
                    }
                }


                if (!_displayRowHeader)
                {
                    _rowHeaderWidth = 0;
                }
                else
                {
                    _rowHeaderWidth = 50;
                }

                //Column Footer
                if (!_displayColumnFooter)
                {
                    _rectColumnFooter.Height = 0;
                }
                else
                {
                    _rectColumnFooter.Height = 20;
                }
                // The footer width always subtracts the scrollbar width, even when the scrollbar
                // ends up hidden.
                _rectColumnFooter.Width = this.Width - this._rowHeaderWidth - this.vScrollBar1.Width - 4;


                //Calc hiegh
                this._rectColumnArea.Height = this.Height - this._colHeaderHeight - this._rectColumnFooter.Height;

                if ((byte)_rowHeightIndex == 0)
                {
                    // The first term is the pixel height of all rows and the second adds one more
                    // pixel per row, so growth stops before the rows fill the area; growth is
                    // capped below 240. Example with a unit value of 2, 288 rows and 1500 pixels:
                    // 6 gives 864+288=1152, 8 gives 1440, 10 gives 1728, so it stops at 10.
                    while (((this._maxRow - this._minRow + 1) * (this._rowHeight / (int)this._rowTime) + (this._maxRow - this._minRow + 1) * (byte)this._rowTime / (int)this._rowTime < this._rectColumnArea.Height) && (this._rowHeight < 240)) // 5 řádků + rezerva na 50 minut
                    {
                        this._rowHeight += (byte)this._rowTime;
                    }

                    // Shrinks in unit steps while the rows no longer fit, but never to one unit or
                    // less. In the example 288*5=1440 fits in 1500, so 10 stays.
                    while (((this._maxRow - this._minRow + 1) * (this._rowHeight / (int)this._rowTime) > this._rectColumnArea.Height) && (this._rowHeight > (byte)this._rowTime))
                    {
                        this._rowHeight -= (byte)this._rowTime;
                    }
                }

                // Pixels per base row, used by the scroll translation and by the scrollbar
                // visibility test below.
                this._rowHeight5 = (byte)(_rowHeight / (int)RowTime);

                // Base rows visible in the area, counted from Height minus the header only, so the
                // footer height is not subtracted here.
                this.vScrollBar1.LargeChange = (Height-_colHeaderHeight)/_rowHeight*(int)this.RowTime;

                // A WinForms scrollbar can only reach Maximum - LargeChange + 1 by user input, so
                // the value is clamped there after LargeChange changes.
                if (this.vScrollBar1.Value > this.vScrollBar1.Maximum - this.vScrollBar1.LargeChange)
                {
                    this.vScrollBar1.Value = this.vScrollBar1.Maximum - this.vScrollBar1.LargeChange + 1;
                }

                // When all rows fit, the scrollbar is hidden and the column area takes its width
                // back.
                if ((_maxRow - _minRow + 1) * _rowHeight5 < _rectColumnArea.Height)
                {
                    vScrollBar1.Visible = false;
                    _rectColumnArea.Width = Width - _rowHeaderWidth-4;
                }
                else
                {
                    vScrollBar1.Visible = true;
                    _rectColumnArea.Width = Width - _rowHeaderWidth - vScrollBar1.Width-4;
                }

                // The +3 and +2 offsets clear the 2-pixel padding and the row header edge.
                _rectColumnArea.X = _rowHeaderWidth+3;
                _rectColumnArea.Y = +_colHeaderHeight+2;
                _rectTimeArea.Width = _rowHeaderWidth;
                _rectTimeArea.Height = _rectColumnArea.Height;
                _rectTimeArea.X = 2;
                _rectTimeArea.Y = _colHeaderHeight + 2;

                _rectColumnFooter.X = _rectColumnArea.X;
                _rectColumnFooter.Y = _rectColumnArea.Y + _rectColumnArea.Height;

                //Header Area
                _rectAppHeaderArea.Width = _rowHeaderWidth;
                _rectAppHeaderArea.Height = _colHeaderHeight;
                _rectAppHeaderArea.X = 0;
                _rectAppHeaderArea.Y = 0;

                _rectColumnHeaderArea.Width = Width - _rowHeaderWidth - vScrollBar1.Width - 4;
                _rectColumnHeaderArea.Height = _colHeaderHeight;
                _rectColumnHeaderArea.X = _rowHeaderWidth + 1;
                _rectColumnHeaderArea.Y = 0;

                _rectColumnDateHeaderArea.Width = Width - _rowHeaderWidth - vScrollBar1.Width - 4;
                if (DateHeaderType != eDateHeaderType.NonDisplayable)
                {
                    _rectColumnDateHeaderArea.Height = headerRowHeight;
                }
                else
                {
                    _rectColumnDateHeaderArea.Height = 0;
                }
                _rectColumnDateHeaderArea.X = _rowHeaderWidth + 1;
                _rectColumnDateHeaderArea.Y = 0;

                _rectColumnResourceHeaderArea.Width = Width - _rowHeaderWidth - vScrollBar1.Width - 4;
                if (DisplayResourceHeader)
                {
                    _rectColumnResourceHeaderArea.Height = headerRowHeight;
                }
                else
                {
                    _rectColumnResourceHeaderArea.Height = 0;
                }
                _rectColumnResourceHeaderArea.X = _rowHeaderWidth + 1;
                _rectColumnResourceHeaderArea.Y = _rectColumnDateHeaderArea.Height;

                _rectColumnNotificationHeaderArea.Width = Width - _rowHeaderWidth - vScrollBar1.Width - 4;
                if (DisplayNotificationHeader)
                {
                    _rectColumnNotificationHeaderArea.Height = headerRowHeight;
                }
                else
                {
                    _rectColumnNotificationHeaderArea.Height = 0;
                }
                _rectColumnNotificationHeaderArea.X = _rowHeaderWidth + 1;
                _rectColumnNotificationHeaderArea.Y = _rectColumnResourceHeaderArea.Height + _rectColumnDateHeaderArea.Height;

                //Column width

                if (this.ShowPersonalAppBook)
                {
                    // Column count per day comes from the resources, counted with or without
                    // personal-booking columns; 0 is forced to 1 so the modulo and division below
                    // never divide by zero.
                    this._columnsPerDay = this.Resources.CountResources(true);
                }
                else
                {
                    this._columnsPerDay = this.Resources.CountResources(false);
                }

                if (this._columnsPerDay == 0)
                {
                    this._columnsPerDay = 1;
                }

                // Day dividers are taken out before the even split. Example: area width 800, 3
                // dates, 6 columns: (800 - 2*4) / 6 = 132.
                this._colWidth = (this._rectColumnArea.Width - (this.Dates.Count - 1) * this._colDividerWidth) / this._columns.Count;

                _fontHeaderToUse = FontHeader;
                Graphics gr = CreateGraphics();

                foreach (Column _col in this._columns)
                {
                    // With one column per day (Col+1) % 1 is never 1, so that case needs its own
                    // branch; each later column gets Col dividers added.
                    if (this._columnsPerDay == 1)
                    {
                        if (_col.Col == 0)
                        {
                            _col.Rect = new Rectangle(this._colWidth * _col.Col + this._rectColumnArea.X, this._rectColumnArea.Y, this._colWidth, this._rowHeight * this._rowsInDay);
                        }
                        else
                        {
                            _col.Rect = new Rectangle(this._colWidth * _col.Col + this._rectColumnArea.X + this._colDividerWidth * (_col.Col / this._columnsPerDay), this._rectColumnArea.Y, this._colWidth, this._rowHeight * this._rowsInDay);
                        }
                    }
                    else if (this._columnsPerDay > 0)
                        if ((_col.Col + 1) % this._columnsPerDay == 1)
                        {
                            if (_col.Col != 0)
                            {
                                _col.Rect = new Rectangle(this._colWidth * _col.Col + this._rectColumnArea.X + this._colDividerWidth * (_col.Col / this._columnsPerDay), this._rectColumnArea.Y, this._colWidth, this._rowHeight * this._rowsInDay);
                            }
                            else
                            {
                                _col.Rect = new Rectangle(this._colWidth * _col.Col + this._rectColumnArea.X, this._rectColumnArea.Y, this._colWidth, this._rowHeight * this._rowsInDay);
                            }
                        }
                        else
                        {
                            if (_col.Col != 0)
                            {
                                // Later columns of a day butt against the previous column's right
                                // edge, so column 1 in the example starts at 53 + 132 = 185; this
                                // needs the previous column's Rect already set in this pass.
                                _col.Rect = new Rectangle(this.Columns[(_col.Col - 1)].Rect.X + this.Columns[(_col.Col - 1)].Rect.Width, this._rectColumnArea.Y, this._colWidth, this._rowHeight * this._rowsInDay);
                            }
                            else
                            {
                                _col.Rect = new Rectangle(this._colWidth * _col.Col + this._rectColumnArea.X, this._rectColumnArea.Y, this._colWidth, this._rowHeight * this._rowsInDay);
                            }
                        }

                    // The header font drops 2 points when a header is wider than its column, at
                    // most once per column but cumulatively across columns, and not below 8
                    // points. The new font keeps only the family, so it is regular style.
                    if (gr.MeasureString(_col.Header, _fontHeaderToUse).Width > _col.Rect.Width && _fontHeaderToUse.Size > 8)
                    {
                        _fontHeaderToUse = new Font(FontHeader.FontFamily.Name, _fontHeaderToUse.Size - 2);
                    }
                }

                gr.Dispose();

                this._ControlIsInitialized = true;

            }
        }


        private void InitializeCoordinates(Graphics grfx)
        {
            if (this.Width == 0 || this.Height == 0)
            {
                return;
            }

            // Shifts drawing up by (Value - 1) base rows, so Value 1 means no shift. Example:
            // Value 50 with 3 pixels per base row moves content up 147 pixels.
            grfx.TranslateTransform(0, (vScrollBar1.Value - 1) * this._rowHeight5 * -1);
        }
        /// <summary>
        /// Paints a shadow to a certain rectangle.
        /// </summary>
        /// <param name="rect">The rectangle to draw the shadow.</param>
        /// <param name="grfx">Graphics object.</param>
        private void DrawShadowToRect(Rectangle rect, Graphics grfx)
        {
            try
            {
                int top = rect.Y;
                int left = rect.X;
                int bottom = rect.Y + rect.Height - 1;
                int right = rect.X + rect.Width - 1;

                // Grey on the bottom and right edges and white on the top and left give a raised
                // 3D border.
                Pen p = new Pen(Color.FromArgb(214, 211, 206), 1);
                grfx.DrawLine(p, left + 1, bottom, right, bottom);
                grfx.DrawLine(p, right, top, right, bottom);

                p.Color = Color.White;
                grfx.DrawLine(p, left, top, right - 1, top);
                grfx.DrawLine(p, left, top, left, bottom);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }


        private void OpusPaintAppHeader(Rectangle rect, Graphics grfx)
        {
            try
            {
                Font fnt = new System.Drawing.Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point);
                SolidBrush fgbrush = new SolidBrush(Color.Blue);

                string s = "";

                // The text box is set to the middle half of the given height, with Y taken from
                // the height alone rather than from the incoming Y.
                rect.Y = rect.Height / 4;
                rect.Height = rect.Height / 2;

                if (this._columns != null)
                {
                    if (this._columns.Count > 0)
                    {
                        SizeF sizef = grfx.MeasureString(ResOPUSApp.strShortWeek, fnt);

                        // Only the week label is measured; if it does not fit, an empty string is
                        // drawn and no week number appears.
                        if (rect.Contains(new Rectangle(rect.Location, sizef.ToSize())))
                        {
                            // The week shown is that of the first column, whatever the other
                            // columns hold.
                            s = string.Format("{0} {1}", ResOPUSApp.strShortWeek, _columns[0].Week.ToString());
                        }
                    }
                }

                grfx.DrawString(s, fnt, fgbrush, rect);
                fgbrush.Dispose();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// With more than one column, the date band spans _columnsPerDay column widths so one
        /// banner covers the whole day.
        /// </summary>
        private void OpusPaintColDateHeader(Graphics grfx, Column column)
        {
            Rectangle rect;
            if (_columns.Count == 1)
            {
                rect = new Rectangle(column.Rect.X, _rectColumnDateHeaderArea.Y, column.Rect.Width, _rectColumnDateHeaderArea.Height);
            }
            else
            {
                rect = new Rectangle(column.Rect.X, _rectColumnDateHeaderArea.Y, column.Rect.Width * _columnsPerDay, _rectColumnDateHeaderArea.Height);
            }

            OpusPaintColDateHeader(grfx, column, rect, DateHeaderType, false);
        }

        private void OpusPaintColDateHeader(Graphics grfx, Column column, Rectangle rect, eDateHeaderType dateHeaderType)
        {
            OpusPaintColDateHeader(grfx, column, rect, dateHeaderType, false);
        }

        private void OpusPaintColDateHeader(Graphics grfx, Column column, Rectangle rect, eDateHeaderType dateHeaderType, bool bPrint)
        {
            try
            {
                if (rect.Width == 0 || rect.Height == 0)
                {
                    return;
                }

                SolidBrush fgbrush = new SolidBrush(Color.FromArgb(22, 22, 22));

                // Only the first column of each day paints, since the band from its rectangle
                // already covers the day's other columns.
                if (dateHeaderType != eDateHeaderType.NonDisplayable && this._columnsPerDay > 0 && column.Col % this._columnsPerDay == 0)
                {
                    LinearGradientBrush brushLinGrad = new LinearGradientBrush(rect, Color.FromArgb(90, 134, 214), Color.FromArgb(8, 56, 148), LinearGradientMode.Vertical);
                    grfx.FillRectangle(brushLinGrad, rect);
                    brushLinGrad.Dispose();

                    DrawShadowToRect(rect, grfx);

                    System.Globalization.CultureInfo ciSave;
                    ciSave = System.Threading.Thread.CurrentThread.CurrentCulture;
                    // The current culture is set to the UI culture so the day and month names
                    // follow the UI language; the saved culture is rebuilt from its name below.
                    System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentUICulture.Name);

                    string sDate;
                    if (dateHeaderType == eDateHeaderType.Day)
                    {
                        sDate = column.Date.ToString("dddd");
                    }
                    else
                    {
                        // Day mode shows only the weekday name; every other mode also shows day,
                        // month and year.
                        sDate = column.Date.ToString("ddd d.MMM yyyy");
                    }

                    System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo(ciSave.Name);

                    StringFormat sFormat = new StringFormat();
                    sFormat.Alignment = StringAlignment.Center;
                    sFormat.LineAlignment = StringAlignment.Center;

                    Font fnt;

                    if (bPrint)
                    {
                        // Printing uses a fixed 20-point font in the header family instead of the
                        // bold screen font.
                        fnt = new Font(this.FontHeader.FontFamily, 20, GraphicsUnit.Point);
                    }
                    else
                    {
                        fnt = new Font(this.FontHeader, FontStyle.Bold);
                    }

                    // Holidays and Sundays are drawn in Tomato; other days in white on the blue
                    // gradient.
                    if (column.IsHolliday || column.Date.DayOfWeek == DayOfWeek.Sunday)
                    {
                        grfx.DrawString(sDate, fnt, Brushes.Tomato, rect, sFormat);
                    }
                    else
                    {
                        grfx.DrawString(sDate, fnt, Brushes.White, rect, sFormat);
                    }

                    fnt.Dispose();
                }

                fgbrush.Dispose();
            }
            catch (Exception ex)
            {
                // Failures here show a message to the user instead of going through HandleError as
                // the other paint helpers do.
                UserMessage.ShowError(ex.Message);
            }
        }



        #endregion Methods

        private void OpusPaintColResourceHeader(Graphics grfx, Column column, Rectangle rect)
        {
            // Paints the resource header for screen, not for print.
            OpusPaintColResourceHeader(grfx, column, rect, false);
        }

        private void OpusPaintColResourceHeader(Graphics grfx, Column column)
        {
            // Unlike the date band, the resource header covers only this column's own width.
            Rectangle rect = new Rectangle(column.Rect.X, _rectColumnResourceHeaderArea.Y, column.Rect.Width, _rectColumnResourceHeaderArea.Height);

            OpusPaintColResourceHeader(grfx, column, rect, false);
        }

        /// <summary>
        /// Method called from base class when do drawing
        /// </summary>
        /// <param name="grfx"></param>
        /// <param name="clr"></param>
        /// <param name="cx"></param>
        /// <param name="cy"></param>
        protected void DoPage(Graphics grfx, System.Drawing.Color clr, int cx, int cy)
        {
            // Drawing order sets the layering: selection first, then the drag preview and tooltip,
            // and the search highlight last so it lies on top.
            try
            {
                OpusPaintSelectedBookings(grfx);
                // The previous selection cells are invalidated on every page, whether or not a new
                // selection is drawn.
                _prevSelEndCell.Invalidate();
                _prevSelStartCell.Invalidate();
                if (SelStartCell.Initialized)
                {
                    MarkSelection(grfx);
                }

                // Either vertical resize drag shows only the tooltip; the slot itself is not
                // redrawn.
                if (this._dragType == DragType.dtSizeN | this._dragType == DragType.dtSizeS)
                {
                    OpusPaintToolTip(grfx);
                }
                // The dragged slot is drawn in the column its Col field names, with the booking
                // painter for bookings and the plain time-slot painter for other slots.
                if ((this._dragType == DragType.dtBooking) && (this._dragTimeSlot != null))
                {
                    if (this._dragTimeSlot is Booking)
                    {
                        OpusPaintBooking(this.Columns[this._dragTimeSlot.Col].Rect, (Booking)this._dragTimeSlot, grfx, true);
                    }
                    else
                    {
                        OpusPaintTimeSlot(this.Columns[this._dragTimeSlot.Col].Rect, this._dragTimeSlot, grfx, true);
                    }

                    MarkTimeslotInTimeArea(grfx, this._dragTimeSlot);
                    OpusPaintToolTip(grfx);
                }

                // An outside drag is drawn the same way as an inside one.
                if ((this._dragType == DragType.dtOutsideBooking) && (this._dragTimeSlot != null))
                {
                    if (this._dragTimeSlot is Booking)
                    {
                        OpusPaintBooking(this.Columns[this._dragTimeSlot.Col].Rect, (Booking)this._dragTimeSlot, grfx, true);
                    }
                    else
                    {
                        OpusPaintTimeSlot(this.Columns[this._dragTimeSlot.Col].Rect, this._dragTimeSlot, grfx, true);
                    }
                    MarkTimeslotInTimeArea(grfx, this._dragTimeSlot);
                    OpusPaintToolTip(grfx);
                }

                if (this._searchBooking != null)
                {
                    OpusPaintBooking(this.Columns[this._searchBooking.Col].Rect, this._searchBooking, grfx, true);
                    // The search result gets a 4-pixel black outline, drawn over its booking.
                    OpusPaintSelectedBooking(grfx, this._searchBooking, new Pen(Color.Black, 4));
                    MarkTimeslotInTimeArea(grfx, _searchBooking);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }


}
