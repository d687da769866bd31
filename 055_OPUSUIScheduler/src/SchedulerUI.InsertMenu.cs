/*
 * Builds the scheduler's context menu and its Insert Booking and Insert Preblock submenus, and
 * handles picks from that context menu. IniMenu adds the row-height, minutes-per-row, start-time
 * and end-time choices, checks the items that match the grid's current values, and then fills both
 * insert submenus. Each insert submenu comes either from a stored model list in a link table,
 * ordered by priority, or from every row of the model table when no list ID is set. The click
 * handlers keep one checked item per group in fields and push the chosen Tag value into _appGrid.
 * EmployeeChanged and opusGlobal_RefreshSchedulerForms rebuild the insert submenus after their
 * data is reloaded.
 */
using System;
using System.Windows.Forms;
using System.Data;
using OPUS.Global;
using Infragistics.Win.UltraWinChart;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.Win.UltraWinTree;
using OPUS.UI.General;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using OPUS.UI.Scheduler.Properties;
using OPUS.BusinessLogic.Controllers;
using System.Collections.Generic;
using Infragistics.UltraChart.Data.Series;
using OPUS.UI.Main;

using Infragistics.Win;
using OPUS.Original;

namespace OPUS.UI.Scheduler
{
	/// <summary>
	/// The OPUS Scheduler UI.
	/// </summary>
	public partial class SchedulerUI : BaseUI
	{

        #region booking & preblock menu




        #endregion



        protected internal void PrintScreen()
        {
     
        }


        /// <summary>
        /// Lets the minutes-per-row items act as a radio group: it unchecks the previous item,
        /// checks the clicked one and remembers it. The item's Tag holds an eTimeUnit, which goes
        /// to _appGrid.RowTime and is then copied from the grid into objUI.timeUnit, so both hold
        /// the same value. The null check covers the first pick, when SetMenuTimeChecked found no
        /// checked item.
        /// </summary>
        private void mnuXmin_Click(object sender, EventArgs e)
        {
            try
            {
                if (_mnuTimeChecked != null)
                    _mnuTimeChecked.Checked = false;
                _mnuTimeChecked = (ToolStripMenuItem)sender;
                _mnuTimeChecked.Checked = true;
                _appGrid.RowTime = (eTimeUnit)_mnuTimeChecked.Tag;
                objUI.timeUnit = _appGrid.RowTime;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }


        }

