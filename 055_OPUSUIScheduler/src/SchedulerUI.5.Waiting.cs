// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.5.cs; each member with its first error:
//   private void IniPlannerSettings(object sender, EventArgs e)  --  CS1061: 'OpusAppGrid' does not contain a definition for 'DisplayPride' and no accessible extension method 'DisplayPride' accepting a first argument of type 'OpusAppGrid' could be found (are you missing a using directive or an assembly reference?)
//   private void SetMenuStartEndTimes(object sender, EventArgs e)  --  CS0029: Cannot implicitly convert type 'System.DateTime' to 'int'
//   private void Form_KeyUp(object sender, KeyEventArgs e)  --  CS0117: 'Permission' does not contain a definition for 'Money'
//   private void Colour_Click(object sender, EventArgs e)  --  CS1061: 'OpusAppGrid' does not contain a definition for 'DisplayPride' and no accessible extension method 'DisplayPride' accepting a first argument of type 'OpusAppGrid' could be found (are you missing a using directive or an assembly reference?)
//   public void ButtonPlanner_Click(object sender, EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'OpenPlannerDialog' and no accessible extension method 'OpenPlannerDialog' accepting a first argument of type 'UIScheduler' could be found
//   private void ActivatePatient(object sender, EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'ActivatePatient' and no accessible extension method 'ActivatePatient' accepting a first argument of type 'UIScheduler' could be found
//   public void ShowPlanner(object sender, EventArgs e)  --  CS0103: The name 'IniPlannerSettings' does not exist in the current context
//   public void Planner_Changed(object sender, EventArgs e)  --  CS1061: 'SchedulerUI' does not contain a definition for 'ShowPlanner' and no accessible extension method 'ShowPlanner' accepting a first argument of type 'SchedulerUI' could be found
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Collections;
using System.Collections.Generic;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.BusinessLogic.Scheduler;
using OPUS.Data.Main;
using Infragistics.Win;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI
    {
        /// <summary>
        /// Indsætter tiderne i menuerne + det gemte udseende på selve planlæggeren
        /// </summary>
        private void IniPlannerSettings(object sender, EventArgs e)
        {
            //Find korrekt rækkehøjde og vælg den
            SetMenuRowHeightChecked(objUI.drPlanner, new EventArgs());

            //Find tidsenhed og vælg denne
            SetMenuTimeChecked(objUI.drPlanner, new EventArgs());

            //Find start- og slut-tider og vælg disse
            SetMenuStartEndTimes(objUI.drPlanner, new EventArgs());

            // These are the fallback booking font values, Arial 8 regular. The font is always
            // rebuilt at the end, even when no planner row is loaded.
            string familyFont = "Arial";
            short sizeFont = 8;
            FontStyle styleFont = FontStyle.Regular;

            //Planlæggeren
            if (objUI.drPlanner != null)
            {
                _appGrid.ShowPersonalAppBook = objUI.drPlanner.ShowEmpHours;
                this.frmScheduler.toolStripButtonPersonal.Checked = objUI.drPlanner.ShowEmpHours;
                // Colour 5 must go through GetColourToDisplay, while the switch below casts the
                // raw value. Both paths reach the default menu item for 5.
                _appGrid.ColorToDisplay = GetColourToDisplay(objUI.drPlanner.Colour);
                _appGrid.DisplayPride = objUI.drPlanner.PrideBar;
                _appGrid.ColumnBackgroundColour = (OPUSColours.BGColour)objUI.drPlanner.BGColour;

                //Gem skrifttypen i en string
                familyFont = objUI.drPlanner.FontName;
                sizeFont = objUI.drPlanner.FontSize;
                // Bold and italic can be combined: Bold is set first and Italic is OR-ed onto it.
                styleFont = FontStyle.Regular;
                if (objUI.drPlanner.FontBold)
                    styleFont = FontStyle.Bold;
                if (objUI.drPlanner.FontItalic)
                    styleFont |= FontStyle.Italic;

                // find det korrekte menupunkt og vælg det 
                this.frmScheduler.mnuColourEmployee.Checked = false;
                this.frmScheduler.mnuColourPride.Checked = false;
                this.frmScheduler.mnuColourMoney.Checked = false;
                this.frmScheduler.mnuColourPatient.Checked = false;
                this.frmScheduler.mnuColourDefault.Checked = false;
                this.frmScheduler.mnuColourDisplayPridebar.Checked = objUI.drPlanner.PrideBar;
                // The column footer is hidden by default and is turned on only for the money
                // colour mode.
                _appGrid.DisplayColumnFooter = false;
                switch ((eColorToDisplay)objUI.drPlanner.Colour)
                {
                    // Money markerer også en fods søjle i planlæggeren
                    case eColorToDisplay.ctdMoney:
                        _appGrid.DisplayColumnFooter = true;
                        this.frmScheduler.mnuColourMoney.Checked = true;
                        break;
                    case eColorToDisplay.ctdOwner:
                        this.frmScheduler.mnuColourEmployee.Checked = true;
                        break;
                    case eColorToDisplay.ctdPatient:
                        this.frmScheduler.mnuColourPatient.Checked = true;
                        break;
                    case eColorToDisplay.ctdPride:
                        this.frmScheduler.mnuColourPride.Checked = true;
                        break;
                    //Standard
                    default:
                        this.frmScheduler.mnuColourDefault.Checked = true;
                        break;
                }
            }

            _appGrid.FontBooking = new Font(familyFont, sizeFont, styleFont);

        }

        /// <summary>
        /// Finder korrekt start- og sluttid og vælg den
        /// </summary>
        private void SetMenuStartEndTimes(object sender, EventArgs e)
        {
            // Times are minutes after midnight, so the defaults are 07:00 (420) and 17:00 (1020).
            // These apply only when no planner row is passed.
            int startTime = 7 * 60;
            int endTime = 17 * 60;

            if (sender != null)
            {
                PlannerDS.PlannerRow plannerRow = (PlannerDS.PlannerRow)sender;
                startTime = plannerRow.StartTime;
                endTime = plannerRow.EndTime;
            }

            // A stored time of -1 means the time is not set. The matching start or end menu item
            // is then left as it is.
            if (startTime != -1)
            {
                bool foundIt = false;
                //find start time and set it
                foreach (ToolStripItem item in frmScheduler.cmnu.Items)
                {
                    if (item is ToolStripMenuItem)
                        if (((ToolStripMenuItem)item).Tag == (object)"Start time" &&
                            (!(item is ToolStripSeparator)))
                            foreach (ToolStripItem subItem in ((ToolStripMenuItem)item).DropDownItems)
                            {
                                // Sub-items of the start and end menus carry their time in minutes
                                // as an int Tag. Selection goes through the item's own click
                                // handler so the grid is updated the same way as a user click.
                                if (subItem is ToolStripMenuItem && (int)((ToolStripMenuItem)subItem).Tag == startTime)
                                {
                                    mnuStart_Click(subItem, e);
                                    foundIt = true;
                                    break;
                                }
                            }
                    if (foundIt)
                        break;
                }
            }

            if (endTime != -1)
            {
                //find end time and set it
                bool foundIt = false;
                foreach (ToolStripItem item in frmScheduler.cmnu.Items)
                {
                    if (item is ToolStripMenuItem)
                    {
                        if (item.Tag == (object)"End time" &&
                            (!(item is ToolStripSeparator)))
                            foreach (ToolStripItem subItem in ((ToolStripMenuItem)item).DropDownItems)
                            {
                                if (subItem is ToolStripMenuItem && (int)((ToolStripMenuItem)subItem).Tag == endTime)
                                {
                                    mnuEnd_Click(subItem, e);
                                    foundIt = true;
                                    break;
                                }
                            }
                        if (foundIt)
                            break;
                    }
                }
            }

        }

        /// <summary>
        /// Form_KeyUp
        /// </summary>
        /// <param name="sender">Sender</param>
        /// <param name="e">EventArgs</param>
        private void Form_KeyUp(object sender, KeyEventArgs e)
        {
            //**** Filter
            if (e.Modifiers.Equals(Keys.Shift))
            {
                //**** Default
                if ((e.KeyData ^ Keys.Shift) == Keys.F1)
                {
                    Colour_Click(frmScheduler.mnuColourDefault, new EventArgs());
                    e.Handled = true;
                }
                else
                    //**** Employee
                    if ((e.KeyData ^ Keys.Shift) == Keys.F2)
                    {
                        Colour_Click(frmScheduler.mnuColourEmployee, new EventArgs());
                        e.Handled = true;
                    }
                    else
                        //**** Money
                        if ((e.KeyData ^ Keys.Shift) == Keys.F3)
                        {
                            // Without money permission, Shift+F3 does nothing but is still marked
                            // handled, so the key is consumed either way.
                            if(OpusGlobal.Instance().Permission.HasAccess(Entity.Scheduler, Permission.Money))
                                Colour_Click(frmScheduler.mnuColourMoney, new EventArgs());
                            e.Handled = true;
                        }
                        else
                            //**** Patient
                            if ((e.KeyData ^ Keys.Shift) == Keys.F4)
                            {
                                Colour_Click(frmScheduler.mnuColourPatient, new EventArgs());
                                e.Handled = true;
                            }
                            else
                                //**** Display pride bar
                                if ((e.KeyData ^ Keys.Shift) == Keys.F12)
                                {
                                    Colour_Click(frmScheduler.mnuColourDisplayPridebar, new EventArgs());
                                    e.Handled = true;
                                }

            }
            else
                //**** Show calendar
                if (e.KeyData == Keys.F2)
            {
                ShowCalendar((ToolStripButton)frmScheduler.toolStripDays.Items["toolStripButtonCalendar"]);
                e.Handled = true;
            }
            else
                    //**** Vidat Idag
                    if (e.KeyData == Keys.E) //E = idag
                    {
                        //**** Optimering. Naar der er markeret tid og man vil flytte dage vhj.a. knappen idag
                        //**** haenger systemet sig tildes i et loop.
                        if (_selectedTimeSlot != null)
                        {
                            // Jumping to today is skipped while the selected slot is being edited.
                            // The Danish comment above records that the system hangs in a loop
                            // otherwise.
                            if (!_selectedTimeSlot.IsInEditMode)
                                ChangeDate(DateTime.Now, false, true);
                        }
                        else
                            ChangeDate(DateTime.Now, false, true);
                    }
                    else
                        //**** Delete (when selected)
                        if (e.KeyData == Keys.Delete)
                        {
                            // Delete acts only on a selected slot that is not in edit mode.
                            // Working hours are deleted as the grid's whole current selection,
                            // bookings one at a time.
                            if (_selectedTimeSlot != null && !_selectedTimeSlot.IsInEditMode)
                            {
                                if (_selectedTimeSlot is Booking)
                                    objUI.DeleteBooking(frmScheduler, (Booking)_selectedTimeSlot, objUI.dsSchedulerBooking, false);
                                else if (_selectedTimeSlot is WorkingHour)
                                    objUI.DeleteWorkingHour(frmScheduler, _appGrid.SelectedTimeSlots, objUI.dsWorkPeriod, true);
                                // The selection and blocking are cleared after deleting so no
                                // stale slot stays referenced.
                                _selectedTimeSlot = null;
                                _appGrid.UnSelectBooking();
                                _appGrid.ResetBlocking();
                                e.Handled = true;
                            }
                        }
            #region Shortcuts
            // Control shortcuts are checked separately from the Shift and function-key chain
            // above, so they run whatever that chain did.
            if (e.Modifiers.Equals(Keys.Control))
            {
                if ((e.KeyData ^ Keys.Control) == Keys.M) //ctrl+M
                {
                    Console.WriteLine("APPM");
                    e.Handled = true;
                }
                else if ((e.KeyData ^ Keys.Control) == Keys.L) //ctrl+L
                {
                    Console.WriteLine("APPL");
                }
            } 
            #endregion Shortcuts

        }

        /// <summary>
        /// Colour_Click
        /// </summary>
        private void Colour_Click(object sender, EventArgs e)
        {
            // The footer is reset on every colour click and is set again only when money colouring
            // is chosen.
            _appGrid.DisplayColumnFooter = false;
            if (sender == this.frmScheduler.mnuColourDisplayPridebar)
            {
                // The pride bar toggles on its own and leaves the chosen colour mode unchanged.
                _appGrid.DisplayPride = !_appGrid.DisplayPride;
                if (_appGrid.DisplayPride)
                    this.frmScheduler.mnuColourDisplayPridebar.Checked = true;
                else
                    this.frmScheduler.mnuColourDisplayPridebar.Checked = false;
            }
            else
            {
                this.frmScheduler.mnuColourEmployee.Checked = false;
                this.frmScheduler.mnuColourPride.Checked = false;
                this.frmScheduler.mnuColourMoney.Checked = false;
                this.frmScheduler.mnuColourPatient.Checked = false;
                this.frmScheduler.mnuColourDefault.Checked = false;
                if (sender == this.frmScheduler.mnuColourDefault)
                {
                    _appGrid.ColorToDisplay = eColorToDisplay.ctdDefault;
                    this.frmScheduler.mnuColourDefault.Checked = true;
                }
                else if (sender == this.frmScheduler.mnuColourEmployee)
                {
                    _appGrid.ColorToDisplay = eColorToDisplay.ctdOwner;
                    this.frmScheduler.mnuColourEmployee.Checked = true;
                }
                else if (sender == this.frmScheduler.mnuColourPride)
                {
                    _appGrid.ColorToDisplay = eColorToDisplay.ctdPride;
                    this.frmScheduler.mnuColourPride.Checked = true;
                }
                else if (sender == this.frmScheduler.mnuColourPatient)
                {
                    _appGrid.ColorToDisplay = eColorToDisplay.ctdPatient;
                    this.frmScheduler.mnuColourPatient.Checked = true;
                }
                else if (sender == this.frmScheduler.mnuColourMoney)
                {
                    _appGrid.DisplayColumnFooter = true;
                    _appGrid.ColorToDisplay = eColorToDisplay.ctdMoney;
                    this.frmScheduler.mnuColourMoney.Checked = true;
                }
            }
        }

        /// <summary>
        /// Opens the planner dialog and reloads the planners
        /// </summary>
        public void ButtonPlanner_Click(object sender, EventArgs e)
        {
            this._objUI.OpenPlannerDialog();
            // Planners are reloaded after the dialog because it may have added, renamed or removed
            // planners.
            IniPlanners();
        }

        /// <summary>
        /// ActivatePatient
        /// </summary>
        private void ActivatePatient(object sender, EventArgs e)
        {
            // The selected slot is cast to Booking, so this handler expects a booking to be
            // selected.
            objUI.ActivatePatient(sender, (Booking)_selectedTimeSlot);
            // de-select the booking
            _appGrid.UnSelectBooking();
            _appGrid.ResetBlocking();
        }

        /// <summary>
        /// ShowPlanner
        /// </summary>
        public void ShowPlanner(object sender, EventArgs e)
        {
            // The select filter is built from an int ID. If no row matches, the layout and grid
            // are left unchanged.
            DataRow[] rows = objUI.dsPlanner.Planner.Select("PlannerID = " + _objUI.plannerID.ToString());
            if (rows.Length > 0)
            {
                PlannerDS.PlannerRow drPlanner = (OPUS.Data.Scheduler.PlannerDS.PlannerRow)rows[0];
                int TimePeriod = 10;
                // This uses the same minutes-to-unit conversion as SetMenuTimeChecked: TimePeriod
                // divided by 5.
                TimePeriod = drPlanner.TimePeriod / 5;
                _objUI.timeUnit = (eTimeUnit)TimePeriod;
                IniPlannerSettings(sender, e);
                PopulateGrid(true, true, false);
            }
        }

        /// <summary>
        /// Planner_Changed
        /// </summary>
        public void Planner_Changed(object sender, EventArgs e)
        {
            // While IniCboPlanner refills the combo, _loadingData is true. Selection changes in
            // that window only notify objUI and do not reload the grid.
            if (_loadingData == false)
            {
                // The previous planner ID is kept before the selection is applied.
                _lastPlannerID = _objUI.plannerID;

                if (this.frmScheduler.toolStripComboPlanner.SelectedIndex != -1)
                {
                    CboItemOpus plannerItem = (CboItemOpus)this.frmScheduler.toolStripComboPlanner.SelectedItem;

                    // The ID is taken only if it is a key in the loaded planner rows. Otherwise
                    // SetPlanner decides which planner applies.
                    if (_plannerRows.Contains(plannerItem.ID))
                    {
                        _objUI.plannerID = plannerItem.ID;
                    }
                    else
                    {
                        this.SetPlanner();
                    }

                }
                else
                    _objUI.plannerID = 0;
                objUI.Planner_Changed();

                this.ShowPlanner(sender, e);
            }
            else
                _objUI.Planner_Changed();
        }
    }
}
