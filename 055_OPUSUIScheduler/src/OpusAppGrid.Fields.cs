// The appointment grid's fields, properties and controls that its pieces read and write. Each has the type its uses
// require; the controls are the ones InitializeComponent (OpusAppGrid.Initialize.cs) creates.
using System;
using System.Collections;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid
    {
        #region Controls created by InitializeComponent
        private System.Windows.Forms.VScrollBar vScrollBar1;
        private OPUS.UI.General.OpusTextBox txtBooking;
        private System.Windows.Forms.Timer timerToolTip;
        private System.Windows.Forms.Timer timerRefresh;
        private System.Windows.Forms.Timer timerHover;
        #endregion

        #region Fields
        private Columns _columns = new Columns();
        private Dates _dates = new Dates();
        private Resources _resources = new Resources();
        private int _colWidth;
        private int _columnsPerDay;
        private OPUSColours.BGColour _columnBackgroundColour;
        private Font _fontHeaderToUse;

        private TimeSlots _timeSlots = new TimeSlots();
        private TimeSlots _bookings = new TimeSlots();
        private TimeSlots _workingHours = new TimeSlots();
        private TimeSlots _preBlocks = new TimeSlots();
        private TimeSlots _selectedTimeSlots = new TimeSlots();
        private Booking _searchBooking;

        private Cell _activeCell = new Cell();
        private Cell _prevActiveCell = new Cell();
        private Cell _selStartCell = new Cell();
        private Cell _selEndCell = new Cell();
        private Cell _prevSelStartCell = new Cell();
        private Cell _prevSelEndCell = new Cell();
        private Cell _droppedOnCell = new Cell();

        private DragType _dragType;
        private TimeSlot _dragTimeSlot;
        private TimeSlot _dragSourceTimeSlot;
        private TimeSlot _dragOutSideSourceTimeSlot;
        private Rectangle dragBoxFromMouseDown = Rectangle.Empty;
        private DateTime _mouseDownTime;
        private bool _allowResize = true;
        private bool _allowTextEditor = true;
        private bool _bBlocking;
        private bool _bCtrlBooking;
        private bool _ControlIsInitialized;
        private bool _imageMode;
        private System.Drawing.Imaging.ImageAttributes _ia;

        private int _employeeID;
        private int _businessID;
        private bool _showPersonalAppBook;
        private bool _showPersonalBookingsInResources;
        private TimeSlots.BookingFilter _filterInUse;
        private bool _privacy;
        private bool _warningIfAppmtOutsideView = true;
        private bool _displayTimeLine = true;
        private bool _displayPride;
        private bool _displayColumnFooter;
        private bool _displayToolTipColumn = true;
        private bool _displayToolTipColumnDates = true;
        private bool _displayToolTipColumnHeaderDates = true;
        private bool _displayToolTipTime = true;
        private eColorToDisplay _colorToDisplay;
        private UIScheduler _objUI;

        private Cursor MyNormalCursor = Cursors.Default;
        private Cursor MyCopyCursor = Cursors.Default;
        private Cursor MyScrollCursor = Cursors.Default;

        private bool toolTipActivated;
        private bool onHooverActivated;
        private Rectangle rectToolTip = Rectangle.Empty;
        private Rectangle _hoverRect = Rectangle.Empty;
        private Rectangle _mouseHoverRect = Rectangle.Empty;
        #endregion

        #region Properties
        public Columns Columns
        {
            get { return _columns; }
        }

        /// <summary>The shown days; setting them makes the columns anew (SchedulerUI fills the bookings into the columns next).</summary>
        public Dates Dates
        {
            get { return _dates; }
            set
            {
                _dates = value;
                CreateColumns();
            }
        }

        /// <summary>The resources of each day; setting them makes the columns anew.</summary>
        public new Resources Resources
        {
            get { return _resources; }
            set
            {
                _resources = value;
                CreateColumns();
            }
        }

        public UIScheduler ObjUI
        {
            get { return _objUI; }
            set { _objUI = value; }
        }

        /// <summary>First shown time; its five-minute row is the grid's first row (08:00 is row 97).</summary>
        public Time MinRow
        {
            get { return _minTime; }
            set
            {
                _minTime = value;
                _minRow = value.FiveMinutesRow;
            }
        }

        /// <summary>Last shown time; the row before its five-minute row is the grid's last row (24:00 is row 288).</summary>
        public Time MaxRow
        {
            get { return _maxTime; }
            set
            {
                _maxTime = value;
                _maxRow = value.FiveMinutesRow - 1;
            }
        }

        public eTimeUnit RowTime
        {
            get { return _rowTime; }
            set { _rowTime = value; }
        }

        public eDateHeaderType DateHeaderType
        {
            get { return _dateHeaderType; }
            set { _dateHeaderType = value; }
        }

        public Font FontBooking
        {
            get { return _fontBooking; }
            set { _fontBooking = value; }
        }

        public Font FontHeader
        {
            get { return _fontHeader; }
            set { _fontHeader = value; }
        }

        public bool DisplayResourceHeader
        {
            get { return _displayResourceHeader; }
            set { _displayResourceHeader = value; }
        }

        public bool DisplayNotificationHeader
        {
            get { return _displayNotificationHeader; }
            set { _displayNotificationHeader = value; }
        }

        public bool DisplayColumnFooter
        {
            get { return _displayColumnFooter; }
            set { _displayColumnFooter = value; }
        }

        // Other versions' names over the same fields, as frmBooking's InitializeComponent and IniAppGrid set them.
        public bool DisplayColumnHeader
        {
            get { return _displayColumnHeader; }
            set { _displayColumnHeader = value; }
        }

        public bool DisplayToolTipColumn
        {
            get { return _displayToolTipColumn; }
            set { _displayToolTipColumn = value; }
        }

        public bool DisplayToolTipColumnDates
        {
            get { return _displayToolTipColumnDates; }
            set { _displayToolTipColumnDates = value; }
        }

        public bool DisplayToolTipColumnHeaderDates
        {
            get { return _displayToolTipColumnHeaderDates; }
            set { _displayToolTipColumnHeaderDates = value; }
        }

        public bool DisplayToolTipTime
        {
            get { return _displayToolTipTime; }
            set { _displayToolTipTime = value; }
        }

        /// <summary>The row height choice that the layout reads (height1 ... heightAuto).</summary>
        public eRowHeight RowHeight
        {
            get { return _rowHeightIndex; }
            set { _rowHeightIndex = value; }
        }

        /// <summary>The planner's colouring of bookings (SchedulerUI's IniPlannerSettings and frmBooking set it).</summary>
        public eColorToDisplay ColorToDisplay
        {
            get { return _colorToDisplay; }
            set { _colorToDisplay = value; }
        }

        /// <summary>The planner's pride bar choice (SchedulerUI's IniPlannerSettings and Colour_Click set it).</summary>
        public bool DisplayPride
        {
            get { return _displayPride; }
            set { _displayPride = value; }
        }

        /// <summary>What the grid's time slots are (bookings, working hours, the schedule's bookings): SchedulerUI.SetView sets it per view.</summary>
        public eBookingsType TimeSlotsContains
        {
            get { return _timeSlotsContains; }
            set { _timeSlotsContains = value; }
        }

        /// <summary>Whether the bookings show their icons (the tool bar's icon button sets it).</summary>
        public bool DisplayIconsOnBooking
        {
            get { return _displayIconsOnBooking; }
            set { _displayIconsOnBooking = value; }
        }

        public bool DisplayTimeLine
        {
            get { return _displayTimeLine; }
            set { _displayTimeLine = value; }
        }

        public TimeSlots.BookingFilter FilterInUse
        {
            get { return _filterInUse; }
            set { _filterInUse = value; }
        }

        // SchedulerUI.ToolBar_ButtonClick's hide-bookings button toggles it: the bookings are not painted while it is set.
        private bool _hideBooking;
        public bool HideBooking
        {
            get { return _hideBooking; }
            set { _hideBooking = value; Invalidate(); }
        }

        public bool Privacy
        {
            get { return _privacy; }
            set { _privacy = value; }
        }

        public bool WarningIfAppmtOutsideView
        {
            get { return _warningIfAppmtOutsideView; }
            set { _warningIfAppmtOutsideView = value; }
        }

        public bool ShowPersonalAppBook
        {
            get { return _showPersonalAppBook; }
            set { _showPersonalAppBook = value; }
        }

        public bool ShowPersonalBookingsInResources
        {
            get { return _showPersonalBookingsInResources; }
            set { _showPersonalBookingsInResources = value; }
        }

        public Booking SearchBooking
        {
            get { return _searchBooking; }
            set
            {
                _searchBooking = value;
                Invalidate();
            }
        }

        public TimeSlots SelectedTimeSlots
        {
            get { return _selectedTimeSlots; }
        }

        public Cell ActiveCell
        {
            get { return _activeCell; }
            set { _activeCell = value; }
        }

        public Cell SelStartCell
        {
            get { return _selStartCell; }
            set { _selStartCell = value; }
        }

        public Cell SelEndCell
        {
            get { return _selEndCell; }
            set { _selEndCell = value; }
        }

        /// <summary>The first shown five-minute row: the scroll bar's value (it starts at 1).</summary>
        public int TopRow
        {
            get { return vScrollBar1.Value; }
            set { vScrollBar1.Value = value; }
        }

        /// <summary>Pixels the drawing is shifted up by scrolling, as InitializeCoordinates translates it.</summary>
        public int ImageY
        {
            get { return (vScrollBar1.Value - 1) * this._rowHeight5; }
        }

        // Set by the forms that hold the grid (frmScheduler's InitializeComponent).
        private TimeSlots _greyAreas = new TimeSlots();
        private bool _greyMark;

        public TimeSlots Bookings
        {
            get { return _bookings; }
            set { _bookings = value; }
        }

        public TimeSlots WorkingHours
        {
            get { return _workingHours; }
            set { _workingHours = value; }
        }

        public TimeSlots PreBlocks
        {
            get { return _preBlocks; }
            set { _preBlocks = value; }
        }

        public TimeSlots GreyAreas
        {
            get { return _greyAreas; }
            set { _greyAreas = value; }
        }

        public bool GreyMark
        {
            get { return _greyMark; }
            set { _greyMark = value; }
        }

        public bool IsScrollBarVisible
        {
            get { return vScrollBar1.Visible; }
            set { vScrollBar1.Visible = value; }
        }

        public int EmployeeID
        {
            get { return _employeeID; }
            set { _employeeID = value; }
        }

        public int BusinessID
        {
            get { return _businessID; }
            set { _businessID = value; }
        }

        public OPUSColours.BGColour ColumnBackgroundColour
        {
            get { return _columnBackgroundColour; }
            set { _columnBackgroundColour = value; }
        }

        public bool AllowDrag
        {
            get { return _allowDrag; }
            set { _allowDrag = value; }
        }

        public bool AllowResize
        {
            get { return _allowResize; }
            set { _allowResize = value; }
        }

        public bool AllowTextEditor
        {
            get { return _allowTextEditor; }
            set { _allowTextEditor = value; }
        }

        public int MilliSecondsToStartDrag
        {
            get { return _millisecondsToStartDrag; }
            set { _millisecondsToStartDrag = value; }
        }
        #endregion

        /// <summary>
        /// One column per shown day and resource, day by day in date order, the resources of a day in their order
        /// (virtual resources, the personal book, only with ShowPersonalAppBook, as IniGrid counts the columns per day);
        /// Col is the column's index. GetImageForPrint calls it, then RebindDataToColumns and IniGrid.
        /// </summary>
        private void CreateColumns()
        {
            _columns.Clear();
            if (_dates == null || _resources == null)
                return;

            for (int d = 0; d < _dates.Count; d++)
            {
                DateTime date = _dates[d].Date;
                for (int r = 0; r < _resources.Count; r++)
                {
                    Resource resource = _resources[r];
                    if (resource == null || (resource.Virtual && !_showPersonalAppBook))
                        continue;

                    Column column = new Column(resource, date, false);
                    column.Col = _columns.Count;
                    _columns.Add(column);
                }
            }

            IniGrid();
        }

        /// <summary>
        /// Used by the drag (OnDragOver, OnMouseMove): a dragged booking's periods follow it. With a shift
        /// (the rows the booking moved), each period moves by as many rows; then each period is cut to the booking's rows,
        /// and a period left without length is dropped, as the booking form trims its periods (frmBooking.RecalculatePeriods).
        /// </summary>
        private Booking RecalculatePeriods(Booking booking, int shift = 0)
        {
            ArrayList empty = new ArrayList();
            foreach (Period period in booking.Periods)
            {
                period.RowStart += shift;
                period.RowEnd += shift;
                if (period.RowEnd > booking.RowEnd)
                    period.RowEnd = booking.RowEnd;
                if (period.RowStart < booking.RowStart)
                    period.RowStart = booking.RowStart;
                if (period.Duration <= 0)
                    empty.Add(period);
            }
            foreach (Period period in empty)
                booking.Periods.Remove(period);
            return booking;
        }

        #region Handlers wired by InitializeComponent
        // Each does only what the grid's own uses of its timer and fields show.

        // The tip shown by ShowToolTip is taken away after the timer's 5 seconds, as OnMouseMove takes it away.
        private void timerToolTip_Tick(object sender, EventArgs e)
        {
            timerToolTip.Enabled = false;
            Invalidate(rectToolTip);
            toolTipActivated = false;
        }

        // OnMouseMove restarts the timer on each move; when the pointer has rested for the hover time, the hover
        // area is kept (OnMouseMove ends the hover and takes the tip away when the pointer leaves it) and the tip for
        // that point is shown.
        private void timerHover_Tick(object sender, EventArgs e)
        {
            timerHover.Stop();
            _hoverRect = _mouseHoverRect;
            onHooverActivated = true;
            string tip = toolTipActivated ? "" : GetToolTipText(PointToClient(Control.MousePosition));
            if (tip != "")
                ShowToolTip(tip);
        }

        // Every 30 seconds the grid is painted anew (the time line moves).
        private void timerRefresh_Tick(object sender, EventArgs e)
        {
            Invalidate();
        }

        // The column area shrinks or grows by the scroll bar's width: paint anew, as vScrollBar1_Scroll does.
        private void vScrollBar1_VisibleChanged(object sender, EventArgs e)
        {
            Invalidate();
        }
        #endregion

        #region Win32
        [StructLayout(LayoutKind.Sequential)]
        private class RECT
        {
            public int left;
            public int top;
            public int right;
            public int bottom;
        }

        [DllImport("user32.dll")]
        private static extern bool InvertRect(IntPtr hDC, RECT lprc);
        #endregion
    }
}