        /// <summary>
        /// The start-time item's Tag is a minute offset from midnight in steps of 60 (0 for "00:00"
        /// up to 720 for "12:00"). It is passed as the second argument of the new Time set as
        /// _appGrid.MinRow. The previous item comes from the match IniMenu made against
        /// MinRow.ToMinutes.
        /// </summary>
        private void mnuStart_Click(object sender, EventArgs e)
        {
            try
            {
                _mnuTimeStartChecked.Checked = false;
                _mnuTimeStartChecked = (ToolStripMenuItem)sender;
                _mnuTimeStartChecked.Checked = true;
                _appGrid.MinRow = new Time(0, (int)_mnuTimeStartChecked.Tag);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same radio-group pattern as mnuXmin_Click, for the row-height submenu; the Tag holds an
        /// eRowHeight that goes straight to _appGrid.RowHeight.
        /// </summary>
        private void mnuXheight_Click(object sender, EventArgs e)
        {
            try
            {
                if (_mnuRowHeightChecked != null)
                    _mnuRowHeightChecked.Checked = false;
                _mnuRowHeightChecked = (ToolStripMenuItem)sender;
                _mnuRowHeightChecked.Checked = true;
                _appGrid.RowHeight = (eRowHeight)_mnuRowHeightChecked.Tag;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        /// <summary>
        /// A null setting, or one equal to "-1" or "0", means no booking model list is chosen, so
        /// every booking model is listed instead.
        /// </summary>
        private void IniInsertMenu() 
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            object bookingListID = opusGlobal.Setting.GetSetting(LoadComboBox.BookingModelListGroupcode, 1);

            if (bookingListID == null || bookingListID.Equals("-1") || bookingListID.Equals("0"))
                IniInsertMenuOld();
            else
            {
                OpusMenuItem m = frmScheduler.mnuInsertBooking;
                EventHandler ev = new EventHandler(mnuPreDef_Click);
                // Clearing everything here also drops any fixed edit entry; in this branch the
                // submenu holds only models from the list.
                m.MenuItems.Clear();                
                // Takes the link rows whose list ID, compared as text, matches the setting, in
                // ascending Priority, and yields their BookingModel_ID values. A model linked
                // twice in the list is added twice.
                var s = from m2 in this.objUI.dsBookingModel.Tables["lnkBookingModelList"].AsEnumerable()
                        where m2.Field<int>("BookingModelList_ID").ToString() == bookingListID.ToString()
                        orderby m2.Field<decimal>("Priority")
                        select m2.Field<int>("BookingModel_ID");

                OptinController o =new OptinController(null);
                foreach (int i in s)
                {
                    // Each linked ID is looked up in BookingModel; an ID with no row there adds
                    // nothing.
                    var d = from m2 in this.objUI.dsBookingModel.Tables["BookingModel"].AsEnumerable()
                            where m2.Field<int>("BookingModelID") == i
                            select m2;
                    foreach (DataRow r in d)
                    {
                        // A DBNull UseInSchedular counts as false, so the model is left out of the
                        // scheduler menu.
                        if (r["UseInSchedular"] != DBNull.Value && (bool)r["UseInSchedular"])
                        {
                            bool optinEnabled = o.IsOptinEnabledInBELSAVEL(OpusGlobal.Instance().ActiveBusiness.ActorID);
                            bool tilaussivu1 = (bool)r["AutoInvoice"];
                            // Models without AutoInvoice are always listed; AutoInvoice models are
                            // listed only when IsOptinEnabledInBELSAVEL returns true for the
                            // active business's ActorID. For example, AutoInvoice true with that
                            // check false leaves the model out. A DBNull AutoInvoice makes the
                            // cast throw, and the error goes to the caller.
                            if (!tilaussivu1 || (optinEnabled && tilaussivu1))
                            {
                                OpusMenuItem newItem = new OpusMenuItem(r["BookingModelName"].ToString(), false, ev, r["BookingModelName"].ToString(), (bool)r["AutoInvoice"]);
                                // mnuPreDef_Click gets the chosen model through ItemData, which
                                // holds the BookingModelID.
                                newItem.ItemData = (int)r["BookingModelID"];
                                m.MenuItems.Add(newItem);
                            }
                        }
                    }                        
                }
            }
        }

        private void IniInsertMenuOld()
        {
            OpusMenuItem m = frmScheduler.mnuInsertBooking;

            // Walks backwards so that removing an item does not shift the indexes still to be
            // visited. Items with no Tag, or any Tag other than "OpusEditPreDef", are always
            // removed. The "OpusEditPreDef" item stays only while the BookingModel table is empty,
            // so it is the only entry when there are no models.
            for (int i = m.MenuItems.Count - 1; i >= 0; i--)
            {
                OpusMenuItem c = ((OpusMenuItem)m.MenuItems[i]);
                if (c.Tag != null)
                {
                    if (c.Tag.ToString() == "OpusEditPreDef")
                    {
                        if (this.objUI.dsBookingModel.Tables["BookingModel"].Rows.Count != 0)
                            m.MenuItems.Remove(m.MenuItems[i]);
                    }
                    else
                        m.MenuItems.Remove(m.MenuItems[i]);
                }
                else
                    m.MenuItems.Remove(m.MenuItems[i]);
            }
            OptinController opController = new OptinController(null);
            EventHandler ev = new EventHandler(mnuPreDef_Click);
            // Lists the models in table row order, using the same UseInSchedular and AutoInvoice
            // rules as the list-based path.
            foreach (System.Data.DataRow r in
                this.objUI.dsBookingModel.Tables["BookingModel"].Rows)
            {
                if(r["UseInSchedular"] != DBNull.Value && (bool)r["UseInSchedular"])
                {
                    bool optinEnabled = opController.IsOptinEnabledInBELSAVEL(OpusGlobal.Instance().ActiveBusiness.ActorID);
                    bool tilaussivu1 = (bool)r["AutoInvoice"];
                    if (!tilaussivu1 || (optinEnabled && tilaussivu1))
                    {
                        OpusMenuItem newItem = new OpusMenuItem(r["BookingModelName"].ToString(), false, ev, r["BookingModelName"].ToString(), (bool)r["AutoInvoice"]);
                        newItem.ItemData = (int)r["BookingModelID"];
                        m.MenuItems.Add(newItem);
                    }
                }
            }
        }

        /// <summary>
        /// Appends to frmScheduler.cmnu in this order: row-height submenu, separator, four
        /// minutes-per-row items, separator, start-time submenu, end-time submenu. Each group
        /// shares one handler, and each item's Tag carries the value that handler applies.
        /// </summary>
        private void IniMenu()
        {
            try
            {
                EventHandler rowHeight = new EventHandler(this.mnuXheight_Click);
                ToolStripMenuItem curr = new ToolStripMenuItem(_resRowHeight);
                curr.Tag = "Rowheight";
                // "Auto" goes first, then a separator, then heights 1 to 10 labelled with the
                // localized row-height text.
                ToolStripMenuItem mnu = new ToolStripMenuItem(GetString("ResText_Auto", "Auto"), null, rowHeight);
                mnu.Tag = eRowHeight.heightAuto;
                curr.DropDownItems.Add(mnu);
                curr.DropDownItems.Add(new ToolStripSeparator());
                mnu = new ToolStripMenuItem(_resRowHeight + " 1", null, rowHeight);
                mnu.Tag = eRowHeight.height1;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem(_resRowHeight + " 2", null, rowHeight);
                mnu.Tag = eRowHeight.height2;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem(_resRowHeight + " 3", null, rowHeight);
                mnu.Tag = eRowHeight.height3;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem(_resRowHeight + " 4", null, rowHeight);
                mnu.Tag = eRowHeight.height4;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem(_resRowHeight + " 5", null, rowHeight);
                mnu.Tag = eRowHeight.height5;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem(_resRowHeight + " 6", null, rowHeight);
                mnu.Tag = eRowHeight.height6;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem(_resRowHeight + " 7", null, rowHeight);
                mnu.Tag = eRowHeight.height7;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem(_resRowHeight + " 8", null, rowHeight);
                mnu.Tag = eRowHeight.height8;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem(_resRowHeight + " 9", null, rowHeight);
                mnu.Tag = eRowHeight.height9;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem(_resRowHeight + " 10", null, rowHeight);
                mnu.Tag = eRowHeight.height10;
                curr.DropDownItems.Add(mnu);
                frmScheduler.cmnu.Items.Add(curr);
                // Runs only after the submenu is in cmnu, so the item matching the grid's current
                // height can be found and checked.
                SetMenuRowHeightChecked(null, new EventArgs());
                frmScheduler.cmnu.Items.Add(new ToolStripSeparator());

                EventHandler minutes = new EventHandler(this.mnuXmin_Click);
                // These four items sit directly in cmnu rather than in a submenu; their labels
                // prefix the minute count to the localized text.
                mnu = new ToolStripMenuItem("5 " + _resMinutesPerRow, null, minutes);
                mnu.Tag = eTimeUnit.minutes05;
                frmScheduler.cmnu.Items.Add(mnu);
                mnu = new ToolStripMenuItem("10 " + _resMinutesPerRow, null, minutes);
                mnu.Tag = eTimeUnit.minutes10;
                frmScheduler.cmnu.Items.Add(mnu);
                mnu = new ToolStripMenuItem("15 " + _resMinutesPerRow, null, minutes);
                mnu.Tag = eTimeUnit.minutes15;
                frmScheduler.cmnu.Items.Add(mnu);
			    mnu = new ToolStripMenuItem("30 " + _resMinutesPerRow, null, minutes);
                mnu.Tag = eTimeUnit.minutes30;
                frmScheduler.cmnu.Items.Add(mnu);
            
                // Checks the item for the current time unit, like the row-height call above.
                SetMenuTimeChecked(null, new EventArgs());
                frmScheduler.cmnu.Items.Add(new ToolStripSeparator());

                EventHandler start = new EventHandler(this.mnuStart_Click);
                curr = new ToolStripMenuItem(_resStartTime);
                curr.Tag = "Start time";
                // Tags are minutes from midnight: the label's hour times 60, so "09:00" carries
                // 540.
                mnu = new ToolStripMenuItem("00:00", null, start);
                mnu.Tag = 0;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("01:00", null, start);
                mnu.Tag = 60;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("02:00", null, start);
                mnu.Tag = 120;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("03:00", null, start);
                mnu.Tag = 180;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("04:00", null, start);
                mnu.Tag = 240;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("05:00", null, start);
                mnu.Tag = 300;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("06:00", null, start);
                mnu.Tag = 360;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("07:00", null, start);
                mnu.Tag = 420;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("08:00", null, start);
                mnu.Tag = 480;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("09:00", null, start);
                mnu.Tag = 540;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("10:00", null, start);
                mnu.Tag = 600;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("11:00", null, start);
                mnu.Tag = 660;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("12:00", null, start);
                mnu.Tag = 720;
                curr.DropDownItems.Add(mnu);
                frmScheduler.cmnu.Items.Add(curr);

                // Checks the start item whose Tag equals the grid's MinRow in minutes and records
                // it for mnuStart_Click. For example, MinRow 08:00 gives 480 and checks "08:00". A
                // MinRow outside 0 to 720 or not on a whole hour matches nothing, and
                // _mnuTimeStartChecked keeps its previous value.
                foreach(ToolStripMenuItem item in curr.DropDownItems)
                {
                    if(item.GetType() == typeof(ToolStripMenuItem))
                    {
                        int itemTags = (int)item.Tag;
                        if(itemTags == _appGrid.MinRow.ToMinutes)
                        {
                            _mnuTimeStartChecked = item;
                            item.Checked = true;
                        }
                    }
                }

                EventHandler end = new EventHandler(this.mnuEnd_Click);
                curr = new ToolStripMenuItem(_resEndTime);
                curr.Tag = "End time";
                // End choices run from "13:00" (780) to "24:00" (1440). They do not overlap the
                // start choices, so a start picked from this menu always comes before an end
                // picked from it.
                mnu = new ToolStripMenuItem("13:00", null, end);
                mnu.Tag = 780;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("14:00", null, end);
                mnu.Tag = 840;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("15:00", null, end);
                mnu.Tag = 900;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("16:00", null, end);
                mnu.Tag = 960;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("17:00", null, end);
                mnu.Tag = 1020;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("18:00", null, end);
                mnu.Tag = 1080;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("19:00", null, end);
                mnu.Tag = 1140;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("20:00", null, end);
                mnu.Tag = 1200;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("21:00", null, end);
                mnu.Tag = 1260;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("22:00", null, end);
                mnu.Tag = 1320;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("23:00", null, end);
                mnu.Tag = 1380;
                curr.DropDownItems.Add(mnu);
                mnu = new ToolStripMenuItem("24:00", null, end);
                mnu.Tag = 1440;
                curr.DropDownItems.Add(mnu);
                frmScheduler.cmnu.Items.Add(curr);

                // Same matching as the start menu, against MaxRow, recording the item in
                // _mnuTimeEndChecked for mnuEnd_Click.
                foreach (ToolStripMenuItem item in curr.DropDownItems)
                {
                    if (item.GetType() == typeof(ToolStripMenuItem))
                    {
                        int itemTags = (int)item.Tag;
                        if (itemTags == _appGrid.MaxRow.ToMinutes)
                        {
                            _mnuTimeEndChecked = item;
                            item.Checked = true;
                        }
                    }
                }

                // Both insert submenus are filled last, so a failure while building them leaves
                // the view choices above already in cmnu; the catch below reports it.
                IniInsertMenu();
                IniInsertMenuPreblock();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Preblock version of IniInsertMenuOld: it keeps the "OpusEditPreblock" item only while
        /// PreblockModel is empty and then adds one item per PreblockModel row in table order, with
        /// no UseInSchedular or AutoInvoice filter.
        /// </summary>
        private void IniInsertMenuPreblockOld()
        {
            OpusMenuItem m = frmScheduler.mnuInsertPreBlock;

            for (int i = m.MenuItems.Count - 1; i >= 0; i--)
            {
                OpusMenuItem c = ((OpusMenuItem)m.MenuItems[i]);
                if (c.Tag != null)
                {
                    if (c.Tag.ToString() == "OpusEditPreblock")
                    {
                        if (this.objUI.dsPreblockModel.Tables["PreblockModel"].Rows.Count != 0)
                            m.MenuItems.Remove(m.MenuItems[i]);
                    }
                    else
                        m.MenuItems.Remove(m.MenuItems[i]);
                }
                else
                    m.MenuItems.Remove(m.MenuItems[i]);
            }
            EventHandler ev = new EventHandler(mnuPreBlock_Click);
            foreach (System.Data.DataRow r in
                this.objUI.dsPreblockModel.Tables["PreblockModel"].Rows)
            {
                OpusMenuItem newItem = new OpusMenuItem(r["Name"].ToString(), false, ev, r["Name"].ToString(), false);
                // PreblockType is parsed from its text form. Type 7 items are enabled only when
                // hasPermissionToEditPreblock is true; other types keep the enabled state
                // OpusMenuItem gives them.
                if (int.Parse((r["PreblockType"]).ToString()) == 7)
                    newItem.Enabled = this.hasPermissionToEditPreblock; 
                newItem.ItemData = (int)r["PreblockModelID"];
                m.MenuItems.Add(newItem);
            }
            // The count includes a kept edit item, so the separator stays visible even when the
            // only entry is "OpusEditPreblock".
            if (m.MenuItems.Count > 0)
                frmScheduler.mnuSeparatorPreBlock.Visible = true;
            else
                frmScheduler.mnuSeparatorPreBlock.Visible = false;
        }

        /// <summary>
        /// Picks between the stored preblock model list and the full model table, using the same
        /// null, "-1" and "0" rule as IniInsertMenu for booking models.
        /// </summary>
        private void IniInsertMenuPreblock()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            object preBlockListID = opusGlobal.Setting.GetSetting(LoadComboBox.PreblockmodellistGroupcode, 1);

            if (preBlockListID == null || preBlockListID.Equals("-1") || preBlockListID.Equals("0"))
                IniInsertMenuPreblockOld();
            else
            {
                OpusMenuItem m = frmScheduler.mnuInsertPreBlock;
                EventHandler ev = new EventHandler(mnuPreBlock_Click);
                m.MenuItems.Clear();
                // Link rows for the chosen list, in ascending Priority, give the PreblockModel_ID
                // values; each ID is then looked up in PreblockModel, and an unknown ID adds
                // nothing.
                var s = from m2 in this.objUI.dsPreblockModel.Tables["lnkPreblockModelList"].AsEnumerable()
                        where m2.Field<int>("PreblockModelList_ID").ToString() == preBlockListID.ToString()
                        orderby m2.Field<decimal>("Priority")
                        select m2.Field<int>("PreblockModel_ID");
                foreach (int i in s)
                {
                    var d = from m2 in this.objUI.dsPreblockModel.Tables["PreblockModel"].AsEnumerable()
                            where m2.Field<int>("PreblockModelID") == i
                            select m2;
                    foreach (DataRow r in d)
                    {
                        OpusMenuItem newItem = new OpusMenuItem(r["Name"].ToString(), false, ev, r["Name"].ToString(), false);
                        // The same type-7 permission rule as in IniInsertMenuPreblockOld, so the
                        // two paths enable items the same way.
                        if (int.Parse(r["PreblockType"].ToString()) == 7)   
                             newItem.Enabled = this.hasPermissionToEditPreblock;
                        newItem.ItemData = (int)r["PreblockModelID"];
                        m.MenuItems.Add(newItem);
                     
                    }
                }
                    // The menu was cleared above, so the separator shows only when at least one
                    // listed model was found.
                    if (m.MenuItems.Count > 0)
                        frmScheduler.mnuSeparatorPreBlock.Visible = true;
                    else
                        frmScheduler.mnuSeparatorPreBlock.Visible = false;
            }
        }

        /// <summary>
        /// Runs in this order: _objUI.Planner_Changed, a grid repopulate, both insert menus rebuilt
        /// from the objUI datasets, then employees, schema batch and last work period info. Any
        /// exception stops the rest of the sequence and goes to HandleError.
        /// </summary>
        private void EmployeeChanged(object sender, EventArgs e)
        {
            try
            {
                _objUI.Planner_Changed();
                PopulateGrid(true, true, false);
                IniInsertMenu();
                this.IniInsertMenuPreblock();
                LoadEmployees();
                LoadSchemaBatch();
				SetLastWorkPeriodInfo();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        /// <summary>
        /// Reacts to the global refresh event. Planners are reloaded only when the sender is a
        /// frmPlanner. A checked schema button gets PerformClick, which raises its Click handler.
        /// Permissions, scheduler settings and the dynamic booking and preblock models are loaded
        /// before the insert menus are rebuilt, so the menus are built from the data those calls
        /// just loaded. RefreshForm runs last.
        /// </summary>
        private void opusGlobal_RefreshSchedulerForms(object sender, EventArgs e)
        {
            try
            {
                if (sender is OPUS.UI.Main.frmPlanner)
                {
                    IniPlanners();
                }
                if (frmScheduler.toolStripButtonSchema.Checked)
                {
                    // PerformClick goes through the button's normal Click handling instead of only
                    // changing its Checked state.
                    frmScheduler.toolStripButtonSchema.PerformClick();
                }
                SetPermissions(OpusGlobal.Instance());
                _objUI.GetSchedulerSettings();
                // These two calls come before IniInsertMenu and IniInsertMenuPreblock so that both
                // menus are built from the datasets as those calls leave them.
                _objUI.GetBookingModelDynamic();
                _objUI.GetPreblockModelDynamic();
                IniInsertMenu();
                this.IniInsertMenuPreblock();
                frmScheduler.CheckSMSState();
                RefreshForm(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
