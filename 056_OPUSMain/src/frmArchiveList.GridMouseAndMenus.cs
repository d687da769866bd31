/*
 * Event handlers for the archive list form's result grid, context menus, buttons, and municipality
 * and school filter lists. A right-click on a grid cell shows mnuGrid with recall-date entries
 * built from the clicked row; the item click handlers only record a choice in the shared
 * _menuIndex, which gridList_MouseDown then acts on. Removal deletes rows from the Patient table
 * of _dsSearchResult and keeps the _noOfPatients and _noOfRecalls counters and their labels in
 * step. A press with Ctrl and Shift held builds a Booking from the row and starts a drag towards
 * the scheduler. Other handlers change the active customer, export the selection, change providers
 * for selected rows, and edit the filter lists.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Management;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Original;
using OPUS.UI.Dental;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler;

namespace OPUS.Main {
    public partial class frmArchiveList : frmBase {

        /// <summary>
        /// Only records the Remove choice as menu index 1. The removal itself runs in
        /// gridList_MouseDown once the context menu has closed and it reads _menuIndex.
        /// </summary>
        private void mnuRemove_Click(object sender, EventArgs e) {
            try {
                _menuIndex = 1;
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Forwards the popup to Remove_Click with the same sender and arguments.
        /// </summary>
        private void mnuRemove_Popup(object sender, EventArgs e) {
            try {
                Remove_Click(sender, e);
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Makes the double-clicked patient the active customer, using the actor type chosen in
        /// cboActor and the row's ActorID. The scroll position is read first so it can be put back
        /// afterwards.
        /// </summary>
        private void gridList_MouseDoubleClick(object sender, MouseEventArgs e) {
            try {
                Infragistics.Win.UltraWinGrid.UltraGrid grid = sender as Infragistics.Win.UltraWinGrid.UltraGrid;
                int scrollPosition = grid.DisplayLayout.RowScrollRegions[0].ScrollPosition;

                // The element the mouse last entered is taken as the click target. If it is not a
                // row element itself, its nearest row ancestor is used.
                Infragistics.Win.UIElement element = grid.DisplayLayout.UIElement.LastElementEntered;
                Infragistics.Win.UltraWinGrid.RowUIElement rowElement = null;
                if (element != null) {
                    if (element is Infragistics.Win.UltraWinGrid.RowUIElement)
                        rowElement = (Infragistics.Win.UltraWinGrid.RowUIElement)element;
                    else
                        rowElement = (Infragistics.Win.UltraWinGrid.RowUIElement)element.GetAncestor(typeof(Infragistics.Win.UltraWinGrid.RowUIElement));
                }

                // Clicked on item or outside set focus
                if (rowElement == null) return;

                // Get selected row
                Infragistics.Win.UltraWinGrid.UltraGridRow row = (Infragistics.Win.UltraWinGrid.UltraGridRow)rowElement.GetContext(typeof(Infragistics.Win.UltraWinGrid.UltraGridRow));

                // Get selected row
                if (row == null) return;


                // Dont use if inside columns
                Point p = grid.PointToClient(System.Windows.Forms.Control.MousePosition);
                // An adjustable element, such as a border that can be dragged, means the
                // double-click was meant for resizing. In that case the active customer is left
                // unchanged. The element cannot be null here, because a null element leaves
                // rowElement null and returns above.
                if (element.AdjustableElementFromPoint(p) != null) return;

                // The actor type comes from the ID of the item selected in cboActor, so cboActor
                // must have a CboItemOpus selected or the cast throws and HandleError takes over.
                // The four false arguments are passed unchanged to ChangeActiveCustomer.
                OpusGlobal.Instance().ChangeActiveCustomer(sender, (OPUS.Data.Main.ActorType)((CboItemOpus)cboActor.SelectedItem).ID, (int)row.Cells["ActorID"].Value, false, false, false, false);
                // Restores the scroll offset read at the start, so the grid stays where it was
                // after the active customer changes. The row is then reselected.
                grid.DisplayLayout.RowScrollRegions[0].ScrollPosition = scrollPosition;
                row.Selected = true;
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Handles presses on a grid cell that belongs to a row. The right button shows the context
        /// menu and then carries out the chosen action. Any other button with Ctrl and Shift held
        /// starts a booking drag. Presses that miss a cell or row do nothing.
        /// </summary>
        private void gridList_MouseDown(object sender, MouseEventArgs e) {
            try {
                System.Drawing.Point p = new System.Drawing.Point(e.X, e.Y);
                Infragistics.Win.UIElement element = ((Infragistics.Win.UltraWinGrid.UltraGrid)sender).DisplayLayout.UIElement.ElementFromPoint(p);

                if (element != null) {
                    Infragistics.Win.UltraWinGrid.UltraGridCell cell = element.GetContext(typeof(Infragistics.Win.UltraWinGrid.UltraGridCell)) as Infragistics.Win.UltraWinGrid.UltraGridCell;
                    Infragistics.Win.UltraWinGrid.UltraGridRow row = element.GetContext(typeof(Infragistics.Win.UltraWinGrid.UltraGridRow)) as Infragistics.Win.UltraWinGrid.UltraGridRow;
                    Infragistics.Win.UltraWinGrid.UltraGrid grid = sender as Infragistics.Win.UltraWinGrid.UltraGrid;
                    if (cell != null && row != null) {
                        if (e.Button == MouseButtons.Right) {
                            try {
                                // Resets the choice before the menu is shown. If no menu item is
                                // clicked, _menuIndex stays 0 and the switch below does nothing.
                                _menuIndex = 0;
                                DateTime currentRecall = new DateTime();
                                DateTime newRecall = new DateTime();
                                string recallGUID = "";
                                // The move entries appear only when the grid has a RecallGUID
                                // column and this row has a value in it. Otherwise both entries
                                // are hidden, so indexes 2 and 3 can only be chosen for recall
                                // rows.
                                if (grid.DisplayLayout.Bands[0].Columns.Exists("RecallGUID")) {
                                    if (row.Cells["RecallGUID"].Value != System.DBNull.Value) {
                                        recallGUID = row.Cells["RecallGUID"].Value.ToString();

                                        DateTime nextrecall = (DateTime)row.Cells["NextRecall"].Value;
                                        // currentRecall is NextRecall plus RecallInterval months,
                                        // and newRecall is today plus the same interval. With an
                                        // interval of 6, currentRecall is six months after the
                                        // row's NextRecall and newRecall is six months from today.
                                        // RecallInterval is parsed from its text, so a non-numeric
                                        // value throws and goes to HandleError.
                                        currentRecall = nextrecall.AddMonths(int.Parse(row.Cells["RecallInterval"].Value.ToString()));
                                        newRecall = DateTime.Today.AddMonths(int.Parse(row.Cells["RecallInterval"].Value.ToString()));

                                        mnuMoveFrom.Text = Properties.Resources.frmArchiveList_mnuMoveFrom_Text + " " + currentRecall.ToShortDateString();
                                        mnuMoveTo.Text = Properties.Resources.frmArchiveList_mnuMoveFrom_Text + " " + newRecall.ToShortDateString();
                                        mnuMoveFrom.Visible = true;
                                        mnuMoveTo.Visible = true;
                                    }
                                    else {
                                        mnuMoveFrom.Visible = false;
                                        mnuMoveTo.Visible = false;
                                    }
                                }
                                else {
                                    mnuMoveFrom.Visible = false;
                                    mnuMoveTo.Visible = false;
                                }

                                // After the menu is shown, pending messages are pumped so the
                                // clicked item's handler has run and set _menuIndex before the
                                // switch reads it.
                                mnuGrid.Show(gridList, new Point(e.X + gridList.Left, e.Y + gridList.Left));
                                Application.DoEvents();

                                switch (_menuIndex) {
                                    // Remove deletes the clicked row's patient record and then the
                                    // record of every selected row. Each record is matched by
                                    // RecallGUID when there is one, otherwise by ActorID.
                                    case 1: // Remove
                                    if (grid.DisplayLayout.Bands[0].Columns.Exists("RecallGUID")) {
                                        recallGUID = row.Cells["RecallGUID"].Value.ToString();
                                    }

                                    // Only the first matching DataRow is deleted. The patient
                                    // counter drops by one per deleted row, and the recall counter
                                    // drops too when the row carries a RecallGUID value.
                                    DataRow[] drPatient;
                                    if (recallGUID != "")
                                        drPatient = _dsSearchResult.Tables["Patient"].Select("RecallGUID = '" + recallGUID + "'");
                                    else
                                        drPatient = _dsSearchResult.Tables["Patient"].Select("ActorID = " + row.Cells["ActorID"].Value.ToString());

                                    if (drPatient != null && drPatient.Length > 0) {
                                        _noOfPatients -= 1;
                                        if (_dsSearchResult.Tables["Patient"].Columns.Contains("RecallGUID")) {
                                            if (row.Cells["RecallGUID"].Value != System.DBNull.Value && row.Cells["RecallGUID"].Value != null) {
                                                _noOfRecalls -= 1;
                                            }
                                        }
                                        drPatient[0].Delete();
                                    }

                                    // Remove the selected rows
                                    Infragistics.Win.UltraWinGrid.UltraGridRow[] rows = new Infragistics.Win.UltraWinGrid.UltraGridRow[grid.Rows.Count];
                                    // Copies the grid rows into an array before looping. The loop
                                    // therefore walks a fixed list while rows are deleted from the
                                    // underlying table.
                                    grid.Rows.CopyTo(rows, 0);
                                    foreach (Infragistics.Win.UltraWinGrid.UltraGridRow selRow in rows) {
                                        if (selRow.Selected) {
                                            // When RecallGUID is DBNull, ToString gives an empty
                                            // string. Such rows fall back to the ActorID lookup.
                                            recallGUID = grid.DisplayLayout.Bands[0].Columns.Exists("RecallGUID") ? selRow.Cells["RecallGUID"].Value.ToString() : "";

                                            if (recallGUID != "")
                                                drPatient = _dsSearchResult.Tables["Patient"].Select("RecallGUID = '" + recallGUID + "'");
                                            else
                                                drPatient = _dsSearchResult.Tables["Patient"].Select("ActorID = " + ((int)selRow.Cells["ActorID"].Value).ToString());

                                            if (drPatient != null && drPatient.Length > 0) {
                                                _noOfPatients -= 1;
                                                if (_dsSearchResult.Tables["Patient"].Columns.Contains("RecallGUID")) {
                                                    if (selRow.Cells["RecallGUID"].Value != System.DBNull.Value && selRow.Cells["RecallGUID"].Value != null) {
                                                        _noOfRecalls -= 1;
                                                    }
                                                }
                                                drPatient[0].Delete();
                                            }
                                        }
                                    }

                                    // AcceptChanges commits the deletions so the removed rows
                                    // leave the table. The labels are then refreshed from the
                                    // decremented counters.
                                    _dsSearchResult.AcceptChanges();
                                    lblNoOf.Text = _noOfPatients.ToString();
                                    lblNoOfRecall.Text = _noOfRecalls.ToString();
                                    break;

                                    case 0:
                                    break;

                                    // "Move from" replaces the today-based date with the interval
                                    // added to the current NextRecall. "Move to" keeps newRecall
                                    // as today plus the interval.
                                    case 2:
                                    newRecall = currentRecall;
                                    break;

                                    case 3:
                                    break;
                                }

                                // Both move choices ask for confirmation showing the target date,
                                // then call UpdateNextRecall for the row's recallGUID. Only after
                                // the service reports success does the local table change.
                                // Answering Yes to the follow-up question deletes the recall row
                                // from the table. Answering No writes the new NextRecall into it
                                // instead.
                                if (_menuIndex == 2 || _menuIndex == 3) {
                                    DataRow[] data;
                                    if (UI.General.UserMessage.ShowQuestion(Properties.Resources.frmArchiveList_msgMove_Text + " " + newRecall.ToShortDateString() + "?") == DialogResult.Yes) {
                                        if (OpusGlobal.Instance().SchedulerWebService.UpdateNextRecall(recallGUID, newRecall)) {
                                            if (UI.General.UserMessage.ShowQuestion(Properties.Resources.frmArchiveList_msgMoveResponse_Text) == DialogResult.Yes) {
                                                data = _dsSearchResult.Tables["Patient"].Select("RecallGUID = '" + recallGUID + "'");
                                                if (data.Length > 0) {
                                                    data[0].Delete();
                                                    _dsSearchResult.AcceptChanges();
                                                }
                                            }
                                            else {
                                                data = _dsSearchResult.Tables["Patient"].Select("RecallGUID = '" + recallGUID + "'");
                                                if (data.Length > 0) {
                                                    data[0]["NextRecall"] = newRecall;
                                                    _dsSearchResult.AcceptChanges();
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                            catch (Exception ex) {
                                HandleError(ex);
                            }
                        }
                        else {
                            // The Ctrl and Shift state is read through the Visual Basic keyboard
                            // helper. A press without both keys held does nothing on this path.
                            Microsoft.VisualBasic.Devices.Keyboard keyboard = new Microsoft.VisualBasic.Devices.Keyboard();
                            if (keyboard.CtrlKeyDown && keyboard.ShiftKeyDown) {
                                // Drag to calendar
                                // Visa tools to set minutes
                                txtMinutes.Visible = true;
                                lblMinutes.Visible = true;

                                // Notification of and booking of future appointments for recall patients
                                DataRow drBookingModel = null;

                                // The row's booking model is fetched only when the grid has both
                                // RecallGUID and BookingModel_ID columns and both hold values. Its
                                // first BookingModel row then supplies the description and other
                                // model data for the booking.
                                if (grid.DisplayLayout.Bands[0].Columns.Exists("RecallGUID") &&
                                grid.DisplayLayout.Bands[0].Columns.Exists("BookingModel_ID") &&
                                row.Cells["RecallGUID"].Value != DBNull.Value &&
                                row.Cells["BookingModel_ID"].Value != DBNull.Value) {
                                    DataSet ds =
                                        OpusGlobal.Instance().SchedulerWebService.GetBookingModelDynamicByID(
                                            BookingModelDataSelection.
                                                DescriptionColorInstructionsEtc,
                                            (int)
                                                row.Cells["BookingModel_ID"].Value);
                                    if (ds != null &&
                                        ds.Tables["BookingModel"].Rows.Count != 0) {
                                        drBookingModel = ds.Tables["BookingModel"].Rows[0];
                                    }
                                }

                                // Create the booking
                                int minutes = 10;

                                // The duration defaults to 10 minutes. A BookingDuration value on
                                // the row takes precedence. Without one, and with no booking model
                                // on the row, the value typed in txtMinutes is used, and
                                // non-numeric text throws into HandleError. A row with a booking
                                // model but no duration keeps 10.
                                if (grid.DisplayLayout.Bands[0].Columns.Exists("BookingDuration") && row.Cells["BookingDuration"].Value != DBNull.Value) {
                                    minutes = Convert.ToInt32(row.Cells["BookingDuration"].Value);
                                }
                                else if (!grid.DisplayLayout.Bands[0].Columns.Exists("BookingModel_ID") || row.Cells["BookingModel_ID"].Value == DBNull.Value) {
                                    minutes = int.Parse(txtMinutes.Text);
                                }

                                Patient patient = new Patient();
                                // Starts from an empty Patient and fills it from the first Patient
                                // table row with the same ActorID, when one exists.
                                DataRow[] data = _dsSearchResult.Tables["Patient"].Select("ActorID = " + row.Cells["ActorID"].Value.ToString());
                                if (data.Length > 0) patient = new Patient(data[0]);

                                string recallGuid = "";
                                if (grid.DisplayLayout.Bands[0].Columns.Exists("RecallGUID") && row.Cells["RecallGUID"].Value != DBNull.Value)
                                    recallGuid = row.Cells["RecallGUID"].Value.ToString();

                                Resource resource = new Resource();
                                resource.Virtual = false;

                                // The booking text starts as the booking model's description. A
                                // non-null SchedulerText replaces it when that column exists. If
                                // the column is absent, a non-null RecallTag is used instead.
                                string text = "";
                                if (drBookingModel != null && drBookingModel["Description"] != DBNull.Value)
                                    text = drBookingModel["Description"].ToString();

                                if (grid.DisplayLayout.Bands[0].Columns.Exists("SchedulerText")) {
                                    if (row.Cells["SchedulerText"].Value != DBNull.Value)
                                        text = row.Cells["SchedulerText"].Value.ToString();
                                }
                                else if (grid.DisplayLayout.Bands[0].Columns.Exists("RecallTag") && row.Cells["RecallTag"].Value != DBNull.Value) {
                                    text = row.Cells["RecallTag"].Value.ToString();
                                }

                                Booking booking = null;

                                //Hvis inserting med bookingmodel
                                if (chkDemandBookingmodel.Checked && comboBookingModel.SelectedItem != null) {
                                    minutes = (int)((DataRowView)comboBookingModel.SelectedItem)["Duration"];
                                    if (string.IsNullOrEmpty(text))
                                        text = (string)((DataRowView)comboBookingModel.SelectedItem)["Description"];

                                    DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetBookingModelDynamicByID(
                                         BookingModelDataSelection.DescriptionColorInstructionsEtc, (int)((DataRowView)comboBookingModel.SelectedItem)["BookingModelId"]);
                                    if (ds != null && ds.Tables["BookingModel"].Rows.Count != 0) {
                                        drBookingModel = ds.Tables["BookingModel"].Rows[0];
                                    }

                                    booking = (Booking)
                                              OpusGlobal.Instance().CreateBooking(this,
                                                                                  new 
                                                                                  OpusCreateBookingEventArgs
                                                                                      (this, patient,
                                                                                       recallGuid, new DateTime(), null, 
                                                                                       0, 0, minutes, text, resource, false, drBookingModel));

                                    booking.BookingCategoryGUID = ((DataRowView)comboBookingModel.SelectedItem)["BookingCategory_GUID"].ToString();
                                    booking.BookingModel_ID = (int)((DataRowView)comboBookingModel.SelectedItem)["BookingModelId"];
                                }
                                else {
                                    //Hvis inserting uden bookingmodel
                                    booking = (Booking)
                                              OpusGlobal.Instance().CreateBooking(this,
                                                                                  new OpusCreateBookingEventArgs
                                                                                      (this, patient,
                                                                                       recallGuid, new DateTime(), null, 
                                                                                       0, 0, minutes, text, resource, false, drBookingModel));
                                }
                                // Marks the booking as coming from the archive list before it is
                                // dragged out.
                                booking.ChangeOrigin = TimeSlot.ChangeRequester.ArchiveList;

                                if (booking.Patient.SMS == true) {
                                    booking.SMS = SmsActive.Aldri;
                                }

                                // The drag payload is the Booking itself. Only a completed Move
                                // counts as booked. In that case the row's NextRecall is reloaded
                                // from the scheduler service for recall rows, and the row is
                                // tinted light green.
                                if (grid.DoDragDrop(booking, DragDropEffects.Move) == DragDropEffects.Move) {
                                    if (!string.IsNullOrWhiteSpace(recallGuid)) {
                                        DataSet dsRecall = OpusGlobal.Instance().SchedulerWebService.GetRecallByRecallGuid(recallGuid);
                                        if (dsRecall.Tables[0].Rows.Count > 0)
                                            row.Cells["NextRecall"].Value = (DateTime)dsRecall.Tables[0].Rows[0]["NextRecall"];
                                    }
                                    row.Appearance.BackColor = Color.LightGreen;
                                }

                                // Clears the grid selection whether or not the drop succeeded.
                                gridList.Selected.Rows.Clear();
                            }
                        }
                    }
                }
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// While _loadingData is set, changing the actor selection leaves the current result and
        /// module display as they are.
        /// </summary>
        private void cboActor_SelectedIndexChanged(object sender, EventArgs e) {
            try {
                if (!_loadingData) {
                    ResetResult();
                    ShowModules();
                }
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// After the modules are shown, a form opened with _autoRecall true tells the user how to
        /// select patients, as two resource lines joined by a newline.
        /// </summary>
        private void frmArchiveList_Shown(object sender, EventArgs e) {
            try {
                ShowModules();
                if (_autoRecall == true) {
                    UserMessage.ShowInformation(string.Format("{0}\n{1}", Properties.Resources.frmArchiveList_msgSelectPatients1, Properties.Resources.frmArchiveList_msgSelectPatients2));
                }
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        private void cmdExport_Click(object sender, EventArgs e) {
            try {
                ExportData();
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }


        /// <summary>
        /// Builds a single-table DataSet named Actors, holding the ActorID and "FirstName LastName"
        /// of each selected data row, and opens it in frmExport. Rows whose AddressProtection byte
        /// marks address protection are left out. A single warning is shown if any were skipped.
        /// </summary>
        private void ExportData() {
            DataSet ds = new DataSet();
            DataTable dt = new DataTable("Actors");
            DataRow dr = null;
            dt.Columns.Add("ActorID", typeof(Int32));
            dt.Columns.Add("DisplayedName", typeof(string));
            ds.Tables.Add(dt);
            bool cannotExportProtectedAddress = false;
            // Non-data rows in the selection are skipped without a warning. The export dialog
            // opens even when no rows were added.
            for (int i = 0; i < gridList.Selected.Rows.Count; i++) {
                if (gridList.Selected.Rows[i].IsDataRow) {
                    // Skip selected rows if they contain address protection
                    if (!OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(OpusConvertDBNull.NullToByte(gridList.Selected.Rows[i].Cells["AddressProtection"].Value))) {
                        dr = dt.NewRow();
                        dr["ActorID"] = (int)gridList.Selected.Rows[i].Cells["ActorID"].Value;
                        dr["DisplayedName"] = gridList.Selected.Rows[i].Cells["FirstName"].Value.ToString() + " " +
                                              gridList.Selected.Rows[i].Cells["LastName"].Value.ToString();
                        dt.Rows.Add(dr);
                    }
                    else {
                        cannotExportProtectedAddress = true;
                    }
                }
            }
            if (cannotExportProtectedAddress) {
                UserMessage.ShowWarning(Properties.Resources.frmOpus_CannnotExportPatientWithAddressProtection);
            }
            frmExport frm = new frmExport(ds);
            frm.ShowDialog();
        }

        /// <summary>
        /// SetDocumentsMenu prepares the print menu before it is shown. The menu opens with its
        /// left edge at cmdPrint's right edge.
        /// </summary>
        private void cmdPrint_Click(object sender, EventArgs e) {
            try {
                SetDocumentsMenu();
                mnuDocSystem.Visible = true;
                Point p = cmdPrint.Location;
                p.X += cmdPrint.Width;
                mnuPrint.Show(this, p);
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Records "move from" as menu index 2 for gridList_MouseDown to act on after the menu
        /// closes.
        /// </summary>
        private void mnuMoveFrom_Click(object sender, EventArgs e) {
            try {
                _menuIndex = 2;
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Forwards the popup to MoveFrom_Click with the same sender and arguments.
        /// </summary>
        private void mnuMoveFrom_Popup(object sender, EventArgs e) {
            try {
                MoveFrom_Click(sender, e);
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Records "move to" as menu index 3, which keeps today plus the recall interval as the new
        /// date.
        /// </summary>
        private void mnuMoveTo_Click(object sender, EventArgs e) {
            try {
                _menuIndex = 3;
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Forwards the popup to MoveTo_Click with the same sender and arguments.
        /// </summary>
        private void mnuMoveTo_Popup(object sender, EventArgs e) {
            try {
                MoveTo_Click(sender, e);
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Opens frmChangeProvider in Registered mode for the selected patients. Their ActorIDs are
        /// joined as "12, 34, 56" and their rows stay tinted while the dialog is open. A Yes result
        /// hides those rows. Any other result turns them back to white.
        /// </summary>
        private void cmdChangeProvider_Click(object sender, EventArgs e) {
            try {
                if (gridList.Selected.Rows.Count == 0) {
                    UserMessage.ShowInformation(Properties.Resources.frmArchiveList_msgSelectPatient);
                    return;
                }

                // Lav en ström af de selected ActorID'er
                string actorList = "";
                // The selected rows are kept in a separate list because the grid selection is
                // cleared before the dialog opens. Their Index values are read afterwards.
                ArrayList changedRows = new ArrayList();
                for (int i = 0; i < gridList.Selected.Rows.Count; i++) {
                    gridList.Rows[gridList.Selected.Rows[i].Index].Appearance.BackColor = Color.GreenYellow;

                    if (actorList.Length == 0)
                        actorList = gridList.Selected.Rows[i].Cells["ActorID"].Value.ToString();
                    else
                        actorList += ", " + gridList.Selected.Rows[i].Cells["ActorID"].Value.ToString();

                    changedRows.Add(gridList.Selected.Rows[i]);
                }
                gridList.Selected.Rows.Clear();

                if (changedRows.Count > 0) {
                    // The header names the number of selected patients, the registration filter's
                    // caption, and its from and to dates.
                    string header = changedRows.Count + " " +
                                    Properties.Resources.frmArchiveList_msgSelectedPatients_Text + "\n" + chkReg.Text + " " +
                                    dtmRegFrom.Value.ToShortDateString() + " - " + dtmRegTo.Value.ToShortDateString();

                    frmChangeProvider frm = new frmChangeProvider(actorList, header, frmChangeProvider.eChangeProviderType.Registered);
                    DialogResult result = frm.ShowDialog();

                    for (int i = 0; i < changedRows.Count; i++) {
                        if (result == DialogResult.Yes) {
                            gridList.Rows[((Infragistics.Win.UltraWinGrid.UltraGridRow)changedRows[i]).Index].Hidden = true;
                        }
                        else {
                            gridList.Rows[((Infragistics.Win.UltraWinGrid.UltraGridRow)changedRows[i]).Index].Appearance.BackColor = Color.White;
                        }
                    }
                }
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Works like cmdChangeProviderer's registered flow but in Recall mode, passing RecallGUIDs
        /// instead of ActorIDs. Every selected row must have a RecallGUID cell.
        /// </summary>
        private void cmdChangeRecProvider_Click(object sender, EventArgs e) {
            try {
                if (gridList.Selected.Rows.Count == 0) {
                    UserMessage.ShowInformation(Properties.Resources.frmArchiveList_msgSelectPatient);
                    return;
                }

                // Lav en ström af de selected RecallGUID'er
                string recallGUIDs = "";
                ArrayList changedRows = new ArrayList();
                for (int i = 0; i < gridList.Selected.Rows.Count; i++) {
                    gridList.Rows[gridList.Selected.Rows[i].Index].Appearance.BackColor = Color.GreenYellow;

                    // GUIDs are joined with a quote-comma-quote separator, so g1 and g2 give g1',
                    // 'g2. The outer quotes are not added here.
                    if (recallGUIDs.Length == 0)
                        recallGUIDs = gridList.Selected.Rows[i].Cells["RecallGUID"].Value.ToString();
                    else
                        recallGUIDs += "', '" + gridList.Selected.Rows[i].Cells["RecallGUID"].Value.ToString();

                    changedRows.Add(gridList.Selected.Rows[i]);
                }
                gridList.Selected.Rows.Clear();

                if (changedRows.Count > 0) {
                    // The header uses the selected recall provider's displayed name and the recall
                    // provider date range, so cboRecallProvider must have a CboItemOpus selected.
                    string header = changedRows.Count + " " +
                                    Properties.Resources.frmArchiveList_msgSelectedPatients_Text + "\n" +
                                    ((CboItemOpus)cboRecallProvider.SelectedItem).DisplayedName + " " +
                                    dtmRecallProvFrom.Value.ToShortDateString() + " - " + dtmRecallProvTo.Value.ToShortDateString();

                    frmChangeProvider frm = new frmChangeProvider(recallGUIDs, header, frmChangeProvider.eChangeProviderType.Recall);
                    DialogResult result = frm.ShowDialog();

                    for (int i = 0; i < changedRows.Count; i++) {
                        if (DialogResult.Yes == result) {
                            gridList.Rows[((Infragistics.Win.UltraWinGrid.UltraGridRow)changedRows[i]).Index].Hidden = true;
                        }
                        else {
                            gridList.Rows[((Infragistics.Win.UltraWinGrid.UltraGridRow)changedRows[i]).Index].Appearance.BackColor = Color.White;
                        }
                    }
                }
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// With a patient categories licence the newer category manager opens. Otherwise the older
        /// one is used.
        /// </summary>
        private void cmdAddCat_Click(object sender, EventArgs e) {
            try {
                if (OpusGlobal.Instance().HasPatientCategoriesLicence())
                    ManageCategoriesNew();
                else
                    ManageCategories();
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Removes the selected municipality, if any. The delete button is disabled once the list
        /// is empty.
        /// </summary>
        private void cmdDeleteMunicipality_Click(object sender, EventArgs e) {
            try {
                if (lstMunicipality.SelectedIndex > -1)
                    lstMunicipality.Items.Remove(lstMunicipality.SelectedItem);

                if (lstMunicipality.Items.Count <= 0)
                    cmdDeleteMunicipality.Enabled = false;
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// With nothing selected, the user is asked whether to empty the whole school list.
        /// Otherwise only the selected school is removed. The delete button is disabled when the
        /// list ends up empty.
        /// </summary>
        private void cmdDeleteSchool_Click(object sender, EventArgs e) {
            try {
                if (lstSchool.SelectedIndex == -1) {
                    // If user clicked on empty item, clear whole list
                    if (UserMessage.ShowQuestion(UI.General.Properties.Resources.frmArchiveList_Empty) == DialogResult.Yes)
                        lstSchool.Items.Clear();
                }
                else if (lstSchool.SelectedIndex > -1)
                    lstSchool.Items.Remove(lstSchool.SelectedItem);

                if (lstSchool.Items.Count <= 0)
                    cmdDeleteSchool.Enabled = false;
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Double-clicking a municipality passes the event to DeSelectMunicipality.
        /// </summary>
        private void lstMunicipality_DoubleClick(object sender, EventArgs e) {
            try {
                DeSelectMunicipality(sender, e);
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Double-clicking a school passes the event to DeSelectSchool.
        /// </summary>
        private void lstSchool_DoubleClick(object sender, EventArgs e) {
            try {
                DeSelectSchool(sender, e);
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Opens the municipality picker, where a returned ID of 0 means nothing was chosen. It
        /// then loads that municipality and adds it as a CboItemOpus named from KommuneNavn, unless
        /// an item with the same ID is already listed.
        /// </summary>
        private void cmdAddMunicipality_Click(object sender, EventArgs e) {
            try {
                bool existingMunicipality = false;
                int municipalityID = 0;

                municipalityID = new Service().OpenMunicipalityForm();
                if (municipalityID != 0) {
                    DataSet ds = OpusGlobal.Instance().MainWebService.GetMunicipalityByID(municipalityID);
                    if (ds.Tables["Municipality"].Rows.Count > 0) {
                        DataRow dataRow = ds.Tables["Municipality"].Rows[0];
                        existingMunicipality = false;
                        foreach (object item in lstMunicipality.Items) {
                            if (((CboItemOpus)item).ID == municipalityID) {
                                existingMunicipality = true;
                                break;
                            }
                        }

                        if (existingMunicipality == false) {
                            lstMunicipality.Items.Add(new CboItemOpus(municipalityID, dataRow["KommuneNavn"].ToString()));
                        }
                    }
                }

                // The delete button is enabled exactly when the list has at least one
                // municipality, whether or not one was just added.
                if (lstMunicipality.Items.Count <= 0) {
                    cmdDeleteMunicipality.Enabled = false;
                }
                else {
                    cmdDeleteMunicipality.Enabled = true;
                }
            }
            catch (Exception ex) {
                HandleError(ex);
            }
        }
    }
}
