/*
 * Lays out and prepares a custom-painted scheduling grid: day and resource columns under a time
 * scale, with stacked header bands and an optional footer. The constructor turns on user painting,
 * builds a hidden scroll bar, an edit box and timers, then calls IniGrid. IniGrid turns the
 * control size and display flags into the shared area rectangles, row height, scroll range and one
 * rectangle per column. RebindDataToColumns hands time slots, working hours and pre-blocks to the
 * columns whose date and resource ID match, then repaints. DoPage and the header helpers draw
 * overlays and header bands from those shared rectangles, so IniGrid has to run before anything is
 * painted.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.General;
using OPUS.UI.Scheduler.SchedulerControl;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid : ctrlBase
    {
        #region Variables

        private eRowHeight _rowHeightIndex = eRowHeight.height1;
        private eTimeUnit _rowTime = eTimeUnit.minutes10;
        private eDateHeaderType _dateHeaderType = eDateHeaderType.Date;
        private Font _fontBooking = new Font("Arial", 8f, GraphicsUnit.Point);
        private Font _fontHeader = new Font("Arial", 10f, FontStyle.Bold, GraphicsUnit.Point);
        private BorderStyle _borderStyle = BorderStyle.Fixed3D;
        private string _caption = "";
        private Time _minTime = new Time(8, 0);
        private Time _maxTime = new Time(20, 0);
        private int _minRow = 1;
        /// <summary>
        /// Matches vScrollBar1.Maximum (288) set in InitializeComponent; IniGrid treats _maxRow -
        /// _minRow + 1 as the row count when it sizes rows and decides whether the scroll bar
        /// shows.
        /// </summary>
        private int _maxRow = 288;
        private bool _allowDrag = true;
        public OpusAppDropEventArgs _dragFromOutsideEventArgs = new OpusAppDropEventArgs(DragType.dtOutsideBooking, null, null, default(Cell));
        private bool _displayColumnHeader = true;
        private bool _displayNotificationHeader = true;
        private bool _displayResourceHeader = true;
        private bool _displayRowHeader = true;
        private bool _displayIconsOnBooking = true;
        private int _millisecondsToStartDrag = 500;
        private eBookingsType _timeSlotsContains = eBookingsType.Booking;
        private Pen _penSelectedBooking = new Pen(Color.Blue, 3.0f);
        /// <summary>
        /// Pixel height of one row; when _rowHeightIndex is 0, IniGrid grows or shrinks it in steps
        /// of the time unit to fit the column area.
        /// </summary>
        private byte _rowHeight = 6;
        /// <summary>
        /// Pixels per scroll unit, derived in IniGrid as _rowHeight / RowTime;
        /// InitializeCoordinates uses it to turn the scroll value into a vertical offset.
        /// </summary>
        private byte _rowHeight5 = 3;
        /// <summary>
        /// Multiplied by _rowHeight to give each column rectangle its full-day height, which can be
        /// much taller than the visible area.
        /// </summary>
        private short _rowsInDay = 144;
        private int _colHeaderHeight = 75;		//Höhe des Spaltenkopfes
        private int _rowHeaderWidth = 50;		//Breite der Zeitspalte
        private byte _colDividerWidth = 4;		//Breite des Abstrandhalters der Spalten
        /// <summary>
        /// All area rectangles start at 1x1 and get their real bounds in IniGrid; until then,
        /// painting code that reads them sees only these placeholders.
        /// </summary>
        private System.Drawing.Rectangle _rectColumnArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectTimeArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectColumnHeaderArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectColumnDateHeaderArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectColumnResourceHeaderArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectColumnNotificationHeaderArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectAppHeaderArea = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Rectangle _rectColumnFooter = new System.Drawing.Rectangle(0, 0, 1, 1);
        private System.Drawing.Size hoverSize = SystemInformation.MouseHoverSize;

        #endregion

        /// <summary>
        /// Runs the subscribers of TimeSlotSelected first, then scrolls so the chosen slot is in
        /// view; with no subscribers it still scrolls.
        /// </summary>
        void DoTimeSlotSelected(object sender, OpusAppMouseEventArgs e)
        {
            if (TimeSlotSelected != null)
            {
                TimeSlotSelected(sender, e);
            }
            GoToTimeSlot(e.TimeSlot);
        }

        #region Constructors
        /// <summary>
        /// Order matters: InitializeComponent creates vScrollBar1, which IniGrid reads, so IniGrid
        /// must come after it.
        /// </summary>
        public OpusAppGrid()
        {
            // A transparent BackColor is only accepted once SupportsTransparentBackColor is on;
            // InitializeComponent later sets BackColor to SystemColors.Control anyway.
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            BackColor = Color.Transparent;
            // DoubleBuffer, AllPaintingInWmPaint and UserPaint together make the control draw
            // everything itself off-screen, which keeps the redraw on every scroll and drag from
            // flickering.
            SetStyle(ControlStyles.DoubleBuffer, true);
            SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            SetStyle(ControlStyles.UserPaint, true);
            SetStyle(ControlStyles.Selectable, true);

            //Get the scroll cursor stored in the resources.
            try
            {
                // Loads the cursor from a manifest resource in this type's assembly; any failure
                // falls back to the default arrow so construction goes on.
                MyScrollCursor = new Cursor(this.GetType(),
                    "SchedulerControl.Images.Scroll.CUR");
            }
            catch (Exception)
            {
                MyScrollCursor = Cursors.Default;
            }
            InitializeComponent();
            IniGrid();
            // With ResizeRedraw on, any size change repaints the whole control instead of only the
            // newly exposed strip.
            ResizeRedraw = true;
        }

        /// <summary>
        /// Builds the child controls: the scroll bar starts hidden with range 1..288 (IniGrid
        /// recomputes LargeChange and visibility), the multiline booking box starts hidden, and the
        /// three timers are created but never enabled here, so they only tick after other code
        /// starts them.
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
            this.errorProvider.SetFieldType(this.txtBooking, OPUS.UI.General.FieldType.USERDEFINED);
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

        #endregion

        /// <summary>
        /// Initialises the Resource-Timeslot-connections
        /// </summary>
        public void RebindDataToColumns()
        {
            // Booking and schedule views also get working hours and pre-blocks; every other view
            // type only gets time slots.
            if (_timeSlotsContains == eBookingsType.Booking || _timeSlotsContains == eBookingsType.ScheduleBookings)
            {
                IniColumnsTimeslots();
                IniColumnsWorkingHours();
                IniColumnsPreBlock();
            }
            else
            {
                IniColumnsTimeslots();
            }
            // Refresh repaints at once, so the new assignment shows before this method returns.
            this.Refresh();


        }

        /// <summary>
        /// Brings a slot into view by moving TopRow as little as possible: up to the slot's start
        /// if it begins above the view, or down so its end is the last visible unit. RowStart / 5 +
        /// 1 converts the slot's row index into TopRow units.
        /// </summary>
        public void GoToTimeSlot(TimeSlot timeslot)
        {
            // Integer division: a RowStart of 100 gives 100 / 5 + 1 = 21, so a TopRow of 30
            // becomes 21.
            if (TopRow > (timeslot.RowStart / 5) + 1)
            {
                TopRow = (timeslot.RowStart / 5) + 1;
            }
            else if (((int)((_rectColumnArea.Height / _rowHeight) * (int)RowTime) + TopRow) < ((timeslot.RowEnd / 5) + 1))
            {
                // Visible units are (area height / _rowHeight) * RowTime, with the partial row
                // dropped; for a 360 px area and 12 px rows that is 30 * RowTime, so a RowEnd of
                // 400 (unit 81) puts TopRow at 81 - 30 * RowTime.
                TopRow = ((timeslot.RowEnd / 5) + 1) - ((int)(_rectColumnArea.Height / _rowHeight) * (int)RowTime);
            }
            this.Refresh();
        }

        /// <summary>
        /// Rebuilds every column's pre-block list from _preBlocks. If _preBlocks is null the
        /// columns are left empty and no ordering runs.
        /// </summary>
        private void IniColumnsPreBlock()
        {
            foreach (Column column in Columns)
            {
                column.PreBlocks.Clear();
            }
            if (_preBlocks != null)
            {
                foreach (TimeSlot preBlock in _preBlocks)
                {
                    // The scan over columns runs until both flags are set; when personal bookings
                    // are hidden the employee side starts out finished, so only a resource-column
                    // match ends the scan.
                    bool stopEmployee = !_showPersonalAppBook;
                    bool stopResource = false;
                    for (int i = 0; (!stopEmployee || !stopResource) && i < Columns.Count; i++)
                    {
                        Column column = Columns[i];
                        if (TimeSlots.CompareDate(preBlock.Date, column.Date))
                        {
                            // Only the first employee column on the matching date is checked,
                            // since stopEmployee is set at once. A pre-block with resource ID 0
                            // belongs to employees only and also ends the resource search.
                            if (column.IsEmployee)
                            {
                                stopEmployee = true;
                                // A pre-block with no Resource matches no column here or below, so
                                // the whole column list is scanned without adding it anywhere.
                                if (preBlock.Resource != null)
                                {
                                    if (preBlock.Resource.ID == column.Resource.ID)
                                    {
                                        column.PreBlocks.Add(preBlock, false);
                                    }
                                    if (preBlock.Resource.ID == 0)
                                    {
                                        stopResource = true;
                                    }
                                }
                            }
                            else
                            {
                                // Resource ID 0 never matches a resource column; a non-zero match
                                // is added and ends the resource search, so each pre-block lands
                                // in at most one resource column per scan.
                                if (preBlock.Resource != null && preBlock.Resource.ID != 0 && preBlock.Resource.ID == column.Resource.ID)
                                {
                                    stopResource = true;
                                    column.PreBlocks.Add(preBlock, false);
                                }
                            }
                        }
                    }
                }
                foreach (Column column in Columns)
                {
                    // Sorting only runs after every pre-block is placed, so OrderPreBlock sees
                    // each column's complete list.
                    column.OrderPreBlock(column.PreBlocks);
                }
            }
        }

        /// <summary>
        /// Same matching as IniColumnsPreBlock, applied to _workingHours; unlike pre-blocks, each
        /// working hour's Resource is read directly, so every entry has to carry one.
        /// </summary>
        private void IniColumnsWorkingHours()
        {
            foreach (Column column in Columns)
            {
                column.WorkingHours.Clear();
            }
            if (_workingHours != null)
            {
                foreach (TimeSlot workingHour in _workingHours)
                {
                    bool stopEmployee = !_showPersonalAppBook;
                    bool stopResource = false;
                    for (int i = 0; (!stopEmployee || !stopResource) && i < Columns.Count; i++)
                    {
                        Column column = Columns[i];
                        if (TimeSlots.CompareDate(workingHour.Date, column.Date))
                        {
                            if (column.IsEmployee)
                            {
                                // First date-matched employee column only; a working hour with
                                // resource ID 0 also ends the resource-column search.
                                stopEmployee = true;
                                if (workingHour.Resource.ID == column.Resource.ID)
                                {
                                    column.WorkingHours.Add(workingHour, false);
                                }
                                if (workingHour.Resource.ID == 0)
                                {
                                    stopResource = true;
                                }
                            }
                            else
                            {
                                if (workingHour.Resource.ID != 0 && workingHour.Resource.ID == column.Resource.ID)
                                {
                                    stopResource = true;
                                    column.WorkingHours.Add(workingHour, false);
                                }
                            }
                        }
                    }
                }
                foreach (Column column in Columns)
                {
                    // Sorting runs once per column after all working hours are placed.
                    column.OrderWorkingHour(column.WorkingHours);
                }
            }
        }

        /// <summary>
        /// Clears every column, drops the search highlight, and puts each time slot in the first
        /// column with the same date and resource ID. It carries selection over by booking ID,
        /// copies personal bookings into employee columns, then sorts each column's bookings and
        /// deleted bookings.
        /// </summary>
        private void IniColumnsTimeslots()
        {
            TimeSlots oldSelectedTimeSlots;

            foreach (Column column in Columns)
            {
                column.Timeslots.Clear();
            }
            SearchBooking = null;
            oldSelectedTimeSlots = SelectedTimeSlots;
            // Selection is rebuilt below only from slots that are placed in a column and are still
            // marked Selected.
            SelectedTimeSlots.Clear();
            foreach (TimeSlot timeSlot in _timeSlots)
            {
                bool stop = false;
                for (int i = 0; !stop && i < Columns.Count; i++)
                {
                    Column column = Columns[i];
                    if (TimeSlots.CompareDate(timeSlot.Date, column.Date) && timeSlot.Resource.ID == column.Resource.ID)
                    {
                        // A slot goes into one column only: the scan stops at the first
                        // date-and-resource match.
                        stop = true;
                        column.Timeslots.Add(timeSlot, false);
                        bool stopBooking = false;
                        for (int j = 0; !stopBooking && j < oldSelectedTimeSlots.Count; j++)
                        {
                            // Every entry of the old selection is cast to Booking, so the
                            // selection is expected to hold only bookings.
                            Booking booking = (Booking)oldSelectedTimeSlots[j];
                            if (booking.BookingID == timeSlot.ID)
                            {
                                //Change selected timeslot of shared booking or timeslot
                                if (oldSelectedTimeSlots.GetByID(booking.BookingID) != null)
                                {
                                    stopBooking = true;
                                    // Removing the match and setting stopBooking means each old
                                    // entry matches at most one incoming slot; a slot that is no
                                    // longer Selected drops out of the selection.
                                    oldSelectedTimeSlots.Remove(booking.BookingID);
                                }
                                if (timeSlot.Selected)
                                {
                                    oldSelectedTimeSlots.Add(timeSlot);
                                    SelectedTimeSlots.Add(timeSlot, false);
                                }
                            }
                        }
                    }
                }
                // Personal bookings (virtual resource, positive ID) in the plain booking view are
                // also shown in employee columns, as copies.
                if (ShowPersonalBookingsInResources && _timeSlotsContains == eBookingsType.Booking && timeSlot.Resource.Virtual && timeSlot.ID > 0)//Personalbooking of an employee
                {
                    foreach (Column column in Columns)//Show timeslot in column of employee
                    {
                        // These use & rather than &&, so every operand is evaluated; && binds
                        // tighter than ||, so the last test reads ValidFor == AppointmentResource
                        // || (ValidFor == AppointmentAll && Busy).
                        if (TimeSlots.CompareDate(timeSlot.Date, column.Date) &
                            !column.Resource.Virtual &
                            column.Resource.ActiveEmployeeWorksAtResource &
                            (((Booking)timeSlot).ValidFor == (int)Booking.TValidFor.AppointmentResource
                            || ((Booking)timeSlot).ValidFor == (int)Booking.TValidFor.AppointmentAll && ((Booking)timeSlot).Busy)//Only if resource or busy if employee
                            )
                        {
                            Booking copy = (Booking)timeSlot.Clone();
                            // The copy gets a negative ID unique to its column: ID 7 in column 3
                            // gives 7 * -1000 + 3 = -6997, so it can be selected separately from
                            // the source booking while OriginalBooking points back to it.
                            copy.ID = (timeSlot.ID * -1000) + column.Col;//negative ID to allow selection of copy
                            copy.Resource = column.Resource;
                            copy.Virtual = true;
                            copy.OriginalBooking = timeSlot;
                            column.Timeslots.Add(copy, false);
                        }

                    }
                }
            }

            foreach (Column column in Columns)
            {
                // OrderBookings is run once under the Bookings filter and once under
                // DeletedBookings, so active and deleted bookings are each laid out in their own
                // pass. The column's previous filter is restored afterwards.
                column.Timeslots.Filter = TimeSlots.BookingFilter.Bookings;
                column.OrderBookings(column.Timeslots);
                column.Timeslots.Filter = TimeSlots.BookingFilter.DeletedBookings;
                column.OrderBookings(column.Timeslots);
                column.Timeslots.Filter = column.Timeslots.FilterInUse;
            }
            // Runs after the ordering passes and overwrites each column's FilterInUse with the
            // grid's current one.
            SetFilterInUseOnColumns();
        }

        private void SetFilterInUseOnColumns()
        {
            foreach (Column column in Columns)
            {
                column.Timeslots.FilterInUse = FilterInUse;
            }
        }

        /// <summary>
        /// Computes all layout from the control size and flags. It does nothing when the control
        /// has zero width or height or when there are no columns, and _ControlIsInitialized is only
        /// set at the end of a full pass.
        /// </summary>
        private void IniGrid()
        {
            // Height of one header band; the column header is 0, 20, 40 or 60 px depending on how
            // many of the date, notification and resource bands are shown.
            int _rowHeaderHeight = 20;

            if (this.Width == 0 || this.Height == 0)
                return;

            if (Columns.Count > 0)
            {
                if (!_displayColumnHeader)
                {
                    _colHeaderHeight = 0;
                }
                else
                {
                    _colHeaderHeight = 0;
                    if (DateHeaderType != eDateHeaderType.None)
                    {
                        _colHeaderHeight += _rowHeaderHeight;
                    }
                    if (DisplayNotificationHeader)
                    {
                        _colHeaderHeight += _rowHeaderHeight;
                    }
                    if (DisplayResourceHeader)
                    {
                        _colHeaderHeight += _rowHeaderHeight;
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
                if (_displayColumnFooter)
                {
                    _rectColumnFooter.Height = 20;
                }
                else
                {
                    _rectColumnFooter.Height = 0;
                }

                _rectColumnFooter.Width = this.Width - _rowHeaderWidth - vScrollBar1.Width - 4;

                // Example: a 360 px control with all three header bands (60) and a footer (20)
                // leaves a 280 px column area.
                _rectColumnArea.Height = this.Height - _colHeaderHeight - _rectColumnFooter.Height;
                // Auto-fit loop: with n rows and step t = (byte)_rowTime, it grows _rowHeight by t
                // while n*(_rowHeight/t) + n < area height (capped below 240), and shrinks by t
                // while n*(_rowHeight/t) > area height and _rowHeight > t. With n = 288, t = 1, a
                // 1000 px area and a start of 1, it goes to 2 (576 < 1000), then 3 (864 < 1000),
                // and stops at 3 because 1152 is too tall and 864 fits.
                if (_rowHeightIndex == 0)
                {
                    while (true)
                    {
                        if ((_maxRow - _minRow + 1) * (_rowHeight / (byte)_rowTime) +
                            (_maxRow - _minRow + 1) * ((byte)_rowTime) / ((byte)_rowTime) < _rectColumnArea.Height && _rowHeight < 240)
                        {
                            _rowHeight += (byte)_rowTime;

                        }
                        else if ((_maxRow - _minRow + 1) * (_rowHeight / (byte)_rowTime) > _rectColumnArea.Height && _rowHeight > (byte)_rowTime)
                        {
                            _rowHeight -= (byte)_rowTime;
                        }
                        else
                        {
                            break;
                        }
                    }
                }
                _rowHeight5 = (byte)(_rowHeight / (int)RowTime);

                // One page of scrolling equals the rows that fit under the header, converted to
                // scroll units.
                vScrollBar1.LargeChange = (this.Height - _colHeaderHeight) / _rowHeight * (int)RowTime;
                if (vScrollBar1.Value > vScrollBar1.Maximum - vScrollBar1.LargeChange)
                {
                    // Maximum - LargeChange + 1 is the highest value a user can reach by scrolling
                    // a WinForms scroll bar, so the current position is pulled back into that
                    // range.
                    vScrollBar1.Value = vScrollBar1.Maximum - vScrollBar1.LargeChange + 1;
                }
                // The scroll bar shows only when all rows at _rowHeight5 px each do not fit; the
                // column area loses the bar's width when it does.
                if ((_maxRow - _minRow + 1) * _rowHeight5 < _rectColumnArea.Height)
                {
                    vScrollBar1.Visible = false;
                    _rectColumnArea.Width = this.Width - _rowHeaderWidth - 4;
                }
                else
                {
                    vScrollBar1.Visible = true;
                    _rectColumnArea.Width = this.Width - _rowHeaderWidth - vScrollBar1.Width - 4;
                }
                // The +3 and +2 offsets keep the areas inside the 2 px padding and border.
                _rectColumnArea.X = _rowHeaderWidth + 3;
                _rectColumnArea.Y = _colHeaderHeight + 2;

                _rectTimeArea.Width = _rowHeaderWidth;
                _rectTimeArea.Height = _rectColumnArea.Height;
                _rectTimeArea.X = 2;
                _rectTimeArea.Y = _colHeaderHeight + 2;

                _rectColumnFooter.X = _rectColumnArea.X;
                _rectColumnFooter.Y = _rectColumnArea.Y + _rectColumnArea.Height;


                _rectAppHeaderArea.Width = _rowHeaderWidth;
                _rectAppHeaderArea.Height = _colHeaderHeight;
                _rectAppHeaderArea.X = 0;
                _rectAppHeaderArea.Y = 0;

                _rectColumnHeaderArea.Width = this.Width - _rowHeaderWidth - vScrollBar1.Width - 4;
                _rectColumnHeaderArea.Height = _colHeaderHeight;
                _rectColumnHeaderArea.X = _rowHeaderWidth + 1;
                _rectColumnHeaderArea.Y = 0;

                _rectColumnDateHeaderArea.Width = this.Width - _rowHeaderWidth - vScrollBar1.Width - 4;
                if (DateHeaderType != eDateHeaderType.None)
                {
                    _rectColumnDateHeaderArea.Height = _rowHeaderHeight;
                }
                else
                {
                    _rectColumnDateHeaderArea.Height = 0;
                }
                _rectColumnDateHeaderArea.X = _rowHeaderWidth + 1;
                _rectColumnDateHeaderArea.Y = 0;

                _rectColumnResourceHeaderArea.Width = this.Width - _rowHeaderWidth - vScrollBar1.Width - 4;
                if (DisplayResourceHeader)
                {
                    _rectColumnResourceHeaderArea.Height = _rowHeaderHeight;
                }
                else
                {
                    _rectColumnResourceHeaderArea.Height = 0;
                }
                _rectColumnResourceHeaderArea.X = _rowHeaderWidth + 1;
                // Header bands stack top-down in this order: date at 0, resource below it,
                // notification below both; a hidden band has height 0 and takes no space.
                _rectColumnResourceHeaderArea.Y = _rectColumnDateHeaderArea.Height;

                _rectColumnNotificationHeaderArea.Width = this.Width - _rowHeaderWidth - vScrollBar1.Width - 4;
                if (DisplayNotificationHeader)
                {
                    _rectColumnNotificationHeaderArea.Height = _rowHeaderHeight;
                }
                else
                {
                    _rectColumnNotificationHeaderArea.Height = 0;
                }
                _rectColumnNotificationHeaderArea.X = _rowHeaderWidth + 1;
                _rectColumnNotificationHeaderArea.Y = _rectColumnResourceHeaderArea.Height + _rectColumnDateHeaderArea.Height;

                if (ShowPersonalAppBook)
                {
                    _columnsPerDay = Resources.CountResources(true);
                }
                else
                {
                    _columnsPerDay = Resources.CountResources(false);
                }
                // Forced to at least 1 because _columnsPerDay is used as a divisor and modulus in
                // the column placement below and in the date header.
                if (_columnsPerDay == 0)
                {
                    _columnsPerDay = 1;
                }
                // Dividers sit only between days: with a 500 px area, 3 dates and 6 columns, (500
                // - 2 * 4) / 6 = 82 px per column.
                _colWidth = (_rectColumnArea.Width - (Dates.Count - 1) * _colDividerWidth) / _columns.Count;

                _fontHeaderToUse = FontHeader;
                Graphics g = this.CreateGraphics();
                foreach (Column column in _columns)
                {
                    // With one column per day, (Col + 1) % 1 is never 1, so this separate branch
                    // places every column from its index plus one divider per earlier day.
                    if (_columnsPerDay == 1)
                    {
                        if (column.Col == 0)
                        {
                            column.Rect = new Rectangle(
                                _colWidth * column.Col + _rectColumnArea.X,
                                _rectColumnArea.Y,
                                _colWidth,
                                _rowHeight * _rowsInDay
                                );
                        }
                        else
                        {
                            column.Rect = new Rectangle(
                                _colWidth * column.Col + _rectColumnArea.X + _colDividerWidth * (column.Col / _columnsPerDay),
                                _rectColumnArea.Y,
                                _colWidth,
                                _rowHeight * _rowsInDay
                                );
                        }
                    }
                    else if (_columnsPerDay > 0)
                    {
                        // The first column of each day is placed from its index plus the dividers
                        // before it; for example column 2 with 2 per day starts at 2 * 82 + X + 4
                        // * 1.
                        if ((column.Col + 1) % _columnsPerDay == 1)
                        {
                            if (column.Col != 0)
                            {
                                column.Rect = new Rectangle(
                                    _colWidth * column.Col + _rectColumnArea.X + _colDividerWidth * (column.Col / _columnsPerDay),
                                    _rectColumnArea.Y,
                                    _colWidth,
                                    _rowHeight * _rowsInDay
                                    );
                            }
                            else
                            {
                                column.Rect = new Rectangle(
                                    _colWidth * column.Col + _rectColumnArea.X,
                                    _rectColumnArea.Y,
                                    _colWidth,
                                    _rowHeight * _rowsInDay
                                    );
                            }
                        }
                        else
                        {
                            if (column.Col != 0)
                            {
                                // Other columns start where the previous one ends, so Columns[Col
                                // - 1] must already have been laid out earlier in this loop.
                                column.Rect = new Rectangle(
                                    Columns[column.Col - 1].Rect.X + Columns[column.Col - 1].Rect.Width,
                                    _rectColumnArea.Y,
                                    _colWidth,
                                    _rowHeight * _rowsInDay
                                    );
                            }
                            else
                            {
                                column.Rect = new Rectangle(
                                    _colWidth * column.Col + _rectColumnArea.X,
                                    _rectColumnArea.Y,
                                    _colWidth,
                                    _rowHeight * _rowsInDay
                                    );
                            }
                        }
                    }
                    // Each column whose header text overflows its width shrinks the shared header
                    // font by 2 pt, down to no smaller than 8 pt; 10 pt becomes 8 after the first
                    // overflowing column and stays there.
                    if (g.MeasureString(column.Header, _fontHeaderToUse).Width > column.Rect.Width && _fontHeaderToUse.Size > 8)
                    {
                        _fontHeaderToUse = new Font(FontHeader.FontFamily.Name, _fontHeaderToUse.Size - 2);
                    }
                }
                g.Dispose();
                // Marks layout as done; nothing sets it when the early returns above are taken.
                _ControlIsInitialized = true;

            }
        }

        /// <summary>
        /// Berechnet notwendig Maße um die Darstellung der Tabelle in ein Darstellungsrechteck zu realisieren
        /// (2D-Version)
        /// </summary>
        /// <param name="grfx">Graphics-Objekt des anzuzeigenden Fensters</param>
        private void InitializeCoordinates(Graphics grfx)
        {
            // Shifts all later drawing on grfx upward by the scrolled amount: a scroll value of 50
            // with 3 px per unit moves content up (50 - 1) * 3 = 147 px. It has to be applied
            // before the grid content is drawn.
            if (this.Width == 0 || this.Height == 0)
                return;

            //Wird genutzt, um den scheduler nach oben zu schieben
            grfx.TranslateTransform(0, (vScrollBar1.Value - 1) * _rowHeight5 * -1);
        }

        /// <summary>
        /// draws the shadow of the shown rectangle to the specified graphics-object
        /// </summary>
        /// <param name="rect">rectangle to draw the shadow</param>
        /// <param name="grfx">drawing-area</param>
        private void DrawShadowToRect(System.Drawing.Rectangle rect, System.Drawing.Graphics grfx)
        {
            try
            {
                // 3D-Schatten zeichnen
                int top = rect.Y;
                // Right and bottom are inclusive pixel edges, hence the -1.
                int left = rect.X;
                int bottom = rect.Y + rect.Height - 1;
                int right = rect.X + rect.Width - 1;
                Pen pen = new Pen(Color.FromArgb(214, 211, 206), 1.0f);

                // Darkshadow
                grfx.DrawLine(pen, left + 1, bottom, right, bottom);
                // The bottom and right edges get the grey line, while the top and left edges below
                // get white, which gives the raised look.
                grfx.DrawLine(pen, right, top, right, bottom);
                // Lightshadow
                pen.Color = Color.White;
                grfx.DrawLine(pen, left, top, right - 1, top);
                grfx.DrawLine(pen, left, top, left, bottom);
            }
            catch (Exception thrownException)
            {
                // Drawing errors go to HandleError instead of stopping the paint.
                HandleError(thrownException);
            }
        }

        /// <summary>
        /// Maßgebliche Grafikausgabe; Feiner Startmekanismus:
        /// Hier wird je nach Objektvariablenstatus die Zeichenart gewählt; Setting-dependent :)
        /// </summary>
        /// <param name="grfx">Mal-Dings</param>
        /// <param name="clr">Farbe</param>
        /// <param name="cx">pixelorientierte Breite des Sicht(Ausdruck)-Rechtecks</param>
        /// <param name="cy">pixelorientierte Höhe des Sicht(Ausdruck)-Rechtecks</param>
        protected void DoPage(Graphics grfx, Color clr, int cx, int cy)
        {
            // Draws overlays in a fixed order, so later ones land on top: selected bookings, the
            // selection mark, the resize tooltip, the dragged slot, then the search hit.
            try
            {
                OpusPaintSelectedBookings(grfx);


                // The previous selection cells are invalidated before the current selection is
                // marked, so the stale mark is repainted away.
                _prevSelEndCell.Invalidate();
                _prevSelStartCell.Invalidate();
                if (SelStartCell.Initialized)
                {
                    MarkSelection(grfx);
                }


                // Resizing from the top or bottom edge only shows the tooltip; the resized slot
                // itself is drawn elsewhere.
                if (_dragType == DragType.dtSizeN | _dragType == DragType.dtSizeS)
                {
                    OpusPaintToolTip(grfx);

                }


                if (_dragType == DragType.dtBooking)
                {
                    if (_dragTimeSlot != null)
                    {
                        if (_dragTimeSlot is Booking)
                        {
                            // The dragged slot is drawn in its target column, so _dragTimeSlot.Col
                            // must be a valid index into Columns.
                            OpusPaintBooking(Columns[_dragTimeSlot.Col].Rect, (Booking)_dragTimeSlot, grfx, true);
                        }
                        else
                        {
                            OpusPaintTimeSlot(Columns[_dragTimeSlot.Col].Rect, _dragTimeSlot, grfx, true);
                        }
                        MarkTimeslotInTimeArea(grfx, _dragTimeSlot);
                        OpusPaintToolTip(grfx);
                    }
                }


                // A drag coming from outside the control is drawn the same way as an in-grid
                // booking drag.
                if (_dragType == DragType.dtOutsideBooking)
                {
                    if (_dragTimeSlot != null)
                    {
                        if (_dragTimeSlot is Booking)
                        {
                            OpusPaintBooking(Columns[_dragTimeSlot.Col].Rect, (Booking)_dragTimeSlot, grfx, true);
                        }
                        else
                        {
                            OpusPaintTimeSlot(Columns[_dragTimeSlot.Col].Rect, _dragTimeSlot, grfx, true);
                        }
                        MarkTimeslotInTimeArea(grfx, _dragTimeSlot);
                        OpusPaintToolTip(grfx);
                    }
                }
                if (_searchBooking != null)
                {
                    OpusPaintBooking(Columns[_searchBooking.Col].Rect, (Booking)_searchBooking, grfx, true);
                    // The search result gets a 4 px black outline on top of its normal drawing and
                    // is marked in the time area.
                    OpusPaintSelectedBooking(grfx, _searchBooking, new Pen(Color.Black, 4.0f));
                    MarkTimeslotInTimeArea(grfx, _searchBooking);
                }
            }
            catch (Exception thrownException)
            {
                HandleError(thrownException);
            }
        }

        /// <summary>
        /// Zeichnung des AppHeaders
        /// </summary>
        /// <param name="rect">Grafikausdruck (gesamte Grafikbreite)</param>
        /// <param name="grfx">Mal-Dings</param>
        private void OpusPaintAppHeader(System.Drawing.Rectangle rect, System.Drawing.Graphics grfx)
        {
            try
            {
                Font fontCaption = new Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point);
                SolidBrush myBrush = new SolidBrush(Color.Blue);
                string strWeek = "";
                // The caption is drawn in the middle half of the header: for a 60 px header, at Y
                // 15 with a height of 30.
                rect.Y = rect.Height / 4;
                rect.Height = rect.Height / 2;

                if (_columns != null && _columns.Count != 0)
                {
                    SizeF headerSize = grfx.MeasureString(ResOPUSApp.strShortWeek, fontCaption);
                    // The week number is shown only when the week label alone fits in that strip,
                    // and it is taken from the first column; otherwise an empty string is drawn.
                    if (rect.Contains(new Rectangle(rect.Location, headerSize.ToSize())))
                    {
                        strWeek = string.Format("{0} {1}", ResOPUSApp.strShortWeek, _columns[0].Week.ToString());
                    }
                }
                grfx.DrawString(strWeek, fontCaption, myBrush, rect);

                myBrush.Dispose();
            }
            catch (Exception thrownException)
            {
                HandleError(thrownException);
            }
        }


        private void OpusPaintColDateHeader(Graphics grfx, Column column)
        {
            Rectangle rect;

            // With a single column the date band matches that column; otherwise it spans all of a
            // day's columns starting at this column.
            if (_columns.Count == 1)
            {
                rect = new Rectangle(column.Rect.X, _rectColumnDateHeaderArea.Y, column.Rect.Width, _rectColumnDateHeaderArea.Height);
            }
            else
            {
                rect = new Rectangle(column.Rect.X, _rectColumnDateHeaderArea.Y, column.Rect.Width * _columnsPerDay, _rectColumnDateHeaderArea.Height);
            }
            OpusPaintColDateHeader(grfx, column, rect, DateHeaderType);
        }

        private void OpusPaintColDateHeader(Graphics grfx, Column column, Rectangle rect, eDateHeaderType dateHeaderType)
        {
            // The screen variant: bPrint false means the bold screen header font.
            OpusPaintColDateHeader(grfx, column, rect, dateHeaderType, false);
        }

        private void OpusPaintColDateHeader(Graphics grfx, Column column, Rectangle rect, eDateHeaderType dateHeaderType, bool bPrint)
        {
            try
            {
                // Zero-sized bands (for example a hidden date header) are skipped before any brush
                // is created.
                if (rect.Width == 0 || rect.Height == 0)
                    return;

                SolidBrush shadowBrush = new SolidBrush(System.Drawing.Color.FromArgb(22, 22, 22));
                // Only the first column of each day draws the date, so a band spanning several
                // columns is painted once per day.
                if ((dateHeaderType != eDateHeaderType.None) && _columnsPerDay > 0 && (column.Col % _columnsPerDay == 0))
                {
                    System.Drawing.Drawing2D.LinearGradientBrush gradBrush = new System.Drawing.Drawing2D.LinearGradientBrush(rect, System.Drawing.Color.FromArgb(90, 134, 214), System.Drawing.Color.FromArgb(8, 56, 148), System.Drawing.Drawing2D.LinearGradientMode.Vertical);

                    grfx.FillRectangle(gradBrush, rect);
                    gradBrush.Dispose();

                    // Shadow
                    DrawShadowToRect(rect, grfx);

                    // Text generieren
                    System.Globalization.CultureInfo currentCulture = System.Threading.Thread.CurrentThread.CurrentCulture;
                    // Culture is switched to the UI culture just while formatting, so day and
                    // month names follow the UI language, and the original culture is restored
                    // right after.
                    System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentUICulture.Name);
                    string strDay;

                    {
                        if (dateHeaderType == eDateHeaderType.Day)
                        {
                            // Day mode shows only the full weekday name; every other header type
                            // shows weekday, day, month and year.
                            strDay = column.Date.ToString("dddd");
                        }
                        else
                        {
                            strDay = column.Date.ToString("ddd d MMM yyyy");
                        }
                    }
                    System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo(currentCulture.Name);

                    // Ausgabe
                    StringFormat fmtStr = new StringFormat();
                    fmtStr.Alignment = StringAlignment.Center;
                    fmtStr.LineAlignment = StringAlignment.Center;

                    Font fontHeader;

                    if (bPrint)
                    {
                        // Printing uses a fixed 20 pt regular face of the header font family; the
                        // screen uses the header font in bold.
                        fontHeader = new Font(this.FontHeader.FontFamily, 20, GraphicsUnit.Point);
                    }
                    else
                    {
                        fontHeader = new Font(this.FontHeader, FontStyle.Bold);
                    }
                    // Holidays and Sundays are written in tomato red, all other days in white.
                    if (column.IsHolliday || column.Date.DayOfWeek == DayOfWeek.Sunday)
                    {
                        grfx.DrawString(strDay, fontHeader, Brushes.Tomato, rect, fmtStr);
                    }
                    else
                    {
                        grfx.DrawString(strDay, fontHeader, Brushes.White, rect, fmtStr);
                    }
                    fontHeader.Dispose();
                }
                // Pinsel entsorgen
                shadowBrush.Dispose();
            }
            catch (Exception exc)
            {
                // Unlike the other paint helpers, errors here go straight to the user as a
                // message.
                UserMessage.ShowError(exc.Message);
            }
        }

        private void OpusPaintColResourceHeader(Graphics grfx, Column column)
        {
            // The resource band covers just this one column, at the resource band's Y.
            System.Drawing.Rectangle rect = new Rectangle(column.Rect.X, _rectColumnResourceHeaderArea.Y, column.Rect.Width, _rectColumnResourceHeaderArea.Height);
            OpusPaintColResourceHeader(grfx, column, rect, false);
        }

        private void OpusPaintColResourceHeader(Graphics grfx, Column column, Rectangle rect)
        {
            // Forwards with false, the same as the two-argument overload.
            OpusPaintColResourceHeader(grfx, column, rect, false);
        }
    }
}
