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

// stands nowhere: using OPUS.Shared.Utils;
using Infragistics.Win;
using OPUS.Original;
// stands nowhere: using OPUS.Original.Business.OrganizationClasses;
// stands nowhere: using OPUS.Original.Business.Carmel;
// stands nowhere: using OPUS.Original.Business.WorkClasses;
// stands nowhere: using OPUS.Original.Business.SupervisorClasses;
// stands nowhere: using ReportTest;
// stands nowhere: using ReportTdmSchedulerTest;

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


        private void mnuXmin_Click(object sender, EventArgs e)
        {
            try
            {
                if (_mnuTimeChecked != null)
                    _mnuTimeChecked.Checked = false;
                _mnuTimeChecked = (ToolStripMenuItem)sender;
                _mnuTimeChecked.Checked = true;
                // The Tag must be an eTimeUnit. The value is copied to objUI so it stays equal to
                // the grid's row time.
                _appGrid.RowTime = (eTimeUnit)((ToolStripItem)_mnuTimeChecked).Tag;
                objUI.timeUnit = _appGrid.RowTime;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }


        }

        /// <summary>
        /// Moves the check mark to the clicked start hour and applies it to the grid.
        /// </summary>
        private void mnuStart_Click(object sender, EventArgs e)
        {
            try
            {
                // Assumes a start item was checked when the menu was built.
                _mnuTimeStartChecked.Checked = false;
                _mnuTimeStartChecked = (ToolStripMenuItem)sender;
                _mnuTimeStartChecked.Checked = true;
                // The Tag holds minutes since midnight and is passed as the second argument, with
                // 0 as the first, for example 540 for "09:00".
                _appGrid.MinRow = new Time(0, (int)((ToolStripItem)_mnuTimeStartChecked).Tag);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Keeps exactly one row height item checked: the previous one is unchecked and the clicked
        /// one is checked. Its Tag must be an eRowHeight.
        /// </summary>
        private void mnuXheight_Click(object sender, EventArgs e)
        {
            try
            {
                // Null until an item has been checked, either here or by SetMenuRowHeightChecked.
                if (_mnuRowHeightChecked != null)
                    _mnuRowHeightChecked.Checked = false;
                _mnuRowHeightChecked = (ToolStripMenuItem)sender;
                _mnuRowHeightChecked.Checked = true;
                _appGrid.RowHeight = (eRowHeight)((ToolStripItem)_mnuRowHeightChecked).Tag;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        /// <summary>
        /// Fills the insert-booking menu with booking models. If setting 8003 names a model list,
        /// the menu shows that list's members in Priority order. Otherwise it falls back to every
        /// model in the table.
        /// </summary>
        private void IniInsertMenu() 
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            object bookingListID = opusGlobal.Setting.GetSetting(8003, (byte)1);

            // A null setting, "-1" or "0" means no list is chosen. Equals compares against
            // strings, so these two values match only when the setting comes back as a string.
            if (bookingListID == null || bookingListID.Equals("-1") || bookingListID.Equals("0"))
                IniInsertMenuOld();
            else
            {
                OpusMenuItem m = frmScheduler.mnuInsertBooking;
                EventHandler ev = new EventHandler(mnuPreDef_Click);
                // The list branch clears every item, including any edit item the fallback branch
                // may keep.
                m.MenuItems.Clear();                
                // List IDs are compared as strings, because the setting is an object of unknown
                // type. Ordering by Priority fixes the menu order, and a model can appear once per
                // link row.
                var s = from m2 in this.objUI.dsBookingModel.Tables["lnkBookingModelList"].AsEnumerable()
                        where m2.Field<int>("BookingModelList_ID").ToString() == bookingListID.ToString()
                        orderby m2.Field<decimal>("Priority")
                        select m2.Field<int>("BookingModel_ID");

                OptinController o =new OptinController(null);
                foreach (int i in s)
                {
                    var d = from m2 in this.objUI.dsBookingModel.Tables["BookingModel"].AsEnumerable()
                            where m2.Field<int>("BookingModelID") == i
                            select m2;
                    foreach (DataRow r in d)
                    {
                        // A model is shown only when UseInSchedular is set. A DBNull value counts
                        // as not set.
                        if (r["UseInSchedular"] != DBNull.Value && (bool)r["UseInSchedular"])
                        {
                            bool optinEnabled = o.IsOptinEnabledInBELSAVEL(OpusGlobal.Instance().ActiveBusiness.ActorID);
                            bool tilaussivu1 = (bool)r["AutoInvoice"];
                            // Auto-invoice models are shown only when opt-in is enabled for the
                            // active business. Models without auto-invoice are always shown.
                            if (!tilaussivu1 || (optinEnabled && tilaussivu1))
                            {
                                OpusMenuItem newItem = new OpusMenuItem(r["BookingModelName"].ToString(), false, ev, r["BookingModelName"].ToString(), (bool)r["AutoInvoice"]);
                                newItem.ItemData = (int)r["BookingModelID"];
                                m.MenuItems.Add(newItem);
                            }
                        }
                    }                        
                }
            }
        }

        /// <summary>
        /// Fallback filling of the insert-booking menu from every booking model, in table order.
        /// </summary>
        private void IniInsertMenuOld()
        {
            OpusMenuItem m = frmScheduler.mnuInsertBooking;

            // Walks backwards so that removing an item does not shift the indexes still to be
            // visited. Every item is removed except the "OpusEditPreDef" item, which is kept only
            // while the BookingModel table has no rows.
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
    }
}
