/*
 * Shows the active customer's appointments in a three-level grid and lets the user act on them.
 * The constructor fetches bookings from the scheduler web service, binds them, applies the stored
 * column choices and translates the texts. Binding must come first, because InitializeLayout adds
 * the computed columns that UpdateShowedColumns and ColResize later address by key. Band 0 holds
 * bookings, band 1 holds booking history shown as cards, and band 2 is hidden and only feeds text
 * into its parent row. Check boxes either reload from the service or just re-lay out columns. The
 * right-click menu, double-click and print buttons act on the booking under the mouse or on the
 * selected booked rows.
 */
#region Using
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using DataDynamics.ActiveReports;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Reports;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using Infragistics.Excel;
using OPUS.Original;
using SMS = OPUS.UI.Main.SMS;
using UserMessage = OPUS.UI.General.UserMessage;
#endregion

namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// Summary description for frmAppointments.
    /// </summary>
    public partial class frmAppointments : frmBase
    {
        #region Fields

        /// <summary>
        /// Scheduler UI controller passed to the public constructor; used to turn fetched booking
        /// data into Booking objects, to find, open and delete bookings, and for its dsPreblock
        /// data set.
        /// </summary>
        private UIScheduler _objUI;
        /// <summary>
        /// Result of the last GetAppointments call; its "Booking" table backs the grid and is read
        /// again by PrintOut and PatientPrintOut, so it must be set before any print runs.
        /// </summary>
        private DataSet _dataSet;
        /// <summary>
        /// Becomes true after the first InitializeLayout; every reload rebinds the grid and raises
        /// InitializeLayout again, and this flag keeps the unbound columns from being added more
        /// than once.
        /// </summary>
        private bool _loaded;
        /// <summary>
        /// Choice made in the context menu: 0 means nothing chosen, 1 select, 2 edit, 3 delete, 4
        /// print. The menu handlers write it and ultraGrid1_MouseDown reads it once the menu has
        /// been handled.
        /// </summary>
        private int _menuIndex;

        /// <summary>
        /// Column captions offered in the column chooser; its count is the minimum length that
        /// stored column settings strings are padded to.
        /// </summary>
        private List<string> _columnList = new List<string>(); 
        #endregion

        #region Constructors and destructors

        /// <summary>
        /// Create instance of frmAppointment.
        /// </summary>
        private frmAppointments()
        {
            // Only builds the controls; no data is loaded and _objUI stays null, so handlers that
            // use the controller cannot work on an instance made this way.
            InitializeComponent();
        }

        /// <summary>
        /// Create frmAppointment with some information
        /// </summary>
        public frmAppointments(UIScheduler objUI)
        {
            // The controller is kept for the menu and double-click handlers, which run only after
            // construction.
            _objUI = objUI;
            InitializeComponent();
            // Must run before SetVisibleColumns: binding raises InitializeLayout, which creates
            // the Weekday, AppointmentText and other unbound columns that UpdateShowedColumns
            // hides or shows.
            GetBookings(); 
            SetVisibleColumns();
			// Runs last so the resource texts replace the designer captions on all controls
			// already created.
			Translate();
        }
        #endregion

        #region Methods
        #region OnLoad etc

        protected override void OnLoad(EventArgs e)
        {
            // Adds nothing to the base load; all data work happens in the constructor.
            base.OnLoad(e);
        }

        /// <summary>
        /// Feature completed.
        /// </summary>
        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            // Closes the performance measurement named "OnShown" at the moment the form first
            // becomes visible.
            PerformanceLogger.Instance.FeatureEnded("OnShown");
        }
        #endregion

        #region Buttons etc
        private void cmdClose_Click(object sender, EventArgs e)
        {
            // Closing ends the form; nothing is saved here.
            Close();
        }
       
        /// <summary>
        /// Reloads the list: calls the service with the three data selection check boxes as
        /// filters, binds the Booking table's default view, expands the rows and re-applies column
        /// widths. Called from the constructor, from each data selection click and after a context
        /// menu action.
        /// </summary>
        private void GetBookings()
        {
            // An empty list is passed, so no further employees are added to the query.
            ArrayList additionalEmployees = new ArrayList();
            OpusGlobal og = OpusGlobal.Instance();

            // Filtering is done by the service: the active customer's ActorID plus the From, To
            // and exclude-today states are sent as arguments, so any change of those boxes needs a
            // new call.
            _dataSet = og.SchedulerWebService.GetAppointments(og.ActiveCustomer.ActorID, chkFrom.Checked, chkTo.Checked, chkToday.Checked, additionalEmployees, true);
            // These two log entries bracket only the DefaultView lookup, after the service call
            // has already returned.
            PerformanceLogger.Instance.LogPerformance("DB select", "Start", "GetBookings");
            DataView dv = _dataSet.Tables["Booking"].DefaultView;
            PerformanceLogger.Instance.LogPerformance("DB select", "End", "GetBookings");

            // Setting the data source raises InitializeLayout and then InitializeRow for rows as
            // they are created, which fill the computed columns.
            ultraGrid1.DataSource = dv;
            // Expands rows at every level; band 1 rows collapse their parent's children when they
            // are initialized, so the final expanded state also depends on
            // ultraGrid1_InitializeRow.
            ultraGrid1.Rows.ExpandAll(true);

            // Widths are re-applied because the rebinding created fresh columns.
            ColResize();
        }


        /// <summary>
        /// Fills the unbound display columns from the bound data, by band. Only first-time
        /// initialization is handled: band 2 rows append to their parent's AppointmentText, so
        /// running again on reinitialization would add the same names a second time.
        /// </summary>
        private void ultraGrid1_InitializeRow(object sender, InitializeRowEventArgs e)
        {
            if (!e.ReInitialize)
            {
                if (e.Row.Band.Index == 0)
                {
                    // Day name comes from the Start value in the current culture and gets an
                    // upper-case first letter; in a culture that writes day names in lower case,
                    // "tirsdag" becomes "Tirsdag". Start is cast directly, so it must hold a
                    // DateTime.
                    string strWeekday = ((DateTime) e.Row.Cells["Start"].Value).ToString("dddd");
                    e.Row.Cells["Weekday"].Value =
                        strWeekday.Substring(0, 1).ToUpper() + strWeekday.Substring(1, strWeekday.Length - 1);

                    // The flag is shown as the translated "Yes" text or left blank, never as a
                    // checkbox.
                    if ((bool) e.Row.Cells["QuickCallSystem"].Value)
                    {
                        e.Row.Cells["QSSystem"].Value = GetString("ResText_Yes", "Yes"); //"Ja";
                    }
                    else {
                        e.Row.Cells["QSSystem"].Value = "";
                    }

                    // Zero moves are shown as an empty cell; any other count is copied as is, e.g.
                    // 2 shows "2".
                    if ((int) e.Row.Cells["NoOfMoves"].Value == 0)
                    {
                        e.Row.Cells["NoMoves"].Value = "";
                    }
                    else
                    {
                        e.Row.Cells["NoMoves"].Value = e.Row.Cells["NoOfMoves"].Value;
                    }

                    // Three outcomes: not set to be called shows "No"; set and already called
                    // shows "Yes - " plus the done text; set but not called shows "Yes".
                    if ((bool) e.Row.Cells["SetToBeCalled"].Value)
                    {
                        if ((bool) e.Row.Cells["Called"].Value)
                        {
                            e.Row.Cells["Written"].Value = GetString("ResText_Yes", "Yes") + @" - " +
                                                           Properties.Resources.frmAppointments_Done; //"Done!";
                        }
                        else {
                            e.Row.Cells["Written"].Value = GetString("ResText_Yes", "Yes"); //"Ja";
                        }
                    }
                    else {
                        e.Row.Cells["Written"].Value = GetString("ResText_No", "No"); //"Nej";
                    }

                    // Stays empty for every status except absentee and cancelled, which decides
                    // the AppointmentText branch below.
                    string statusText = "";

                    // Absentee rows get a red background and cancelled rows a gray one; any other
                    // status keeps the default colour.
                    if (System.Convert.ToInt32(e.Row.Cells["Status"].Value) == (short) eBookingStatus.Absentee)
                    {
                        statusText = " - " +Properties.Resources.ResText_Absentee +"!";
                        e.Row.Appearance.BackColor = Color.Red;
                    }
                    else if (System.Convert.ToInt32(e.Row.Cells["Status"].Value) == (short) eBookingStatus.Cancelled)
                    {
                        statusText = " - " +Properties.Resources.ResText_Cancelled;
                        e.Row.Appearance.BackColor = Color.Gray;
                    }

                    // Description line breaks become spaces so the text fits one cell; a cancelled
                    // booking with description "Check\nup" shows "Check up - " followed by the
                    // cancelled text.
                    if (statusText.Length > 0)
                    {
                        e.Row.Cells["AppointmentText"].Value =
                            e.Row.Cells["Description"].Value.ToString().Replace('\n', ' ') + statusText;
                    }
                    else {
                        e.Row.Cells["AppointmentText"].Value =
                            e.Row.Cells["Description"].Value.ToString().Replace('\n', ' ');
                    }

                    // Tooltips expose the DisplayedName and Fullname values, whose own columns
                    // InitializeLayout hides.
                    e.Row.Cells["EmployeeNo"].ToolTipText = e.Row.Cells["DisplayedName"].Value.ToString();
                    e.Row.Cells["Shortname"].ToolTipText = e.Row.Cells["Fullname"].Value.ToString();

                    //Convert deliverymessagetype
                    string deliveryMessageType = frmPrintRecallCard.GetDeliveryMessageTypeText((DeliveryMessageType) short.Parse(e.Row.Cells["DeliveryMessageType"].Value.ToString()));
                    // The stored number is parsed from its string form as a short and turned into
                    // display text by the recall card form's helper.
                    e.Row.Cells["DType"].Value = deliveryMessageType;

                    //Convert date, preventing loading of seconds
                    string regDate = e.Row.Cells["RegDate"].Value.ToString();
                    // DBNull turns into an empty string and is skipped; otherwise the last three
                    // characters are dropped, which removes the seconds when the string ends with
                    // a colon and two digits, e.g. "14:05:33" becomes "14:05".
                    if (!string.IsNullOrEmpty(regDate))
                    {
                        e.Row.Cells["RegFirstBookedDate"].Value = regDate.Substring(0, regDate.Length - 3);
                    }

                    // Sms reminder statuses
                    SMS_Status status = (SMS_Status)OpusConvertDBNull.NullToShort(e.Row.Cells["SmsReminder1Status"].Value);
                    // Each of the four SMS status columns gets a short text and a matching font
                    // colour; NullToShort lets a missing status pass through the same conversion.
                    e.Row.Cells["SmsReminder1StatusText"].Value = SMS.GetShortStatusText(status);
                    e.Row.Cells["SmsReminder1StatusText"].Appearance.ForeColor = SMS.GetStatusColor(status);

                    status = (SMS_Status)OpusConvertDBNull.NullToShort(e.Row.Cells["SmsReminder2Status"].Value);
                    e.Row.Cells["SmsReminder2StatusText"].Value = SMS.GetShortStatusText(status);
                    e.Row.Cells["SmsReminder2StatusText"].Appearance.ForeColor = SMS.GetStatusColor(status);

                    status = (SMS_Status)OpusConvertDBNull.NullToShort(e.Row.Cells["SmsReminder3Status"].Value);
                    e.Row.Cells["SmsReminder3StatusText"].Value = SMS.GetShortStatusText(status);
                    e.Row.Cells["SmsReminder3StatusText"].Appearance.ForeColor = SMS.GetStatusColor(status);

                    status = (SMS_Status)OpusConvertDBNull.NullToShort(e.Row.Cells["SmsPostBookingStatus"].Value);
                    e.Row.Cells["SmsPostBookingStatusText"].Value = SMS.GetShortStatusText(status);
                    e.Row.Cells["SmsPostBookingStatusText"].Appearance.ForeColor = SMS.GetStatusColor(status);
                }
                else if (e.Row.Band.Index == 1)
                {
                    // History rows show as cards, each captioned with the same resource text.
                    e.Row.CardCaption = Properties.Resources.frmAppointments_gridActionHistory;

                    // Collapses the parent booking's child rows when one of its history rows is
                    // set up, so history is hidden until the user expands it.
                    e.Row.ParentRow.CollapseAll();

                    // Maps the history status to the Action text; absentee and cancellation
                    // entries also colour the card like band 0 rows. Any value not listed leaves
                    // Action empty.
                    switch ((eBookingHistoryType) Convert.ToInt32(e.Row.Cells["Status"].Value))
                    {
                        case eBookingHistoryType.MovedPatient:
                            e.Row.Cells["Action"].Value = Properties.Resources.frmAppointments_gridMovedPatient;
                            break;
                        case eBookingHistoryType.MovedClinic:
                            e.Row.Cells["Action"].Value = Properties.Resources.frmAppointments_gridMovedClinic;
                            break;
                        case eBookingHistoryType.MovedQuickCallSystem:
                            e.Row.Cells["Action"].Value = Properties.Resources.frmAppointments_gridMovedQuickCallSystem;
                            break;
                        case eBookingHistoryType.Absentee:
                            e.Row.Cells["Action"].Value = " - " +Properties.Resources.ResText_Absentee +"!";
                            e.Row.Appearance.BackColor = Color.Red;
                            break;
                        case eBookingHistoryType.CanceledPatient:
                        case eBookingHistoryType.CanceledClinic:
                            e.Row.Cells["Action"].Value = " - " +Properties.Resources.ResText_Cancelled;
                            e.Row.Appearance.BackColor = Color.Gray;
                            break;
                    }
                }
                else if (e.Row.Band.Index == 2)
                {
                    // Band 2 is hidden; each of its rows only adds its Name to the parent's
                    // AppointmentText. With an empty parent text and names A then B the result is
                    // "* A * B"; with "Check" it becomes "Check * A". This relies on the parent
                    // row having been initialized first.
                    if (e.Row.ParentRow.Cells["AppointmentText"].Value.ToString() == "")
                    {
                        e.Row.ParentRow.Cells["AppointmentText"].Value = "* " + e.Row.Cells["Name"].Value;
                    }
                    else {
                        e.Row.ParentRow.Cells["AppointmentText"].Value = e.Row.ParentRow.Cells["AppointmentText"].Value +
                                                                         " * " + e.Row.Cells["Name"].Value;
                    }
                }
            }
        }

        /// <summary>
        /// Configures the whole grid: read-only with no column moving, sizing, swapping or
        /// filtering, band 1 as cards, band 2 hidden, date formats, unbound columns, hidden raw
        /// columns, column order and captions.
        /// </summary>
        private void ultraGrid1_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            e.Layout.Override.AllowUpdate = DefaultableBoolean.False;

            e.Layout.Override.AllowColMoving = AllowColMoving.NotAllowed;
            e.Layout.Override.AllowColSizing = AllowColSizing.None;
            e.Layout.Override.AllowColSwapping = AllowColSwapping.NotAllowed;

            e.Layout.Override.AllowRowFiltering = DefaultableBoolean.False;
            e.Layout.Override.AllowRowFiltering = DefaultableBoolean.False;
            e.Layout.Override.HeaderAppearance.BackColor = Color.Transparent;
            e.Layout.Override.CardAreaAppearance.BackColor = Color.Transparent;

            // Card captions of the history band get a royal blue background with no gradient.
            e.Layout.Bands[1].Override.CardCaptionAppearance.BackColor = Color.RoyalBlue;
            e.Layout.Bands[1].Override.CardCaptionAppearance.BackColor2 = Color.White;
            e.Layout.Bands[1].Override.CardCaptionAppearance.BackGradientStyle = GradientStyle.None;

            // History cells are white; both gradient colours are white, so the horizontal gradient
            // shows as plain white.
            e.Layout.Bands[1].Override.CellAppearance.BackColor = Color.White;
            e.Layout.Bands[1].Override.CellAppearance.BackColor2 = Color.White;
            e.Layout.Bands[1].Override.CellAppearance.BackGradientStyle = GradientStyle.Horizontal;

            e.Layout.Override.AllowUpdate = DefaultableBoolean.False;
            e.Layout.Override.HeaderClickAction = HeaderClickAction.Select;

            // Band 2 rows are never displayed; their data reaches the user only through
            // AppointmentText.
            e.Layout.Bands[1].CardView = true;
            e.Layout.Bands[2].Hidden = true;

            // "g" shows date plus short time and "d" shows only the short date, both in the
            // current culture.
            e.Layout.Bands[0].Columns["Start"].Format = "g";
            e.Layout.Bands[0].Columns["AnnouncedDidNotTurnedUp"].Format = "d";
            e.Layout.Bands[1].Columns["Date"].Format = "g";
            e.Layout.Bands[1].Columns["Start"].Format = "g";
            e.Layout.Bands[1].Columns["AnnouncedDidNotTurnedUp"].Format = "d";

            // The unbound columns are added on the first layout only; on later reloads the flag
            // skips this block so existing keys are not added again.
            if (!_loaded)
            {
                e.Layout.Bands[0].Columns.Add("Weekday", "");
                e.Layout.Bands[0].Columns["Weekday"].DataType = typeof (string);

                e.Layout.Bands[0].Columns.Add("Written", "");
                e.Layout.Bands[0].Columns["Written"].DataType = typeof (string);

                e.Layout.Bands[0].Columns.Add("AppointmentText", "");
                e.Layout.Bands[0].Columns["AppointmentText"].DataType = typeof (string);

                e.Layout.Bands[0].Columns.Add("QSSystem", "");
                e.Layout.Bands[0].Columns["QSSystem"].DataType = typeof (string);

                e.Layout.Bands[0].Columns.Add("NoMoves", "");
                e.Layout.Bands[0].Columns["NoMoves"].DataType = typeof (string);

                e.Layout.Bands[0].Columns.Add("DType", "");
                e.Layout.Bands[0].Columns["DType"].DataType = typeof(string);

                e.Layout.Bands[0].Columns.Add("RegFirstBookedDate", "");
                e.Layout.Bands[0].Columns["RegFirstBookedDate"].DataType = typeof(string);

                // The SMS status columns get their captions here, while the other added columns
                // start with empty captions that are set further down.
                e.Layout.Bands[0].Columns.Add("SmsReminder1StatusText", Properties.Resources.frmAppointments_gridSmsReminder1Status);
                e.Layout.Bands[0].Columns.Add("SmsReminder2StatusText", Properties.Resources.frmAppointments_gridSmsReminder2Status);
                e.Layout.Bands[0].Columns.Add("SmsReminder3StatusText", Properties.Resources.frmAppointments_gridSmsReminder3Status);
                e.Layout.Bands[0].Columns.Add("SmsPostBookingStatusText", Properties.Resources.frmAppointments_gridSmsPostBookingStatus);
                e.Layout.Bands[0].Columns["SmsReminder1StatusText"].DataType = typeof(string);
                e.Layout.Bands[0].Columns["SmsReminder2StatusText"].DataType = typeof(string);
                e.Layout.Bands[0].Columns["SmsReminder3StatusText"].DataType = typeof(string);
                e.Layout.Bands[0].Columns["SmsPostBookingStatusText"].DataType = typeof(string);
                e.Layout.Bands[0].Columns["SmsReminder1StatusText"].CellAppearance.FontData.Bold = DefaultableBoolean.True;
                e.Layout.Bands[0].Columns["SmsReminder2StatusText"].CellAppearance.FontData.Bold = DefaultableBoolean.True;
                e.Layout.Bands[0].Columns["SmsReminder3StatusText"].CellAppearance.FontData.Bold = DefaultableBoolean.True;
                e.Layout.Bands[0].Columns["SmsPostBookingStatusText"].CellAppearance.FontData.Bold = DefaultableBoolean.True;

                e.Layout.Bands[1].Columns.Add("Action", "");
                e.Layout.Bands[1].Columns["Action"].DataType = typeof (string);
            }

            // Set after the block either way, so every later layout takes the short path.
            _loaded = true;

            // These raw values are still read by code (InitializeRow, the mouse handlers and the
            // print methods), so they are hidden rather than removed.
            e.Layout.Bands[0].Columns["BookingID"].Hidden = true;
            e.Layout.Bands[0].Columns["DisplayedName"].Hidden = true;
            e.Layout.Bands[0].Columns["SetToBeCalled"].Hidden = true;
            e.Layout.Bands[0].Columns["Called"].Hidden = true;
            e.Layout.Bands[0].Columns["Status"].Hidden = true;
            e.Layout.Bands[0].Columns["Description"].Hidden = true;
            e.Layout.Bands[0].Columns["OriginalBookingID"].Hidden = true;
            e.Layout.Bands[0].Columns["QuickCallSystem"].Hidden = true;
            e.Layout.Bands[0].Columns["NoOfMoves"].Hidden = true;
            e.Layout.Bands[0].Columns["AppDisplProvider"].Hidden = true;
            e.Layout.Bands[0].Columns["AppDisplDuration"].Hidden = true;
            e.Layout.Bands[0].Columns["DeliveryMessageType"].Hidden = true;
            e.Layout.Bands[0].Columns["regdate"].Hidden = true;
            e.Layout.Bands[0].Columns["SmsReminder1Status"].Hidden = true;
            e.Layout.Bands[0].Columns["SmsReminder2Status"].Hidden = true;
            e.Layout.Bands[0].Columns["SmsReminder3Status"].Hidden = true;
            e.Layout.Bands[0].Columns["SmsPostBookingStatus"].Hidden = true;
            e.Layout.Bands[0].Columns["Fullname"].Hidden = true;

            e.Layout.Bands[1].Columns["BookingHistoryID"].Hidden = true;
            e.Layout.Bands[1].Columns["OriginalBooking_ID"].Hidden = true;
            e.Layout.Bands[1].Columns["user_ID"].Hidden = true;
            e.Layout.Bands[1].Columns["Status"].Hidden = true;

            // Positions 0 to 12 fix the order of the main visible columns; columns not listed
            // follow after them.
            e.Layout.Bands[0].Columns["EmployeeNo"].Header.VisiblePosition = 0;
            e.Layout.Bands[0].Columns["Shortname"].Header.VisiblePosition = 1;
            e.Layout.Bands[0].Columns["Weekday"].Header.VisiblePosition = 2;
            e.Layout.Bands[0].Columns["BusinessName"].Header.VisiblePosition = 3;
            e.Layout.Bands[0].Columns["Start"].Header.VisiblePosition = 4;
            e.Layout.Bands[0].Columns["Duration"].Header.VisiblePosition = 5;
            e.Layout.Bands[0].Columns["QSSystem"].Header.VisiblePosition = 6;
            e.Layout.Bands[0].Columns["Written"].Header.VisiblePosition = 7;
            e.Layout.Bands[0].Columns["DType"].Header.VisiblePosition = 8;
            e.Layout.Bands[0].Columns["AppointmentText"].Header.VisiblePosition = 9;
            e.Layout.Bands[0].Columns["NoMoves"].Header.VisiblePosition = 10;
            e.Layout.Bands[0].Columns["AnnouncedDidNotTurnedUp"].Header.VisiblePosition = 11;
            e.Layout.Bands[0].Columns["RegFirstBookedDate"].Header.VisiblePosition = 12;

            e.Layout.Bands[1].Columns["Date"].Header.VisiblePosition = 0;
            e.Layout.Bands[1].Columns["Action"].Header.VisiblePosition = 1;
            e.Layout.Bands[1].Columns["Start"].Header.VisiblePosition = 2;
            e.Layout.Bands[1].Columns["ShortName"].Header.VisiblePosition = 3;
            e.Layout.Bands[1].Columns["AnnouncedDidNotTurnedUp"].Header.VisiblePosition = 4;
            e.Layout.Bands[1].Columns["RescheduledBy"].Header.VisiblePosition = 5;            

            // Captions come from resources so they follow the UI language; the duration caption
            // uses GetString with "Min" as its fallback.
            e.Layout.Bands[0].Columns["EmployeeNo"].Header.Caption = Properties.Resources.frmAppointments_gridEmployeeNo;
            e.Layout.Bands[0].Columns["DisplayedName"].Header.Caption = Properties.Resources.frmAppointments_gridDisplayedName;
            e.Layout.Bands[0].Columns["ShortName"].Header.Caption = Properties.Resources.frmAppointments_gridUserName;
            e.Layout.Bands[0].Columns["Weekday"].Header.Caption = Properties.Resources.frmAppointments_gridWeekday;
            e.Layout.Bands[0].Columns["BusinessName"].Header.Caption = Properties.Resources.frmAppointments_gridBusinessName;
            e.Layout.Bands[0].Columns["Start"].Header.Caption = Properties.Resources.frmAppointments_gridDateTime;
            e.Layout.Bands[0].Columns["Duration"].Header.Caption = GetString("ResText_MinutesShort", "Min"); //"Min";
            e.Layout.Bands[0].Columns["QSSystem"].Header.Caption = Properties.Resources.frmAppointments_gridQuickCallSystem;
            e.Layout.Bands[0].Columns["Written"].Header.Caption = Properties.Resources.frmAppointments_gridWritten;
            e.Layout.Bands[0].Columns["AppointmentText"].Header.Caption = Properties.Resources.frmAppointments_gridAppText;
            e.Layout.Bands[0].Columns["AnnouncedDidNotTurnedUp"].Header.Caption = Properties.Resources.frmAppointments_gridAbsentReminderShort;
            e.Layout.Bands[0].Columns["NoMoves"].Header.Caption = Properties.Resources.frmAppointments_gridNoOfMoves;
            e.Layout.Bands[0].Columns["DType"].Header.Caption = Properties.Resources.frmGetBatchBookings_dgvBatchObjects_ActualNotification_Text;
            e.Layout.Bands[0].Columns["RegFirstBookedDate"].Header.Caption = Properties.Resources.frmAppointments_gridRegFirstBookedDate;
            e.Layout.Bands[0].Columns["DeletedShortName"].Header.Caption = Properties.Resources.frmAppointments_DeletedShortName;
            e.Layout.Bands[0].Columns["DeletedDate"].Header.Caption = Properties.Resources.frmAppointments_DeletedDate;

            // Caption of the history band as a whole, separate from its column captions.
            e.Layout.Bands[1].Header.Caption = Properties.Resources.frmAppointments_gridHistoryAction;
            e.Layout.Bands[1].Columns["Date"].Header.Caption = GetString("ResText_ChangedDate", "Date"); //"Dato";
            e.Layout.Bands[1].Columns["ShortName"].Header.Caption = GetString("ResText_User", "User"); //"Bruger";
            e.Layout.Bands[1].Columns["Action"].Header.Caption = Properties.Resources.frmAppointments_gridAction;
            e.Layout.Bands[1].Columns["AnnouncedDidNotTurnedUp"].Header.Caption = Properties.Resources.frmAppointments_gridAbsentReminder;
            e.Layout.Bands[1].Columns["Start"].Header.Caption = GetString("ResText_Date", "Date"); //"Dato";
            e.Layout.Bands[1].Columns["RescheduledBy"].Header.Caption = Properties.Resources.frmAppointments_gridRescheduled;
        }

        /// <summary>
        /// Sets column widths for band 0 and the card width for band 1; skipped while nothing is
        /// bound. The patient printout box (created hidden by the designer) narrows the grid to
        /// patient-facing columns, and the appointment text box decides whether that column shows.
        /// </summary>
        private void ColResize()
        {
            if (ultraGrid1.DataSource != null)
            {
                // Width in pixels of each history card.
                ultraGrid1.DisplayLayout.Bands[1].CardSettings.Width = 110;

                UltraGridBand ugb = ultraGrid1.DisplayLayout.Bands[0];

                ugb.Columns["EmployeeNo"].Width = 35;
                ugb.Columns["Weekday"].Width = 65;
                ugb.Columns["BusinessName"].Width = 150;
                ugb.Columns["Start"].Width = 100;
                ugb.Columns["Duration"].Width = 35;
                ugb.Columns["RegFirstBookedDate"].Width = 100;

                // In patient printout mode the history band is hidden and staff-only columns get
                // zero width instead of being hidden, so their Hidden state from the settings is
                // kept.
                if (chkPatient.Checked)
                {
                    ultraGrid1.DisplayLayout.Bands[1].Hidden = true;

                    ugb.Columns["QSSystem"].Width = 0;
                    ugb.Columns["Shortname"].Width = 0;
                    ugb.Columns["Written"].Width = 0;

                    ugb.Columns["NoMoves"].Width = 0;
                    ugb.Columns["AnnouncedDidNotTurnedUp"].Width = 0;
                }
                else
                {
                    ultraGrid1.DisplayLayout.Bands[1].Hidden = false;

                    // Restores the normal widths for the columns narrowed in patient mode.
                    ugb.Columns["QSSystem"].Width = 30;
                    ugb.Columns["ShortName"].Width = 50;
                    ugb.Columns["Written"].Width = 75;
                    ugb.Columns["NoMoves"].Width = 35;
                    ugb.Columns["AnnouncedDidNotTurnedUp"].Width = 90;
                }

                // Fits BusinessName to its content with a floor of 150; an auto width of 120 gives
                // 150, while 230 is kept.
                int cw = ugb.Columns["BusinessName"].CalculateAutoResizeWidth(PerformAutoSizeType.None, true);
                if (cw < 150) {
                    cw = 150;
                }
                    
                ugb.Columns["BusinessName"].Width = cw;

                // When the settings string hides appointment text, UpdateShowedColumns unchecks
                // and disables this box, so this branch then keeps the column hidden.
                if (chkAppointmentText.Checked)
                {
                    // Same fitting as BusinessName with a floor of 100 pixels.
                    cw = ugb.Columns["AppointmentText"].CalculateAutoResizeWidth(PerformAutoSizeType.None, true);
                    if (cw < 100) {
                        cw = 100;
                    }
                        
                    ugb.Columns["AppointmentText"].Width = cw;
                    ugb.Columns["AppointmentText"].Hidden = false;
                }
                else
                {
                    ugb.Columns["AppointmentText"].Hidden = true;
                }
            }
        }

        private void ultraGrid1_Resize(object sender, EventArgs e)
        {
            // Widths are re-applied whenever the grid is resized, since the auto widths depend on
            // the current content.
            ColResize();
        }

        private void cmdSMS_Click(object sender, EventArgs e)
        {
            // Only shows an information message; the button is created hidden by the designer.
            UserMessage.ShowInformation("TODO: SMS är inte färdigt än");
        }



        private void chkFrom_Click(object sender, EventArgs e)
        {
            // Each data selection box changes a service argument, so the list is fetched again
            // rather than filtered locally.
            GetBookings();
        }

        private void chkTo_Click(object sender, EventArgs e)
        {
            GetBookings();
        }

        private void chkToday_Click(object sender, EventArgs e)
        {
            GetBookings();
        }

        private void chkPatient_Click(object sender, EventArgs e)
        {
            // Only layout changes here; the data is not reloaded.
            ColResize();
        }

        private void chkAppointmentText_Click(object sender, EventArgs e)
        {
            // Shows or hides AppointmentText and refits its width without a new fetch.
            ColResize();
        }
        #endregion

        #region Menu handling
        /// <summary>
        /// Each menu Click only records the choice; ultraGrid1_MouseDown does the work once the
        /// menu is gone.
        /// </summary>
        private void mnuSelectAppointment_Click(object sender, EventArgs e)
        {
            _menuIndex = 1;
        }

        private void mnuEdit_Click(object sender, EventArgs e)
        {
            _menuIndex = 2;
        }

        private void mnuDelete_Click(object sender, EventArgs e)
        {
            _menuIndex = 3;
        }

        private void mnuPrint_Click(object sender, EventArgs e)
        {
            _menuIndex = 4;
        }


        /// <summary>
        /// The Popup handlers reuse the Click handlers, so either event stores the same index.
        /// </summary>
        private void mnuSelectAppointment_Popup(object sender, EventArgs e)
        {
            mnuSelectAppointment_Click(sender, e);
        }

        private void mnuEdit_Popup(object sender, EventArgs e)
        {
            mnuEdit_Click(sender, e);
        }

        private void mnuDelete_Popup(object sender, EventArgs e)
        {
            mnuDelete_Click(sender, e);
        }

        private void mnuPrint_Popup(object sender, EventArgs e)
        {
            mnuPrint_Click(sender, e);
        }


        #endregion

        #region PrintHandling


        #endregion

        private void frmAppointments_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                // F1 opens the help page registered under the key "119" for this form.
                HelpActivator.ShowHelp(this, "119");
            }
        }

        /// <summary>
        /// Enables Patient printout when at least one top-level row qualifies: with rows selected,
        /// a selected row whose status is Booked; with no selection, any Booked row. Two selected
        /// cancelled rows leave the button disabled even if unselected booked rows exist.
        /// </summary>
        private void ultraGrid1_AfterSelectChange(object sender, AfterSelectChangeEventArgs e)
        {
            bool rowsIsSelected = ultraGrid1.Selected.Rows.Count > 0;

            foreach(UltraGridRow ugr in ultraGrid1.Rows)
            {
              // The loop stops at the first qualifying row; reaching the end means none qualified.
              if((rowsIsSelected ? ugr.Selected : true) && int.Parse(ugr.Cells["Status"].Value.ToString()) == (int) eBookingStatus.Booked)
              {
                  cmdPatientPrintout.Enabled = true;
                  return;
              }
            }

            cmdPatientPrintout.Enabled = false;
        }

        /// <summary>
        /// Applies the stored column choices: builds the caption list, reads the column settings
        /// string from settings group 9000 and pads it so every column has a position.
        /// </summary>
        private void SetVisibleColumns()
        {
            SetColumnList();

            GroupSetting gs = (new OpusSetting()).GetSettingGroup(9000);
            string columnSettings = gs[OtherSettings.apps__Columns].ValueToString();

            //Sæt til max værdi i settings
            while (columnSettings.Length < _columnList.Count)
            {
                // Missing positions default to "1", i.e. visible; a stored "0110" with 19 captions
                // becomes "0110" followed by fifteen "1"s.
                columnSettings = columnSettings + "1";
            }

            UpdateShowedColumns(columnSettings);
        }

        /// <summary>
        /// Sætter de kolonner der bliver vist. Obs ikke nem at sætte nye til!
        /// </summary>
        private void SetColumnList()
        {
            // tempList is the same list object as _columnList, so these captions are appended to
            // the field; every call appends all 19 again.
            List<string> tempList = _columnList;
            tempList.Add(Properties.Resources.frmAppointments_gridEmployeeNo);
            tempList.Add(Properties.Resources.frmAppointments_gridUserName);
            tempList.Add(Properties.Resources.frmAppointments_gridWeekday);
            tempList.Add(Properties.Resources.frmAppointments_gridBusinessName);
            tempList.Add(Properties.Resources.frmAppointments_gridDateTime);
            tempList.Add(GetString("ResText_MinutesShort", "Min")); 
            tempList.Add(Properties.Resources.frmAppointments_gridQuickCallSystem);
            tempList.Add(Properties.Resources.frmAppointments_gridWritten);
            tempList.Add(Properties.Resources.frmGetBatchBookings_dgvBatchObjects_ActualNotification_Text);
            tempList.Add(Properties.Resources.frmAppointments_gridAppText);
            tempList.Add(Properties.Resources.frmAppointments_gridNoOfMoves);
            tempList.Add(Properties.Resources.frmAppointments_gridAbsentReminderShort);
            tempList.Add(Properties.Resources.frmAppointments_gridRegFirstBookedDate);
            tempList.Add(Properties.Resources.frmAppointments_DeletedShortName);
            tempList.Add(Properties.Resources.frmAppointments_DeletedDate);
            tempList.Add(Properties.Resources.frmAppointments_gridSmsReminder1Status);
            tempList.Add(Properties.Resources.frmAppointments_gridSmsReminder2Status);
            tempList.Add(Properties.Resources.frmAppointments_gridSmsReminder3Status);
            tempList.Add(Properties.Resources.frmAppointments_gridSmsPostBookingStatus);
        }

        /// <summary>
        /// Sætter om de kolonner bliver vist der er valgt. Kører igennem alle indstillingerne for de forskellige
        /// kolonner og sætter så synlighed
        /// </summary>
        private void UpdateShowedColumns(string columnSettings)
        {
            // Each character of the settings string controls one band 0 column: "0" hides it, any
            // other character shows it. Index 18 is read, so the string needs at least 19
            // characters, which the padding in the callers provides.
            UltraGridBand ugb = ultraGrid1.DisplayLayout.Bands[0];

            // Position 8 controls the appointment text column.
            bool noAppointmentText = columnSettings.Substring(8, 1) == "0";

            //Special case, don't let the user check appmt text if the column is hidden.
            chkAppointmentText.Checked = !noAppointmentText;
            // Unchecked and disabled together, so ColResize cannot bring the column back through
            // the check box while the setting hides it.
            chkAppointmentText.Enabled = !noAppointmentText;

            // Positions 0 to 17 follow the captions' order in this mapping, except that
            // BusinessName is read from the last position, 18, and Start from position 3.
            ugb.Columns["EmployeeNo"].Hidden = columnSettings.Substring(0, 1) == "0";

            ugb.Columns["ShortName"].Hidden = columnSettings.Substring(1, 1) == "0";
            ugb.Columns["Weekday"].Hidden = columnSettings.Substring(2, 1) == "0";
            ugb.Columns["BusinessName"].Hidden = columnSettings.Substring(18, 1) == "0";
            ugb.Columns["Start"].Hidden = columnSettings.Substring(3, 1) == "0";
            ugb.Columns["Duration"].Hidden = columnSettings.Substring(4, 1) == "0";
            ugb.Columns["QSSystem"].Hidden = columnSettings.Substring(5, 1) == "0";
            ugb.Columns["Written"].Hidden = columnSettings.Substring(6, 1) == "0";
            ugb.Columns["DType"].Hidden = columnSettings.Substring(7, 1) == "0";
            ugb.Columns["AppointmentText"].Hidden = noAppointmentText;
            ugb.Columns["NoMoves"].Hidden = columnSettings.Substring(9, 1) == "0";
            ugb.Columns["AnnouncedDidNotTurnedUp"].Hidden = columnSettings.Substring(10, 1) == "0";
            ugb.Columns["RegFirstBookedDate"].Hidden = columnSettings.Substring(11, 1) == "0";
            ugb.Columns["DeletedShortName"].Hidden = columnSettings.Substring(12, 1) == "0";
            ugb.Columns["DeletedDate"].Hidden = columnSettings.Substring(13, 1) == "0";
            ugb.Columns["SmsReminder1StatusText"].Hidden = columnSettings.Substring(14, 1) == "0";
            ugb.Columns["SmsReminder2StatusText"].Hidden = columnSettings.Substring(15, 1) == "0";
            ugb.Columns["SmsReminder3StatusText"].Hidden = columnSettings.Substring(16, 1) == "0";
            ugb.Columns["SmsPostBookingStatusText"].Hidden = columnSettings.Substring(17, 1) == "0";
        }

        #region cmdSettings_Click
        /// <summary>
        /// Lets the user pick visible columns: reads and pads the stored string as
        /// SetVisibleColumns does, shows the chooser and, on OK, stores the returned string, saves
        /// the settings group and applies it at once.
        /// </summary>
        private void cmdSettings_Click(object sender, EventArgs e)
        {
            //"Hent indstillingerne for de synlige kolonner
            GroupSetting gs = (new OpusSetting()).GetSettingGroup(9000);
            string columnSettings = gs[OtherSettings.apps__Columns].ValueToString();
            //tjek hvor mange vi har og med nullens hjælp sæt synlighed.
            while (columnSettings.Length < _columnList.Count)
            {
                columnSettings = columnSettings + "1";
            }

            // The chooser gets the caption list and the padded string; its Setting property
            // carries the new string back.
            frmChooseColumns frm = new frmChooseColumns(_columnList, columnSettings, null, true);
            DialogResult dr = frm.ShowDialog();

            // Cancelling leaves both the stored settings and the grid unchanged.
            if (dr == DialogResult.OK)
            {
                columnSettings = frm.Setting;
                // The string is written into the group read above and then saved through the
                // global settings object.
                gs[OtherSettings.apps__Columns].Value = columnSettings;
                OpusGlobal.Instance().Setting.SaveSettingGroup(gs);
                UpdateShowedColumns(columnSettings);

            }

            frm = null;
        }
        #endregion

        #endregion

        #region Dispose

        protected override void Dispose(bool disposing)
        {
            // Only the base disposal runs.
            base.Dispose(disposing);
        }

        #endregion

        /// <summary>
        /// Replaces the designer texts with resource strings for the current language; called from
        /// the constructor after the data has been loaded.
        /// </summary>
        public override void Translate()
        {
            Text = Properties.Resources.frmAppointments_Text; //"Aftaler";
            grpListType.Text = Properties.Resources.frmAppointments_grpListType_Text; //"Dataudvælgelse";
            chkToday.Text = Properties.Resources.frmAppointments_chkToday_Text; //"Medtag ikke dagens aftaler";
            chkTo.Text = Properties.Resources.frmAppointments_chkTo_Text; // "Til i dag";
            chkFrom.Text = Properties.Resources.frmAppointments_chkFrom_Text; //"Fra i dag";
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text; //"Luk";
            cmdPrint.Text = OPUS.UI.General.Properties.Resources.cmdPrint_Text; //"Udskriv";
            cmdSMS.Text = Properties.Resources.frmAppointments_cmdSMS_Text; //"Send SMS";
            grpColumn.Text = Properties.Resources.frmAppointments_grpColumn_Text; //"Kolonnevalg";
            chkAppointmentText.Text = Properties.Resources.frmAppointments_chkAppointmentText_Text; //"Aftaletekst";
            chkPatient.Text = Properties.Resources.frmAppointments_chkPatient_Text; //"Patientudskrift";
            mnuSelectAppointment.Text = Properties.Resources.frmAppointments_mnuSelectAppointment_Text; //"Vælg aftale";
            mnuEdit.Text = Properties.Resources.frmAppointments_mnuEdit_Text; //"Redigér";
            mnuDelete.Text = Properties.Resources.frmAppointments_mnuDelete_Text; //"Slet";
            mnuPrint.Text = Properties.Resources.frmScheduler_mnuPrint_Text;
            cmdPatientPrintout.Text = Properties.Resources.frmAppointments_cmdPatientPrintout_Text; //"Patientudskrift";
        }

        /// <summary>
        /// Double-clicking a booking row looks that booking up in the scheduler and closes this
        /// form; other bands and non-row areas are ignored.
        /// </summary>
        private void ultraGrid1_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            UltraGrid grid = sender as UltraGrid;
            // Finds the row from the element last under the mouse, taking the row element itself
            // or its nearest row ancestor.
            UIElement hoverUIElement = grid.DisplayLayout.UIElement.LastElementEntered;

            RowUIElement hoverRowUIElement = null;

            if (hoverUIElement != null)
            {
                if (hoverUIElement is RowUIElement)
                {
                    hoverRowUIElement = (RowUIElement) hoverUIElement;
                }
                else
                {
                    hoverRowUIElement = (RowUIElement) hoverUIElement.GetAncestor(typeof (RowUIElement));
                }
            }

            if (hoverRowUIElement == null)
            {
                return;
            }

            UltraGridRow ugr = (UltraGridRow) hoverRowUIElement.GetContext(typeof (UltraGridRow));

            if(ugr == null)
            {
                return;
            }
            Point p = grid.PointToClient(MousePosition);

            // A non-null adjustable element means the pointer is on a sizing area, so the
            // double-click is not treated as opening the row.
            if (hoverUIElement.AdjustableElementFromPoint(p) != null)
            {
                return;
            }

            if (ugr.Band.Index == 0)
            {
                // The booking is fetched again by its BookingID instead of being built from the
                // grid row, so the controller gets its full data.
                DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(BookingDataSelection.Breaktime_BookingTypeCode_DynamicData,
                    Convert.ToInt32(ugr.Cells["BookingID"].Value));

                TimeSlots bookings = _objUI.ConvertDataToBookings(ds, null, true, true, false, false, this);

                // Uses the first converted booking, so the fetch must return at least one.
                _objUI.DoFindBooking(this, new OpusFindBookingEventArgs((Booking) bookings[0]));
                Close();
            }
        }


        private void cmdPrint_Click(object sender, EventArgs e)
        {
            // Print errors go to HandleError instead of escaping the click handler.
            try {
                PrintOut();
            } catch (Exception ex) {
            HandleError(ex);
            }
        }

        private void cmdPatientPrintout_Click(object sender, EventArgs e)
        {
            try {
                // The performance feature starts and ends around the printout; if PatientPrintOut
                // throws, FeatureEnded is not reached and HandleError runs instead.
                PerformanceLogger.Instance.FeatureStarted("Appointments pat. print","cmdPatientPrintout_Click");
                PatientPrintOut();
                PerformanceLogger.Instance.FeatureEnded("cmdPatientPrintout_Click");
            } catch (Exception ex) {
            HandleError(ex);
            }
        }

        /// <summary>
        /// Right-click on a booking row shows the context menu, then carries out the chosen action
        /// on that booking and reloads the list. Hit testing is the same as in
        /// ultraGrid1_MouseDoubleClick.
        /// </summary>
        private void ultraGrid1_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                UltraGrid grid = sender as UltraGrid;
                UIElement hoverUIElement = grid.DisplayLayout.UIElement.LastElementEntered;

                RowUIElement hoverRowUIElement = null;

                if (hoverUIElement != null)
                {
                    if (hoverUIElement is RowUIElement)
                    {
                        hoverRowUIElement = (RowUIElement) hoverUIElement;
                    }
                    else
                    {
                        hoverRowUIElement = (RowUIElement) hoverUIElement.GetAncestor(typeof (RowUIElement));
                    }
                }

                if (hoverRowUIElement == null)
                {
                    return;
                }

                UltraGridRow ugr = (UltraGridRow) hoverRowUIElement.GetContext(typeof (UltraGridRow));

                if (ugr == null)
                {
                    return;
                }
                Point p = grid.PointToClient(MousePosition);

                if (hoverUIElement.AdjustableElementFromPoint(p) != null)
                {
                    return;
                }

                if (ugr.Band.Index == 0)
                {
                    // Reset first so a menu closed without a choice leaves 0 and no action runs.
                    _menuIndex = 0;

                    // The point is in grid coordinates, so the grid's Left and Top are added to
                    // place the menu relative to the form.
                    cmnuAppointments.Show(this, new Point(p.X + ultraGrid1.Left, p.Y + ultraGrid1.Top));

                    // Lets pending messages, including the chosen item's Click, be handled before
                    // _menuIndex is read.
                    Application.DoEvents();

                    if (_menuIndex != 0)
                    {
                        DataSet ds = null;
                        TimeSlots bookings = null;
                        Booking booking = null;
                        DataSet dsTemp = new DataSet();

                        // Printing needs only the BookingID from the row, so the booking is
                        // fetched and converted only for choices 1 to 3.
                        if (_menuIndex != 4)
                        {
                            ds = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(BookingDataSelection.Breaktime_BookingTypeCode_DynamicData,
                                Convert.ToInt32(ugr.Cells["BookingID"].Value));

                            bookings = _objUI.ConvertDataToBookings(ds, null, true, true, false, false, this);

                            booking = (Booking)bookings[0];

                            // Keeps a schema-only copy of the current preblock data set
                            // (DataSet.Clone copies no rows); with no preblock data an empty
                            // DataSet is kept instead.
                            if (_objUI.dsPreblock != null)
                            {
                                dsTemp = _objUI.dsPreblock.Clone();
                            }

                            // Loads preblock data for the booking's date and responsible employee
                            // before the booking is opened or deleted.
                            _objUI.GetPreblock(booking.Date, booking.Date, booking.RespEmployeeID);
                        }

                        switch (_menuIndex)
                        {
                            case 1:
                                // Select shows the booking in the scheduler and closes this form,
                                // returning before the reload.
                                _objUI.DoFindBooking(this, new OpusFindBookingEventArgs((Booking) bookings[0]));
                                Close();
                                return;
                            case 2:
                                _objUI.OpenBooking(this, (Booking)bookings[0], new TimeSlots());
                                break;
                            case 3:
                                _objUI.DeleteBooking(this, (Booking)bookings[0], ds, false);
                                break;
                            case 4:
                                // Print returns at once, so the preblock reset and the reload are
                                // skipped.
                                PrintAppmtCard(ref ugr);
                                return;
                        }

                        // Reached only after edit or delete; dsPreblock is replaced by the copy
                        // taken above.
                        _objUI.dsPreblock = dsTemp;
                    }

                    // Reloads even when the menu was dismissed without a choice, so edits and
                    // deletions show up in the list.
                    GetBookings();
                }
            }
        }

        /// <summary>
        /// Prints the whole current list on A4 portrait. Cancelled bookings get the cancelled text
        /// appended to Description in the bound table itself, so that change stays in _dataSet
        /// until the next GetBookings.
        /// </summary>
        private void PrintOut()
        {
            foreach (DataRow dr in _dataSet.Tables["Booking"].Rows)
            {
                if (System.Convert.ToInt32(dr["Status"]) == (short) eBookingStatus.Cancelled)
                {
                    dr["Description"] = dr["Description"] + " - " + Properties.Resources.ResText_Cancelled;
                }
            }

            // The report gets the full data set, the From and To filter states and the appointment
            // text box state along with fixed flags.
            PrintUI.PrintReport(new rptAppointments(_dataSet, chkFrom.Checked, chkTo.Checked, false, chkAppointmentText.Checked, true, false), PrintType.A4_PORTRAIT);
        }

        /// <summary>
        /// Prints one appointment card for the clicked booking: fetches the report texts and the
        /// card data for that BookingID, then prints either a mini appointment card or a recall
        /// card depending on the print setting.
        /// </summary>
        private void PrintAppmtCard(ref UltraGridRow ugr)
        {
            OpusGlobal og = OpusGlobal.Instance();

            Business b = og.ActiveBusiness;

            // Company-specific texts are requested with the business's BLID when the business uses
            // them or the application is the Digitalrøntgen type in Denmark; in every other case 0
            // is passed.
            int customID = b.UseCompanySpecificReportTexts || ((og.App.MinorType == MinorApplicationType.Digitalrøntgen) && (og.App.Country == OpusCountry.Denmark))
                ? b.BLID
                : 0;

            DataSet dsReportText = og.MainWebService.GetReportTexts(customID, (int) eReportTextType.MiniAppmt);

            ActiveReport rpt = null;

            List<long> lIDs = new List<long>(1);
            string reportTextHeading = "";
            string reportTextReason = "";
            // The single BookingID goes in a list because the recall card service takes several
            // IDs.
            lIDs.Add(Convert.ToInt32(ugr.Cells["BookingID"].Value));
            DataSet dsRC = og.SchedulerWebService.GetBookingsForRecallCard(lIDs);

            // With no text row, heading and reason stay empty and the card prints without them.
            if (dsReportText.Tables["rptTekster"].Rows.Count > 0)
            {
                reportTextHeading = Functions.NotDBNullString(dsReportText.Tables["rptTekster"].Rows[0]["Overskrift"]);

                reportTextReason = reportTextReason = Functions.NotDBNullString(dsReportText.Tables["rptTekster"].Rows[0]["Tekst"]);
            }

            try
            {
                // The print setting picks the report type; both print on the A4_RECEIPT layout.
                if (PrintUI.PrintMiniAppmtCard())
                {
                    rpt = new rptMiniAppmtCard(dsRC, reportTextHeading, reportTextReason);
                }
                else
                {
                    rpt = new rptRecallCard(dsRC, "Booking", false, false, reportTextHeading, reportTextReason);
                }

                PrintUI.PrintReport(rpt, PrintType.A4_RECEIPT);

            } finally
            {
                // The report is disposed in finally, so it is released even when printing throws.
                if (rpt != null)
                {
                    rpt.Dispose();
                }
            }
        }

        /// <summary>
        /// Prints a patient-facing list of booked appointments, restricted to the selected rows
        /// when any are selected. It uses the MiniAppmt_RRR report texts and either prints mini
        /// cards or filters the Booking table into the appointments report.
        /// </summary>
        private void PatientPrintOut()
        {
            OpusGlobal og = OpusGlobal.Instance();

            Business b = og.ActiveBusiness;

            int customID = b.UseCompanySpecificReportTexts || ((og.App.MinorType == MinorApplicationType.Digitalrøntgen) && (og.App.Country == OpusCountry.Denmark))
                ? b.BLID
                : 0;

            // The text type differs from PrintAppmtCard, but customID follows the same rule.
            DataSet dsReportText = og.MainWebService.GetReportTexts(customID, (int) eReportTextType.MiniAppmt_RRR);

            DataSet dsBookings = new DataSet();
            string reportTextHeading = "";
            string reportTextReason = "";

            // The report texts are already fetched by now; an empty grid then returns without
            // printing.
            if(ultraGrid1.DisplayLayout.Rows.Count < 1)
            {
                return;
            }

            if (dsReportText.Tables["rptTekster"].Rows.Count > 0)
            {
                // Only the first text row is used; Overskrift is the heading and Tekst the reason.
                reportTextHeading = Functions.NotDBNullString(dsReportText.Tables["rptTekster"].Rows[0]["Overskrift"]);

                reportTextReason = reportTextReason = Functions.NotDBNullString(dsReportText.Tables["rptTekster"].Rows[0]["Tekst"]);
            }
            
            if (PrintUI.PrintMiniAppmtCard())
            {
                List<long> lIDs = new List<long>();
                // Uses the same row rule as ultraGrid1_AfterSelectChange, so the button's enabled
                // state matches whether this branch finds at least one booking.
                bool rowsIsSelected = ultraGrid1.Selected.Rows.Count > 0;

                foreach (UltraGridRow ugr in ultraGrid1.Rows)
                {
                    if ((rowsIsSelected ? ugr.Selected : true) && int.Parse(ugr.Cells["Status"].Value.ToString()) == (int) eBookingStatus.Booked)
                    {
                        lIDs.Add(Convert.ToInt32(ugr.Cells["bookingID"].Value));
                    }
                }
                // The card data is fetched from the service by ID, not copied from the grid.
                dsBookings = og.SchedulerWebService.GetBookingsForRecallCard(lIDs);

                PerformanceLogger.Instance.LogPerformance("Prepare rapport - mini card", "Start", "PatientPrintOut");
                rptMiniAppmtCard rpt = new rptMiniAppmtCard(dsBookings, reportTextHeading, reportTextReason);
                PerformanceLogger.Instance.LogPerformance("Print", "Start", "PatientPrintOut");
                PrintUI.PrintReport(rpt, PrintType.A4_RECEIPT);
                PerformanceLogger.Instance.LogPerformance("Print", "End", "PatientPrintOut");
            }
            else
            {
                // Clone copies the Booking table's columns without rows, so matching rows can be
                // added by ItemArray below.
                dsBookings.Tables.Add(_dataSet.Tables["Booking"].Clone());
                List<string> alTemp = new List<string>();

                foreach (UltraGridRow ugr in ultraGrid1.Rows)
                {
                    if (ugr.Selected)
                    {
                        // Selected IDs are kept as strings so they can be compared with the string
                        // form of each row's first column.
                        alTemp.Add(ugr.Cells["bookingID"].Value.ToString());
                    }
                }

                //Add the selected rows to the dataset that is send to the report
                for (int i = 0; i < _dataSet.Tables["Booking"].Rows.Count; i++)
                {
                    // Only Booked rows are printed; with two selected rows, one booked and one
                    // cancelled, only the booked one is added, and with no selection every booked
                    // row is. Matching relies on BookingID being the first column of the Booking
                    // table.
                    if (int.Parse(_dataSet.Tables["Booking"].Rows[i]["Status"].ToString()) == (int) eBookingStatus.Booked)
                    {
                        if (alTemp.Count > 0)
                        {
                            if (alTemp.Contains(_dataSet.Tables["Booking"].Rows[i].ItemArray[0].ToString()))
                            {
                                dsBookings.Tables[0].Rows.Add(_dataSet.Tables["Booking"].Rows[i].ItemArray);
                            }
                        }
                        else
                        {
                            dsBookings.Tables[0].Rows.Add(_dataSet.Tables["Booking"].Rows[i].ItemArray);
                        }
                    }
                }

                rptAppointments rpt;
                // Reads position 18 of the stored column settings string, the same position
                // UpdateShowedColumns uses for BusinessName, and passes whether it is "1" as the
                // report's last argument.
                bool quickCallSystem = (new OpusSetting()).GetSettingGroup(9000)[OtherSettings.apps__Columns].ValueToString().Substring(18, 1) == "1";

                PerformanceLogger.Instance.LogPerformance("Prepare rapport", "Start", "PatientPrintOut");
                // The third argument is true here, while PrintOut passes false there, and the
                // appointment text flag is always false in this report.
                rpt = new rptAppointments(dsBookings, chkFrom.Checked, chkTo.Checked, true, false, false, quickCallSystem);
                
                PerformanceLogger.Instance.LogPerformance("Print", "Start", "PatientPrintOut");
                // Printed on A4_RECEIPT like the mini cards, unlike the A4 portrait list from
                // PrintOut.
                PrintUI.PrintReport(rpt, PrintType.A4_RECEIPT);
                PerformanceLogger.Instance.LogPerformance("Print", "End", "PatientPrintOut");
            }
        }
    }
}
