/*
 * Holds the event handlers and helpers of the booking dialog. They load a booking into the
 * controls, keep the start and end pickers in step with the grid, and draw colour-coded category
 * entries. They also build automatic dentist and free periods, save SMS and quick-call changes,
 * and route patient-list buttons. The shared state is `_booking` and the `_dsBooking` data set.
 * `InitBooking` fills the controls while `_loadingData` is true, so the change handlers skip their
 * work until it ends. After that, handlers write back into `_booking`, refresh the grid and call
 * `SetModified`. `cmdOK_Click` saves, then either closes or moves on to the next patient from the
 * list that `cmdGetPatient_Click` filled.
 */
using OPUS;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Properties;
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
    internal partial class frmBooking : frmBase
    {
        /// <summary>
        /// Runs only when the active employee has more than one row in lnkEmployeeResource and the
        /// booking has no periods yet. It walks the booking's rows in steps of `timeInc`. For each
        /// step it adds a dentist entry to `arrEmployee1` and, for other resources, adds clipped
        /// dentist periods to `arrEmployee2` as `Free1`. At the end it turns both arrays into the
        /// booking's periods.
        /// </summary>
        private void SetAutoPeriod()
        {
            // Only show blue block only when a dentist scheduler is book.
            DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceByEmployeeID(OpusGlobal.Instance().ActiveEmployee.ActorID);
            if (ds != null && ds.Tables["lnkEmployeeResource"].Rows.Count > 1 && _booking.Periods.Count == 0)
            {
                int startHour = _booking.StartHour;
                int startMinute = _booking.StartMinute;
                int endHour = _booking.StartHour;
                int endMinute;
                // One step covers 5 times the time unit; with a unit of 2, each pass moves 10 rows
                // and adds 10 minutes to the end time.
                int timeInc = 5 * (int)objUI.timeUnit;
                // `startHour` and `startMinute` carry over between passes (see the end of the
                // loop), so the entries added on each pass follow one another from the booking
                // start.
                for (int row = _booking.RowStart; row < _booking.RowEnd; row += timeInc)
                {
                    // Maps the row onto a grid cell of the first column by dividing by `RowTime`
                    // times 5.
                    Cell cell = opusAppGrid.GetCell(opusAppGrid.Columns[0].Col, row / ((int)opusAppGrid.RowTime * 5));
                    // Hour carry: with `startMinute` 55 and a step of 10, `endMinute` becomes 65,
                    // then `endHour` goes up by one and `endMinute` becomes 5.
                    endMinute = startMinute + timeInc;
                    while (endMinute >= 60)
                    {
                        endHour++;
                        endMinute -= 60;
                    }

                    // Falls back to 0 when no employee is selected in the combo.
                    int resourceEmployeeID = 0;
                    if (cboEmployee.SelectedValue != null)
                        resourceEmployeeID = (int)cboEmployee.SelectedValue;

                    // Adds the dentist entry for this step's window. The last argument unboxes the
                    // label's `Tag`, so the `Tag` must hold a `Color`.
                    SetPeriodArray(arrEmployee1, ePride.Dentist, new Time(startHour, startMinute), new Time(endHour, endMinute), new Time(_booking.StartHour, _booking.StartMinute), resourceEmployeeID, (Color)lblPrideDentistSymbol.Tag);

                    // `iTrojka` restarts at 1 for every step. It counts the slots found so far in
                    // this step whose original booking is busy and has a dentist period.
                    int iTrojka = 1;
                    bool needToWork = false;
                    bool hasWork = false;
                    // Collects the time slots between this step's cell and the cell for the next
                    // row, across the grid's resources.
                    TimeSlots iCells = opusAppGrid.GetTimeSlotsInSelection(cell, opusAppGrid.GetCell(opusAppGrid.Columns[0].Col, (row + 1) / ((int)opusAppGrid.RowTime * 5)));

                    for (int i = 0; i < iCells.Count; i++)
                    {
                        needToWork = false;
                        hasWork = false;

                        TimeSlot Slot = iCells[i];
                        // Only slots with an original booking can set `needToWork`. It is taken
                        // from that booking's `Busy` column in `_dsBooking`, and stays false when
                        // no row matches.
                        if (Slot.OriginalBookingID.HasValue)
                        {
                            // The filter string is built from the ID, and only the first matching
                            // row is read.
                            DataRow[] foundRows = _dsBooking.Tables["Booking"].Select("BookingID = " + Slot.OriginalBookingID.ToString());
                            if (foundRows.Length != 0)
                            {
                                needToWork = (bool)foundRows[0]["Busy"];
                            }
                        }

                        foreach (Period p in Slot.Periods)
                        {
                            if (needToWork && p.Pride == ePride.Dentist)
                            {
                                hasWork = true;
                            }
                            // Once the `OtherDentistFreeTime` setting is at most the current
                            // count, dentist periods on other resources are clipped to the booking
                            // window and stored as `Free1`.
                            if (_objUI.groupSettings[PlannerSettings.OtherDentistFreeTime].ValueToInt32() <= iTrojka && Slot.Resource.ID != _booking.Resource.ID && p.Pride == ePride.Dentist)
                            {
                                // Period lies inside the booking: copied unchanged.
                                if (p.StartTime >= _booking.StartTime && p.EndTime <= _booking.EndTime)
                                {
                                    SetPeriodArray(arrEmployee2, ePride.Free1, p.StartTime, p.EndTime, new Time(_booking.StartHour, _booking.StartMinute), 0, lblPrideFree1Symbol.BackColor);
                                }
                                else if (p.StartTime <= _booking.StartTime && p.EndTime >= _booking.EndTime)
                                {
                                    // Period covers the whole booking: clipped to the booking's
                                    // start and end.
                                    SetPeriodArray(arrEmployee2, ePride.Free1, _booking.StartTime, _booking.EndTime, new Time(_booking.StartHour, _booking.StartMinute), 0, lblPrideFree1Symbol.BackColor);
                                }
                                else if (p.StartTime < _booking.EndTime && p.EndTime >= _booking.EndTime)
                                {
                                    // Period runs past the booking end: clipped at the end. With a
                                    // booking of 9:00–10:00 and a period of 9:30–10:30, this gives
                                    // 9:30–10:00. A period of 10:00–11:00 matches no branch and is
                                    // skipped.
                                    SetPeriodArray(arrEmployee2, ePride.Free1, p.StartTime, _booking.EndTime, new Time(_booking.StartHour, _booking.StartMinute), 0, lblPrideFree1Symbol.BackColor);
                                }
                                else if (p.StartTime <= _booking.StartTime && p.EndTime > _booking.StartTime)
                                {
                                    // Period starts before the booking and ends inside it: clipped
                                    // at the start.
                                    SetPeriodArray(arrEmployee2, ePride.Free1, _booking.StartTime, p.EndTime, new Time(_booking.StartHour, _booking.StartMinute), 0, lblPrideFree1Symbol.BackColor);
                                }
                            }
                        }
                        // The count rises after the slot's periods are checked, so a slot's own
                        // work only affects the slots that follow it.
                        if (hasWork)
                        {
                            iTrojka++;
                        }
                    }
                    // The next step starts where this one ended.
                    startHour = endHour;
                    startMinute = endMinute;
                }
                // Existing periods are cleared before both arrays are written back, position 1
                // from the dentist array and position 2 from the free array.
                _booking.Periods.Clear();
                SetPeriod(arrEmployee1, ePosition.pos1);
                SetPeriod(arrEmployee2, ePosition.pos2);
                // Blocking is recomputed and the grid repainted so the new periods show at once.
                opusAppGrid.ResetBlocking();
                opusAppGrid.Refresh();
            }
        }

        /// <summary>
        /// Copies `_booking` into the dialog's controls and picks the layout for virtual or real
        /// resources. It also selects the matching category and enables the SMS group.
        /// `_loadingData` stays true throughout, so the value-changed handlers below ignore the
        /// changes made here.
        /// </summary>
        private void InitBooking()
        {
            this._loadingData = true;

            // A virtual resource gets a narrow form without the left panel. The patient, recall,
            // SMS, quick-call and treatment groups are hidden, and the category list moves up into
            // their space.
            if (_booking.Resource.Virtual)
            {
                this.panelLeft.Visible = false;
                this.Width = 755;
                this.panelRight.Left = 5;
                this.cmdSplitter.Visible = false;
                this.Location = new Point(this.Location.X + 100, this.Location.Y);
                this.grpPatient.Visible = false;
                this.grpRecall.Visible = false;
                this.grpRecall.Visible = false;
                this.grpSMS.Visible = false;
                this.grpQCS.Visible = false;
                this.grpTreatment.Visible = false;
                this.lstAppText.Visible = false;
                this.listViewBookingCategory.Left = 11;
                this.cmdTreatments.Visible = false;
                this.grpBookingText.Top = 157;
                this.grpAppText.Top = 157;
                this.listViewBookingCategory.Height = this.txtBooking.Height;
                this.listViewBookingCategory.Width = grpAppText.Width - 22;
                this.cmdAppText.Visible = false;
                this.cmdPreDef.Visible = false;
                this.Height = 497;
                this.panelRight.Top = 0;
                this.panelRight.Height = 465;
                this.AutoSize = false;
                this.MinimumSize = new System.Drawing.Size(this.Width, 497);
                // The height is kept between the fixed minimum and the screen height; the width is
                // fixed.
                this.MaximumSize = new System.Drawing.Size(this.Width, screensize.Height);
            }
            else
            {
                // The non-virtual branch restores the groups and the list positions and sizes, and
                // uses a taller minimum of 630.
                this.grpPatient.Visible = true;
                this.grpRecall.Visible = true;
                this.grpRecall.Visible = true;
                this.grpSMS.Visible = true;
                this.grpQCS.Visible = true;
                this.grpTreatment.Visible = true;
                this.lstAppText.Visible = true;
                this.listViewBookingCategory.Left = 183;
                this.cmdTreatments.Visible = true;
                this.grpBookingText.Top = 260;
                this.grpAppText.Top = 260;
                this.listViewBookingCategory.Height = 244;
                this.listViewBookingCategory.Width = 337;
                this.cmdAppText.Visible = true;
                this.cmdPreDef.Visible = false;
                this.Height = 630;
                this.panelRight.Top = 0;
                this.AutoSize = false;
                this.MinimumSize = new System.Drawing.Size(this.Width, 630);
                this.MaximumSize = new System.Drawing.Size(this.Width, screensize.Height);
            }


            // The default `DateTime` marks an unset date. Creation and modification dates are only
            // shown when they differ from it.
            DateTime dummy = default(DateTime);

            if (!TimeSlots.CompareDate(_booking.CreationTime, dummy))
            {
                lblRegDate.Text = _booking.CreationTime.ToShortDateString();
            }
            if (!TimeSlots.CompareDate(_booking.LastModificationTime, dummy))
            {
                lblRevDate.Text = _booking.LastModificationTime.ToShortDateString();
            }
            lblUser.Text = _booking.RegByUserName;
            dtpDate.Value = _booking.Date;
            txtBooking.Text = _booking.Description;
            cboStart.Value = new DateTime(_booking.Date.Year, _booking.Date.Month, _booking.Date.Day, _booking.StartHour, _booking.StartMinute, 0);
            // A booking ending at 24:00 is shortened by one minute before the end picker is
            // filled, because a `DateTime` cannot take hour 24 in the constructor below.
            if (_booking.EndHour == 24 && _booking.EndMinute == 0)
            {
                _booking.ChangeTime(_booking.StartHour, _booking.StartMinute, _booking.Duration - 1);
            }
            cboEnd.Value = new DateTime(_booking.Date.Year, _booking.Date.Month, _booking.Date.Day, _booking.EndHour, _booking.EndMinute, 0);

            // The length in minutes is computed after that adjustment. A booking from 23:00 to
            // 24:00 therefore shows 59.
            int length = _booking.EndTime.ToMinutes - _booking.StartTime.ToMinutes;
            txtLength.Text = length.ToString();

            //SMS
            if (_booking.SetToBeCalled)
            {
                opYes.Checked = true;
            }
            else
            {
                opNo.Checked = true;
            }
            chkMoveNextRecall.Checked = _booking.MoveNextRecall;

            // Keeps the loaded quick-call flag apart from the checkbox, which the user can change
            // later.
            this._originalQuickCallSystem = _booking.QuickCallSystem;

            if (_booking.QuickCallSystem)
            {
                chkQCS.Checked = true;
            }
            else
            {
                chkQCS.Checked = false;
            }

            // The flag is still true here, so the category selection below runs as part of
            // loading.
            _loadingData = true;

            this.listViewBookingCategory.SelectedItems.Clear();

            // Finds the list item whose category GUID matches the booking. It selects that item,
            // focuses the list and applies the category row, then stops at the first match. With
            // no match, nothing is selected.
            int pos = 0;
            foreach (ListViewItem item in this.listViewBookingCategory.Items)
            {
                CboColourItemOpus colDef = (CboColourItemOpus)item.Tag;
                if (colDef.GUID == _booking.BookingCategoryGUID)
                {
                    this.listViewBookingCategory.Items[pos].Selected = true;
                    this.listViewBookingCategory.Select();

                    // `Rows.Find` searches by the table's primary key, so the category GUID must
                    // be that key.
                    DataRow dr = objUI.dsBookingCategory.Tables["BookingCategory"].Rows.Find(colDef.GUID);
                    AlterBookingOnBookingCategory(dr);
                    break;
                }
                pos++;
            }

            _objSMS = new SMS();

            // The SMS group is only enabled, and `SetSMS` only called, when the SMS test reports
            // `Working`.
            if (_objSMS.TestSMS() != SMS_State.Working)
                this.grpSMS.Enabled = false;
            else
            {
                this.grpSMS.Enabled = true;
                this.SetSMS();
            }

            // From here on, user edits reach the change handlers.
            _loadingData = false;
        }

        /// <summary>
        /// Writes every dirty entry of `_smsArray` to the SMS service for the given booking.
        /// Deleted entries are removed on the server only if they have an ID. Current messages are
        /// matched by type against the saved rows in `_dsSMS` and updated or created. Messages
        /// scheduled in the past are only saved after the user confirms.
        /// </summary>
        private void ProcessSMSInBooking(long newBookingID)
        {
            foreach (DataSMS sms in _smsArray)
            {
                if (sms.SMSDirty)
                {
                    if (sms.Delete)
                    {
                        // An ID of 0 or less means the message was never saved, so there is
                        // nothing to delete on the server.
                        if (sms.SMSID > 0)
                        {
                            _objSMS.DeleteSMS(sms.SMSID, sms.SMSCustomer_ID);
                        }
                    }
                    else
                    {
                        // Treats a message as current if it is scheduled less than 30 seconds in
                        // the past. At 12:00:00, a time of 11:59:45 passes and 11:59:15 does not.
                        if (sms.SMSScheduled > DateTime.Now.AddSeconds(-30))
                        {
                            sms.SMSBookingID = newBookingID;
                            int smsID = 0;
                            // Every saved row of the same type is visited. If several match,
                            // `SMSID` ends up with the last row's value. A row whose ID does not
                            // parse leaves `smsID` at 0.
                            foreach (DataRow dr in _dsSMS.Tables["SMS"].Rows)
                            {
                                if ((SMS_Type)dr["Type"] == sms.SMSType)
                                {
                                    Int32.TryParse(dr["SMSID"].ToString(), out smsID);
                                    sms.SMSID = smsID;

                                    if (smsID > 0)
                                    {
                                        // Reads the date part of the saved booking date, or null
                                        // when the column is `DBNull`.
                                        DateTime? prevBookingDate = dr["BookingDate"] != DBNull.Value ? ((DateTime)dr["BookingDate"]).Date : null;

                                        // `DataSet.Clone` copies only the schema, so `UpdateSMS`
                                        // gets an empty data set with the SMS table layout.
                                        _objSMS.UpdateSMS(_dsSMS.Clone(), sms);
                                        // When the booking has moved to another day, the
                                        // consolidated message for the old day is cancelled first.
                                        // The cancel gets a stub holding only the customer and the
                                        // old date. The message is then queued for the new day.
                                        if (prevBookingDate.HasValue && prevBookingDate.Value != sms.ActivityStart.Date)
                                        {
                                            var visitor = new ConsolidatedSMSVisitor(_objSMS);
                                            visitor.OnSMSCancelled(new DataSMS() { SMSCustomer_ID = sms.SMSCustomer_ID, ActivityStart = prevBookingDate.Value });
                                        }
                                        var smsVisitor = new ConsolidatedSMSVisitor(_objSMS);
                                        smsVisitor.OnSMSQueued(sms);
                                    }
                                }
                            }

                            // With no matching saved row, the message is new; smsID is still 0
                            // here, so UpdateSMS gets an ID of 0.
                            if (smsID == 0)
                            {
                                sms.SMSID = smsID;
                                _objSMS.UpdateSMS(_dsSMS.Clone(), sms);
                                var smsVisitor = new ConsolidatedSMSVisitor(_objSMS);
                                smsVisitor.OnSMSQueued(sms);
                                sms.SMSDirty = false;
                            }
                        }
                        else if (UserMessage.ShowQuestion(OPUS.UI.Main.Properties.Resources.SMS_SendOldAnyway + Environment.NewLine + Environment.NewLine + sms.SMSText) == DialogResult.Yes)
                        {
                            // An old message the user chose to send anyway is saved without being
                            // queued through the consolidated visitor.
                            sms.SMSBookingID = newBookingID;
                            _objSMS.UpdateSMS(_dsSMS.Clone(), sms);
                            sms.SMSDirty = false;
                        }
                    }
                }
            }
        }

        private void cmdUndo_Click(object sender, System.EventArgs e)
        {
            this.Undo();
        }

        /// <summary>
        /// Rolls back every uncommitted change in `_dsBooking` and clears the error markers. The
        /// `finally` block disables Undo even when an exception was handled.
        /// </summary>
        private void Undo()
        {
            try
            {
                this._dsBooking.RejectChanges();
                this.errorProvider.Clear();
                this.errorProvider.ClearErrors();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
            finally
            {
                this.SetModified(false);
            }
        }

        /// <summary>
        /// Only the Undo button reflects the modified state.
        /// </summary>
        private void SetModified(bool modified)
        {
            this.cmdUndo.Enabled = modified;
        }

        private void cmdCancel_Click(object sender, System.EventArgs e)
        {
            try
            {
                // Changes are rolled back before the dialog reports `Cancel`.
                this.Undo();
                DialogResult = DialogResult.Cancel;
                Close();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cmdBookingCategory_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.OpenBookingCategory(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Owner-draws a category list item as a colour swatch from `ArgbColour` plus its name.
        /// `BREAK` entries are drawn as a grey separator bar instead.
        /// </summary>
        private void listViewBookingCategory_DrawItem(object sender, DrawListViewItemEventArgs e)
        {
            try
            {
                int itemId = e.ItemIndex;

                // Items without a category tag are left fully undrawn, not even the background.
                if (e.Item.Tag is CboColourItemOpus == false)
                {
                    return;
                }

                CboColourItemOpus colDef = (CboColourItemOpus)e.Item.Tag;

                e.DrawBackground();

                if (colDef.KnownColourName.ToString() != "BREAK")
                {
                    // With bounds of (0,0,200,20), the swatch is (2,2,12,16). The text then starts
                    // at x 16 with a width of 186.
                    Rectangle bounds = e.Bounds;
                    Rectangle colourRect = e.Bounds;
                    colourRect.X += 2;
                    colourRect.Y += 2;
                    colourRect.Width = 12;
                    colourRect.Height -= 4;

                    System.Drawing.Brush colourBrush = new SolidBrush(Color.FromArgb(colDef.ArgbColour));
                    e.Graphics.FillRectangle(colourBrush, colourRect);
                    colourBrush.Dispose();

                    e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, colourRect);

                    bounds.X += 16;
                    bounds.Width -= 14;

                    Brush textBrush;

                    // When selected, only the text area is highlighted and the swatch keeps its
                    // colour.
                    if ((e.State & ListViewItemStates.Selected) == ListViewItemStates.Selected)
                    {
                        e.Graphics.FillRectangle(SystemBrushes.Highlight, bounds);
                        textBrush = SystemBrushes.HighlightText;
                    }
                    else
                    {
                        textBrush = SystemBrushes.ControlText;
                    }

                    e.Graphics.DrawString(colDef.DisplayedName, this.listViewBookingCategory.Font, textBrush, bounds);

                }
                else
                {
                    // The separator bar is inset 4 pixels at each side and 5 at top and bottom. It
                    // returns early, so no focus rectangle is drawn for it.
                    Rectangle line = e.Bounds;
                    line.Y += 5;
                    line.Height -= 10;
                    line.X += 4;
                    line.Width -= 8;

                    e.Graphics.FillRectangle(Brushes.DarkGray, line);

                    return;
                }

                if ((e.State & ListViewItemStates.Selected) == ListViewItemStates.Selected)
                {
                    e.DrawFocusRectangle();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }

        }

        /// <summary>
        /// Owner-draws combo entries like the category list. The colour comes from the item's known
        /// colour name, and a wider swatch of 16 pixels pushes the text to x 20.
        /// </summary>
        private void cboCategory_DrawItem(object sender, DrawItemEventArgs e)
        {
            try
            {
                int index = e.Index;

                e.DrawBackground();

                // Index -1 means there is no item to draw, so only the background and, if
                // selected, the focus rectangle are painted.
                if (index > -1)
                {
                    CboColourItemOpus colDef = (CboColourItemOpus)this.cboCategory.Items[index];
                    string colourName = colDef.KnownColourName.ToString();

                    // `Enum.Parse` throws for a name that is not a `KnownColor` member. The catch
                    // below passes that to `HandleError`.
                    if (colourName != "BREAK")
                    {
                        Rectangle bounds = e.Bounds;
                        Rectangle colourRect = e.Bounds;
                        colourRect.X += 2;
                        colourRect.Y += 2;
                        colourRect.Width = 16;
                        colourRect.Height -= 4;

                        //blank colour box

                        System.Drawing.Brush colourBrush = new SolidBrush(Color.FromKnownColor((KnownColor)Enum.Parse(typeof(KnownColor), colourName)));
                        e.Graphics.FillRectangle(colourBrush, colourRect);
                        colourBrush.Dispose();

                        e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, colourRect);

                        bounds.X += 20;
                        bounds.Width -= 20;

                        Brush textBrush;

                        if ((e.State & DrawItemState.Selected) == DrawItemState.Selected)
                        {
                            textBrush = SystemBrushes.HighlightText;
                        }
                        else
                        {
                            textBrush = SystemBrushes.ControlText;
                        }

                        e.Graphics.DrawString(colDef.DisplayedName, e.Font, textBrush, bounds);

                    }
                    else
                    {
                        Rectangle line = e.Bounds;
                        line.Y += 5;
                        line.Height -= 10;
                        line.X += 4;
                        line.Width -= 8;

                        e.Graphics.FillRectangle(Brushes.DarkGray, line);

                        return;
                    }

                }

                if ((e.State & DrawItemState.Selected) == DrawItemState.Selected)
                {
                    e.DrawFocusRectangle();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }

        }

        /// <summary>
        /// Applies the chosen category to the booking: its GUID, code, busy flag and whether a
        /// customer is required. It updates the booking text and swaps the patient out or back as
        /// the category demands. This is skipped while loading.
        /// </summary>
        private void cboCategory_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (_loadingData == false)
                {
                    CboColourItemOpus colItem = (CboColourItemOpus)cboCategory.SelectedItem;

                    _booking.BookingCategoryGUID = colItem.GUID;

                    DataRow dr = objUI.dsBookingCategory.Tables["BookingCategory"].Rows.Find(colItem.GUID);
                    if (null != dr)
                    {
                        // The code column is read as a string and parsed, so a value that is not
                        // an integer throws here.
                        _booking.BookingCode = int.Parse(dr["BookingCode"].ToString());
                        _booking.Busy = (bool)dr["IsBusy"];
                        this._bookingCategoryDemandsCustomer = ((bool)dr["DemandCustomer"]);

                        // Text the user has not edited is replaced with the category description.
                        // Edited text is only filled when it is empty.
                        if (!_txtBookingTextDirty)
                        {
                            txtBooking.Text = dr["Description"].ToString();
                            // The flag is reset after the assignment, so the text set here still
                            // counts as unedited.
                            _txtBookingTextDirty = false;
                        }
                        else if (txtBooking.Text == "")
                        {
                            string bookingText = dr["Description"].ToString();

                            txtBooking.Text = bookingText;
                        }

                        // A category without a customer parks the current patient in
                        // `_tempPatient` and puts an empty patient on the booking. Switching back
                        // to a category that needs one restores the parked patient, but only if
                        // the booking's patient has customer number 0.
                        if (_bookingCategoryDemandsCustomer == false)
                        {
                            this._tempPatient = _booking.Patient;

                            _booking.Patient = new OPUS.Data.Main.Patient();
                        }
                        else if (_booking.Patient.CustomerNumber == 0)
                        {
                            _booking.Patient = this._tempPatient;
                        }

                        RefreshPatientInfo();
                    }

                    // Marks the booking modified even when no category row was found.
                    this.SetModified(true);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Applies a new start time to the booking and grid, then refreshes bookings, the modified
        /// state, the SMS and the warnings. It does nothing while loading.
        /// </summary>
        private void cboStart_ValueChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (this._loadingData == false)
                {
                    if (this._movingBooking == false)
                    {
                        // Outside a move, the start is kept at least 5 minutes before the end.
                        // With the end at 10:00, picking 9:58 gives 10:03 ≥ 10:00, so the start
                        // becomes 9:55.
                        if (cboStart.Value.AddMinutes(5) >= cboEnd.Value)
                        {
                            cboStart.Value = cboEnd.Value.AddMinutes(-5);
                        }
                    }

                    int iTimeMinutes = cboStart.Value.Hour * 60 + cboStart.Value.Minute;

                    // The row start moves by the same amount as the time. An old start of 9:00
                    // (540) and a new one of 8:45 (525) give a change of 15, so `RowStart` drops
                    // by 15.
                    int timeChange = _booking.StartTime.ToMinutes - iTimeMinutes;

                    _booking.RowStart = _booking.RowStart - timeChange;

                    // Rebuilds `Date` from the booking's own start hour and minute, keeping the
                    // day.
                    _booking.Date = new DateTime(_booking.Date.Year, _booking.Date.Month, _booking.Date.Day, _booking.StartHour, _booking.StartMinute, 0);

                    opusAppGrid.MinRow = _booking.StartTime;

                    // During a move the length box is left as it is.
                    if (this._movingBooking == false)
                    {
                        txtLength.Text = (_booking.RowEnd - _booking.RowStart).ToString();
                    }

                    PopulateBookings();

                    opusAppGrid.Refresh();

                    SetModified(true);
                    this.ChangeSMS();

                    this.UpdateWarningStrip();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Mirror of the start handler for the end time. It also calls `DurationChanged` after the
        /// grid refresh.
        /// </summary>
        private void cboEnd_ValueChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (_loadingData == false)
                {
                    if (_movingBooking == false)
                    {
                        // Outside a move, the end is kept at least 5 minutes after the start. With
                        // the start at 9:00, picking 9:03 gives 8:58 ≤ 9:00, so the end becomes
                        // 9:05.
                        if (cboEnd.Value.AddMinutes(-5) <= cboStart.Value)
                        {
                            cboEnd.Value = cboStart.Value.AddMinutes(5);
                        }
                    }

                    int iTimeMinutes = cboEnd.Value.Hour * 60 + cboEnd.Value.Minute;

                    // `RowEnd` shifts by the difference between the old and new end in minutes,
                    // the same way as `RowStart` above.
                    int timeChange = _booking.EndTime.ToMinutes - iTimeMinutes;

                    _booking.RowEnd = _booking.RowEnd - timeChange;

                    opusAppGrid.MaxRow = _booking.EndTime;

                    if (this._movingBooking == false)
                    {
                        txtLength.Text = (_booking.RowEnd - _booking.RowStart).ToString();
                    }

                    PopulateBookings();

                    opusAppGrid.Refresh();

                    this.DurationChanged();

                    SetModified(true);
                    this.ChangeSMS();

                    this.UpdateWarningStrip();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cmdNextFree_Click(object sender, EventArgs e)
        {
            try
            {
                // Casts the selected business value to int, so a business must be selected. The
                // free-block search runs before `SetAutoPeriod`, so the periods are built for the
                // block that was found.
                this.SearchFreeBlock((int)this.cboBusiness.SelectedValue);
                this.SetAutoPeriod();
                this.ChangeSMS();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cmdDeleteTreatment_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.DeleteTreatment(sender, e);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// A click on the Main column makes the clicked row the booking's only main treatment.
        /// Clicking an already checked box sets it to true again, so it cannot be cleared this way.
        /// Clicks on other cells only select the row.
        /// </summary>
        private void gridTreatment_MouseUp(object sender, MouseEventArgs e)
        {
            try
            {
                DataGrid.HitTestInfo hitTest = gridTreatment.HitTest(e.X, e.Y);
                if (hitTest.Type == DataGrid.HitTestType.Cell && hitTest.Column == this.colType.Main)
                {
                    if (!(bool)gridTreatment[hitTest.Row, hitTest.Column])
                    {
                        int position = 0;
                        // Rows are matched to treatments by their position in
                        // `_booking.Treatments`, so the grid rows must be in the collection's
                        // order.
                        foreach (Treatment treat in _booking.Treatments)
                        {
                            if (position == hitTest.Row)
                            {
                                treat.IsMain = true;
                                gridTreatment[hitTest.Row, hitTest.Column] = true;
                            }
                            else
                            {
                                treat.IsMain = false;
                            }
                            position++;
                        }
                    }
                    else
                        gridTreatment[hitTest.Row, hitTest.Column] = true;

                    // `SetTreatment` runs after the main flags change, then the clicked cell and
                    // row are selected again.
                    this.SetTreatment();
                    gridTreatment.CurrentCell = new DataGridCell(hitTest.Row, hitTest.Column);
                    gridTreatment.Select(hitTest.Row);
                }
                else if (hitTest.Type == DataGrid.HitTestType.Cell)
                {
                    gridTreatment.CurrentCell = new DataGridCell(hitTest.Row, hitTest.Column);
                    gridTreatment.Select(hitTest.Row);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void cmdOK_Click(object sender, System.EventArgs e)
        {
            // A failed save keeps the dialog open. After a successful save, the dialog closes
            // unless `GetNextPatient` reports another patient. In that case it searches the next
            // free block for them.
            if (Save())
            {
                if (GetNextPatient() == false)
                {
                    DialogResult = DialogResult.OK;
                    Close();
                }
                else
                {
                    cmdNextFree_Click(sender, e);
                }
            }


        }

        /// <summary>
        /// Updates the quick-call waiting list for the saved booking, then saves SMS changes. When
        /// both flags are set, the old quick-call entry is deleted before a new one is added.
        /// </summary>
        private void CreateSMS(long newBookingID, bool createQS, bool deleteQS)
        {
            if (createQS && deleteQS)
            {
                OpusGlobal.Instance().SchedulerWebService.DeleteQuickCallSystemFromWaitingListByBookingID(newBookingID, false);
                objUI.SetToWaitingList(newBookingID, eWatchList.QuickCallSystem, false, "", _dsBooking);
            }
            else if (createQS)
            {
                objUI.SetToWaitingList(newBookingID, eWatchList.QuickCallSystem, false, "", _dsBooking);
            }
            else if (deleteQS)
            {
                OpusGlobal.Instance().SchedulerWebService.DeleteQuickCallSystemFromWaitingListByBookingID(newBookingID, false);
            }

            // SMS work only happens when the service tests as `Working`, the SMS data is valid and
            // there is at least one message.
            if (_objSMS.TestSMS() == SMS_State.Working
                && _validSMS && _smsArray.Count > 0)
            {
                bool changeSMS = false;
                foreach (DataSMS dataSms in _smsArray)
                {
                    if (dataSms.SMSDirty)
                        changeSMS = true;
                }

                // An unchecked SMS box processes the dirty entries as they are. Otherwise they are
                // only processed if one is dirty and the service state for the business is OK.
                // Because of short-circuiting, `IsServiceStateOK` is only called when the box is
                // checked.
                if (!chkSMS.Checked || (changeSMS && _objSMS.IsServiceStateOK(_booking.BusinessID, true)))
                {
                    ProcessSMSInBooking(newBookingID);
                }
                else if (_objSMS.IsFailed == true)
                {
                    foreach (DataSMS sms in _smsArray)
                    {
                        if (sms.SMSDirty)
                            sms.Delete = true;
                    }

                    ProcessSMSInBooking(newBookingID);
                }
            }
        }

        private void cmdDelete_Click(object sender, System.EventArgs e)
        {
            this.Delete();
        }

        /// <summary>
        /// Closes with OK only when `DeleteBooking` reports success. Otherwise the dialog stays
        /// open unchanged.
        /// </summary>
        private void Delete()
        {
            try
            {
                if (objUI.DeleteBooking(this, _booking, _dsBooking, false))
                {
                    this.SetModified(false);
                    this.DialogResult = DialogResult.OK;
                    this.Close();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Shared click handler for the patient buttons. The sender must be a `Button`. Each branch
        /// runs its helper, records the list type and sets the remove-checkbox caption. Only the
        /// waiting list enables removal.
        /// </summary>
        private void cmdGetPatient_Click(object sender, System.EventArgs e)
        {
            try
            {
                bool enableRemoval = false;
                // The list and position are reset before every click, so each button starts a
                // fresh list from position -1.
                this._list = null;
                this._listPos = -1;

                Button button = (Button)sender;

                if (button == this.cmdNewPatient)
                {
                    this.cmdNewPatientClick();
                    this._patientListType = OpusPatientListType.None;
                }
                else if (button == this.cmdWaitinglist)
                {
                    this.cmdWaitingListClick();
                    enableRemoval = true;
                    this._patientListType = OpusPatientListType.WaitingList;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveWaiting;
                }
                else if (button == this.cmdCancelled)
                {
                    this.cmdCancelledClick();
                    this._patientListType = OpusPatientListType.Cancelled;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveCancelled;
                }
                else if (button == this.cmdAbsentee)
                {
                    this.cmdAbsenteeClick();
                    this._patientListType = OpusPatientListType.Absentee;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveAbsentee;
                }
                else if (button == this.cmdQuickCall)
                {
                    this.cmdQuickCallClick();
                    this._patientListType = OpusPatientListType.QuickCall;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveAbsentee;
                }
                else if (button == this.cmdPlannedTreatment)
                {
                    this.cmdPlannedTreatmentClick();
                    this._patientListType = OpusPatientListType.PlannedTreatment;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveAbsentee;
                }
                else if (button == this.cmdList)
                {
                    this.cmdControlListClick();
                    this._patientListType = OpusPatientListType.ControlList;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveAbsentee;
                }

                // A list that came back null or empty resets the type to `None` and turns removal
                // off. Otherwise `GetNextPatient` is called to take a patient from it.
                if (this._patientListType != OpusPatientListType.None)
                {
                    if (this._list != null)
                    {
                        if (this._list.Count == 0)
                        {
                            enableRemoval = false;
                            this._patientListType = OpusPatientListType.None;
                        }
                        else
                        {
                            this.GetNextPatient();
                        }
                    }
                    else
                    {
                        enableRemoval = false;
                        this._patientListType = OpusPatientListType.None;
                    }
                }

                // Both the remove checkbox's visibility and the Undo button follow
                // `enableRemoval`.
                chkRemoveFromList.Visible = enableRemoval;
                cmdUndo.Enabled = enableRemoval;
            }

            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

    }
}
