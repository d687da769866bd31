/*
 * Collects a date range, a default appointment length and a booking category for a batch of recall
 * patients, then hands them to the scheduler's asynchronous free-block search. The constructor
 * stores the caller's values, sets captions, clamps the range in InitForm, and fills the category
 * box either with one locked booking model or with the active categories from the scheduler web
 * service. On OK, patient rows that have no category get the chosen one in place, the inputs are
 * locked, and RecallSearchFreeBlockAsync runs with a token that Cancel can trip. The dialog result
 * is OK only when that search finishes without throwing.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;

using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    internal partial class frmBookRecall : global::OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Requested start of the booking window; InitForm may move it forward before it reaches
        /// the picker.
        /// </summary>
        private DateTime _dtmBookFrom;
        private DateTime _dtmBookTo;
        /// <summary>
        /// The caller's recall data; the same DataSet object is used here, so category and text
        /// written into its Patient rows on OK stay visible to the caller.
        /// </summary>
        private DataSet _dsRecall;
        private string _recallBatch_GUID;
        private Rectangle _rectangleClient;
        private bool _recallOtherEmployee;
        /// <summary>
        /// When set, the category box is locked to this model and its Duration replaces the typed
        /// length.
        /// </summary>
        private DataRow _overrideBookingModel;
        /// <summary>
        /// Passed unchanged to the free-block search.
        /// </summary>
        private readonly bool _sendToUnverifiedGuardians;

        public frmBookRecall(DateTime dtmBookFrom, DateTime dtmBookTo, ref DataSet dsRecall, string recallBatch_GUID,
            Rectangle rectangleClient, bool recallOtherEmployee = false,
            DataRow overrideBookingModel = null, bool sendToUnverifiedGuardians = true)
        {
            // These fields must be assigned before Translate runs, since Translate reads the
            // patient count from _dsRecall.
            _sendToUnverifiedGuardians = sendToUnverifiedGuardians;
            _rectangleClient = rectangleClient;
            _dtmBookFrom = dtmBookFrom;
            _dtmBookTo = dtmBookTo;
            _dsRecall = dsRecall;
            _recallBatch_GUID = recallBatch_GUID;
            _recallOtherEmployee = recallOtherEmployee;

            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
            // Requires a "Patient" table in the DataSet, otherwise the row count in Translate
            // fails.
            this.Translate();

            // Raises the designer's 2050 upper bound so the clamped dates set in InitForm fit;
            // setting a picker Value outside MinDate..MaxDate throws.
            dtmTo.MaxDate = new DateTime(2079, 6, 6);
            dtmFrom.MaxDate = new DateTime(2079, 6, 6);

            // Runs before the override block, so its "15" length is overwritten by the model's
            // Duration when a model is given.
            InitForm();

            if (overrideBookingModel != null)
            {
                _overrideBookingModel = overrideBookingModel;
                var item = new CboColourItemOpus(
                    overrideBookingModel["BookingModelID"]
                        .ToString()
                    ,overrideBookingModel["BookingModelName"]
                        .ToString()
                    ,Color.FromArgb((int)overrideBookingModel["Colour"])
                        .Name
                    ,Color.FromArgb((int)overrideBookingModel["Colour"])
                        .ToArgb()
                );
                // Only item in the list, with the model ID as its GUID, so the OK handler always
                // sees a non-empty GUID in this mode.
                cboBookingCategories.Items.Add(item);
                cboBookingCategories.SelectedIndex = 0;
                cboBookingCategories.Enabled = false;
                txtLength.Text = _overrideBookingModel["Duration"].ToString();
                txtLength.Enabled = false;
                // Replaces the category caption that Translate set.
                lblBookingCategory.Text = Properties.Resources.COL_BOOKING_MODEL;
            }
            else
            {
                // Its first entry has an empty GUID and is selected, which makes the OK handler
                // leave patient rows unchanged unless another category is picked.
                LoadBookingCategories();
            }
        }


        public override void Translate()
        {
            Global.OpusGlobal opusGlobal = Global.OpusGlobal.Instance();

            // captions
            this.Text = UI.Scheduler.Properties.Resources.frmBookRecall_Text_Text;
            // Shows the number of rows in the Patient table, e.g. ": 42" for 42 patients.
            lblNoOf.Text = string.Format(Properties.Resources.frmBookRecall_lblNoOf_Text, ": " + _dsRecall.Tables["Patient"].Rows.Count.ToString());
            // Employee number and name go on a new line after the colon.
            var employeeInfo = ":\n" +
                               opusGlobal.ActiveEmployee.DisplayedEmployeeNo + " " +
                               opusGlobal.ActiveEmployee.DisplayedName;
            lblAssigned.Text = string.Format(Properties.Resources.frmBookRecall_lblAssigned_Text, employeeInfo);

            lblDate.Text = Properties.Resources.frmBookRecall_lblDate_Text + ":";
            lblLength.Text = Properties.Resources.frmBookRecall_lblLength_Text + ":";

            chkAssign.Text = Properties.Resources.frmBookRecall_chkAssign_Text;

            cmdOK.Text = General.Properties.Resources.cmdOK_Text;
            cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
            lblInfo.Text = Properties.Resources.frmBookRecall_lblInfo_Text;
            chkOverrideRecallMax.Text = Properties.Resources.frmBookRecall_chkOverrideRecallMax_Text;
            lblBookingCategory.Text = Properties.Resources.ResText_BookingCategory;

            toolTip.SetToolTip(this.cboBookingCategories, Properties.Resources.frmBookRecall_cboBookingCategories_Tooltip);
        }

        private void InitForm()
        {

            // Set Min date to Today, Max date is at least 1 month in after Today
            dtmFrom.MinDate = DateTime.Today;

            // Despite the names, maxDate is the first day of next month and is the earliest From,
            // while minDate is the last day of next month and is the earliest To. Example: today
            // 15 March 2024 gives maxDate 1 April, minDate 30 April and daysInMaxDate 30.
            DateTime minDate, maxDate;
            int daysInMaxDate = 31;

            if (DateTime.Today.Month < 12)
            {
                daysInMaxDate = System.DateTime.DaysInMonth(DateTime.Today.Date.Year, DateTime.Today.Date.Month + 1);
                maxDate = new DateTime(DateTime.Today.Date.Year, DateTime.Today.Date.Month + 1, 1);
                minDate = new DateTime(DateTime.Today.Date.Year, DateTime.Today.Date.Month + 1, daysInMaxDate);
            }
            else
            {
                // In December the next month is January of the next year, and the day count stays
                // at 31.
                maxDate = new DateTime(DateTime.Today.Date.Year + 1, 1, 1);
                minDate = new DateTime(DateTime.Today.Date.Year + 1, 1, 31);
            }

            // A From on or before the first of next month is moved to that day, so bookings never
            // start in the current month.
            if (DateTime.Compare(_dtmBookFrom, maxDate) <= 0)
            {
                _dtmBookFrom = maxDate;
            }

            // A To on or before the last day of next month is moved to that day.
            if (DateTime.Compare(_dtmBookTo, minDate) <= 0)
            {
                _dtmBookTo = minDate;
            }

            // If From lies past the clamped To, To becomes the end of From's month. The day count
            // is set to that month's length, so a 31-day count becomes 30 for a From in June.
            if (DateTime.Compare(_dtmBookTo, _dtmBookFrom) <= 0)
            {
                if (daysInMaxDate != DateTime.DaysInMonth(_dtmBookFrom.Year, _dtmBookFrom.Month))
                {
                    daysInMaxDate = System.DateTime.DaysInMonth(_dtmBookFrom.Year, _dtmBookFrom.Month);
                }
                _dtmBookTo = new DateTime(_dtmBookFrom.Year, _dtmBookFrom.Month, daysInMaxDate);
            }


            dtmFrom.Value = _dtmBookFrom;
            dtmTo.Value = _dtmBookTo;

            // Overwrites the designer's "10".
            txtLength.Text = "15";
        }

        private async void cmdOK_Click(object sender, System.EventArgs e)
        {
            // Nothing changes and no token exists until the user answers Yes.
            DialogResult doRecallInfo = UserMessage.ShowQuestion(Properties.Resources.frmBookRecall_msgDoRecall);
            if (doRecallInfo == DialogResult.Yes)
            {
                // Controls are disabled once confirmed so the range, length and category cannot
                // change while the search runs.
                DisableControlsInProgress();
                // Created only here, so Cancel before confirmation just closes the form.
                cts = new CancellationTokenSource();

                UIScheduler opusUISch = new UIScheduler(_rectangleClient);

                // Used when the length box is empty or does not hold a number.
                int defaultBookingLength = 10;
                // Example: "20" gives 20; "" or "abc" keeps 10.
                int parsedLength;

                if (txtLength.TextLength != 0 && int.TryParse(txtLength.Text, out parsedLength))
                {
                    defaultBookingLength = parsedLength;
                }

                // Never null, because both constructor paths set SelectedIndex to 0.
                var colourItem = (CboColourItemOpus)cboBookingCategories.SelectedItem;
                var bookingTypeGUID = colourItem.GUID;

                try
                {
                    if (!string.IsNullOrEmpty(bookingTypeGUID))
                    {
                        if (_overrideBookingModel != null)
                        {
                            // Walks every row of the underlying table, not just those the view
                            // shows. Rows that already have a category keep it. The search
                            // receives the model's category GUID only if at least one row was
                            // filled; otherwise it receives the model ID held by the combo item.
                            foreach (var row in _dsRecall.Tables["Patient"].DefaultView.Table.Rows)
                            {
                                var dr = ((DataRow)row);
                                if (dr["BookingCategory_Guid"] == DBNull.Value)
                                {
                                    dr["BookingCategory_Guid"] = _overrideBookingModel["BookingCategory_GUID"];
                                    bookingTypeGUID = _overrideBookingModel["BookingCategory_GUID"].ToString();
                                    dr["SchedulerText"] = colourItem.DisplayedName;
                                }
                            }
                        }
                        else
                        {
                            foreach (var row in _dsRecall.Tables["Patient"].DefaultView.Table.Rows)
                            {
                                var dr = ((DataRow)row);
                                // Only rows without a category are changed, so category choices
                                // already stored for a patient are kept.
                                if (dr["BookingCategory_Guid"] == DBNull.Value)
                                {
                                    dr["BookingCategory_Guid"] = bookingTypeGUID;
                                    dr["SchedulerText"] = colourItem.DisplayedName;
                                }
                            }
                        }
                    }

                    // Runs on the UI thread's context, so the progress bar and this form can be
                    // updated from inside the search.
                    await opusUISch.RecallSearchFreeBlockAsync(
                        progressBar1
                        , this
                        , dtmFrom.Value
                        , dtmTo.Value
                        , 5
                        , _dsRecall.Tables["Patient"].DefaultView
                        , defaultBookingLength
                        , Global.OpusGlobal.Instance().ActiveEmployee.ActorID
                        , _recallBatch_GUID
                        , chkAssign.Checked
                        , chkOverrideRecallMax.Checked
                        , cts.Token
                        , _recallOtherEmployee
                        , bookingTypeGUID
                        , _overrideBookingModel
                        , _sendToUnverifiedGuardians
                    );

                    // Reached only after the search completes, so the caller sees OK only for a
                    // finished run.
                    this.DialogResult = DialogResult.OK;
                    this.Close();
                }
                catch (Exception)
                {
                    // Any failure, cancellation included, closes the form without setting OK.
                    this.Close();
                    return;
                }
            }
        }

        private void cmdCancel_Click(object sender, System.EventArgs e)
        {
            // cts is null until OK was confirmed; otherwise the running search is asked to stop.
            // This button is also the form's CancelButton, so Esc ends up here.
            if (cts != null)
            {
                cts.Cancel();
            }
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }


        private void DisableControlsInProgress()
        {
            cmdOK.Enabled = false;
            chkAssign.Enabled = false;
            chkOverrideRecallMax.Enabled = false;
            cboBookingCategories.Enabled = false;
            txtLength.Enabled = false;
            dtmFrom.Enabled = false;
            dtmTo.Enabled = false;
        }

        private void LoadBookingCategories()
        {
            var colour = Color.FromName("Turquoise");
            // Placeholder entry with an empty GUID, meaning no category is applied.
            cboBookingCategories.Items.Add(new CboColourItemOpus("", Properties.Resources.frmBooking_cboCategory_Text, colour.Name, colour.ToArgb()));

            // Only rows with ValidFor = 1 and Active = 1 are listed, in SortOrder order; Colour
            // must hold an int ARGB value or the cast fails.
            foreach (DataRow row in Global.OpusGlobal.Instance().SchedulerWebService.GetBookingCategoryList().Tables["BookingCategory"].Select("ValidFor = 1 AND Active = 1", "SortOrder"))
            {
                var item = new CboColourItemOpus(
                    row["BookingCategoryGUID"].ToString(),
                    row["BookingCategoryName"].ToString(),
                    Color.FromArgb((int)row["Colour"]).Name,
                    Color.FromArgb((int)row["Colour"]).ToArgb());

                cboBookingCategories.Items.Add(item);
            }
            cboBookingCategories.SelectedIndex = 0;
        }

        private void cboBookingCategories_DrawItem(object sender, DrawItemEventArgs e)
        {
            try
            {
                int index = e.Index;
                e.DrawBackground();
                // Index is -1 when there is no item to draw, in which case only the background and
                // focus are painted.
                if (index > -1)
                {
                    CboColourItemOpus item = (CboColourItemOpus)cboBookingCategories.Items[index];

                    // Items whose KnownColourName is "BREAK" are drawn as a gray bar with no text
                    // or swatch.
                    if (item.KnownColourName.ToString() != "BREAK")
                    {
                        Rectangle rectText = e.Bounds;

                        // Colour rectangle
                        Rectangle rectCol = e.Bounds;
                        // A 12-pixel swatch inset 2 pixels from the top-left, with 4 pixels less
                        // height than the item.
                        rectCol.X += 2;
                        rectCol.Y += 2;
                        rectCol.Width = 12;
                        rectCol.Height -= 4;
                        SolidBrush brushCol = new SolidBrush(Color.FromArgb(item.ArgbColour));
                        e.Graphics.FillRectangle(brushCol, rectCol);
                        brushCol.Dispose();
                        e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, rectCol);

                        // Move pos for text
                        rectText.X += 16;
                        // Text starts 16 pixels right of the item's edge, just past the swatch.
                        rectText.Width -= 14;

                        // Draw displayed name
                        Brush brushText = SystemBrushes.ControlText;
                        e.Graphics.DrawString(item.DisplayedName, cboBookingCategories.Font, brushText, rectText);
                    }
                    else
                    {
                        // Break
                        Rectangle rectBreak = e.Bounds;
                        rectBreak.Y += 5;
                        // Inset 5 pixels top and bottom and 4 pixels left and right.
                        rectBreak.Height -= 2 * 5;

                        rectBreak.X += 4;
                        rectBreak.Width -= 8;

                        e.Graphics.FillRectangle(Brushes.DarkGray, rectBreak);

                        // Returns before the focus rectangle, so a bar item never shows the focus.
                        return;
                    }
                }

                // Focus
                if ((e.State & DrawItemState.Selected) == DrawItemState.Selected) 
                {
                    e.DrawFocusRectangle();
                }
            }
            catch (Exception error)
            {
                // Drawing errors are passed to HandleError instead of escaping the paint handler.
                HandleError(error);
            }
        }
    }
}
