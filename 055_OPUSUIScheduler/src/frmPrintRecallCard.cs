/*
 * Delivers recall notices for scheduled bookings by printed card, email and SMS, and records each
 * attempt in an appointment notification batch through the scheduler web service. The check boxes
 * choose which methods are always used and which are fallbacks. Their state feeds the dTypeAlways,
 * dTypeSecond and dTypeThird flags and the PrintRecallSettings, which are loaded at construction
 * and saved when the form closes. Action fetches bookings into _ds, removes inactive patients and
 * checks address protection, then sends by channel. Each outcome goes into _deliveryErrors and
 * later becomes error text and ActualNotification on lnkBookingNotification rows. The batch
 * constructors preload _ds from a stored batch and lock the options.
 */
using System;
using System.Collections;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.Collections.Generic;


using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.MainEntities.Print;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Main.Communication;
using System.Runtime.InteropServices;
using log4net;


namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// Summary description for frmPrintRecallCard.
    /// </summary>
    public partial class frmPrintRecallCard : frmBase
    {
        #region Private Attributes
        /// <summary>
        /// Holds the Booking, lnkBookingNotification and AppointmentNotificationBatch tables
        /// returned by the web service. Most delivery and bookkeeping methods read and write this
        /// field directly. In the batch flow it is replaced by a per-channel copy before each
        /// channel is sent.
        /// </summary>
        private DataSet _ds;
        /// <summary>
        /// True when the form works on an existing batch. In that mode ShouldEmailBeSent and its
        /// siblings accept every row, and SendEmail and GetEmailService use _businessID instead of
        /// the active business.
        /// </summary>
        private bool _batchPrint;
        /// <summary>
        /// Zero for an interactive run. Action fetches bookings itself only when this is zero, or
        /// when _ds is still null for a batch.
        /// </summary>
        private int _batchID;
        /// <summary>
        /// Business of the batch being reprinted, taken from the batch row in setElements or from
        /// the first booking in DeliverCallingCardsFromBatch. It selects the email settings and the
        /// print info header in batch mode.
        /// </summary>
        private int _businessID;
        /// <summary>
        /// While true, chk_CheckedChanged ignores check box changes. Filling the boxes from stored
        /// settings therefore does not trigger the no-method error and does not write the boxes
        /// back into the settings.
        /// </summary>
        private bool _loadingLocalData;

        /// <summary>
        /// Delivery options. GetPrintRecallSettings fills them from global settings,
        /// UpdateSettingsFromForm overwrites them from the check boxes, and in batch mode
        /// setElements switches on the flags found in the batch's NotificationType.
        /// </summary>
        private PrintRecallSettings _printRecallSetting;

        /// <summary>
        /// Gets one entry for each confirmed card print, each completed email run and each
        /// completed SMS run. FinishDeliveryMethodForNewBooking treats an empty list as nothing
        /// delivered.
        /// </summary>
        private List<PrintCallingCardResult> _batchPrintResult = new List<PrintCallingCardResult>();
        /// <summary>
        /// Per-booking outcome of each delivery attempt, whether success, error or already sent.
        /// InitValues creates it. CheckDeliveryErrorInDataRow turns it into link-row error text,
        /// and CheckForDeliveryErrors turns it into fallback queues.
        /// </summary>
        private List<DeliveryError> _deliveryErrors;
        /// <summary>
        /// Booking IDs queued for a second attempt by SMS, keyed by booking ID. Cleared at the
        /// start of every Action.
        /// </summary>
        private Hashtable _smsList = new Hashtable();
        /// <summary>
        /// Booking IDs queued for a second attempt by email, filled from failed SMS entries when
        /// dTypeThird contains email.
        /// </summary>
        private Hashtable _emailList = new Hashtable();
        /// <summary>
        /// Booking IDs queued for a card print after another channel failed. In a batch fallback
        /// print, RemoveSentBookingsForBatchPrints keeps only the bookings listed here.
        /// </summary>
        private Hashtable _callingCardList = new Hashtable();
        /// <summary>
        /// Booking IDs that ended with no successful delivery. If it is not empty after a run,
        /// Action offers to print cards for them.
        /// </summary>
        private Hashtable _bookingList = new Hashtable();
        /// <summary>
        /// Batch IDs touched by fallback deliveries. UpdateBatchFromFailedDelivery refreshes each
        /// of them.
        /// </summary>
        private List<int> _batchIdList = new List<int>();


        /// <summary>
        /// Result of the most recent channel step. Only the CallingCardNotOk value is tested, in
        /// Action, to stop before batches are written.
        /// </summary>
        private PrintCallingCardResult _printCallingCardResult = PrintCallingCardResult.None;
        private enum PrintCallingCardResult
        {
            CallingCardOk = 0,
            CallingCardNotOk,
            EmailOk,
            EmailNotOk,
            SMSOk,
            SMSNotOk,
            None
        };

        /// <summary>
        /// Methods used for every booking, as flags. ChooseDeliveryMethod keeps them in step with
        /// the Card, Email and SMS always boxes, and setElements sets them from a stored batch.
        /// </summary>
        private DeliveryMessageType dTypeAlways = DeliveryMessageType.NotSet;
        /// <summary>
        /// Fallbacks after a failed email: Sms comes from chkEmail2DeliveryFailed and CallingCard
        /// from chkEmail3DeliveryFailed. CheckForDeliveryErrors reads this set for email errors.
        /// </summary>
        private DeliveryMessageType dTypeSecond = DeliveryMessageType.NotSet;
        /// <summary>
        /// Fallbacks after a failed SMS: Email comes from chkSMS2DeliveryFailed and CallingCard
        /// from chkSMS3DeliveryFailed. CheckForDeliveryErrors reads this set for SMS errors.
        /// </summary>
        private DeliveryMessageType dTypeThird = DeliveryMessageType.NotSet;

        // Chosen method is a instans string variable for holding the method sent recalls are delivered by.
        private string deliveryMethodText = "";
        /// <summary>
        /// Static so that the static GetDeliveryMessageTypeText can use the SMS label.
        /// </summary>
        private static string sms = Properties.Resources.frmPrintRecallCard_optSMS_Text;
        /// <summary>
        /// Format string with two placeholders, filled by SetToolTipForCheckBox for the fallback
        /// boxes.
        /// </summary>
        private string tooltipText = Properties.Resources.frmPrintRecallCard_Send_First_If_Second_Fails;
        /// <summary>
        /// Same placeholder scheme as tooltipText, used for the three always boxes.
        /// </summary>
        private string tooltipTextAlways = Properties.Resources.frmPrintRecallCard_Always_Send;

        #endregion Private Attributes

        #region Constructor
        /// <summary>
        /// Interactive use. Settings and default texts are loaded, the boxes are filled while
        /// _loadingLocalData is true, and InitValues then clears the flag. Delivery waits for OK.
        /// </summary>
        public frmPrintRecallCard()
        {
            InitializeComponent();
            // Must run before FillcboComTemplate and FillCheckBoxes, because both read the loaded
            // settings.
            GetPrintRecallSettings();
            // Suppresses chk_CheckedChanged while the boxes are filled; InitValues resets it.
            _loadingLocalData = true;
            _batchPrint = false;
            _batchID = 0;
            _businessID = 0;
            setTexts();
            FillcboComTemplate();
            FillCheckBoxes();
            Translate();
            InitValues();
            // FillCheckBoxes only raises CheckedChanged for boxes whose value actually changes.
            // This pass runs ValidateCheckBox for every box, so the dType flags and visibility
            // also match the boxes that kept their designer value.
            ValidateAllCheckBoxes();
        }
        /// <summary>
        /// Handles a booking that replaces an original booking inside an existing batch. The batch
        /// is loaded with only the new booking, the original booking's notification state is copied
        /// onto it, and delivery runs immediately with the options locked.
        /// </summary>
        public frmPrintRecallCard(long newBookingId, long originalBookingId, int batchId)
        {
            var notBookingIds = new List<long>();
            notBookingIds.Add(newBookingId);

            var notBookingIdsInt = new List<int>();
            InitializeComponent();
            GetPrintRecallSettings();
            _loadingLocalData = true;
            // The exclusion list is still empty here, so this first fetch returns every booking of
            // the batch.
            _ds = OpusGlobal.Instance().SchedulerWebService.GetBookingsForRecallCard(-1,
                dtpFrom.Value, dtpTo.Value, 0,
                optActiveBusiness.Checked, !optActiveBusiness.Checked, 0,
                batchId, true, notBookingIdsInt, DontCheckRecall, false, OpusGlobal.Instance().ActiveBusiness.ActorID);

            // Collects every booking except the new one for exclusion. For example, a batch with
            // bookings 10 and 11 and new booking 12 gives the list 10, 11.
            foreach (var row in _ds.Tables["Booking"].Select("BookingID <> " + newBookingId.ToString()))
            {
                notBookingIdsInt.Add((int)row["BookingID"]);
            }

            // With those exclusions only the new booking remains in Booking.
            // CopyDeliveryMethodToNewBooking then expects lnkBookingNotification rows for both the
            // original and the new booking.
            _ds = OpusGlobal.Instance().SchedulerWebService.GetBookingsForRecallCard(-1,
                dtpFrom.Value, dtpTo.Value, 0,
                optActiveBusiness.Checked, !optActiveBusiness.Checked, 0,
                batchId, true, notBookingIdsInt, DontCheckRecall, false, OpusGlobal.Instance().ActiveBusiness.ActorID);

            CopyDeliveryMethodToNewBooking(newBookingId, originalBookingId);
            // Reads the batch row to fill dates, texts and postage, lock the selection, and set
            // the dType flags and settings from the stored NotificationType.
            setElements();
            _batchPrint = true;
            _batchID = batchId;
            _businessID = 0;
            setTexts();
            FillcboComTemplate();
            FillCheckBoxes();
            Translate();
            InitValues();
            // The options come from the batch, so the user cannot change them.
            DisableAllCheckboxes();

            ValidateAllCheckBoxes();
            // Runs delivery from the constructor, before the form is shown. In batch mode Action
            // ends by closing the form.
            PrintRecallCards();
            // Must follow delivery. It reads _batchPrintResult to decide between deleting the new
            // booking's link and marking it called.
            FinishDeliveryMethodForNewBooking(newBookingId);
            
        }
        /// <summary>
        /// Opens an existing batch for reprinting, leaving out excludeBookings. setTexts is not
        /// called here, so the header and text come from the batch row through setElements.
        /// Delivery waits for OK.
        /// </summary>
        public frmPrintRecallCard(int batchID, List<int> excludeBookings)
        {
            InitializeComponent();
            GetPrintRecallSettings();
            _loadingLocalData = true;
            _ds = OpusGlobal.Instance().SchedulerWebService.GetBookingsForRecallCard(-1,
        dtpFrom.Value, dtpTo.Value, 0,
        optActiveBusiness.Checked, !optActiveBusiness.Checked, 0,
                        batchID, true, excludeBookings, DontCheckRecall, false, OpusGlobal.Instance().ActiveBusiness.ActorID);
            setElements();
            _batchPrint = true;
            _batchID = batchID;
            FillcboComTemplate();
            FillCheckBoxes();
            Translate();
            InitValues();
            DisableAllCheckboxes();
            ValidateAllCheckBoxes();
        }

        /// <summary>
        /// Ends the loading phase and starts a fresh error list. Every constructor calls this
        /// before any delivery, because the delivery code adds to _deliveryErrors.
        /// </summary>
        private void InitValues()
        {
            _loadingLocalData = false;
            _deliveryErrors = new List<DeliveryError>();
            deliveryMethodText = "";
        }
        #endregion Constructor

        #region Events
        private void frmPrintRecallCard_Load(object sender, EventArgs e)
        {
            // The Paid box is hidden in the designer and only becomes visible once the form loads.
            chkPostagePaid.Visible = true;
        }

        #region Click Events

        private void cmdOk_Click(object sender, EventArgs e)
        {
            PrintRecallCards();
        }

        #region private void PrintRecallCards()

        /// <summary>
        /// Revalidates the boxes first so that the dType flags match what is on screen. Any
        /// exception from the run is passed to HandleError instead of escaping the click handler or
        /// the constructor.
        /// </summary>
        private void PrintRecallCards()
        {
            try
            {
                ValidateAllCheckBoxes();
                Action();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion private void PrintRecallCards()

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        #endregion Click Events
        #endregion Events

        #region Functions and methods

        #region methodes for component choose send method

        #region private methodes
        /// <summary>
        /// Each assignment raises CheckedChanged when the value changes, which runs
        /// ValidateCheckBox and updates the dType flags. chk_CheckedChanged stays silent because
        /// _loadingLocalData is still true.
        /// </summary>
        private void FillCheckBoxes()
        {
            chkCheckRecallSetting.Checked = _printRecallSetting.IgnorePatientsRecallSetting;
            chkCardAlways.Checked = _printRecallSetting.CardAlways;
            chkSMSAlways.Checked = _printRecallSetting.SMSAlways;
            chkEmailAlways.Checked = _printRecallSetting.EmailAlways;
            chkSMS2DeliveryFailed.Checked = _printRecallSetting.SMSFirst_UseEmailFallback;
            chkSMS3DeliveryFailed.Checked = _printRecallSetting.SMSFirst_UseCallingCardFallback;
            chkEmail2DeliveryFailed.Checked = _printRecallSetting.EmailFirst_UseSmsFallback;
            chkEmail3DeliveryFailed.Checked = _printRecallSetting.EmailFirst_UseCallingCardFallback;
        }

        /// <summary>
        /// Fills the picker with recall templates from ComTemplateMgr. The stored template is
        /// selected only if the setting parses as a GUID; otherwise the list's default selection
        /// stays.
        /// </summary>
        private void FillcboComTemplate()
        {
            var manager = new ComTemplateMgr(OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveEmployee.ActorID);
            cboComTemplate.DataSource = manager.GetCboList(CommunicationTemplateType.Recall, true);
            cboComTemplate.ValueMember = "GUID";
            cboComTemplate.DisplayMember = "DisplayedName";
            Guid templateGuId;
            if (Guid.TryParse(_printRecallSetting.CommunicationTemplate, out templateGuId))
            {
                cboComTemplate.SelectedValue = templateGuId;
            }
        }
        /// <summary>
        /// One delivery run. It fetches or reuses bookings, filters them, sends by channel, records
        /// the outcomes in the batch, and may offer cards for bookings that got nothing.
        /// </summary>
        private void Action()
        {
            int empID = 0;
            short localAction = 0;

            // Fallback queues start empty for each run.
            _smsList.Clear();
            _emailList.Clear();
            _callingCardList.Clear();
            bool activeBusiness = false;
            bool activeEmployee = false;

            // Copies the boxes into _printRecallSetting, which ShouldEmailBeSent, ShouldSmsBeSent
            // and ShouldCallingCardBeSent read.
            UpdateSettingsFromForm();
            Cursor = Cursors.WaitCursor;

            int businessID = OpusGlobal.Instance().ActiveBusiness.ActorID;

            // With SMS service print permission, the radio buttons choose between business-wide
            // and provider selection, and empID carries the business ID in the business case.
            // Without that permission both flags are set and the active employee is used.
            if (OpusGlobal.Instance().Permission.HasAccess(Entity.SMSService, Permission.Print))
            {
                if (optActiveBusiness.Checked)
                {
                    empID = OpusGlobal.Instance().ActiveBusiness.ActorID;
                    activeBusiness = true;
                }
                else
                {
                    activeEmployee = true;
                    empID = OpusGlobal.Instance().ActiveEmployee.ActorID;
                }
            }
            else
            {
                activeBusiness = true;
                activeEmployee = true;
                empID = OpusGlobal.Instance().ActiveEmployee.ActorID;
                businessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            }

            // Interactive runs always fetch again. Batch runs reuse the _ds loaded by the
            // constructor and fetch only when it is missing.
            if ((_batchID == 0 ) || ((_ds == null ) && (_batchID != 0)))
            {
                _ds = OpusGlobal.Instance().SchedulerWebService.GetBookingsForRecallCard(empID,
                    dtpFrom.Value, dtpTo.Value, localAction, activeBusiness, activeEmployee, businessID,
                    _batchID, false, new List<int>(), DontCheckRecall, chkAlreadySent.Checked, OpusGlobal.Instance().ActiveBusiness.ActorID);
            }
            Cursor = Cursors.Default;
            // Inactive patients are removed before the empty check. A range holding only inactive
            // patients therefore shows the removed count and then the no-appointments warning.
            var numberOfInActive = RemovedEndedPatientsFromRecallCards();
            if (numberOfInActive != 0)
            {
                UserMessage.ShowInformation(String.Format(Properties.Resources.frmPrintRecallCard_NotSendRecalls, numberOfInActive));
            }
            if (_ds == null || _ds.Tables["Booking"].Rows.Count == 0)
            {
                UserMessage.ShowWarning(Properties.Resources.frmPrintRecallCard_errMsg_NoAppointments);
                return;
            }

            // Stops without delivering when protected addresses are present and access is not
            // granted.
            if (!ValidateAddressProtectionAccess())
            {
                return;
            }

            if (_batchPrint)
            {
                // The batch path sends each channel once and closes the form, without the fallback
                // and unhandled follow-up below.
                DeliverCallingCardsFromBatch(_ds);
                CloseForm();
            }
            else
            {
                // A declined or failed first step sets CallingCardNotOk. Action then returns
                // before any batch is written.
                DeliverCallingCards(_ds);
                if (_printCallingCardResult == PrintCallingCardResult.CallingCardNotOk)
                {
                    return;
                }
                // Creates or updates the batch row, links the bookings, and posts _ds to the
                // service.
                UpdateBatches();

                // Sorts failed attempts into the SMS, email and card fallback queues and adds the
                // failed bookings to _bookingList.
                CheckForDeliveryErrors();

                // Adds bookings with no entry at all in _deliveryErrors, so _bookingList now holds
                // both failed and untouched bookings.
                AddUnhandledToBookingList(_ds, _deliveryErrors);

                if (_bookingList.Count > 0)
                {
                    // The extra card offer only appears when patient recall settings are
                    // respected.
                    if (!DontCheckRecall)
                    {
                        var dresult = UserMessage.ShowQuestion(Properties.Resources.frmPrintRecallCard_WriteRecallCardToError);
                        if (dresult == DialogResult.Yes)
                        {
                            // Picks the rows to print. The printed bookings are then recorded in
                            // _ds and the batch is posted again.
                            var recallLessCards = GetRecallCardDataForUnhandled(_ds);
                            PrintCardsForPatientsWithoutSettings(recallLessCards, false, true);
                            UpdateBatches();
                        }
                    }
                }
                // The form closes first. If any attempt ended with an error, the batch bookings
                // dialog opens for follow-up.
                CloseForm();
                if (HasErrors())
                {
                    OpenGetBatchBookings();
                }
            }
        }

        /// <summary>
        /// Returns true when no booking has address protection. Otherwise it needs the
        /// SchedulerSecondPage ViewAll permission and a successful AddressProtectionLogin, and then
        /// writes one audit record per protected patient.
        /// </summary>
        private bool ValidateAddressProtectionAccess()
        {
            var bookingListWithProtectedPatients = false;
            var patientIds = new List<int>();
            foreach (DataRow row in _ds.Tables[0].Rows)
            {
                if (AddressProtection.HasAddressProtection(row["AddressProtection"].NullToByte()))
                {
                    bookingListWithProtectedPatients = true;
                    patientIds.Add(row["Patient_ID"].NullToInt());
                }

            }
            if (bookingListWithProtectedPatients == false)
            {
                return true;
            }


            var global = OpusGlobal.Instance();

            if (!global.Permission.HasAccess(Entity.SchedulerSecondPage, Permission.ViewAll))
            {
                UserMessage.ShowWarning(Properties.Resources.frmPrintRecallCard_msgAddressProtectedPatientInTheList);
                return false;
            }

            // A single login, done with the first protected patient's ID, decides for the whole
            // list.
            if (global.AddressProtectionLogin(patientIds[0]))
            {
                // Distinct avoids duplicate audit records when one patient has several bookings.
                foreach (var patientId in patientIds.Distinct())
                {
                    global.AuditAddRecord(null, new OpusAuditEventArgs(global.ActiveEmployee.ActorID, global.ActiveBusiness.ActorID, patientId, AuditTable.Unknown, 0, 0, AuditType.ReadRow, AuditEvent.ReadAction, AuditSeverity.SuperUserInfo, string.Format("PatientID {0} recall card print with code 6/7", patientId), false));
                }

                return true;
            }

            return false;

        }

        #region private void UpdateSettingsFromForm()

        /// <summary>
        /// Reverse of FillCheckBoxes. The communication template setting is left as loaded.
        /// </summary>
        private void UpdateSettingsFromForm()
        {
            _printRecallSetting.IgnorePatientsRecallSetting = chkCheckRecallSetting.Checked;
            _printRecallSetting.CardAlways = chkCardAlways.Checked;
            _printRecallSetting.SMSAlways = chkSMSAlways.Checked;
            _printRecallSetting.EmailAlways = chkEmailAlways.Checked;
            _printRecallSetting.SMSFirst_UseEmailFallback = chkSMS2DeliveryFailed.Checked;
            _printRecallSetting.SMSFirst_UseCallingCardFallback = chkSMS3DeliveryFailed.Checked;
            _printRecallSetting.EmailFirst_UseSmsFallback = chkEmail2DeliveryFailed.Checked;
            _printRecallSetting.EmailFirst_UseCallingCardFallback = chkEmail3DeliveryFailed.Checked;
        }

        #endregion private void UpdateSettingsFromForm()

        /// <summary>
        /// Prints cards for the given bookings, either through the chosen communication template or
        /// through the built-in recall card report. Only when the user confirms that printing
        /// worked are the bookings recorded as carded and linked to the current batch. Declining
        /// the print question returns right away.
        /// </summary>
        private void PrintCardsForPatientsWithoutSettings(DataSet recallLessBookings, bool secondOption, bool force = false)
        {
            _printCallingCardResult = PrintCallingCardResult.None;
            if (recallLessBookings.Tables["Booking"].Rows.Count > 0)
            {
                // active employee
                if (optActiveEmployee.Checked && recallLessBookings.Tables["Booking"].Select(String.Format("Business_ID <> {0}", OpusGlobal.Instance().ActiveBusiness.ActorID)).Length != 0)
                {
                    UserMessage.ShowInformation(Properties.Resources.frmPrintRecallCard_Info_RecallsRegisteredOnMultipleBusiness);
                }
                // The resource text stores line breaks as a literal backslash-n, which is turned
                // into real newlines before the count is shown.
                if (UserMessage.ShowQuestion(String.Format(Properties.Resources.frmPrintRecallCard_printoutQuestion, recallLessBookings.Tables["Booking"].Rows.Count).Replace("\\n", "\n")) == DialogResult.Yes)
                {
                    _printCallingCardResult |= PrintCallingCardResult.CallingCardOk;

                    // A selected, non-empty template sends printing through frmCommunicationItem,
                    // which reads a Patient table with an ActorID column. The table and column are
                    // renamed back afterwards so later code still finds Booking and Patient_ID.
                    if (cboComTemplate.SelectedItem != null && (Guid)cboComTemplate.SelectedValue != Guid.Empty)
                    {
                        recallLessBookings.Tables["Booking"].Columns["Patient_ID"].ColumnName = "ActorID";
                        recallLessBookings.Tables["Booking"].TableName = "Patient";

                        var printForm = new frmCommunicationItem((Guid)cboComTemplate.SelectedValue,
                            recallLessBookings, false);
                        printForm.ShowDialog();

                        recallLessBookings.Tables["Patient"].Columns["ActorID"].ColumnName = "Patient_ID";
                        recallLessBookings.Tables["Patient"].TableName = "Booking";
                    }
                    else
                    {
                        //Print out
                        PrintUI.PrintReport(new Reports.rptRecallCard(recallLessBookings, "Booking", chkPostage.Checked,
                            chkPostagePaid.Checked, txtCardHeader.Text.Trim(), txtCardText.Text.Trim()),
                            PrintType.ReminderCard);
                    }
                    //But did it print ok
                    if (UserMessage.ShowQuestion(Properties.Resources.frmPrintRecallCard_Print_OK) == DialogResult.Yes)
                    {
                        // Records the print in _ds and _deliveryErrors. The rows of the printed
                        // set are then given CallingCard as their method and linked to the batch.
                        SetCallingCardAsDeliveryForLeftovers(recallLessBookings, _ds);

                        SetDeliveryMethod(recallLessBookings, DeliveryMessageType.CallingCard);
                        AddBookingsToBatch(recallLessBookings);
                        return;
                    }
                }
                else
                {
                    // User pressed no
                    _printCallingCardResult |= PrintCallingCardResult.CallingCardNotOk;
                    return;
                }
            }
            else
            {
                UserMessage.ShowWarning(Properties.Resources.frmPrintRecallCard_errMsg_NoAppointments);
            }
        }

        /// <summary>
        /// For each printed booking, ORs CallingCard into the booking's DeliveryMessageType in
        /// originalData and logs a successful card attempt. It then either ORs CallingCard into the
        /// booking's existing link row or adds a new link row for the first batch. For example, a
        /// booking already at Email becomes Email plus CallingCard.
        /// </summary>
        public void SetCallingCardAsDeliveryForLeftovers(DataSet updatedBookings, DataSet originalData)
        {
            var callingCardDelivery = DeliveryMessageType.CallingCard;
            var updatedBookingIds = updatedBookings.Tables["Booking"].AsEnumerable().Select(row => (int)row["BookingId"]);
            var booking = originalData.Tables["Booking"];
            var bookingNotification = originalData.Tables["lnkBookingNotification"];
            var batches = originalData.Tables["AppointmentNotificationBatch"];
            // Needs at least one batch row; Rows[0] throws on an empty table.
            var batchId = (int)batches.Rows[0]["AppointmentNotificationBatchId"];

            foreach (var updatedBookingId in updatedBookingIds)
            {
                // First throws if a printed booking ID is missing from originalData, so the
                // printed set must come from originalData.
                var bookingRow = booking.Select("BookingId = " + updatedBookingId).First();
                var currentDeliveryTypes = (DeliveryMessageType)bookingRow["DeliveryMessageType"].NotDBNullByte();
                bookingRow["DeliveryMessageType"] = currentDeliveryTypes | callingCardDelivery;

                var bookingNotificationResult = bookingNotification.Select("Booking_ID = " + updatedBookingId).FirstOrDefault();
                var deliveryError =new DeliveryError(updatedBookingId, DeliveryMessageType.CallingCard, Properties.Resources.frmPrintRecallCard_errMsg_OK, DeliveryStatus.NoError);
                _deliveryErrors.Add(deliveryError);

                if (bookingNotificationResult != null)
                {
                    var alreadySetNotification = (DeliveryMessageType) bookingNotificationResult["ActualNotification"].NotDBNullByte();
                    bookingNotificationResult["ActualNotification"] = alreadySetNotification | callingCardDelivery;
                    continue;
                }

                var newBookingNotification = bookingNotification.NewRow();

                newBookingNotification["Booking_ID"] = updatedBookingId;
                newBookingNotification["AppointmentNotificationBatch_ID"] = batchId;
                newBookingNotification["CallingCardError"] = Properties.Resources.frmPrintRecallCard_errMsg_OK;
                newBookingNotification["ActualNotification"] = callingCardDelivery;
                bookingNotification.Rows.Add(newBookingNotification);
            }
            // Marks every row of originalData as unchanged, including the edits made above.
            originalData.AcceptChanges();
        }

        /// <summary>
        /// Overwrites the method on each row of the first table instead of combining it with the
        /// existing value.
        /// </summary>
        private void SetDeliveryMethod(DataSet recallLessBookings, DeliveryMessageType deliveryMethod)
        {
            foreach (DataRow row in recallLessBookings.Tables[0].Rows)
            {
                row["DeliveryMessageType"] = deliveryMethod;
            }
        }
        /// <summary>
        /// Links each booking to the first batch of _ds through proccessOneBookingObject, then
        /// marks the matching _ds booking rows as Called.
        /// </summary>
        private void AddBookingsToBatch(DataSet recallLessBookings)
        {
            int batchID = (int)_ds.Tables["AppointmentNotificationBatch"].Rows[0]["AppointmentNotificationBatchId"];
            foreach (DataRow bookingRow in recallLessBookings.Tables[0].Rows)
            {
                proccessOneBookingObject(batchID, bookingRow, false);
                var bookingId = bookingRow.Field<int>("BookingId");
                var originalData =  _ds.Tables[0].Select("BookingID = " + bookingId);
                foreach (var booking in originalData)
                {
                    booking["Called"] = true;
                }
            }
            
        }

        #region private void AddUnhandledToCallingCardList(DataSet unhandledBookingData)
        private void AddUnhandledToCallingCardList(DataSet unhandledBookingData)
        {
            for (int i = 0; i < unhandledBookingData.Tables["Booking"].Rows.Count; i++)
            {
                DataRow row = unhandledBookingData.Tables["Booking"].Rows[i];
                _callingCardList.Add(Convert.ToInt32(row["BookingId"]),null);
            }
        }
        #endregion private void AddUnhandledToCallingCardList(DataSet unhandledBookingData)

        #region private DataSet GetRecallCardDataForUnhandled(DataSet originalData)
        /// <summary>
        /// Copies into an empty clone the bookings whose NotifyType is 0, or is 1 while
        /// DeliveryMessageType is 0. Each picked source row gets NotifyType CallingCard before it
        /// is copied, so the source _ds changes too.
        /// </summary>
        private DataSet GetRecallCardDataForUnhandled(DataSet originalData)
        {
            var dataSetToPrint = originalData.Clone();

            for (var i = 0; i < originalData.Tables["Booking"].Rows.Count; i++)
            {
                DataRow row = originalData.Tables["Booking"].Rows[i];

                if (row["NotifyType"].NotDBNullInt() == 0)
                {
                    row["NotifyType"] = DeliveryMessageType.CallingCard;
                    dataSetToPrint.Tables["Booking"].Rows.Add(row.ItemArray);
                }
                else if (row["NotifyType"].NotDBNullInt() == 1 && row["DeliveryMessageType"].NotDBNullInt() == 0)
                {
                    row["NotifyType"] = DeliveryMessageType.CallingCard;
                    dataSetToPrint.Tables["Booking"].Rows.Add(row.ItemArray);
                }
            }

            // Marks the copied rows as unchanged before they are printed.
            dataSetToPrint.AcceptChanges();
            return dataSetToPrint;
        }
        #endregion private DataSet GetRecallCardDataForUnhandled(DataSet originalData)

        /// <summary>
        /// A booking counts as unhandled when no entry in deliveryErrors carries its ID, whatever
        /// the status of such entries.
        /// </summary>
        private void AddUnhandledToBookingList(DataSet unfilteredData, List<DeliveryError> deliveryErrors)
        {
            for (int i = 0; i < unfilteredData.Tables["Booking"].Rows.Count; i++)
            {
                var bookingId = (int)unfilteredData.Tables["Booking"].Rows[i]["BookingID"];
                if (!deliveryErrors.Any(d => d.BookingId == bookingId))
                {
                    _bookingList.Add(bookingId,null);
                }
            }
        }

        #region private void DeliverCallingCardsFromBatch(DataSet dsRecallCards)

        /// <summary>
        /// Sends a stored batch in the fixed order card, email, SMS. Each step builds a copy that
        /// leaves out bookings whose link row shows an error for that channel. The copy replaces
        /// _ds because PrintCards and SendEmail work on _ds, and the DeliveryMessageType it holds
        /// is handed to the next step.
        /// </summary>
        private void DeliverCallingCardsFromBatch(DataSet dsRecallCards)
        {
            DeliveryMessageType prevDeliveryType = DeliveryMessageType.NotSet;
            // Email settings and print info for the whole batch use the first booking's business.
            _businessID = Convert.ToInt32(_ds.Tables["Booking"].Rows[0]["Business_ID"]);

            DataSet callingCards = GetDataSetForBatchPrint(dsRecallCards, DeliveryMessageType.CallingCard, prevDeliveryType);
            if (callingCards.Tables["Booking"].Rows.Count > 0)
            {
                _ds = callingCards;
                PrintCards(callingCards, false);
                // Only the first row's DeliveryMessageType is carried over and then applied to
                // every row of the next channel's copy.
                prevDeliveryType = (DeliveryMessageType)short.Parse(_ds.Tables["Booking"].Rows[0]["DeliveryMessageType"].ToString());
            }

            DataSet email = GetDataSetForBatchPrint(dsRecallCards, DeliveryMessageType.Email, prevDeliveryType);
            if (email.Tables["Booking"].Rows.Count > 0)
            {
                _ds = email;
                SendEmail(false);
                prevDeliveryType = (DeliveryMessageType)short.Parse(_ds.Tables["Booking"].Rows[0]["DeliveryMessageType"].ToString());
            }

            DataSet sms = GetDataSetForBatchPrint(dsRecallCards, DeliveryMessageType.Sms, prevDeliveryType);
            if (sms.Tables["Booking"].Rows.Count > 0)
            {
                _ds = sms;
                SendSMS(sms, false);
            }
        }

        /// <summary>
        /// Picks the error column for the channel, deletes the link rows whose text there is not
        /// the literal OK, and deletes their bookings. Remaining bookings get Called false and
        /// NotifyType set to the channel plus the previous type. For Email with previous
        /// CallingCard, a booking with EmailError OK gets NotifyType Email plus CallingCard and
        /// DeliveryMessageType CallingCard, while one with an empty EmailError is dropped.
        /// </summary>
        private DataSet GetDataSetForBatchPrint(DataSet dsRecallCards, DeliveryMessageType deliveryMessageType, DeliveryMessageType currentDeliveryMessageType)
        {
            string colAction = "CallingCardError";
            if (deliveryMessageType == DeliveryMessageType.Email)
            {
                colAction = "EmailError";
            }
            else if (deliveryMessageType == DeliveryMessageType.Sms)
            {
                colAction = "SMSError";
            }
            List<int> bookingIdInError = new List<int>();
            // Works on a deep copy, so the caller's DataSet keeps its rows.
            var dsReturn = dsRecallCards.Copy();
            foreach (DataRow row in dsReturn.Tables["lnkBookingNotification"].Rows)
            {
                if (!row[colAction].ToString().Equals("OK"))
                {
                    bookingIdInError.Add(Int32.Parse(row["Booking_ID"].ToString()));
                    row.Delete();
                }
            }

            foreach (DataRow row in dsReturn.Tables["Booking"].Rows)
            {
                //Check if this booking has an error in the selected delivery type
                if (bookingIdInError.Contains(Int32.Parse(row["BookingID"].ToString())))
                {
                    row.Delete();
                    continue;
                }
                row["Called"] = false;
                row["NotifyType"] = deliveryMessageType | currentDeliveryMessageType;
                if (currentDeliveryMessageType != DeliveryMessageType.NotSet)
                {
                    row["DeliveryMessageType"] = currentDeliveryMessageType;
                }
            }
            // Removes the rows marked deleted, so the caller sees only the kept bookings.
            if (dsReturn.HasChanges())
            {
                dsReturn.AcceptChanges();
            }

            return dsReturn;
        }
        #endregion private void DeliverCallingCardsFromBatch(DataSet dsRecallCardsg)

        #region private void DeliverCallingCards(DataSet dsRecallCards)

        /// <summary>
        /// Interactive delivery in the fixed order card, email, SMS, following dTypeAlways. A
        /// declined first step for a channel sets CallingCardNotOk and returns. Fallbacks run only
        /// when both the stored setting and the checked, enabled fallback box agree.
        /// </summary>
        private void DeliverCallingCards(DataSet dsRecallCards)
        {
            DataSet copyds = dsRecallCards.Copy();

            if (HasCallingCard(dTypeAlways))
            {

                // PrintCards uses copyds only for its row count and business check. The cards
                // actually printed come from _ds, filtered by the settings.
                if (!PrintCards(copyds, false))
                {
                    _printCallingCardResult = PrintCallingCardResult.CallingCardNotOk;
                    return;
                }
            }

            if (HasEmail(dTypeAlways))
            {
                // In Norway the user must first confirm the send dialog. Declining that dialog
                // only skips email, while declining the email count question aborts the run.
                if (ProceedToEmailSending() && !SendEmail(false))
                {
                    _printCallingCardResult = PrintCallingCardResult.CallingCardNotOk;
                    return;
                }

                if (_printRecallSetting.EmailFirst_UseSmsFallback && (chkEmail2DeliveryFailed.Checked && chkEmail2DeliveryFailed.Enabled))
                {
                    SendSMS(_ds, false);
                }

                if (_printRecallSetting.EmailFirst_UseCallingCardFallback && (chkEmail3DeliveryFailed.Checked && chkEmail3DeliveryFailed.Enabled))
                {
                    if (!PrintCards(_ds, false))
                    {
                        return;
                    }
                }
            }

            // SMS always-step. A false result from SendSMS, caused by a service that is not OK or
            // a declined question, aborts the run the same way.
            if (HasSMS(dTypeAlways))
            {
                if(!SendSMS(copyds, false))
                {
                    _printCallingCardResult = PrintCallingCardResult.CallingCardNotOk;
                    return;
                }

                if (_printRecallSetting.SMSFirst_UseEmailFallback && (chkSMS2DeliveryFailed.Checked && chkSMS2DeliveryFailed.Enabled))
                {
                    if (ProceedToEmailSending())
                        SendEmail(false);
                }
                if (_printRecallSetting.SMSFirst_UseCallingCardFallback && (chkSMS3DeliveryFailed.Checked && chkSMS3DeliveryFailed.Enabled))
                {
                    PrintCards(_ds, false);
                    return;
                }
            }
        }


        /// <summary>
        /// Outside Norway email goes ahead without asking. In Norway, frmSendMailDialogue must be
        /// confirmed, and the dialog is disposed once Confirmed has been read.
        /// </summary>
        private bool ProceedToEmailSending()
        {
            if (OpusGlobal.Instance().App.Country != OpusCountry.Norway)
            {
                return true;
            }

            using (var emailDialogue = new frmSendMailDialogue())
            {
                emailDialogue.ShowDialog();
                return emailDialogue.Confirmed;
            }

        }

        #endregion private void DeliverCallingCards(DataSet dsRecallCards)

        #region private void CloseForm()

        private void CloseForm()
        {
            Close();
        }

        #endregion private void CloseForm()

        #region private void UpdateBatches()
        /// <summary>
        /// In batch mode updates the known batch. Otherwise it creates a batch when _ds has none,
        /// or updates the first one. Both paths link bookings through proccessAllBookingObjects
        /// before _ds is posted. AcceptChanges afterwards resets the row states.
        /// </summary>
        private void UpdateBatches()
        {
            if (_batchPrint)
            {
                updateAppointmentNotificationBatch(_batchID);
            }
            else
            {
                if (_ds.Tables["AppointmentNotificationBatch"].Rows.Count == 0)
                {
                    addAppointmentNotificationBatch();
                }
                else
                {
                    updateAppointmentNotificationBatch((int)_ds.Tables["AppointmentNotificationBatch"].Rows[0]["AppointmentNotificationBatchId"]);
                }
            }
            OpusGlobal.Instance().SchedulerWebService.UpdateBatchPrintForRecalCard(_ds);
            _ds.AcceptChanges();
        }

        /// <summary>
        /// Refreshes each batch touched by a fallback delivery. It posts only when there were such
        /// batches and _ds has pending changes.
        /// </summary>
        private void UpdateBatchFromFailedDelivery()
        {
            foreach (int batchID in _batchIdList)
            {
                updateAppointmentNotificationBatch(batchID);
            }
            if (_batchIdList.Count > 0 && _ds.HasChanges())
            {
                OpusGlobal.Instance().SchedulerWebService.UpdateOnlyBatchPrintForRecallCard(_ds);
            }
        }

        #endregion private void UpdateBatches()

        #region private void DeliverFailedCallingCards(DataSet dsRecallCards)
        private void DeliverFailedCallingCards()
        {
            if (_bookingList.Count == 0)
                return;

            if (_smsList.Count > 0)
            {
                SendSMS(_ds, true);
                UpdateBatchFromFailedDelivery();
            }

            if (_emailList.Count > 0)
            {
                SendEmail(true);
            }

            if (_callingCardList.Count > 0)
            {
                PrintCards(_ds, true);
            }
        }
        #endregion private void DeliverFailedCallingCards(DataSet dsRecallCards)

        #region private void DeliveryQuestion(string deliverQuestion)
        private DialogResult DeliveryQuestion(string question)
        {
            return UserMessage.ShowQuestion(question);
        }
        #endregion  private void DeliveryQuestion(string deliverQuestion)

        #region private bool PrintCards(DataSet dsRecallCards, bool secondOption)

        /// <summary>
        /// Filters _ds with ShouldCallingCardBeSent, asks to print that many cards, prints, and
        /// asks whether printing worked. Returns true when there is nothing to print or the print
        /// was confirmed. Returns false when the user declines or reports a failed print.
        /// </summary>
        private bool PrintCards(DataSet dsRecallCards, bool secondOption, bool force = false)
        {
            _printCallingCardResult = PrintCallingCardResult.None;
            // For a fallback print in batch mode, only bookings queued in _callingCardList are
            // kept.
            if (_batchPrint && secondOption)
            {
                RemoveSentBookingsForBatchPrints(dsRecallCards);
            }
            int rowCount;
            if (dsRecallCards.Tables["Booking"].Rows.Count > 0)
            {
                // active employee
                if (optActiveEmployee.Checked && dsRecallCards.Tables["Booking"].Select(String.Format("Business_ID <> {0}", OpusGlobal.Instance().ActiveBusiness.ActorID)).Length != 0)
                {
                    UserMessage.ShowInformation(Properties.Resources.frmPrintRecallCard_Info_RecallsRegisteredOnMultipleBusiness);
                }
                // The filter works on _ds, not dsRecallCards. A zero count ends the step as a
                // success without asking anything.
                var filteredData = GetFilteredCallingCardData(_ds, _printRecallSetting);
                rowCount = filteredData.Tables["Booking"].Rows.Count;
                if (rowCount == 0)
                {
                    return true;
                }

                if (DeliveryQuestion(string.Format(Properties.Resources.frmPrintRecallCard_printoutQuestion, rowCount).Replace("\\n", "\n")) == DialogResult.Yes)
                {
                    _printCallingCardResult |= PrintCallingCardResult.CallingCardOk;

                    // Uses the same template route and table renaming as
                    // PrintCardsForPatientsWithoutSettings.
                    if (cboComTemplate.SelectedItem != null && (Guid)cboComTemplate.SelectedValue != Guid.Empty)
                    {
                        filteredData.Tables["Booking"].Columns["Patient_ID"].ColumnName = "ActorID";
                        filteredData.Tables["Booking"].TableName = "Patient";

                        var printForm = new frmCommunicationItem((Guid)cboComTemplate.SelectedValue,
                            filteredData, false);
                        printForm.ShowDialog();

                        filteredData.Tables["Patient"].Columns["ActorID"].ColumnName = "Patient_ID";
                        filteredData.Tables["Patient"].TableName = "Booking";
                    }
                    else
                    {
                        //Print out
                        PrintUI.PrintReport(new Reports.rptRecallCard(filteredData, "Booking", chkPostage.Checked, chkPostagePaid.Checked, txtCardHeader.Text.Trim(), txtCardText.Text.Trim()), PrintType.ReminderCard);
                    }
                    //But did it print ok
                    if (UserMessage.ShowQuestion(Properties.Resources.frmPrintRecallCard_Print_OK) == DialogResult.Yes)
                    {
                        // Records card delivery over all _ds bookings, using filteredData to tell
                        // which of them were printed.
                        AddCallingCardAsDelivery(secondOption, force, filteredData);
                        _batchPrintResult.Add(PrintCallingCardResult.CallingCardOk);
                        return true;
                    }
                    return false;
                }

                _printCallingCardResult |= PrintCallingCardResult.CallingCardNotOk;
            }
            else
            {
                UserMessage.ShowWarning(Properties.Resources.frmPrintRecallCard_errMsg_NoAppointments);
                return true;
            }
            return false;
        }

        private void RemoveAlreadySentFromBatchPrint(DataSet dsRecallCards, DeliveryMessageType deliveryTypeToRemove)
        {
            int iRows = dsRecallCards.Tables["Booking"].Rows.Count;
            for (var i = 0; i < iRows; i++)
            {
                var bookingRow = dsRecallCards.Tables["Booking"].Rows[i];
                var selectId = Int32.Parse(bookingRow["BookingID"].ToString());
                var localDsNotifications = OpusGlobal.Instance().SchedulerWebService.GetLnkBookingNotificationRecallCard(selectId);
                var remove = false;
                foreach (DataRow lnkBookingNotification in localDsNotifications.Tables["lnkBookingNotification"].Select("AppointmentNotificationBatch_ID=" + _batchID))
                {
                    var delToRemove = (DeliveryMessageType)Int16.Parse(lnkBookingNotification["ActualNotification"].ToString());

                    switch (deliveryTypeToRemove)
                    {
                        case DeliveryMessageType.CallingCard:
                            remove = HasCallingCard(delToRemove);
                            break;
                        case DeliveryMessageType.Email:
                            remove = HasEmail(delToRemove);
                            break;
                        case DeliveryMessageType.Sms:
                            remove = HasSMS(delToRemove);
                            break;
                    }
                }
                if (remove == false)
                {
                    bookingRow.Delete();
                    iRows--;
                    i--;
                }
                if (dsRecallCards.HasChanges())
                {
                    dsRecallCards.AcceptChanges();
                }
            }
        }

        /// <summary>
        /// Keeps only the booking and link rows whose booking ID is queued in _callingCardList,
        /// then removes the rest with AcceptChanges.
        /// </summary>
        private void RemoveSentBookingsForBatchPrints(DataSet dsRecallCards)
        {
            foreach (DataRow row in dsRecallCards.Tables["Booking"].Rows)
            {
                if (!_callingCardList.ContainsKey(int.Parse(row["BookingID"].ToString())))
                {
                    row.Delete();
                }
            }

            foreach (DataRow row in dsRecallCards.Tables["lnkBookingNotification"].Rows)
            {
                // Reading a field of a deleted row throws, hence the RowState check.
                if (row.RowState == DataRowState.Deleted)
                    continue;
                if (!_callingCardList.ContainsKey(int.Parse(row["Booking_ID"].ToString())))
                {
                    row.Delete();
                }
            }
            if (dsRecallCards.HasChanges())
            {
                dsRecallCards.AcceptChanges();
            }
        }

        /// <summary>
        /// True when at least one attempt has status Error. NoError and Already entries do not
        /// count.
        /// </summary>
        private bool HasErrors()
        {
            if (_deliveryErrors.Count > 0)
            {
                foreach (DeliveryError delErr in _deliveryErrors)
                {
                    if (delErr.DeliveryStatus.Equals(DeliveryStatus.Error))
                    {
                        return true;
                    }
                }

            }
            return false;
        }
        /// <summary>
        /// First pass: a failed email queues the booking for SMS and/or card according to
        /// dTypeSecond. A failed SMS queues it for email according to dTypeThird, and for card
        /// unless a card already succeeded. Every failed booking goes into _bookingList. Second
        /// pass: any booking with a successful attempt leaves _bookingList. Example: email fails
        /// and SMS succeeds for booking 7, so it is queued for SMS but dropped from _bookingList.
        /// </summary>
        private void CheckForDeliveryErrors()
        {
            if (_deliveryErrors.Count > 0)
            {
                foreach (DeliveryError delErr in _deliveryErrors)
                {
                    if (delErr.DeliveryStatus.Equals(DeliveryStatus.Error))
                    {
                        if (delErr.MessageType.Equals(DeliveryMessageType.Email))
                        {
                            if (HasSMS(dTypeSecond))
                            {
                                if (!_smsList.ContainsKey(delErr.BookingId))
                                    _smsList.Add(delErr.BookingId, delErr);
                            }
                            if (HasCallingCard(dTypeSecond))
                            {
                                if (!_callingCardList.ContainsKey(delErr.BookingId))
                                    _callingCardList.Add(delErr.BookingId, delErr);
                            }
                        }
                        else if (delErr.MessageType.Equals(DeliveryMessageType.Sms))
                        {
                            if (HasEmail(dTypeThird))
                            {
                                if (!_emailList.ContainsKey(delErr.BookingId))
                                    _emailList.Add(delErr.BookingId, delErr);
                            }
                            if (HasCallingCard(dTypeThird))
                            {
                                if (!_callingCardList.ContainsKey(delErr.BookingId) && !SuccessfullDeliveryErrorList(_deliveryErrors, delErr.BookingId, DeliveryMessageType.CallingCard))
                                {
                                    _callingCardList.Add(delErr.BookingId, delErr);
                                }
                            }
                        }
                        if (!_bookingList.ContainsKey(delErr.BookingId))
                            _bookingList.Add(delErr.BookingId, delErr);
                    }
                }

                foreach (DeliveryError delErr in _deliveryErrors)
                {
                    if (delErr.DeliveryStatus.Equals(DeliveryStatus.NoError))
                    {
                        if (_bookingList.ContainsKey(delErr.BookingId))
                            _bookingList.Remove(delErr.BookingId);
                    }
                }
            }
        }

        /// <summary>
        /// True when _deliveryErrors holds a NoError entry for bookingID whose MessageType equals
        /// excludeDeliveryType.
        /// </summary>
        private bool SuccessfullDeliveryErrorList(List<DeliveryError> deliveryErrors, int bookingID, DeliveryMessageType excludeDeliveryType)
        {
            var success = false;
            foreach (var delErr in _deliveryErrors)
            {
                if ((delErr.BookingId == bookingID) && (delErr.MessageType == excludeDeliveryType) && (delErr.DeliveryStatus == DeliveryStatus.NoError))
                {
                    success = true;
                }
            }

            return success;
        }

        /// <summary>
        /// Lists the localized names of the card, email and SMS bits present, in that order, joined
        /// by a comma and a space. Other bits are ignored, and NotSet gives an empty string.
        /// Example: Email plus Sms gives the email label, then a comma and space, then the SMS
        /// label.
        /// </summary>
        public static string GetDeliveryMessageTypeText(DeliveryMessageType deliveryType)
        {
            String deliveryMethodInfoText = "";
            List<String> listMethod = new List<string>();
            if (((int)deliveryType & (int)DeliveryMessageType.CallingCard) == (int)DeliveryMessageType.CallingCard)
            {
                listMethod.Add(Properties.Resources.frmPrintRecallCard_optCard_Text);
            }
            if (((int)deliveryType & (int)DeliveryMessageType.Email) == (int)DeliveryMessageType.Email)
            {
                listMethod.Add(Properties.Resources.frmPrintRecallCard_optEmail_Text);
            }
            if (((int)deliveryType & (int)DeliveryMessageType.Sms) == (int)DeliveryMessageType.Sms)
            {
                listMethod.Add(sms);
            }

            for (int i = 0; i < listMethod.Count; i++)
            {
                String temp = listMethod[i];
                if (i != listMethod.Count - 1)
                {
                    temp = temp + ", ";
                }
                deliveryMethodInfoText = deliveryMethodInfoText + temp;
            }
            return deliveryMethodInfoText;
        }
        /// <summary>
        /// Shows the batch print bookings for today. ChooseDefault is hooked on Load for this
        /// showing only and unhooked after the modal dialog closes.
        /// </summary>
        private void OpenGetBatchBookings()
        {
            try
            {
                frmGetBatchBookings getBatchBookings = new frmGetBatchBookings(BatchObjectType.BatchPrint);
                getBatchBookings.TopLevel = true;
                getBatchBookings.SetSearchDates(DateTime.Today, DateTime.Today);
                getBatchBookings.Load += new EventHandler(getBatchBookings.ChooseDefault);
                getBatchBookings.ShowDialog();
                getBatchBookings.Load -= new EventHandler(getBatchBookings.ChooseDefault);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        #endregion private bool PrintCards(DataSet dsRecallCards, bool secondOption)

        #region private void AddCallingCardAsDelivery(bool secondOption, bool force)

        /// <summary>
        /// Runs after a confirmed print and walks every _ds booking. A booking counts as delivered
        /// when recall settings are ignored, when its NotifyType has the card bit, or when force is
        /// set and it is in _bookingList. Delivered bookings in the printed set get CallingCard
        /// added and a card entry logged. With secondOption, the booking is also linked to the
        /// batches of _ds.
        /// </summary>
        private void AddCallingCardAsDelivery(bool secondOption, bool force, DataSet dsRecallCards)
        {
            for (int i = 0; i < _ds.Tables["Booking"].Rows.Count; i++)
            {
                bool delivered = false;
                var deliveryType = (DeliveryMessageType)short.Parse(_ds.Tables["Booking"].Rows[i]["DeliveryMessageType"].ToString());
                var notifyType = DeliveryMessageType.NotSet;
                if (_ds.Tables["Booking"].Rows[i]["NotifyType"] != DBNull.Value)
                {
                    notifyType = (DeliveryMessageType)short.Parse(_ds.Tables["Booking"].Rows[i]["NotifyType"].ToString());
                }
                else
                {
                    // A null NotifyType is treated as allowing card, email and SMS.
                    notifyType = DeliveryMessageType.CallingCard + (int)DeliveryMessageType.Email + (int)DeliveryMessageType.Sms;
                }
                if (DontCheckRecall || ((int)notifyType & (int)DeliveryMessageType.CallingCard) == (int)DeliveryMessageType.CallingCard || (force && _bookingList.ContainsKey(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()))))
                {
                    delivered = true;
                }
                int bookingId = int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString());
                var localDsNotifications = OpusGlobal.Instance().SchedulerWebService.GetLnkBookingNotificationRecallCard(bookingId);

                if (((int)deliveryType & (int)DeliveryMessageType.CallingCard) != (int)DeliveryMessageType.CallingCard && delivered)
                {
                    if (ExistInNotSendSMS(bookingId, dsRecallCards))
                    {
                        // Adding the card value here equals setting its bit, because the enclosing
                        // check has just found that bit clear.
                        _ds.Tables["Booking"].Rows[i]["DeliveryMessageType"] = (short)((int)deliveryType + (int)DeliveryMessageType.CallingCard);
                    }
                    // The link row is picked by the booking's position i, so Booking and
                    // lnkBookingNotification are expected in the same order. When _ds has no link
                    // rows, the booking's own rows fetched from the service are used instead.
                    if (_ds.Tables["lnkBookingNotification"].Rows.Count > 0)
                    {
                        if (_ds.Tables["lnkBookingNotification"].Rows.Count > i)
                        {
                            SetLnkBookingNotificationForCard(i, deliveryType, Properties.Resources.frmPrintRecallCard_errMsg_OK, DeliveryStatus.NoError, _ds);
                        }
                    }
                    else
                    {
                        if (localDsNotifications.Tables["lnkBookingNotification"].Rows.Count > 0 && localDsNotifications.Tables["lnkBookingNotification"].Rows.Count > i)
                        {
                            SetLnkBookingNotificationForCard(i, deliveryType, Properties.Resources.frmPrintRecallCard_errMsg_OK, DeliveryStatus.NoError, localDsNotifications);
                        }
                    }
                }

                if (delivered)
                {
                    var filtered = false;
                    // Only the first link row found for this booking is checked for an earlier
                    // card.
                    foreach (DataRow rowLnkBk in _ds.Tables["lnkBookingNotification"].Rows)
                    {
                        var actualNotification = (DeliveryMessageType)short.Parse(rowLnkBk["ActualNotification"].ToString());
                        if (int.Parse(rowLnkBk["Booking_ID"].ToString()) == bookingId)
                        {
                            filtered = HasCallingCard(actualNotification);
                            break;
                        }
                    }
                    // A new card entry is logged only for bookings in the printed set. With the
                    // already-sent box checked, an earlier card does not lead to the already-sent
                    // entry.
                    if (!filtered || (filtered && chkAlreadySent.Checked))
                    {
                        if (ExistInNotSendSMS(bookingId, dsRecallCards))
                        {
                            _deliveryErrors.Add(new DeliveryError(bookingId, DeliveryMessageType.CallingCard, Properties.Resources.frmPrintRecallCard_errMsg_OK, DeliveryStatus.NoError));
                        }
                    }
                    else
                    {
                        _deliveryErrors.Add(new DeliveryError(bookingId, DeliveryMessageType.CallingCard, Properties.Resources.frmPrintRecallCard_errMsg_AlreadySent, DeliveryStatus.NoError));
                    }
                }

                // A fallback print links the booking to every batch in _ds. It also queues the
                // batch of the link row at index i for UpdateBatchFromFailedDelivery.
                if (secondOption)
                {
                    foreach (DataRow batchRow in _ds.Tables["AppointmentNotificationBatch"].Rows)
                    {
                        proccessOneBookingObject(Int32.Parse(batchRow["AppointmentNotificationBatchID"].ToString()), _ds.Tables["Booking"].Rows[i], secondOption);
                    }
                    if (_ds.Tables["lnkBookingNotification"].Rows.Count > 0)
                    {
                        int i1 = int.Parse(_ds.Tables["lnkBookingNotification"].Rows[i]["AppointmentNotificationBatch_ID"].ToString());
                        _batchIdList.Add(i1);
                    }
                }
            }
        }

        /// <summary>
        /// True when dsRecallCards has a Booking row with this ID; callers pass the printed set.
        /// </summary>
        private bool ExistInNotSendSMS(int bookingID, DataSet dsRecallCards)
        {
            return dsRecallCards.Tables["Booking"].Select("BookingID = " + bookingID).Length != 0;
        }

        #region private void SetLnkBookingNotificationForCard(DeliveryMessageType deliveryType, string message, DeliveryStatus status,)
        /// <summary>
        /// Writes message into CallingCardError of link row i. On success, ActualNotification
        /// becomes the given types plus card, minus SMS and email when their error column holds the
        /// already-sent text. Example: Email plus Sms with EmailError already sent gives Sms plus
        /// CallingCard.
        /// </summary>
        private void SetLnkBookingNotificationForCard(int i, DeliveryMessageType deliveryType, String message, DeliveryStatus status, DataSet ds)
        {
            if (ds.Tables["lnkBookingNotification"].Rows.Count > 0)
            {
                ds.Tables["lnkBookingNotification"].Rows[i]["CallingCardError"] = message;
                if (status.Equals(DeliveryStatus.NoError))
                {
                    if (ds.Tables["lnkBookingNotification"].Rows[i]["SMSError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_AlreadySent))
                    {
                        deliveryType &= ~DeliveryMessageType.Sms;
                    }
                    if (ds.Tables["lnkBookingNotification"].Rows[i]["EmailError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_AlreadySent))
                    {
                        deliveryType &= ~DeliveryMessageType.Email;
                    }
                    ds.Tables["lnkBookingNotification"].Rows[i]["ActualNotification"] = (short)deliveryType + (int)DeliveryMessageType.CallingCard;
                }
            }
        }
        #endregion private void SetLnkBookingNotificationForCard(DeliveryMessageType deliveryType, string message)

        #endregion private void AddCallingCardAsDelivery(bool secondOption, bool force)

        #region private void AddEmailAsDelivery(Hashtable emailBookingIndex)

        /// <summary>
        /// emailBookingIndex maps email IDs to booking IDs. Each _ds booking among its values that
        /// may receive email and is not yet marked gets Email added, its link row at the same index
        /// gets the OK text, and a NoError email entry is logged.
        /// </summary>
        private void AddEmailAsDelivery(Hashtable emailBookingIndex)
        {
            for (int i = 0; i < _ds.Tables["Booking"].Rows.Count; i++)
            {
                bool delivered = false;
                // ContainsValue compares with Equals, so the stored values must be boxed ints like
                // the BookingID column.
                if (emailBookingIndex.ContainsValue(_ds.Tables["Booking"].Rows[i]["BookingID"]))
                {
                    var deliveryType = (DeliveryMessageType)short.Parse(_ds.Tables["Booking"].Rows[i]["DeliveryMessageType"].ToString());
                    var notifyType = DeliveryMessageType.NotSet;
                    if (_ds.Tables["Booking"].Rows[i]["NotifyType"] != DBNull.Value)
                    {
                        notifyType = (DeliveryMessageType)short.Parse(_ds.Tables["Booking"].Rows[i]["NotifyType"].ToString());
                    }
                    else
                    {
                        notifyType = DeliveryMessageType.CallingCard + (int)DeliveryMessageType.Email + (int)DeliveryMessageType.Sms;
                    }
                    if (DontCheckRecall || ((int)notifyType & (int)DeliveryMessageType.Email) == (int)DeliveryMessageType.Email)
                    {
                        delivered = true;
                    }
                    if (((int)deliveryType & (int)DeliveryMessageType.Email) != (int)DeliveryMessageType.Email && delivered)
                    {
                        _ds.Tables["Booking"].Rows[i]["DeliveryMessageType"] = (short)((int)deliveryType + (int)DeliveryMessageType.Email);
                        SetLnkBookingNotificationForEmail(i, deliveryType, Properties.Resources.frmPrintRecallCard_errMsg_OK, DeliveryStatus.NoError);
                        _deliveryErrors.Add(new DeliveryError(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()), DeliveryMessageType.Email, Properties.Resources.frmPrintRecallCard_errMsg_OK, DeliveryStatus.NoError));
                    }
                }
            }
        }

        #region private void SetLnkBookingNotificationForEmail(DeliveryMessageType deliveryType, string message, DeliveryStatus status)
        /// <summary>
        /// Email counterpart of SetLnkBookingNotificationForCard. It writes EmailError and, on
        /// success, sets ActualNotification to the given types plus Email, minus card and SMS when
        /// they are marked as already sent. Does nothing when _ds has no link rows.
        /// </summary>
        private void SetLnkBookingNotificationForEmail(int i, DeliveryMessageType deliveryType, String message, DeliveryStatus status)
        {

            if (_ds.Tables["lnkBookingNotification"].Rows.Count > 0)
            {
                _ds.Tables["lnkBookingNotification"].Rows[i]["EmailError"] = message;
                if (status.Equals(DeliveryStatus.NoError))
                {
                    if (_ds.Tables["lnkBookingNotification"].Rows[i]["CallingCardError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_AlreadySent))
                    {
                        deliveryType &= ~DeliveryMessageType.CallingCard;
                    }
                    if (_ds.Tables["lnkBookingNotification"].Rows[i]["SMSError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_AlreadySent))
                    {
                        deliveryType &= ~DeliveryMessageType.Sms;
                    }

                    _ds.Tables["lnkBookingNotification"].Rows[i]["ActualNotification"] = (short)deliveryType + (int)DeliveryMessageType.Email;
                }
            }
        }
        #endregion private void SetLnkBookingNotificationForEmail(DeliveryMessageType deliveryType, string message)

        #endregion private void AddEmailAsDelivery(Hashtable emailBookingIndex)

        #region private void AddSMSAsDelivery(int i)

        /// <summary>
        /// Marks booking row i of _ds as reached by SMS, if the patient allows SMS or recall
        /// settings are ignored and SMS is not already set. Callers pass the index from their own
        /// DataSet, so it must list bookings in the same order as _ds.
        /// </summary>
        private void AddSMSAsDelivery(int i)
        {
            bool delivered = false;
            var deliveryType = (DeliveryMessageType)short.Parse(_ds.Tables["Booking"].Rows[i]["DeliveryMessageType"].ToString());
            var notifyType = DeliveryMessageType.NotSet;
            if (_ds.Tables["Booking"].Rows[i]["NotifyType"] != DBNull.Value)
            {
                notifyType = (DeliveryMessageType)short.Parse(_ds.Tables["Booking"].Rows[i]["NotifyType"].ToString());
            }
            else
            {
                notifyType = DeliveryMessageType.CallingCard + (int)DeliveryMessageType.Email + (int)DeliveryMessageType.Sms;
            }
            if (DontCheckRecall || ((int)notifyType & (int)DeliveryMessageType.Sms) == (int)DeliveryMessageType.Sms)
            {
                delivered = true;
            }
            if (((int)deliveryType & (int)DeliveryMessageType.Sms) != (int)DeliveryMessageType.Sms && delivered)
            {
                _ds.Tables["Booking"].Rows[i]["DeliveryMessageType"] = (short)((int)deliveryType + (int)DeliveryMessageType.Sms);
                SetLnkBookingNotificationForSMS(i, deliveryType, Properties.Resources.frmPrintRecallCard_errMsg_OK, DeliveryStatus.NoError);
                _deliveryErrors.Add(new DeliveryError(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()), DeliveryMessageType.Sms, Properties.Resources.frmPrintRecallCard_errMsg_OK, DeliveryStatus.NoError));
            }
        }

        #region private void SetLnkBookingNotificationForSMS(DeliveryMessageType deliveryType, string message, DeliveryStatus status)
        /// <summary>
        /// SMS counterpart of SetLnkBookingNotificationForEmail, writing SMSError and adding Sms to
        /// ActualNotification on success.
        /// </summary>
        private void SetLnkBookingNotificationForSMS(int i, DeliveryMessageType deliveryType, String message, DeliveryStatus status)
        {
            if (_ds.Tables["lnkBookingNotification"].Rows.Count > 0)
            {
                _ds.Tables["lnkBookingNotification"].Rows[i]["SMSError"] = message;
                if (status.Equals(DeliveryStatus.NoError))
                {
                    if (_ds.Tables["lnkBookingNotification"].Rows[i]["CallingCardError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_AlreadySent))
                    {
                        deliveryType &= ~DeliveryMessageType.CallingCard;
                    }
                    if (_ds.Tables["lnkBookingNotification"].Rows[i]["EmailError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_AlreadySent))
                    {
                        deliveryType &= ~DeliveryMessageType.Email;
                    }

                    _ds.Tables["lnkBookingNotification"].Rows[i]["ActualNotification"] = (short)deliveryType + (int)DeliveryMessageType.Sms;
                }
            }
        }
        #endregion private void SetLnkBookingNotificationForSMS(DeliveryMessageType deliveryType, string message)

        #endregion private void AddSMSAsDelivery(int i) 

        #region private void AddEmailErrors(Hashtable emailBookingIndex, string error)

        /// <summary>
        /// Logs an Error entry with the given text for each _ds booking whose ID is a value in
        /// emailBookingIndex, and writes the text into that booking's link row at the same index.
        /// </summary>
        private void AddEmailErrors(Hashtable emailBookingIndex, string error)
        {
            for (int i = 0; i < _ds.Tables["Booking"].Rows.Count; i++)
            {
                if (emailBookingIndex.ContainsValue(_ds.Tables["Booking"].Rows[i]["BookingID"]))
                {
                    _deliveryErrors.Add(new DeliveryError(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()), DeliveryMessageType.Email, error, DeliveryStatus.Error));
                    SetLnkBookingNotificationForEmail(i, DeliveryMessageType.NotSet, error, DeliveryStatus.Error);
                }
            }
        }

        #endregion private void AddEmailErrors(Hashtable emailBookingIndex, string error)

        #region private DataSet GetRecallCardDataSet(DataSet ds, bool force = false)

        /// <summary>
        /// To print out recall cards the need rows from the returned True in our database.
        /// This method will be sure only needed rows are sendt to print out.
        /// </summary>
        /// <param name="ds"></param>
        /// <returns></returns>
        private DataSet GetRecallCardDataSet(DataSet ds, bool force = false)
        {
            DataSet dsReturn = ds.Clone();
            DataRow row = null;
            for (int iKom = 0; iKom < ds.Tables["Booking"].Rows.Count; iKom++)
            {
                row = _ds.Tables["Booking"].Rows[iKom];

                if (force)
                {
                    // Only consider recalls in the booking list
                    if (_bookingList.ContainsKey(int.Parse(row["BookingID"].ToString())))
                    {
                        dsReturn.Tables["Booking"].Rows.Add(row.ItemArray);
                    }
                }
                else
                {
                    if ((row["Recall_GUID"] == DBNull.Value) && (row["RecallBatch_GUID"] == DBNull.Value))
                    {
                        if (row["SetToBeCalled"] != DBNull.Value)
                        {
                            if ((bool)row["SetToBeCalled"] == true)
                            {
                                dsReturn.Tables["Booking"].Rows.Add(row.ItemArray);
                            }
                        }
                    }
                    else
                    {
                        if (CheckRecall(((DeliveryMessageType)(Int16)row["NotifyType"].NotDBNullInt())))
                        {
                            dsReturn.Tables["Booking"].Rows.Add(row.ItemArray);
                        }
                    }
                }
            }

            if (force)
            {
                //all notify target is the calling card, so we have to change the value for the same
                foreach (DataRow returnRow in dsReturn.Tables["Booking"].Rows)
                {
                    returnRow["NotifyType"] = DeliveryMessageType.CallingCard;
                }
            }

            dsReturn.AcceptChanges();
            return dsReturn;
        }

        #endregion private DataSet GetRecallCardDataSet(DataSet ds)

        #region private bool CheckRecall(DeliveryMessageType notifyType)

        private bool CheckRecall(DeliveryMessageType notifyType)
        {
            if (DontCheckRecall)
            {
                return true;
            }
            if (((int)notifyType & (int)DeliveryMessageType.CallingCard) == (int)DeliveryMessageType.CallingCard)
            {
                return true;
            }
            if (((int)notifyType & (int)DeliveryMessageType.Email) == (int)DeliveryMessageType.Email)
            {
                return true;
            }
            if (((int)notifyType & (int)DeliveryMessageType.Sms) == (int)DeliveryMessageType.Sms)
            {
                return true;
            }
            return false;
        }

        #endregion private bool CheckRecall(int notifyType)

        #region private void SendSMS(DataSet dsRecallCards)
        /// <summary>
        /// send the selected bookings by SMS overboard
        /// </summary>

        private bool SendSMS(DataSet dsRecallCards, bool secondOption)
        {
            var objSMS = new SMS(OpusGlobal.Instance().ActiveBusiness.ActorID);
            if (objSMS.IsServiceStateOK(OpusGlobal.Instance().ActiveBusiness.ActorID, true) == false)
                return false;

            if (!secondOption)
            {
                // Counts patient and guardian messages. It also logs an error for bookings with no
                // mobile number and no guardian SMS setting.
                int noOfSMS = GetNoOfSMS(objSMS, dsRecallCards);
                if (noOfSMS > 0)
                {
                    var dResult = DeliveryQuestion(String.Format(Properties.Resources.frmPrintRecallCard_SMSQuestion, noOfSMS).Replace("\\n", "\n"));

                    if (dResult != DialogResult.Yes)
                    {
                        return false;
                    }
                }
                else
                {
                    UserMessage.ShowWarning(Properties.Resources.frmPrintRecallCard_errMsg_NoSMSToSend);
                    return true;
                }
            }
            else
            {
                var dResult = UserMessage.ShowQuestion(String.Format(Properties.Resources.frmPrintRecallCard_SMSQuestion, _smsList.Count).Replace("\\n", "\n"));
                if (dResult != DialogResult.Yes)
                {
                    return false;
                }
            }


            var tempErrMsg = "";
            var mobileNo = "";
            var sentBookingList = new Hashtable();
            // The recall template is fetched once and cloned for each message.
            var supplierSMSTemplate = objSMS.GetSMSByBookingID(-1, SMS_Type.PatientRecall);

            for (var i = 0; i < dsRecallCards.Tables["Booking"].Rows.Count; i++)
            {
                var bookingRow = dsRecallCards.Tables["Booking"].Rows[i];

                if (!ShouldSmsBeSent(bookingRow, _printRecallSetting, _batchPrint))
                {
                    continue;
                }

                if (CheckMobileAndSendSMS(objSMS, ref tempErrMsg, ref mobileNo, bookingRow, supplierSMSTemplate, i))
                {
                    // Keys are booking IDs as strings; SetAsCalled converts each row's ID to a
                    // string to match them.
                    sentBookingList.Add(dsRecallCards.Tables["Booking"].Rows[i]["BookingID"].ToString(), string.Empty);
                }
            }

            // Called flags are set only when patient recall settings are respected.
            if (!DontCheckRecall)
            {
                SetAsCalled(dsRecallCards, DeliveryMessageType.Sms, sentBookingList);
            }
            _printCallingCardResult = PrintCallingCardResult.SMSOk;
            _batchPrintResult.Add(PrintCallingCardResult.SMSOk);
            return true;
        }

        /// <summary>
        /// Builds the recall SMS for the booking, copies it to the patient and guardians, and sends
        /// each copy whose receivers pass CheckMobile. The booking counts as sent if any copy's
        /// UpdateSMS returned 1; AddSMSAsDelivery then marks row i of _ds. A null from
        /// SetupSMSRecall counts as not sent.
        /// </summary>
        private bool CheckMobileAndSendSMS(SMS objSMS, ref string tempErrMsg, ref string mobileNo, DataRow dr,
            DataSet dsTemplate, int i)
        {
            mobileNo = dr["Mobile"].NotDBNullString();

            var dataSMS = objSMS.SetupSMSRecall(
                (int) dr["BookingID"],
                (int) dr["Patient_ID"],
                mobileNo,
                (int) dr["RespEmployee_ID"],
                OpusGlobal.Instance().ActiveBusiness.ActorID,
                (DateTime) dr["Start"],
                (DateTime) dr["End"],
                0);

            if (dataSMS == null)
                return false;

            int nSendt = 0;

            foreach (DataSMS copyToSMS in objSMS.CopySMSToPatientAndGuardians(dataSMS, false, true, true))
            {
                // Copies with no receivers are skipped; they neither count as sent nor as failed.
                if (string.IsNullOrWhiteSpace(copyToSMS.SMSReceivers))
                    continue;

                string errMsg = "";
                string numbers = copyToSMS.SMSReceivers;
                int resResult = -1;
                if (objSMS.CheckMobile(ref numbers, ref errMsg))
                {
                    copyToSMS.SMSReceivers = numbers;
                    resResult = objSMS.UpdateSMS(dsTemplate.Clone(), copyToSMS);
                }

                if (resResult == 1)
                {
                    nSendt = 1;
                }
            }

            if (nSendt == 1)
            {
                AddSMSAsDelivery(i);
                return true;
            }

            return false;
        }
        #endregion private void SendSMS(DataSet _ds)

        #region private void SendEmail(Hashtable emailBookingIndex)
        /// <summary>
        /// Queues emails in an OpusEmailService for the _ds bookings, then sends them after
        /// confirmation. Candidates must allow email or have recall settings ignored, and must not
        /// be emailed yet unless this is a batch or the already-sent box is checked. A first
        /// attempt applies the Called and ShouldEmailBeSent filters. A fallback attempt takes only
        /// bookings whose SMS error is neither empty nor OK.
        /// </summary>
        private bool SendEmail(bool secondOption)
        {
            OpusEmailService service = GetEmailService();
            String output = "";
            bool emailSettingOk = service.checkSettings(out output);
            Hashtable errorEmail = new Hashtable();
            String message = "";

            DeliveryMessageType notifyType = DeliveryMessageType.NotSet;
            DeliveryMessageType deliveryType = DeliveryMessageType.NotSet;
            DataRow row = null;
            // Print info supplies the sender lines at the top of each message. CreateEmailAndSend
            // reloads it when the business differs from the last one used.
            var objPrintInfo = new OpusGlobal.GetPrintInfo(OpusGlobal.Instance().ActiveBusiness.ActorID, 0);
            int tempBusinessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            int lastTempBusinessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            if (_batchPrint)
            {
                tempBusinessID = _businessID;
            }
            else
            {
                tempBusinessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            }
            Hashtable sentBookingList = new Hashtable();
            for (int i = 0; i < _ds.Tables["Booking"].Rows.Count; i++)
            {
                row = _ds.Tables["Booking"].Rows[i];
                if (row["NotifyType"] != DBNull.Value)
                {
                    notifyType = (DeliveryMessageType)short.Parse(row["NotifyType"].ToString());
                }
                else
                {
                    notifyType = DeliveryMessageType.CallingCard + (int)DeliveryMessageType.Email + (int)DeliveryMessageType.Sms;
                }
                deliveryType = (DeliveryMessageType)short.Parse(row["DeliveryMessageType"].ToString());
                if (DontCheckRecall || ((int)notifyType & (int)DeliveryMessageType.Email) == (int)DeliveryMessageType.Email)
                {
                    if (((int)deliveryType & (int)DeliveryMessageType.Email) != (int)DeliveryMessageType.Email || _batchPrint || (chkAlreadySent.Checked))
                    {
                        if (secondOption)
                        {
                            // No link row at index i, or an SMS error that is empty or OK, means
                            // SMS did not fail, so no email fallback is needed.
                            if (_ds.Tables["lnkBookingNotification"].Rows.Count <= i || _ds.Tables["lnkBookingNotification"].Rows[i]["SMSError"].Equals("") || _ds.Tables["lnkBookingNotification"].Rows[i]["SMSError"].Equals(Properties.Resources.frmPrintRecallCard_errMsg_OK))
                                continue;
                            var addedToService = CreateEmailAndSend(service, emailSettingOk, errorEmail, ref message, row, ref objPrintInfo, tempBusinessID, ref lastTempBusinessID, i);
                            sentBookingList.Add(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString(), string.Empty);
                            // A queued fallback email removes the booking from the card fallback
                            // queue and from _bookingList.
                            if (addedToService)
                            {
                                if (HasCallingCard(dTypeSecond) && _callingCardList.ContainsKey((int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()))))
                                {
                                    _callingCardList.Remove((Int32.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString())));
                                }
                                if (_bookingList.ContainsKey(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString())))
                                {
                                    _bookingList.Remove((int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString())));
                                }
                            }

                            // Queues the booking's batch, read from the link row at the same
                            // index, for UpdateBatchFromFailedDelivery.
                            var batchId = int.Parse(_ds.Tables["lnkBookingNotification"].Rows[i]["AppointmentNotificationBatch_ID"].ToString());
                            _batchIdList.Add(batchId);
                        }
                        else
                        {
                            // In an interactive run, bookings already marked Called are skipped.
                            if ((row["Called"] != DBNull.Value && (bool)row["Called"] == true && _batchID == 0) || !ShouldEmailBeSent(row, _printRecallSetting, _batchPrint))
                            {
                                continue;
                            }
                            CreateEmailAndSend(service, emailSettingOk, errorEmail, ref message, row, ref objPrintInfo, tempBusinessID, ref lastTempBusinessID, i);
                            sentBookingList.Add(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString(), string.Empty);
                        }
                        continue;
                    }
                }
                // Reached only by bookings not queued above. Those already emailed are logged with
                // status Already.
                if (((int)deliveryType & (int)DeliveryMessageType.Email) == (int)DeliveryMessageType.Email)
                {
                    _deliveryErrors.Add(new DeliveryError(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()), DeliveryMessageType.Email, Properties.Resources.frmPrintRecallCard_errMsg_AlreadySent, DeliveryStatus.Already));
                }
                else
                {
                    if (!DontCheckRecall)
                    {
                        // Only bookings whose NotifyType is exactly Sms, or exactly CallingCard,
                        // are queued for the second method here.
                        if (HasSMS(dTypeSecond) && notifyType == DeliveryMessageType.Sms)
                        {
                            _smsList.Add(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()), string.Empty);
                        }
                        else if (HasCallingCard(dTypeSecond) && notifyType == DeliveryMessageType.CallingCard)
                        {
                            _callingCardList.Add(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()), string.Empty);
                        }
                    }
                }
            }
            if (secondOption)
            {
                ProcessSendingOfEmail(service, errorEmail);
            }
            else
            {
                // On a first attempt the user confirms the number of queued emails. Declining
                // returns false, which DeliverCallingCards treats as an abort. With nothing
                // queued, a warning is shown and true is returned.
                if (service.GetEmailsToSend() > 0)
                {
                    var dResult = DeliveryQuestion(String.Format(Properties.Resources.frmPrintRecallCard_EmailQuestion, service.GetEmailsToSend()).Replace("\\n", "\n"));
                    if (dResult == DialogResult.Yes)
                    {
                        ProcessSendingOfEmail(service, errorEmail);
                    }
                    else
                    {
                        return false;
                    }
                }
                else
                {
                    UserMessage.ShowWarning(Properties.Resources.frmPrintRecallCard_errMsg_NoEmailsToSend);
                    _printCallingCardResult = PrintCallingCardResult.EmailOk;
                    return true;
                }
            }
            if (!DontCheckRecall)
            {
                SetAsCalled(_ds, DeliveryMessageType.Email, sentBookingList);
            }
            _printCallingCardResult = PrintCallingCardResult.EmailOk;
            _batchPrintResult.Add(PrintCallingCardResult.EmailOk);

            return true;
        }

        /// <summary>
        /// Batch mode accepts every row. Otherwise email must be an always method or the SMS-first
        /// fallback, and the patient must allow email unless recall settings are ignored. Under the
        /// SMS fallback, bookings already reached by SMS are skipped. Example: with
        /// SMSFirst_UseEmailFallback set, DeliveryMessageType Sms gives false and CallingCard gives
        /// true.
        /// </summary>
        private bool ShouldEmailBeSent(DataRow bookingRow, PrintRecallSettings settings, bool batchPrint)
        {
            if (batchPrint)
            {
                return true;
            }
            if (!settings.EmailAlways && !settings.SMSFirst_UseEmailFallback)
            {
                return false;
            }

            var methodsToExclude = DeliveryMessageType.NotSet;
            if (settings.SMSFirst_UseEmailFallback)
            {
                methodsToExclude |= DeliveryMessageType.Sms;
            }

            const DeliveryMessageType attemptedEmail = DeliveryMessageType.Email;
            // Field<byte> does not convert, so the DeliveryMessageType column must hold bytes.
            var attemptedMethods = (DeliveryMessageType) bookingRow.Field<byte>("DeliveryMessageType");

            var recallAllownessFromPatient = (DeliveryMessageType)bookingRow["NotifyType"].NotDBNullByte();
            if (!settings.IgnorePatientsRecallSetting && (recallAllownessFromPatient & attemptedEmail) == DeliveryMessageType.NotSet)
            {
                return false;
            }

            if ((attemptedMethods & methodsToExclude) != DeliveryMessageType.NotSet)
            {
                return false;
            }

            return true;
        }
        /// <summary>
        /// A card goes out as an always method or as a fallback. Under the email-first card
        /// fallback, bookings reached by email are skipped, and also those reached by SMS when the
        /// email-first SMS fallback is set. The SMS-first card fallback works the same way with the
        /// roles swapped. Example: only EmailFirst_UseCallingCardFallback set and
        /// DeliveryMessageType Email gives false.
        /// </summary>
        private bool ShouldCallingCardBeSent(DataRow bookingRow, PrintRecallSettings settings, bool batchPrint)
        {
            if (batchPrint)
            {
                return true;
            }
            if (!settings.CardAlways && !settings.EmailFirst_UseCallingCardFallback && !settings.SMSFirst_UseCallingCardFallback)
            {
                return false;
            }

            var methodsToExclude = DeliveryMessageType.NotSet;
            if (settings.EmailFirst_UseCallingCardFallback)
            {
                methodsToExclude |= DeliveryMessageType.Email;
                if (settings.EmailFirst_UseSmsFallback)
                {
                    methodsToExclude |= DeliveryMessageType.Sms;
                }
            }
            if (settings.SMSFirst_UseCallingCardFallback)
            {
                methodsToExclude |= DeliveryMessageType.Sms;
                if (settings.SMSFirst_UseEmailFallback)
                {
                    methodsToExclude |= DeliveryMessageType.Email;
                }
            }

            const DeliveryMessageType attemptedCallingCard = DeliveryMessageType.CallingCard;
            var attemptedMethods = (DeliveryMessageType)bookingRow.Field<byte>("DeliveryMessageType");

            var recallAllownessFromPatient = (DeliveryMessageType)bookingRow["NotifyType"].NotDBNullByte();
            if (!settings.IgnorePatientsRecallSetting && (recallAllownessFromPatient & attemptedCallingCard) == DeliveryMessageType.NotSet)
            {
                return false;
            }

            if ((attemptedMethods & methodsToExclude) != DeliveryMessageType.NotSet)
            {
                return false;
            }

            return true;
        }
        /// <summary>
        /// SMS goes out as an always method or as the email-first fallback. With that fallback set,
        /// bookings already reached by email or by SMS are skipped. With SMSAlways alone the
        /// exclusion set is empty, so only the patient's allowance matters.
        /// </summary>
        private bool ShouldSmsBeSent(DataRow bookingRow, PrintRecallSettings settings, bool batchPrint)
        {
            if (batchPrint)
            {
                return true;
            }
            if (!settings.SMSAlways && !settings.EmailFirst_UseSmsFallback)
            {
                return false;
            }

            var methodsToExclude = DeliveryMessageType.NotSet;
            if (settings.EmailFirst_UseSmsFallback)
            {
                methodsToExclude |= DeliveryMessageType.Email;
                if (settings.EmailFirst_UseSmsFallback)
                {
                    methodsToExclude |= DeliveryMessageType.Sms;
                }
            }

            const DeliveryMessageType attemptedSms = DeliveryMessageType.Sms;
            var attemptedMethods = (DeliveryMessageType)bookingRow.Field<byte>("DeliveryMessageType");

            var recallAllownessFromPatient = (DeliveryMessageType)bookingRow["NotifyType"].NotDBNullByte();
            if (!settings.IgnorePatientsRecallSetting && (recallAllownessFromPatient & attemptedSms) == DeliveryMessageType.NotSet)
            {
                return false;
            }

            if ((attemptedMethods & methodsToExclude) != DeliveryMessageType.NotSet)
            {
                return false;
            }

            return true;
        }


        private bool HasNoRecallSettings(DataRow bookingRow)
        {
            return (short)bookingRow.Field<int>("NotifyType") == 0;
        }

        /// <summary>
        /// Copies into an empty clone the Booking rows that ShouldCallingCardBeSent accepts. Clone
        /// copies only the schema, so the other tables of the result stay empty.
        /// </summary>
        private DataSet GetFilteredCallingCardData(DataSet fullRecallData, PrintRecallSettings settings)
        {
            var filteredData = fullRecallData.Clone();

            var  rows = fullRecallData.Tables["Booking"].Rows;
            var table = filteredData.Tables["Booking"];
            foreach (DataRow row in rows)
            {
                if (ShouldCallingCardBeSent(row, settings, _batchPrint))
                {
                    table.Rows.Add(row.ItemArray);
                }
            }
            filteredData.AcceptChanges();
            return filteredData;
        }

        /// <summary>
        /// Send returns one tuple per message: email ID, error text and success flag. Successful
        /// IDs are mapped to booking IDs through emailBookingIndex and recorded by
        /// AddEmailAsDelivery; failures are recorded one at a time with their own text. If sending
        /// or this bookkeeping throws, every queued booking gets an error with the exception
        /// message.
        /// </summary>
        private void ProcessSendingOfEmail(OpusEmailService service, Hashtable emailBookingIndex)
        {
            try
            {
                var messages = service.Send();

                var index = new Hashtable();
                var errors = new List<Tuple<int, string, bool>>();
                for (int i = 0; i < messages.Count; i++)
                {
                    var id = int.Parse(emailBookingIndex[messages[i].Item1].ToString());
                    if (messages[i].Item3)
                    {
                        index.Add(messages[i].Item1, id);
                    }
                    else
                    {
                        errors.Add(new Tuple<int, string, bool>(id, messages[i].Item2, messages[i].Item3));
                    }
                }
                if (index.Count > 0)
                {
                    AddEmailAsDelivery(index);
                }
                if (errors.Count > 0)
                {
                    var temp = new Hashtable();
                    for (int j = 0; j < errors.Count; j++)
                    {
                        // temp holds only the current error, so each message applies to its own
                        // booking.
                        temp.Clear();
                        temp.Add(j, errors[j].Item1);
                        AddEmailErrors(temp, errors[j].Item2);
                    }
                }
            }
            catch (Exception ex)
            {
                AddEmailErrors(emailBookingIndex, ex.Message);
            }
        }


        /// <summary>
        /// Builds the body for booking row i from the business print-info lines, a greeting, the
        /// header with weekday, date and time, the optional duration and provider, the patient name
        /// and the card text, then adds it to the service. Returns true with the new ID recorded in
        /// emailBookingIndex. A rejected message or a missing address logs an error and returns
        /// false.
        /// </summary>
        private bool CreateEmailAndSend(OpusEmailService service, bool emailSettingOk, Hashtable emailBookingIndex, ref String message, DataRow dRow, ref OpusGlobal.GetPrintInfo objPrintInfo, int _tempBusinessID, ref int _lastTempBusinessID, int i)
        {
            // Invalid email settings are logged as an error, but the message is still built and
            // added.
            if (!emailSettingOk)
            {
                _deliveryErrors.Add(new DeliveryError(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()), DeliveryMessageType.Email, service.GetErrorsAsString(), DeliveryStatus.Error));
                SetLnkBookingNotificationForEmail(i, DeliveryMessageType.NotSet, service.GetErrorsAsString(), DeliveryStatus.Error);
            }
            // An address is required unless the already-sent box is checked.
            if (dRow["Email"] != DBNull.Value && dRow["Email"] != "" || chkAlreadySent.Checked)
            {
                // Both values are passed by ref, so the caller keeps them between bookings. In a
                // batch for business 5 run while business 3 is active, the first call rebuilds
                // print info for 5 and later calls reuse it.
                if (_tempBusinessID != _lastTempBusinessID)
                {
                    if (_batchPrint)
                    {
                        objPrintInfo = new OpusGlobal.GetPrintInfo(_businessID, 0);
                    }
                    else
                    {
                        objPrintInfo = new OpusGlobal.GetPrintInfo(OpusGlobal.Instance().ActiveBusiness.ActorID, 0);
                    }
                }
                _lastTempBusinessID = _tempBusinessID;
                message = objPrintInfo.Line1;
                message += "\n" + objPrintInfo.Line2;
                message += "\n" + objPrintInfo.Line3;
                message += "\n" + objPrintInfo.Line4;
                message += "\n" + objPrintInfo.Line5;
                message += "\n" + objPrintInfo.Line6;

                DateTime start = (DateTime)_ds.Tables["Booking"].Rows[i]["Start"];
                message += "\n\n" + string.Format(OPUS.UI.General.Properties.Resources.frmPrintRecallCard_Email_Greeting, _ds.Tables["Booking"].Rows[i]["DisplayedName"]);
                // The weekday and short date follow the current culture, and the time is 24-hour
                // HH:mm.
                message += "\n\n" + txtCardHeader.Text + " " + start.ToString("dddd") + " " + start.ToShortDateString() + " " + start.ToString("HH:mm");

                var showDuration = _ds.Tables["Booking"].Rows[i]["AppDisplDuration"];
                if (showDuration != null && (bool)showDuration)
                {
                    var duration = _ds.Tables["Booking"].Rows[i]["Duration"].ToString();
                    message += ", " +
                               string.Format(Properties.Resources.rptRecallCard_DurationString, duration);
                }

                message += "\n";
                var showProvider = _ds.Tables["Booking"].Rows[i]["AppDisplProvider"];
                if (showProvider != null && (bool)showProvider)
                {
                    message += "\n" + OPUS.UI.General.Properties.Resources.ResText_Employee + ": " + _ds.Tables["Booking"].Rows[i]["Employee"];
                }

                message += "\n" + OPUS.UI.General.Properties.Resources.ResText_Patient + ": " + _ds.Tables["Booking"].Rows[i]["DisplayedName"] + "\n";
                message += "\n" + txtCardText.Text;

                var global = OpusGlobal.Instance();
                var extra = new EmailExtraInfo();
                extra.BusinessID = global.ActiveBusiness.ActorID;
                extra.EmployeeID = global.ActiveEmployee.ActorID;
                extra.EmployeeName = global.ActiveEmployee.DisplayedFirstNameLastName;
                extra.UserID = global.ActiveUser.UserID;
                extra.Type = Email_Type.Scheduler;
                extra.CustomerID = (int)_ds.Tables["Booking"].Rows[i]["Patient_ID"];
                extra.BookingID = Convert.ToInt64(_ds.Tables["Booking"].Rows[i]["BookingID"]);

                var result = service.Add(_ds.Tables["Booking"].Rows[i]["Email"].ToString(), Properties.Resources.frmPrintRecallCard_mailSubject, message, extra);
                // Cleared so the ref value does not carry into the next booking.
                message = "";
                if (result != -1)
                {
                    emailBookingIndex.Add(result, _ds.Tables["Booking"].Rows[i]["BookingId"]);
                    return true;
                }
                else
                {
                    _deliveryErrors.Add(new DeliveryError(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()), DeliveryMessageType.Email, String.Format(Properties.Resources.frmPrintRecallCard_errMsg_UnknownSendingError, _ds.Tables["Booking"].Rows[i]["DisplayedName"]), DeliveryStatus.Error));
                    SetLnkBookingNotificationForEmail(i, DeliveryMessageType.NotSet, String.Format(Properties.Resources.frmPrintRecallCard_errMsg_UnknownSendingError, _ds.Tables["Booking"].Rows[i]["DisplayedName"]), DeliveryStatus.Error);
                }
            }
            else
            {
                _deliveryErrors.Add(new DeliveryError(int.Parse(_ds.Tables["Booking"].Rows[i]["BookingID"].ToString()), DeliveryMessageType.Email, String.Format(Properties.Resources.frmPrintRecallCard_errMsg_PatientNoEmailSpecified, _ds.Tables["Booking"].Rows[i]["DisplayedName"]), DeliveryStatus.Error));
                SetLnkBookingNotificationForEmail(i, DeliveryMessageType.NotSet, String.Format(Properties.Resources.frmPrintRecallCard_errMsg_PatientNoEmailSpecified, _ds.Tables["Booking"].Rows[i]["DisplayedName"]), DeliveryStatus.Error);
            }
            return false;
        }
        #endregion private void SendEmail(Hashtable emailBookingIndex)

        #region private void getEmailService()

        /// <summary>
        /// Uses the email settings of the batch's business in batch mode, otherwise those of the
        /// active business.
        /// </summary>
        private OpusEmailService GetEmailService()
        {
            DataSet settings = null;
            if (_batchPrint)
            {
                settings = OpusGlobal.Instance().MainWebService.GetBusinessEmailSettings(_businessID);
            }
            else
            {
                settings = OpusGlobal.Instance().MainWebService.GetBusinessEmailSettings(OpusGlobal.Instance().ActiveBusiness.ActorID);
            }
            return new OpusEmailService(settings, OpusGlobal.Instance().LoginInfo, OpusGlobal.Instance().CreateAuditService());
        }

        #endregion private void getEmailService()

        #region private short getNotificationType()
        /// <summary>
        /// Encodes the chosen methods into one value for the batch row. Always methods use their
        /// own bits; card and SMS after a failed email become FallBack1 and FallBack2, and email
        /// and card after a failed SMS become FallBack3 and FallBack4. setElements decodes the same
        /// mapping.
        /// </summary>
        private short getNotificationType()
        {
            short notifyType = 0;

            if (HasEmail(dTypeAlways)) { notifyType += (short)DeliveryMessageType.Email; }
            if (HasCallingCard(dTypeAlways)) { notifyType += (short)DeliveryMessageType.CallingCard; }
            if (HasSMS(dTypeAlways)) { notifyType += (short)DeliveryMessageType.Sms; }
            if (HasCallingCard(dTypeSecond)) { notifyType += (short)DeliveryMessageType.FallBack1; }
            if (HasSMS(dTypeSecond)) { notifyType += (short)DeliveryMessageType.FallBack2; }
            if (HasEmail(dTypeThird)) { notifyType += (short)DeliveryMessageType.FallBack3; }
            if (HasCallingCard(dTypeThird)) { notifyType += (short)DeliveryMessageType.FallBack4; }

            return notifyType;
        }
        #endregion private short getNotificationType()

        #region private int getNoOfEmails()
        private int getNoOfEmails()
        {
            int noOfEmail = 0;

            if (!HasEmail(dTypeAlways))
                return noOfEmail;

            DataRow row = null;

            for (int i = 0; i < _ds.Tables["Booking"].Rows.Count; i++)
            {
                row = _ds.Tables["Booking"].Rows[i];

                if ((row["Recall_GUID"] != DBNull.Value) || (row["RecallBatch_GUID"] != DBNull.Value))
                {
                    if ((row["Email"] != DBNull.Value) && (row["Email"].ToString() != ""))
                    {
                        if (DontCheckRecall || (((row["NotifyType"].NotDBNullInt() & (int)DeliveryMessageType.Email) == (int)DeliveryMessageType.Email)))
                        {
                            if ((int.Parse(row["DeliveryMessageType"].ToString()) & (int)DeliveryMessageType.Email) != (int)DeliveryMessageType.Email || chkAlreadySent.Checked)
                            {
                                noOfEmail++;
                            }
                        }
                    }
                }
            }
            return noOfEmail;
        }
        #endregion private int getNoOfEmails()

        #region private int getNoOfSMS(OpusGlobal og, DataSet dsRecallCards)
        /// <summary>
        /// Counts messages, not bookings. For each booking that passes the recall, already-sent,
        /// Called and ShouldSmsBeSent checks, CountNoOfPatientAndGuardianSMS adds the patient and
        /// guardian messages.
        /// </summary>
        private int GetNoOfSMS(SMS smsObject, DataSet dsRecallCards)
        {
            var noOfSMS = 0;
            DataRow row = null;

            for (var i = 0; i < dsRecallCards.Tables["Booking"].Rows.Count; i++)
            {
                row = dsRecallCards.Tables["Booking"].Rows[i];

                if (!DontCheckRecall && !((row["NotifyType"].NotDBNullInt() & (int) DeliveryMessageType.Sms) ==
                                          (int) DeliveryMessageType.Sms))
                    continue;

                var alreadySendt = (int.Parse(row["DeliveryMessageType"].ToString()) & (int) DeliveryMessageType.Sms) ==
                                   (int) DeliveryMessageType.Sms;

                if (alreadySendt && !_batchPrint && !chkAlreadySent.Checked)
                    continue;

                // In an interactive run, bookings already Called, or with a null Called, are not
                // counted.
                if ((row["Called"] == DBNull.Value || (bool) row["Called"]) && _batchID == 0)
                    continue;

                if (!ShouldSmsBeSent(row, _printRecallSetting, _batchPrint))
                    continue;

                var mobile = row["Mobile"].NullToString();
                var businessId = row["Business_ID"].NullToInt();
                var patientId = row["Patient_ID"].NullToInt();

                bool hasGuardianSmsSetting = false;
                int countPatient = smsObject.CountNoOfPatientAndGuardianSMS(businessId, patientId, mobile, ref hasGuardianSmsSetting, true);
                noOfSMS += countPatient;
                // Logged as an SMS error even though the booking is still counted, possibly as
                // zero messages.
                if (string.IsNullOrWhiteSpace(mobile) && !hasGuardianSmsSetting)
                {
                    _deliveryErrors.Add(
                        new DeliveryError(
                            int.Parse(dsRecallCards.Tables["Booking"].Rows[i]["BookingID"].ToString()),
                            DeliveryMessageType.Sms,
                            string.Format(Properties.Resources.frmPrintRecallCard_errMsg_NoMobilePhoneNumber,
                                dsRecallCards.Tables["Booking"].Rows[i]["DisplayedName"].ToString()),
                            DeliveryStatus.Error));
                }
            }

            return noOfSMS;
        }
        #endregion private int getNoOfSMS(OpusGlobal og, DataSet dsRecallCards)

        #region private void addAppointmentNotificationBatch()
        /// <summary>
        /// Builds a new batch row from the form: business and employee (Employee_ID -1 for business
        /// selection), user, dates, postage, encoded methods and texts. The row is then added and
        /// the bookings are linked to it.
        /// </summary>
        private void addAppointmentNotificationBatch()
        {
            if (_ds.Tables["AppointmentNotificationBatch"] == null)
            {
                return;
            }
            DataRow row = _ds.Tables["AppointmentNotificationBatch"].NewRow();
            if (optActiveBusiness.Checked)
            {
                row["Business_ID"] = OpusGlobal.Instance().ActiveBusiness.ActorID;
                row["Employee_ID"] = -1;
            }
            else
            {
                row["Employee_ID"] = OpusGlobal.Instance().ActiveEmployee.ActorID;
                row["Business_ID"] = OpusGlobal.Instance().ActiveBusiness.ActorID;
            }
            row["User_ID"] = OpusGlobal.Instance().ActiveUser.UserID;
            row["Start"] = dtpFrom.Value;
            row["End"] = dtpTo.Value;
            row["EconomyMail"] = chkPostage.Checked;
            row["PostagePaid"] = chkPostagePaid.Checked;
            row["NotificationType"] = getNotificationType();
            // Header is capped at 50 characters and text at 1000; a 60-character header keeps its
            // first 50.
            if (txtCardHeader.Text.Trim().Length > 50)
            {
                row["HeadLine"] = txtCardHeader.Text.Substring(0, 50);
            }
            else
            {
                row["HeadLine"] = txtCardHeader.Text.Trim();
            }
            if (txtCardText.Text.Trim().Length > 1000)
            {
                row["NotificationText"] = txtCardText.Text.Substring(0, 1000);
            }
            else
            {
                row["NotificationText"] = txtCardText.Text.Trim();
            }
            _ds.Tables["AppointmentNotificationBatch"].Rows.Add(row);
            // The new row's AppointmentNotificationBatchID is read after Add, so the table must
            // assign it.
            proccessAllBookingObjects((int)row["AppointmentNotificationBatchID"], false);
        }
        #endregion private void addAppointmentNotificationBatch()
        #region private void proccessAllBookingObjects()

        /// <summary>
        /// Adds a link row to this batch for each _ds booking that BookingProcessed accepts. Unless
        /// the already-sent box is checked, the booking's existing link rows from the service
        /// decide whether it is already linked here, and channels whose error text is OK are
        /// removed from its type. The row then gets that type and the logged error texts, is added
        /// only if not yet linked, and the booking is marked Called when it has any delivery.
        /// </summary>
        private void proccessAllBookingObjects(int AppointmentNotificationBatchID, bool secondOption)
        {

            if (_ds.Tables["lnkBookingNotification"] == null)
            {
                return;
            }
            if (_ds.Tables["Booking"] == null)
            {
                return;
            }
            DataRow row;
            foreach (DataRow bookingRow in _ds.Tables["Booking"].Rows)
            {
                var delivered = false;
                var bookingID = Int32.Parse(bookingRow["BookingID"].ToString());
                row = _ds.Tables["lnkBookingNotification"].NewRow();
                row["Booking_ID"] = bookingRow["BookingID"];
                row["AppointmentNotificationBatch_ID"] = AppointmentNotificationBatchID;
                var actualNotification = (DeliveryMessageType)0;
                var deliveryMessageType = (DeliveryMessageType)bookingRow["DeliveryMessageType"].NotDBNullByte();
                if (BookingProcessed(bookingRow, _printRecallSetting))
                {
                    short delSent = 0;
                    if (!chkAlreadySent.Checked)
                    {
                        var localDsNotifications = OpusGlobal.Instance().SchedulerWebService.GetLnkBookingNotificationRecallCard(bookingID);
                        for (var i = 0; i < localDsNotifications.Tables["lnkBookingNotification"].Rows.Count; i++)
                        {
                            DataRow lnkBookingNotification = localDsNotifications.Tables["lnkBookingNotification"].Rows[i];
                            if (Int32.Parse(bookingRow["BookingID"].ToString()) == Int32.Parse(lnkBookingNotification["Booking_ID"].ToString()))
                            {
                                if (secondOption)
                                {
                                    // With secondOption a batch ID of -1 matches every existing
                                    // link; without it -1 never matches.
                                    if (AppointmentNotificationBatchID == -1 || AppointmentNotificationBatchID == Int32.Parse(lnkBookingNotification["AppointmentNotificationBatch_ID"].ToString()))
                                        delivered = true;
                                }
                                else
                                {
                                    if (AppointmentNotificationBatchID != -1 && AppointmentNotificationBatchID == Int32.Parse(lnkBookingNotification["AppointmentNotificationBatch_ID"].ToString()))
                                        delivered = true;

                                }
                            }
                            actualNotification = (DeliveryMessageType)Int16.Parse(lnkBookingNotification["ActualNotification"].ToString());
                            // Example: a booking at Email plus Sms whose earlier link shows
                            // EmailError OK keeps only Sms.
                            if (lnkBookingNotification["CallingCardError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_OK))
                            {
                                deliveryMessageType &= ~DeliveryMessageType.CallingCard;
                            }
                            if (lnkBookingNotification["EmailError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_OK))
                            {
                                deliveryMessageType &= ~DeliveryMessageType.Email;
                            }
                            if (lnkBookingNotification["SMSError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_OK))
                            {
                                deliveryMessageType &= ~DeliveryMessageType.Sms;
                            }

                            if (i > 0)
                            {
                                DataRow lnkBookingNotificationPast = localDsNotifications.Tables["lnkBookingNotification"].Rows[i - 1];
                                actualNotification &= (DeliveryMessageType)(~Int16.Parse(lnkBookingNotificationPast["ActualNotification"].ToString()));
                            }
                            if (actualNotification != DeliveryMessageType.NotSet && (actualNotification & deliveryMessageType) != deliveryMessageType)
                            {
                                delSent = (short)((int)deliveryMessageType & ~((int)actualNotification));
                            }

                        }
                    }
                    if (actualNotification != DeliveryMessageType.NotSet && (actualNotification & deliveryMessageType) != deliveryMessageType)
                    {
                        if (delSent < 0)
                        {
                            delSent = 0;
                        }
                        row["ActualNotification"] = delSent;
                    }
                    row["ActualNotification"] = deliveryMessageType;
                    // Appends the texts logged in _deliveryErrors for this booking to the channel
                    // error columns.
                    CheckDeliveryErrorInDataRow(row, bookingID);
                    if (!delivered || (chkAlreadySent.Checked))
                    {
                        _ds.Tables["lnkBookingNotification"].Rows.Add(row);
                    }

                    if (Int16.Parse(bookingRow["DeliveryMessageType"].ToString()) != (int)DeliveryMessageType.NotSet)
                    {
                        bookingRow["Called"] = true;
                    }

                }
            }
        }

        /// <summary>
        /// True when the booking already has one of the methods the settings try, or when any
        /// delivery entry exists for it. Example: settings try only email, and the booking has
        /// CallingCard and no entries, gives false, so no link row is made.
        /// </summary>
        private bool BookingProcessed(DataRow bookingRow, PrintRecallSettings printRecallSetting)
        {
            var deliveryMessageType = bookingRow["DeliveryMessageType"].NotDBNullByte();
            var attemptedDeliveryMethods = DetermineAttemptedDeliveryMethods(printRecallSetting);
            if ((deliveryMessageType & (int)attemptedDeliveryMethods) != 0)
            {
                return true;
            }

            var bookingId = bookingRow.Field<int>("bookingId");
            return _deliveryErrors.Any(status => (status.BookingId == bookingId));
        }

        /// <summary>
        /// Card is tried when always or as either fallback, email when always or as the SMS
        /// fallback, and SMS when always or as the email fallback.
        /// </summary>
        private static DeliveryMessageType DetermineAttemptedDeliveryMethods(PrintRecallSettings printRecallSetting)
        {
            var attemptMethods = DeliveryMessageType.NotSet;

            if (printRecallSetting.CardAlways || printRecallSetting.EmailFirst_UseCallingCardFallback || printRecallSetting.SMSFirst_UseCallingCardFallback)
            {
                attemptMethods |= DeliveryMessageType.CallingCard;
            }
            if (printRecallSetting.EmailAlways || printRecallSetting.SMSFirst_UseEmailFallback)
            {
                attemptMethods |= DeliveryMessageType.Email;
            }
            if (printRecallSetting.SMSAlways || printRecallSetting.EmailFirst_UseSmsFallback)
            {
                attemptMethods |= DeliveryMessageType.Sms;
            }
            return attemptMethods;
        }
        /// <summary>
        /// Single-booking form of proccessAllBookingObjects without the BookingProcessed filter. A
        /// row is also skipped when _ds already links this booking to the same batch, so repeated
        /// calls add no duplicates.
        /// </summary>
        private void proccessOneBookingObject(int AppointmentNotificationBatchID, DataRow bookingRow, bool secondOption)
        {
            if (_ds.Tables["lnkBookingNotification"] == null)
            {
                return;
            }
            if (_ds.Tables["Booking"] == null)
            {
                return;
            }
            DataRow row;
            var delivered = false;
            var bookingID = int.Parse(bookingRow["BookingID"].ToString());
            row = _ds.Tables["lnkBookingNotification"].NewRow();
            row["Booking_ID"] = bookingRow["BookingID"];
            row["AppointmentNotificationBatch_ID"] = AppointmentNotificationBatchID;
            var actualNotification = (DeliveryMessageType)0;
            var deliveryMessageType = (DeliveryMessageType)short.Parse(bookingRow["DeliveryMessageType"].ToString());
            short delSent = 0;
            if (!chkAlreadySent.Checked)
            {
                var localDsNotifications = OpusGlobal.Instance().SchedulerWebService.GetLnkBookingNotificationRecallCard(bookingID);
                for (var i = 0; i < localDsNotifications.Tables["lnkBookingNotification"].Rows.Count; i++)
                {
                    var lnkBookingNotification = localDsNotifications.Tables["lnkBookingNotification"].Rows[i];
                    if (int.Parse(bookingRow["BookingID"].ToString()) == int.Parse(lnkBookingNotification["Booking_ID"].ToString()))
                    {
                        if (secondOption)
                        {
                            if (AppointmentNotificationBatchID == -1 || AppointmentNotificationBatchID == int.Parse(lnkBookingNotification["AppointmentNotificationBatch_ID"].ToString()))
                                delivered = true;
                        }
                        else
                        {
                            if (AppointmentNotificationBatchID != -1 && AppointmentNotificationBatchID == int.Parse(lnkBookingNotification["AppointmentNotificationBatch_ID"].ToString()))
                                delivered = true;

                        }
                    }
                    actualNotification = (DeliveryMessageType)short.Parse(lnkBookingNotification["ActualNotification"].ToString());
                    if (lnkBookingNotification["CallingCardError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_OK))
                    {
                        deliveryMessageType &= ~DeliveryMessageType.CallingCard;
                    }
                    if (lnkBookingNotification["EmailError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_OK))
                    {
                        deliveryMessageType &= ~DeliveryMessageType.Email;
                    }
                    if (lnkBookingNotification["SMSError"].ToString().Equals(Properties.Resources.frmPrintRecallCard_errMsg_OK))
                    {
                        deliveryMessageType &= ~DeliveryMessageType.Sms;
                    }

                    if (i > 0)
                    {
                        var lnkBookingNotificationPast = localDsNotifications.Tables["lnkBookingNotification"].Rows[i - 1];
                        actualNotification &= (DeliveryMessageType)(~short.Parse(lnkBookingNotificationPast["ActualNotification"].ToString()));
                    }
                    if (actualNotification != DeliveryMessageType.NotSet && (actualNotification & deliveryMessageType) != deliveryMessageType)
                    {
                        delSent = (short)((int)deliveryMessageType & ~((int)actualNotification));
                    }
                }
            }
            if (actualNotification != DeliveryMessageType.NotSet && (actualNotification & deliveryMessageType) != deliveryMessageType)
            {
                if (delSent < 0)
                {
                    delSent = 0;
                }
                row["ActualNotification"] = delSent;
            }
            row["ActualNotification"] = deliveryMessageType;
            CheckDeliveryErrorInDataRow(row, bookingID);

            if (!delivered && _ds.Tables["lnkBookingNotification"].Select("Booking_Id = " + bookingID + " AND AppointmentNotificationBatch_ID = " + AppointmentNotificationBatchID).Length != 0)
            {
                delivered = true;
            }

            if (!delivered || (chkAlreadySent.Checked))
            {
                _ds.Tables["lnkBookingNotification"].Rows.Add(row);
            }

            if (short.Parse(bookingRow["DeliveryMessageType"].ToString()) != (int)DeliveryMessageType.NotSet)
            {
                bookingRow["Called"] = true;
            }
        }

        /// <summary>
        /// Appends every logged message for the booking to the matching channel column, so two
        /// email entries end up as both texts run together. A DBNull column starts as empty text,
        /// because concatenation uses DBNull's empty ToString.
        /// </summary>
        private void CheckDeliveryErrorInDataRow(DataRow dr, int bookingID)
        {
            foreach (var deliveryItem in _deliveryErrors)
            {
                if (bookingID != deliveryItem.BookingId)
                    continue;

                switch (deliveryItem.MessageType)
                {
                    case DeliveryMessageType.CallingCard:
                        dr["CallingCardError"] = (dr["CallingCardError"] + deliveryItem.ErrorMessage);
                        break;
                    case DeliveryMessageType.Email:
                        dr["EmailError"] = (dr["EmailError"] + deliveryItem.ErrorMessage);
                        break;
                    case DeliveryMessageType.Sms:
                        dr["SMSError"] = (dr["SMSError"] + deliveryItem.ErrorMessage);
                        break;
                }
            }
        }
        #endregion private void proccessAllBookingObjects()

        #region private void setTexts()
        /// <summary>
        /// Loads the default card header and text from report texts. The business-specific set is
        /// used when the app is the patient recall type in Norway or when the business uses its own
        /// report texts; otherwise the shared set is used. With no rows a warning is shown and the
        /// boxes keep their current text.
        /// </summary>
        private void setTexts()
        {
            DataSet ds = null;

            if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.PatientRecall && OpusGlobal.Instance().App.Country == OpusCountry.Norway ||  OpusGlobal.Instance().ActiveBusiness.UseCompanySpecificReportTexts)
            {
                ds = OpusGlobal.Instance().MainWebService.GetReportTexts(OpusGlobal.Instance().ActiveBusiness.BLID, 100);
            }
            else
            {
                ds = OpusGlobal.Instance().MainWebService.GetReportTexts(0, 100);
            }

            if (ds.Tables["rptTekster"].Rows.Count < 1)
            {
                UserMessage.ShowWarning(Properties.Resources.frmPrintRecallCard_errMsg_rptTextsMissing);
                return;
            }
            txtCardHeader.Text = ds.Tables["rptTekster"].Rows[0]["Overskrift"].ToString();
            txtCardText.Text = ds.Tables["rptTekster"].Rows[0]["Tekst"].ToString();
        }
        #endregion private void setTexts()

        #region private void setElements()
        /// <summary>
        /// Loads a stored batch into the form: business, postage flags, texts and dates, with the
        /// dates and selection locked. NotificationType is then decoded into dType flags and
        /// settings. Flags found set are switched on; flags that are not set leave the loaded
        /// settings as they were.
        /// </summary>
        private void setElements()
        {
            if (_ds == null)
                return;

            if (_ds.Tables["AppointmentNotificationBatch"].Rows.Count < 1)
            {
                return;
            }
            // Keeps the caller's loading state and restores it at the end.
            var loadingTemp = _loadingLocalData;
            _loadingLocalData = true;
            DataRow row = _ds.Tables["AppointmentNotificationBatch"].Rows[0];

            _businessID = (int)row["Business_ID"];
            chkPostage.Checked = (bool)row["EconomyMail"];
            chkPostagePaid.Checked = (bool)row["postagePaid"];
            txtCardHeader.Text = row["Headline"].ToString();
            txtCardText.Text = row["NotificationText"].ToString();
            optActiveBusiness.Enabled = false;
            optActiveEmployee.Enabled = false;

            dtpFrom.Value = (DateTime)row["Start"];
            dtpTo.Value = (DateTime)row["End"];
            dtpFrom.Enabled = false;
            dtpTo.Enabled = false;
            var notificationType = short.Parse(row["NotificationType"].ToString());

            if ((notificationType & (short)DeliveryMessageType.Email) == (short)DeliveryMessageType.Email)
            {
                dTypeAlways |= DeliveryMessageType.Email;
                _printRecallSetting.EmailAlways = true;
            }
            if ((notificationType & (short)DeliveryMessageType.CallingCard) == (short)DeliveryMessageType.CallingCard)
            {
                dTypeAlways |= DeliveryMessageType.CallingCard;
                _printRecallSetting.CardAlways = true;
            }
            if ((notificationType & (short)DeliveryMessageType.Sms) == (short)DeliveryMessageType.Sms)
            {
                dTypeAlways |= DeliveryMessageType.Sms;
                _printRecallSetting.SMSAlways = true;
            }

            if ((notificationType & (short)DeliveryMessageType.FallBack2) == (short)DeliveryMessageType.FallBack2)
            {
                dTypeSecond |= DeliveryMessageType.Sms;
                _printRecallSetting.EmailFirst_UseSmsFallback = true;
            }
            if ((notificationType & (short)DeliveryMessageType.FallBack1) == (short)DeliveryMessageType.FallBack1)
            {
                dTypeSecond |= DeliveryMessageType.CallingCard;
                _printRecallSetting.EmailFirst_UseCallingCardFallback = true;
            }

            if ((notificationType & (short)DeliveryMessageType.FallBack3) == (short)DeliveryMessageType.FallBack3)
            {
                dTypeThird |= DeliveryMessageType.Email;
                _printRecallSetting.SMSFirst_UseEmailFallback = true;
            }
            if ((notificationType & (short)DeliveryMessageType.FallBack4) == (short)DeliveryMessageType.FallBack4)
            {
                dTypeThird |= DeliveryMessageType.CallingCard;
                _printRecallSetting.SMSFirst_UseCallingCardFallback = true;
            }
            _loadingLocalData = loadingTemp;
        }
        #endregion private void setElements()

        #region private void updateAppointmentNotificationBatch()
        /// <summary>
        /// Finds the batch row by primary key, so the table needs one, and does nothing if the row
        /// is absent. It uses the same field rules as addAppointmentNotificationBatch, but
        /// business, employee and dates stay as they were. The _batchID parameter hides the field
        /// of the same name.
        /// </summary>
        private void updateAppointmentNotificationBatch(int _batchID)
        {
            DataRow row = _ds.Tables["AppointmentNotificationBatch"].Rows.Find(_batchID);
            if (row == null)
            {
                return;
            }
            row["User_ID"] = OpusGlobal.Instance().ActiveUser.UserID;
            row["EconomyMail"] = chkPostage.Checked;
            row["PostagePaid"] = chkPostagePaid.Checked;
            row["NotificationType"] = getNotificationType();
            if (txtCardHeader.Text.Trim().Length > 50)
            {
                row["HeadLine"] = txtCardHeader.Text.Substring(0, 50);
            }
            else
            {
                row["HeadLine"] = txtCardHeader.Text.Trim();
            }
            if (txtCardText.Text.Trim().Length > 1000)
            {
                row["NotificationText"] = txtCardText.Text.Substring(0, 1000);
            }
            else
            {
                row["NotificationText"] = txtCardText.Text.Trim();
            }
            proccessAllBookingObjects((int)row["AppointmentNotificationBatchID"], false);
        }
        #endregion private void updateAppointmentNotificationBatch()
        #region private void Translate()
        /// <summary>
        /// Replaces the designer captions with localized resources. Each fallback box shows the
        /// method it switches to; for example chkEmail2DeliveryFailed shows the SMS label.
        /// </summary>
        private void Translate()
        {
            grpPrint.Text = Properties.Resources.frmPrintRecallCard_grpPrint_Text;

            chkPostagePaid.Text = Properties.Resources.frmPrintRecallCard_chkPostagePaid_Text;
            chkPostage.Text = Properties.Resources.frmPrintRecallCard_chkPostage_Text;

            grpFormatRecall.Text = Properties.Resources.frmPrintRecallCard_grpFormat_Text;

            lblFrom.Text = Properties.Resources.frmPrintRecallCard_lblFrom_Text;
            lblTo.Text = Properties.Resources.frmPrintRecallCard_lblTo_Text;
            lblCardHeader.Text = Properties.Resources.frmPrintRecallCard_lblCardHeader_Text;
            lblCardText.Text = Properties.Resources.frmPrintRecallCard_lblCardText_Text;

            cmdOk.Text = GetString("cmdOK_Text", "OK", false);
            cmdCancel.Text = GetString("cmdCancel_Text", "Cancel", false);

            optActiveEmployee.Text = GetString("ResText_ActiveEmployee", "Active employee", false);

            grpSelection.Text = Properties.Resources.frmPrintRecallCard_grpSelection_Text;

            optActiveBusiness.Text = GetString("ResText_ActiveBusiness", "Active business", false);

            Text = Properties.Resources.frmPrintRecallCard_Text_Text;

            chkCardAlways.Text = Properties.Resources.frmPrintRecallCard_optCard_Text;
            chkEmailAlways.Text = Properties.Resources.frmPrintRecallCard_optEmail_Text;
            chkSMSAlways.Text = sms;

            chkEmail2DeliveryFailed.Text = sms;
            chkEmail3DeliveryFailed.Text = Properties.Resources.frmPrintRecallCard_optCard_Text;
            chkSMS2DeliveryFailed.Text = Properties.Resources.frmPrintRecallCard_optEmail_Text;
            chkSMS3DeliveryFailed.Text = Properties.Resources.frmPrintRecallCard_optCard_Text;

            chkCheckRecallSetting.Text = Properties.Resources.frmPrintRecallCard_Dont_Check_Recall_Setting_Text;

            lblCardsPrintedAlready.Text = Properties.Resources.frmPrintRecallCards_FailedDeliveryRePrint.Replace("\\n", "\n");

            lblComTemplate.Text = Properties.Resources.frmPrintRecallCards_lblComTemplate_Text;
        }
        #endregion private void Translate()

        #region private void ValidateCheckBox(CheckBox chkBox)
        /// <summary>
        /// The order matters. The dType flags are updated first, visibility and enabled states
        /// follow from them, and only then are conflicting fallback boxes cleared, which raises
        /// CheckedChanged and re-enters this method for those boxes.
        /// </summary>
        private void ValidateCheckBox(object sender)
        {
            ChooseDeliveryMethod((CheckBox)sender);

            EnabledAndDisableCheckboxes();

            CheckAndUncheckDeliveryFailCheckboxes((CheckBox)sender);
        }
        #endregion private void ValidateCheckBox(CheckBox chkBox)

        #region private void ChooseDeliveryMethod(CheckBox chkBox)
        /// <summary>
        /// Checking Card always removes card from both fallback sets, and an email or SMS fallback
        /// is recorded only when that method is not already always. Unchecking Email always clears
        /// SMS and card from dTypeSecond, and unchecking SMS always clears email and card from
        /// dTypeThird. Boxes are told apart by Name, so a renamed box no longer matches.
        /// </summary>
        private void ChooseDeliveryMethod(CheckBox chkBox)
        {
            if (chkBox.Checked)
                switch (chkBox.Name)
                {
                    case "chkCardAlways":
                        dTypeAlways = dTypeAlways | DeliveryMessageType.CallingCard;

                        dTypeSecond = dTypeSecond & ~DeliveryMessageType.CallingCard;
                        dTypeThird = dTypeThird & ~DeliveryMessageType.CallingCard;
                        break;

                    case "chkEmailAlways":
                        dTypeAlways = dTypeAlways | DeliveryMessageType.Email;
                        break;

                    case "chkSMSAlways":
                        dTypeAlways = dTypeAlways | DeliveryMessageType.Sms;
                        break;

                    case "chkEmail2DeliveryFailed":
                        if (!HasSMS(dTypeAlways))
                            dTypeSecond = dTypeSecond | DeliveryMessageType.Sms;
                        break;

                    case "chkSMS2DeliveryFailed":
                        if (!HasEmail(dTypeAlways))
                            dTypeThird = dTypeThird | DeliveryMessageType.Email;
                        break;

                    case "chkEmail3DeliveryFailed":
                        if (!HasCallingCard(dTypeAlways))
                            dTypeSecond = dTypeSecond | DeliveryMessageType.CallingCard;
                        break;

                    case "chkSMS3DeliveryFailed":
                        if (!HasCallingCard(dTypeAlways))
                            dTypeThird = dTypeThird | DeliveryMessageType.CallingCard;
                        break;

                }
            else
                switch (chkBox.Name)
                {
                    case "chkCardAlways":
                        dTypeAlways = dTypeAlways & ~DeliveryMessageType.CallingCard;
                        break;

                    case "chkEmailAlways":
                        dTypeAlways = dTypeAlways & ~DeliveryMessageType.Email;

                        dTypeSecond = dTypeSecond & ~DeliveryMessageType.Sms;
                        dTypeSecond = dTypeSecond & ~DeliveryMessageType.CallingCard;
                        break;

                    case "chkSMSAlways":
                        dTypeAlways = dTypeAlways & ~DeliveryMessageType.Sms;

                        dTypeThird = dTypeThird & ~DeliveryMessageType.Email;
                        dTypeThird = dTypeThird & ~DeliveryMessageType.CallingCard;
                        break;

                    case "chkEmail2DeliveryFailed":
                        dTypeSecond = dTypeSecond & ~DeliveryMessageType.Sms;
                        break;

                    case "chkSMS2DeliveryFailed":
                        dTypeThird = dTypeThird & ~DeliveryMessageType.Email;
                        break;

                    case "chkEmail3DeliveryFailed":
                        dTypeSecond = dTypeSecond & ~DeliveryMessageType.CallingCard;
                        break;

                    case "chkSMS3DeliveryFailed":
                        dTypeThird = dTypeThird & ~DeliveryMessageType.CallingCard;
                        break;
                }
        }
        #endregion private void ChooseDeliveryMethod(CheckBox chkBox)

        #region private void EnabledAndDisableCheckboxes()

        /// <summary>
        /// Card fallbacks show only when card is not an always method, and the email and SMS
        /// fallback rows show only when their first method is always. CallingCardEnabledAlways runs
        /// first so that the later calls can adjust the card fallbacks.
        /// </summary>
        private void EnabledAndDisableCheckboxes()
        {
            if (HasCallingCard(dTypeAlways))
            {
                CallingCardEnabledAlways(false);
            }
            else
            {
                CallingCardEnabledAlways(true);
            }

            if (HasEmail(dTypeAlways))
            {
                EmailEnabledAlways(true);
            }
            else
            {
                EmailEnabledAlways(false);
            }

            if (HasSMS(dTypeAlways))
            {
                SMSEnabledAlways(true);
            }
            else
            {
                SMSEnabledAlways(false);
            }
        }

        #endregion private void EnabledAndDisableCheckboxes()

        #region private void CheckAndUncheckDeliveryFailCheckboxes(CheckBox chkBox)

        /// <summary>
        /// Checking Email always clears a checked, disabled SMS-to-email fallback, and checking SMS
        /// always does the same for email-to-SMS. The two card fallbacks exclude each other, so
        /// checking one clears the other.
        /// </summary>
        private void CheckAndUncheckDeliveryFailCheckboxes(CheckBox chkBox)
        {
            if (chkBox.Checked)
            {
                switch (chkBox.Name)
                {
                    case "chkEmailAlways":
                        if (chkSMS2DeliveryFailed.Checked && !chkSMS2DeliveryFailed.Enabled)
                        {
                            chkSMS2DeliveryFailed.Checked = false;
                        }
                        break;
                    case "chkSMSAlways":
                        if (chkEmail2DeliveryFailed.Checked && !chkEmail2DeliveryFailed.Enabled)
                        {
                            chkEmail2DeliveryFailed.Checked = false;
                        }
                        break;
                    case "chkEmail3DeliveryFailed":
                        if (chkSMS3DeliveryFailed.Checked)
                        {
                            chkSMS3DeliveryFailed.Checked = false;
                        }
                        break;
                    case "chkSMS3DeliveryFailed":
                        if (chkEmail3DeliveryFailed.Checked)
                        {
                            chkEmail3DeliveryFailed.Checked = false;
                        }
                        break;
                }

            }
        }

        #endregion private void CheckAndUncheckDeliveryFailCheckboxes(CheckBox chkBox)

        #region public bool HasCallingCard(DeliveryMessageType dType)
        /// <summary>
        /// True when the card bit is set in dType, whatever other bits are set.
        /// </summary>
        public bool HasCallingCard(DeliveryMessageType dType)
        {
            return (((int)dType & (int)DeliveryMessageType.CallingCard) == (int)DeliveryMessageType.CallingCard);
        }
        #endregion public bool HasCallingCard(DeliveryMessageType dType)

        #region public bool HasSMS(DeliveryMessageType dType)

        public bool HasSMS(DeliveryMessageType dType)
        {
            return (((int)dType & (int)DeliveryMessageType.Sms) == (int)DeliveryMessageType.Sms);
        }
        #endregion public bool HasSMS(DeliveryMessageType dType)

        #region public bool HasEmail(DeliveryMessageType dType)
        public bool HasEmail(DeliveryMessageType dType)
        {
            return (((int)dType & (int)DeliveryMessageType.Email) == (int)DeliveryMessageType.Email);
        }
        #endregion public bool HasEmail(DeliveryMessageType dType)

        #region private void SMSEnabledAlways(bool enabled)
        /// <summary>
        /// Shows or hides the SMS fallback row; its card fallback follows only when card is not an
        /// always method. chkEmail2DeliveryFailed is disabled while SMS is always. Otherwise it is
        /// enabled again, except in batch mode, where the boxes stay locked.
        /// </summary>
        private void SMSEnabledAlways(bool enabled)
        {
            opusArrowSMS1.Visible = enabled;
            chkSMS2DeliveryFailed.Visible = enabled;

            if (!HasCallingCard(dTypeAlways))
            {
                opusArrowSMS2.Visible = enabled;
                chkSMS3DeliveryFailed.Visible = enabled;
                chkSMS3DeliveryFailed.Enabled = enabled;
            }

            // Chk Email failed
            if (HasSMS(dTypeAlways))
            {
                chkEmail2DeliveryFailed.Enabled = false;
            }
            else
            {
                if (!_batchPrint)
                {
                    chkEmail2DeliveryFailed.Enabled = true;
                }
            }
        }
        #endregion private void SMSEnabledAlways(bool enabled)

        #region private void EmailEnabledAlways(bool enabled)
        /// <summary>
        /// Email counterpart of SMSEnabledAlways; it also governs whether chkSMS2DeliveryFailed can
        /// be used.
        /// </summary>
        private void EmailEnabledAlways(bool enabled)
        {
            opusArrowEmail1.Visible = enabled;
            chkEmail2DeliveryFailed.Visible = enabled;

            if (!HasCallingCard(dTypeAlways))
            {
                chkEmail3DeliveryFailed.Visible = enabled;
                chkEmail3DeliveryFailed.Enabled = enabled;
                opusArrowEmail2.Visible = enabled;
            }

            // Chk SMS failed
            if (HasEmail(dTypeAlways))
            {
                chkSMS2DeliveryFailed.Enabled = false;
            }
            else
            {
                if (!_batchPrint)
                {
                    chkSMS2DeliveryFailed.Enabled = true;
                }
            }
        }
        #endregion private void EmailEnabledAlways(bool enabled)

        #region private void CallingCardEnabledAlways(bool enabled)
        /// <summary>
        /// Receives false when card is always, which hides both card fallbacks and their arrows.
        /// </summary>
        private void CallingCardEnabledAlways(bool enabled)
        {
            opusArrowEmail2.Visible = enabled;
            opusArrowSMS2.Visible = enabled;
            chkSMS3DeliveryFailed.Visible = enabled;
            chkEmail3DeliveryFailed.Visible = enabled;
            chkSMS3DeliveryFailed.Enabled = enabled;
            chkEmail3DeliveryFailed.Enabled = enabled;
        }
        #endregion private void CallingCardEnabledAlways(bool enabled)

        #region chk_CheckedChanged

        private void validateCheckBox_CheckedChanged(object sender, EventArgs e)
        {
            ValidateCheckBox(sender);
        }

        #endregion chk_CheckedChanged

        #region private void DisableAllCheckboxes()

        /// <summary>
        /// Disables every check box in the format grid plus Card and the recall-setting box. The
        /// already-sent and postage boxes stay usable.
        /// </summary>
        private void DisableAllCheckboxes()
        {
            for (int i = 0; i < layoutFormat.Controls.Count; i++)
            {
                if (layoutFormat.Controls[i] is CheckBox)
                {
                    layoutFormat.Controls[i].Enabled = false;
                }
            }
            chkCardAlways.Enabled = false;
            chkCheckRecallSetting.Enabled = false;
        }

        #endregion private void DisableAllCheckboxes()

        #region private void ValidateAllCheckBoxes()

        /// <summary>
        /// Runs ValidateCheckBox for Card first and then for each check box in layoutFormat, in
        /// control order.
        /// </summary>
        private void ValidateAllCheckBoxes()
        {
            ValidateCheckBox(chkCardAlways);
            for (int i = 0; i < layoutFormat.Controls.Count; i++)
            {
                if (layoutFormat.Controls[i] is CheckBox)
                {
                    ValidateCheckBox(layoutFormat.Controls[i]);
                }
            }
        }

        #endregion private void ValidateAllCheckBoxes()

        #region tooltips for delivery when fail
        private void chkEmail2DeliveryFailed_MouseEnter(object sender, EventArgs e)
        {
            SetToolTipForCheckBox(sender, DeliveryMessageType.Email, tooltipText);
        }

        /// <summary>
        /// {0} gets the box's own text, lowercased when it equals the card label. {1} gets the
        /// method named by delivery, with the card label lowercased. For NotSet no tooltip is set.
        /// </summary>
        private void SetToolTipForCheckBox(object sender, DeliveryMessageType delivery, string formatText)
        {
            var chkBox = (CheckBox)sender;
            var delAction = "";
            switch (delivery)
            {
                case DeliveryMessageType.CallingCard: delAction = Properties.Resources.frmPrintRecallCard_optCard_Text.ToLower(); break;
                case DeliveryMessageType.Email: delAction = Properties.Resources.frmPrintRecallCard_optEmail_Text; break;
                case DeliveryMessageType.Sms: delAction = sms; break;
            }

            if (delivery != DeliveryMessageType.NotSet)
            {
                var curBookAct = chkBox.Text;
                if (chkBox.Text == GetDeliveryMessageTypeText(DeliveryMessageType.CallingCard))
                {
                    curBookAct = curBookAct.ToLower();
                }
                toolTipChosenMethod.SetToolTip(chkBox, String.Format(formatText, curBookAct, delAction));
            }

        }
        private void chkSMS2DeliveryFailed_MouseEnter(object sender, EventArgs e)
        {
            SetToolTipForCheckBox(sender, DeliveryMessageType.Sms, tooltipText);
        }

        /// <summary>
        /// The email-side card fallback names SMS as the step it follows when the SMS fallback is
        /// checked, otherwise email.
        /// </summary>
        private void chkEmail3DeliveryFailed_MouseEnter(object sender, EventArgs e)
        {
            var allwaysOption = DeliveryMessageType.Email;
            if (chkEmail2DeliveryFailed.Checked)
            {
                allwaysOption = DeliveryMessageType.Sms;
            }
            SetToolTipForCheckBox(sender, allwaysOption, tooltipText);
        }

        /// <summary>
        /// The SMS-side card fallback names email as the step it follows when the email fallback is
        /// checked, otherwise SMS.
        /// </summary>
        private void chkSMS3DeliveryFailed_MouseEnter(object sender, EventArgs e)
        {
            var allwaysOption = DeliveryMessageType.Sms;
            if (chkSMS2DeliveryFailed.Checked)
            {
                allwaysOption = DeliveryMessageType.Email;
            }
            SetToolTipForCheckBox(sender, allwaysOption, tooltipText);
        }

        #endregion

        #region tooltip for delivery incl always

        private void chkCardAlways_MouseEnter(object sender, EventArgs e)
        {
            SetToolTipForCheckBox(sender, DeliveryMessageType.CallingCard, tooltipTextAlways);
        }

        private void chkEmailAlways_MouseEnter(object sender, EventArgs e)
        {
            SetToolTipForCheckBox(sender, DeliveryMessageType.Email, tooltipTextAlways);
        }

        private void chkSMSAlways_MouseEnter(object sender, EventArgs e)
        {
            SetToolTipForCheckBox(sender, DeliveryMessageType.Sms, tooltipTextAlways);
        }
        #endregion tooltip for delivery incl always

        #endregion
        #endregion

        #region Properties
        /// <summary>
        /// Read live from the check box, so every check sees its state at that moment.
        /// </summary>
        public bool DontCheckRecall
        {
            get
            {
                return chkCheckRecallSetting.Checked;
            }
        }
        #endregion

        #region chk_CheckedChanged
        /// <summary>
        /// Bound to CheckStateChanged of the three always boxes. Unchecking the last always method
        /// shows an error and checks the box again, which runs this handler once more with the box
        /// checked. The Card box also shows or hides the template picker.
        /// </summary>
        private void chk_CheckedChanged(object sender, EventArgs e)
        {
            if (_loadingLocalData)
            {
                return;
            }

            var cb = (OpusCheckBox)sender;

            UpdateSettingsFromForm();

            if (!cb.Checked && !_printRecallSetting.CardAlways && !_printRecallSetting.EmailAlways && !_printRecallSetting.SMSAlways)
            {
                UserMessage.ShowError(Properties.Resources.frmPrintRecallCard_errMsg_NoWayOfCallingSelected);
                cb.Checked = true;
            }

            if (cb == chkCardAlways)
            {
                cboComTemplate.Visible = cb.Checked;
                lblComTemplate.Visible = cb.Checked;
            }
        }

        #endregion chk_CheckedChanged

        #region Recall settings
        private void chkCheckRecallSetting_MouseEnter(object sender, EventArgs e)
        {
            toolTipCheckRecall.SetToolTip(sender as Control, Properties.Resources.frmPrintRecallCard_Dont_Check_Recall);
        }
        private void frmPrintRecallCard_FormClosed(object sender, FormClosedEventArgs e)
        {
            SavePrintRecallSettings();
        }

        /// <summary>
        /// Reads settings 0 to 8 of the PrintRecallCard group. The casts require each stored value
        /// to be of that type.
        /// </summary>
        private void GetPrintRecallSettings()
        {
            var settings = new OpusSetting(false);
            _printRecallSetting.IgnorePatientsRecallSetting = (bool)settings.GetSetting((int)SettingGroup.PrintRecallCard, 0, SettingType.Global);
            _printRecallSetting.CardAlways = (bool)settings.GetSetting((int)SettingGroup.PrintRecallCard, 1, SettingType.Global);
            _printRecallSetting.SMSAlways = (bool)settings.GetSetting((int)SettingGroup.PrintRecallCard, 2, SettingType.Global);
            _printRecallSetting.EmailAlways = (bool)settings.GetSetting((int)SettingGroup.PrintRecallCard, 3, SettingType.Global);
            _printRecallSetting.SMSFirst_UseEmailFallback = (bool)settings.GetSetting((int)SettingGroup.PrintRecallCard, 4, SettingType.Global);
            _printRecallSetting.SMSFirst_UseCallingCardFallback = (bool)settings.GetSetting((int)SettingGroup.PrintRecallCard, 5, SettingType.Global);
            _printRecallSetting.EmailFirst_UseSmsFallback = (bool)settings.GetSetting((int)SettingGroup.PrintRecallCard, 6, SettingType.Global);
            _printRecallSetting.EmailFirst_UseCallingCardFallback = (bool)settings.GetSetting((int)SettingGroup.PrintRecallCard, 7, SettingType.Global);
            _printRecallSetting.CommunicationTemplate = (string) settings.GetSetting((int)SettingGroup.PrintRecallCard, 8, SettingType.Global);
        }

        /// <summary>
        /// Saves the boxes, not _printRecallSetting, at the same indices GetPrintRecallSettings
        /// reads. The template is saved only when one is selected.
        /// </summary>
        private void SavePrintRecallSettings()
        {
            var setting = new OpusSetting(false);
            setting.SaveSetting((int)SettingGroup.PrintRecallCard, 0, DontCheckRecall);
            setting.SaveSetting((int)SettingGroup.PrintRecallCard, 1, chkCardAlways.Checked);
            setting.SaveSetting((int)SettingGroup.PrintRecallCard, 2, chkSMSAlways.Checked);
            setting.SaveSetting((int)SettingGroup.PrintRecallCard, 3, chkEmailAlways.Checked);
            setting.SaveSetting((int)SettingGroup.PrintRecallCard, 4, chkSMS2DeliveryFailed.Checked);
            setting.SaveSetting((int)SettingGroup.PrintRecallCard, 5, chkSMS3DeliveryFailed.Checked);
            setting.SaveSetting((int)SettingGroup.PrintRecallCard, 6, chkEmail2DeliveryFailed.Checked);
            setting.SaveSetting((int)SettingGroup.PrintRecallCard, 7, chkEmail3DeliveryFailed.Checked);
            if (cboComTemplate.SelectedValue != null)
            {
                var selectedTemplate = (Guid)cboComTemplate.SelectedValue;
                setting.SaveSetting((int)SettingGroup.PrintRecallCard, 8, selectedTemplate.ToString());
            }
        }

        #endregion Recall settings

        #region private void SetAsCalled(DataSet dsRecallCards, DeliveryMessageType deliveryType, Hashtable callingCardList)

        /// <summary>
        /// Marks as Called the rows that have the given method in DeliveryMessageType and whose ID,
        /// as a string, is a key of callingCardList. Nothing is marked in batch mode, and with the
        /// already-sent box checked no row matches because its type is treated as NotSet.
        /// </summary>
        private void SetAsCalled(DataSet dsRecallCards, DeliveryMessageType deliveryType, Hashtable callingCardList)
        {
            foreach (DataRow row in dsRecallCards.Tables["Booking"].Rows)
            {
                var deliveryMessageType = (DeliveryMessageType)short.Parse(row["DeliveryMessageType"].ToString());
                if (row["NotifyType"] != DBNull.Value)
                {
                    short.Parse(row["NotifyType"].ToString());
                }
                if (chkAlreadySent.Checked)
                {
                    deliveryMessageType = DeliveryMessageType.NotSet;
                }

                if ((deliveryMessageType & deliveryType) == deliveryType && !_batchPrint)
                {
                    if (DontCheckRecall)
                    {
                        row["Called"] = true;
                    }
                    else if (callingCardList.ContainsKey(int.Parse(row["BookingID"].ToString()).ToString()))
                    {
                        row["Called"] = true;
                    }
                }
            }
        }
        #endregion private void SetAsCalled(DataSet dsRecallCards, MethodOption methodOption, Hashtable callingCardList)

        /// <summary>
        /// Deletes the booking rows whose Active flag is false and counts them. AcceptChanges drops
        /// them and also marks every other pending edit in _ds as accepted.
        /// </summary>
        private int RemovedEndedPatientsFromRecallCards()
        {
            int inActiveCount = 0;
            foreach (DataRow row in _ds.Tables["Booking"].Rows)
            {
                if (!(bool)row["Active"])
                {
                    row.Delete();
                    inActiveCount++;
                }
            }
            _ds.AcceptChanges();
            return inActiveCount;
        }

        /// <summary>
        /// Copies the error texts and ActualNotification from the original booking's first link row
        /// to the new booking's first link row, then posts _ds. Both rows must exist, since index 0
        /// is read from each.
        /// </summary>
        private void CopyDeliveryMethodToNewBooking(long newBookingId, long originalBookingId)
        {
            var rowsWithOriginalBooking = _ds.Tables["lnkBookingNotification"].Select("Booking_ID = " + originalBookingId);
            var rowsWithNewBooking = _ds.Tables["lnkBookingNotification"].Select("Booking_ID = " + newBookingId);
            rowsWithNewBooking[0]["CallingCardError"] = rowsWithOriginalBooking[0]["CallingCardError"];
            rowsWithNewBooking[0]["EmailError"] = rowsWithOriginalBooking[0]["EmailError"];
            rowsWithNewBooking[0]["SMSError"] = rowsWithOriginalBooking[0]["SMSError"];
            rowsWithNewBooking[0]["ActualNotification"] = rowsWithOriginalBooking[0]["ActualNotification"];

            OpusGlobal.Instance().SchedulerWebService.UpdateLnkBookingNotification(_ds);            
        }

        /// <summary>
        /// When nothing was delivered, the new booking's link to this batch is deleted on the
        /// server. Otherwise the first booking row of _ds is marked Called and _ds is posted.
        /// </summary>
        private void FinishDeliveryMethodForNewBooking(long newBookingId)
        {
            if (_batchPrintResult.Count == 0)
            {
                OpusGlobal.Instance().SchedulerWebService.DeleteLnkBookingNotificationForRecall(_batchID, newBookingId);
                return;
            }
            _ds.Tables["Booking"].Rows[0]["Called"] = true;
            OpusGlobal.Instance().SchedulerWebService.UpdateBatchPrintForRecalCard(_ds);
        }
        #endregion Functions and methods
    }

}
