// The piece of SchedulerUI that holds its fields, its constructors and members its pieces call (SetPermissions,
// RefreshForm). UIScheduler's GetSchedulerForm opens the book with new SchedulerUI(this, mdiParentSize).frm,
// the grid's Ctrl+E makes a SchedulerUI() and changes its date, and the pieces read and set the fields below.
// frmScheduler hands each user action on through its events; the constructor subscribes the built handlers to them and fills the grid.
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI : BaseUI
    {
        // The form, its grid and the facade that holds the data (the pieces call the facade objUI and _objUI).
        private frmScheduler frmScheduler;
        private OpusAppGrid _appGrid;
        private UIScheduler _objUI;
        private Size mdiParentSize;
        private Rectangle _rectangleClient;

        // The shown days: the first date, how many, and whether the view is the work week (from Monday).
        private DateTime startingDate = DateTime.Today;
        private int _noOfDaysVisible = 5;
        private bool _workWeek;
        private string _showNoOfDaysButton;

        private TimeSlot _selectedTimeSlot;
        private TimeSlots _selectedBookings = new TimeSlots();
        private int _lastPlannerID;
        private DataRowCollection _plannerRows;
        private bool _loadingData;
        private bool _activatedFormFirstTime;
        private bool hasPermissionToEditPreblock;
        private Timer timer;
        private OPUS.UI.Main.Communication.ComTemplateMgr _communicationTemplateManager;

        // The free-time search's window.
        private DateTime _searchFromDate;
        private DateTime _searchToDate;

        // Which list a right click came from (1 = the row under the mouse), and the ghost booking clicked in the waiting list.
        private int _menuWLIndex;
        private int _menuSBIndex;
        private int _ghostBookingID;

        // The move commands of the booking menu (move the patient, the clinic, a wrong booking, or all of them).
        private bool _moveAll;
        private bool _movingPatient;
        private bool _movingClinic;
        private bool _movingIncorrect;
        // A move of all bookings: the message filter and the overlays shown while dragging.
        private MoveAllMouseFilter _moveAllDragFilter;
        private DropBlockOverlay _moveAllOverlay;
        private DropBlockOverlay _dropBlockOverlay;

        // The waiting list (ghost bookings) shown beside the grid; set until its grid is laid out the first time.
        private DataSet _dsWaitingList;
        private bool _initWaitingList = true;

        // The checked items of the grid menus (row height, minutes per row, first and last shown time).
        private ToolStripMenuItem _mnuRowHeightChecked;
        private ToolStripMenuItem _mnuTimeChecked;
        private ToolStripMenuItem _mnuTimeStartChecked;
        private ToolStripMenuItem _mnuTimeEndChecked;

        // Texts that Translate reads.
        private string _resRowHeight;
        private string _resMinutesPerRow;
        private string _resStartTime;
        private string _resEndTime;
        private string _resNotValidResourceForEmployee;
        private string _resCopyPersonalWorkingHourError;
        private string _resCopyBookingPersonalError;
        private string _resMovePersonalBookingError;
        private string _resMoveDeletedBookingError;
        private string _resResizePersonalBookingError;
        private string _resResizeCommonBookingError;
        private string _resResizePersonalWorkingHourError;
        private string _resSelectEmployeeFailed;

        /// <summary>
        /// The user under which the online booking (BELSAVEL) registers its bookings: UIScheduler marks a booking
        /// registered by it as booked from BELSAVEL. Null (nothing in the client fetches it) marks none.
        /// </summary>
        internal static int? BELSAVELUserId { get; set; }

        /// <summary>A controller without a form or a facade (the grid's Ctrl+E makes one and changes its date).</summary>
        public SchedulerUI()
        {
        }

        /// <summary>
        /// The appointment book of the facade objUI, its form sized to the main window's client area.
        /// </summary>
        public SchedulerUI(UIScheduler objUI, Size mdiParentSize)
        {
            _objUI = objUI;
            this.mdiParentSize = mdiParentSize;
            _rectangleClient = new Rectangle(Point.Empty, mdiParentSize);
            Translate();

            frmScheduler = new frmScheduler(_objUI, mdiParentSize);
            frm = frmScheduler;
            _appGrid = frmScheduler.opusAppGrid;
            WireForm();

            SetPermissions(OpusGlobal.Instance());
            LoadEmployees();
            LoadSchemaBatch();
            // The grid's menu (row height, minutes per row, first and last time, the insert menus), then the planners:
            // IniPlanners chooses the last planner (or none) and lays out the shown days and the planner's resources as
            // columns through PopulateGrid, which fills in the working hours, bookings, preblocks and notes.
            IniMenu();
            IniPlanners();
            // The book reloads itself on the interval of setting 41 where setting 40 ("If scheduler automatically should be updated") is on.
            if (_objUI.groupSettings[PlannerSettings.AutomaticallyUpdateScheduler].ValueToBool())
                RefreshFormTimer();
        }

        /// <summary>The facade, under the name most pieces use.</summary>
        internal UIScheduler objUI
        {
            get { return _objUI; }
        }

        /// <summary>
        /// Subscribes the handlers of the pieces to the form's events (one handler each, by name), and to the facade's and
        /// OpusGlobal's events (unsubscribed when the form closes).
        /// </summary>
        private void WireForm()
        {
            frmScheduler f = frmScheduler;
            f.PopupTimeMenu += PopupTimeMenu;
            f.SalesOfferSms += SalesOfferSms;
            f.MouseUpInGridArea += MouseUpInGridArea;
            f.Calendar_Leave += Calendar_Leave;
            f.RepeatBooking += RepeatBooking;
            f.OpenBooking += OpenBooking;
            f.DragOver += DragOver;
            f.DragOverOutside += DragOverOutside;
            f.BeforeResizeBooking += BeforeResizeBooking;
            f.BookingResizing += BookingResizing;
            f.DoubleClickVirtualBooking += DoubleClickVirtualBooking;
            f.BookingTextEditCompleted += BookingTextEditCompleted;
            f.Form_Activated += Form_Activated;
            f.EditViewPreblock += EditViewPreblock_Click;
            f.LstEmployee_DrawItem += listViewBookingCategory_DrawItem;
            f.WaitingList_InitializeLayout += gridWaitingList_InitializeLayout;
            f.RegisterBooking_Click += RegisterBooking_Click;
            f.SchemaBatchRestore_Click += mnuSchemaBatchRestore_Click;
            f.BeforeDragDrop += BeforeDragDrop;
            f.Form_Closed += Form_Closed;
            f.Calendar_DateSelected += Calendar_DateSelected;
            f.Form_Refresh += RefreshForm;
            f.SchemaBatch_MouseDown += lstSchemaBatch_MouseDown;
            f.ToDay_Click += mnuToDay_Click;
            f.OpenPlannerNote += OpenPlannerNote;
            f.PopupTimeSlotMenu += PopupTimeSlotMenu;
            f.DeleteBooking += DeleteBooking;
            f.DragCompleted += DragCompleted;
            f.DragOutsideCompleted += DragOutsideCompleted;
            f.SendEmailReminder += mnuSendEmailReminder_Click;
            f.Colour_Click += Colour_Click;
            f.Planner_Changed += Planner_Changed;
            f.Form_KeyUp += Form_KeyUp;
            f.DeletePreBlock += DeletePreblock_Click;
            f.DeletePreBlockSerie += DeletePreblockSerie_Click;
            f.SwitchPlanner += SwitchPlanner_Click;
            f.MovePatient += MovePatient;
            f.MoveClinic += MoveClinic;
            f.MoveIncorrect += MoveIncorrect;
            f.MoveDay += MoveDay;
            f.MoveWorkingHour += MoveWorkingHour;
            f.MoveDayWorkingHour += MoveDayWorkingHour;
            f.MenuItemPrintScheduler += PrintScheduler;
            f.SetSchedulerView += SetView;
            f.EditPreBlock += EditPreBlock_Click;
            f.MoveAllPatient += MoveAllPatient;
            f.MoveAllClinic += MoveAllClinic;
            f.Repeat += Repeat;
            f.RepeatNotWeekend += RepeatNotWeekend;
            f.ToolBar_ButtonClick += ToolBar_ButtonClick;
            f.RepeatPreBlock += RepeatPreBlock;
            f.OpenNewBooking += OpenNewBooking;
            f.GridSelectionChanged += GridSelectionChanged;
            f.DoubleClickInGridArea += DoubleClickInGridArea;
            f.CreateOrDeleteThankYouForVisitingSms += CreateOrDeleteThankYouForVisitingSms;
            f.SearchFreeBlock += SearchFreeBlock;
            f.WaitingList_InitializeRow += gridWaitingList_InitializeRow;
            f.WaitingList_MouseDown += gridWaitingList_MouseDown;
            f.DeleteWeek += cmdDeleteWeek;
            f.SendSMSReminder += mnuSendSMSReminder_Click;
            f.SendSMS += mnuSendSMS_Click;
            f.ActivatePatient += ActivatePatient;
            f.RepeatWeek += cmdRepeatWeek;
            f.ButtonPlanner_Click += ButtonPlanner_Click;
            f.PrintAbsentee += PrintAbsentee;
            f.ProviderSetting_Click += cmdProviderSetting_Click;
            f.EditPreDef += EditPreDef_Click;
            f.NavigateOutsideOfCurrentSelection += NavigateOutsideOfCurrentSelection;
            _objUI.FindBooking += FindBooking;
            _objUI.FreeAppmtBlockSearched += FreeAppmtBlockSearched;
            _objUI.AppointmentsRefreshed += RefreshForm;
            OpusGlobal.Instance().ActiveEmployeeChanged += EmployeeChanged;
            OpusGlobal.Instance().ActiveCustomerChanged += ActorChanged;
            OpusGlobal.Instance().RefreshSchedulerForms += opusGlobal_RefreshSchedulerForms;
            // Let go when the book is closed, or disposed unshown (as frmScheduler's Dispose lets go of its own hook).
            EventHandler unhook = delegate
            {
                OpusGlobal.Instance().RefreshSchedulerForms -= opusGlobal_RefreshSchedulerForms;
                _objUI.FindBooking -= FindBooking;
                _objUI.FreeAppmtBlockSearched -= FreeAppmtBlockSearched;
                _objUI.AppointmentsRefreshed -= RefreshForm;
                OpusGlobal.Instance().ActiveEmployeeChanged -= EmployeeChanged;
                OpusGlobal.Instance().ActiveCustomerChanged -= ActorChanged;
            };
            frmScheduler.Closed += unhook;
            frmScheduler.Disposed += unhook;
        }

        /// <summary>The user's rights that the menus read: preblock models of type 7 need the right to change preblocks.</summary>
        private void SetPermissions(OpusGlobal opusGlobal)
        {
            hasPermissionToEditPreblock = opusGlobal.Permission.HasAccess(Entity.PreblockModel, Permission.Update);
        }

        /// <summary>
        /// The grid's keys past the shown days (an arrow past the first or last column, Ctrl+Left/Right): the book shows the
        /// day or the view before or after, as the tool bar's buttons of those names do.
        /// </summary>
        private void NavigateOutsideOfCurrentSelection(object sender, OpusAppNavigateEventArgs e)
        {
            switch (e.Navigate)
            {
                case OpusAppNavigateEventArgs.enumOpusAppNavigate.NavOneDay_Left:
                    ChangeDate(frmScheduler.toolStripButtonPrevDay);
                    break;
                case OpusAppNavigateEventArgs.enumOpusAppNavigate.NavOneDay_Right:
                    ChangeDate(frmScheduler.toolStripButtonNextDay);
                    break;
                case OpusAppNavigateEventArgs.enumOpusAppNavigate.NavFullScreen_Left:
                    ChangeDate(frmScheduler.toolStripButtonPrevView);
                    break;
                default:
                    ChangeDate(frmScheduler.toolStripButtonNextView);
                    break;
            }
        }

        /// <summary>Reloads the shown days from the database (the refresh timer, the form's refresh, a saved move, the facade's AppointmentsRefreshed after a save).</summary>
        private void RefreshForm(object sender, EventArgs e)
        {
            PopulateGrid(true, true, false);
        }
        /// <summary>
        /// Used by DragCompleted and DragOutsideCompleted: saves a booking dropped on a new time, day or
        /// resource. The dropped booking's periods follow its new start, keeping their gaps. A move asked for by the
        /// patient or by the clinic (the booking menu's move commands) keeps the old booking, marked moved, in the history
        /// and books the dropped one as a new booking with a history row from the old one (SaveBooking's booking history);
        /// its record links go with the new booking, and the notices (calling card, e-mail, SMS) sent for the old booking
        /// are linked to the new one. Any other move (a wrong booking, a drag in the grid) moves the booking itself.
        /// The book is reloaded afterwards; a move that the double-booking check refuses leaves the old booking as it was.
        /// </summary>
        private void CompleteMovement(object sender, OpusAppDropEventArgs e)
        {
            Booking original = (Booking)e.OriginalTimeSlot;
            Booking dropped = (Booking)e.DroppedTimeSlot;

            if (dropped.Periods.Count > 0)
            {
                int first = int.MaxValue;
                foreach (Period period in dropped.Periods)
                    first = Math.Min(first, period.RowStart);
                int delta = dropped.RowStart - first;
                foreach (Period period in dropped.Periods)
                {
                    period.RowStart += delta;
                    period.RowEnd += delta;
                }
            }

            ArrayList bookings = new ArrayList();
            ArrayList history = null;
            bool keepHistory = (_movingPatient || _movingClinic) && original != dropped && original.BookingID > 0;
            eBookingStatus originalStatus = original.Status;
            if (keepHistory)
            {
                original.Status = _movingPatient ? eBookingStatus.MovedPatient : eBookingStatus.MovedClinic;
                foreach (Treatment treatment in original.Treatments)
                {
                    treatment.OldRecord_ID = treatment.DentalRecord_ID;
                    treatment.DentalRecord_ID = null;
                }
                dropped.OldBookingID = original.BookingID;
                dropped.OriginalBookingID = original.OriginalBookingID ?? original.BookingID;
                dropped.BookingID = 0;
                dropped.Status = eBookingStatus.Active;
                bookings.Add(original);
                history = new ArrayList();
                history.Add(new BookingHistory(original.TsBooking, DateTime.Now, -1, 0, original.BookingID, dropped.OriginalBookingID.Value,
                    OpusGlobal.Instance().ActiveUser.UserID, "", _movingPatient,
                    _movingPatient ? eBookingHistoryType.MovedPatient : eBookingHistoryType.MovedClinic));
            }
            bookings.Add(dropped);

            DataSet dsBooking = _objUI.dsSchedulerBooking;
            if (!_objUI.SaveBooking(frmScheduler, bookings, history, true, true, true, dsBooking, true, true, false, false))
            {
                original.Status = originalStatus;
                CancelMovement();
                return;
            }

            if (keepHistory && original.DeliveryMessageType != DeliveryMessageType.NotSet && dsBooking.Tables.Contains("BookingHistory"))
            {
                foreach (DataRow row in dsBooking.Tables["BookingHistory"].Select("OldBooking_ID = " + original.BookingID))
                    if (row["NewBooking_ID"] != DBNull.Value && Convert.ToInt64(row["NewBooking_ID"]) > 0)
                        UpdateMovedBookingsBatchHistory(original, Convert.ToInt64(row["NewBooking_ID"]), original.DeliveryMessageType);
            }

            // A booking made from a waiting-list entry (its New booking, SchedulerUI.PrintAndSMS): the new booking (the highest id
            // of the saved set, as the database numbers them) takes over the entry's call flags and SMS and the ghosts
            // of its original booking; the entry leaves the list as the waiting-list window removes one.
            if (_ghostBookingID != 0)
            {
                long newBookingID = Convert.ToInt64(dsBooking.Tables["Booking"].Compute("MAX(BookingID)", ""));
                UpdateQuickCallSystemBooking(_ghostBookingID, newBookingID);
                UpdateQuickCallSystemBookingSMS(_ghostBookingID);
                UpdateGhostBookingWithNewOriginalBookingId(dropped.OriginalBookingID ?? 0, newBookingID);
                DataRow[] entry = _dsWaitingList.Tables["GhostBooking"].Select("GhostBookingID = " + _ghostBookingID);
                if (entry.Length == 1 && Convert.ToByte(entry[0]["GhostType"]) == (byte)eWatchList.Absentee)
                    OpusGlobal.Instance().SchedulerWebService.UpdateWaitingListHidden(_ghostBookingID, 1);
                else
                    OpusGlobal.Instance().SchedulerWebService.DeleteFromWaitingList(_ghostBookingID, false);
            }

            PopulateBookings(true, true, false);
        }

        /// <summary>
        /// Used by MoveAllPatient and MoveAllClinic (HideMoveAllOverlay takes it down again): while all
        /// bookings are moved, a message filter follows the mouse (MoveAllMouseFilter); a column under it where the move-all
        /// check of DragOver refuses the booking (another resource, or no working hour of its employee) is covered by the
        /// drop-block overlay, and the cursor shows No there.
        /// </summary>
        private void ShowMoveAllOverlay()
        {
            if (!_moveAll || !(_selectedTimeSlot is Booking))
                return;
            _dropBlockOverlay = new DropBlockOverlay();
            _moveAllDragFilter = new MoveAllMouseFilter(MoveAllMouseMoved);
            Application.AddMessageFilter(_moveAllDragFilter);
        }

        // The column under the mouse (screen point) during a move of all bookings: refused, it is covered; else uncovered.
        private void MoveAllMouseMoved(Point screenPt)
        {
            Booking booking = _selectedTimeSlot as Booking;
            Column column = GetDragColumn(screenPt);
            bool refused = booking != null && column != null
                && ((booking.Resource != null && column.Resource != null && column.Resource.ID != booking.Resource.ID)
                    || (booking.RespEmployeeID > 0 && !ColumnHasEmployee(column, booking.RespEmployeeID)));
            if (_moveAllDragFilter != null)
                _moveAllDragFilter.InvalidDrop = refused;
            if (_dropBlockOverlay == null)
                return;
            if (refused)
            {
                Rectangle r = _appGrid.RectangleToScreen(column.Rect);
                _dropBlockOverlay.Show(r.X, r.Y, r.Width, r.Height);
            }
            else
            {
                _dropBlockOverlay.Hide();
            }
        }
    }
}
