/*
 * Event handlers and helpers for the scheduler form. Most handlers pass their arguments to a form
 * method and send any exception to HandleError, so a failure does not leave the handler. Some
 * handlers disable a control, call Form_Refresh, and then enable the control again. SetPermissions
 * and CheckSMSState set which commands can be used, based on permissions and the global SMS state.
 * Dispose unsubscribes from the global RefreshSchedulerForms event before the base form is
 * disposed.
 */
namespace OPUS.UI.Scheduler
{
    using System;
    using System.Windows.Forms;

    using OPUS.Global;
    using OPUS.BusinessLogic;
    using OPUS.Data.Main;
    using OPUS.UI.Main;
    using OPUS.UI.General;
    using OPUS.Main;
    using OPUS.BusinessLogic.Controllers;

    using Infragistics.Win.UltraWinGrid;

    using log4net;

    /// <summary>
    /// Summary description for frmScheduler.
    /// </summary>
    public partial class frmScheduler : frmBase
    {
        #region Events handling

        /// <summary>
        /// Drawing is delegated to LstEmployee_DrawItem. An exception during drawing goes to
        /// HandleError instead of leaving the paint handler.
        /// </summary>
        private void chkLstEmployee_DrawItem(object sender, System.Windows.Forms.DrawListViewItemEventArgs e)
        {
            try
            {
                this.LstEmployee_DrawItem(sender, e);
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        private void chkViewProviders_Click(object sender, System.EventArgs e)
        {
            try
            {
                // The checkbox is disabled while Form_Refresh runs, so it cannot be clicked again
                // during the refresh.
                this.chkViewProviders.Enabled = false;
                this.Form_Refresh(this, new EventArgs());
                this.chkViewProviders.Enabled = true;
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        private void mnuSMSReminder_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.SendSMSReminder(sender, e);
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        private void mnuSMSDirect_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.SendSMS(sender, e);
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        private void mnuEmailReminder_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.SendEmailReminder(sender, e);
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// This toggles between two views. From SittingGraph the form switches to Scheduler, and
        /// from any other view it switches to SittingGraph. Unlike most handlers here, this one has
        /// no try/catch.
        /// </summary>
        private void chkScheduleBookings_Click(object sender, EventArgs e)
        {
            if (this.SchedulerView == eSchedulerView.SittingGraph)
            {
                this.SchedulerView = eSchedulerView.Scheduler;
            }
            else
            {
                this.SchedulerView = eSchedulerView.SittingGraph;
            }
        }

        private void mnuRepeatBooking_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.RepeatBooking(sender, e);
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        private void mnuRepeatPreBlock_Click(object sender, System.EventArgs e)
        {
            try
            {
                this.RepeatPreBlock(sender, e);
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        private void btnClearHistory_Click(object sender, EventArgs e)
        {
            // The server-side batch list for the active employee's ActorID is deleted first, then
            // the local list is cleared. If the service call throws, the list is not cleared,
            // because this handler has no try/catch.
            OpusGlobal.Instance().SchedulerWebService.DeleteSchemaBatchList(OpusGlobal.Instance().ActiveEmployee.ActorID);
            this.lstSchemaBatch.Items.Clear();
        }

        private void frmScheduler_Activated(object sender, EventArgs e)
        {
            try
            {
                // The setting is checked first; when it is false, nothing else here runs,
                // including Form_Activated. Form_Refresh runs only when _activatedFormFirstTime is
                // already true. The flag is set just after that check, so each later activation
                // with the setting on refreshes.
                if (this._objUI.groupSettings[PlannerSettings.AutoRefreshSharedPlanner].ValueToBool())
                {
                    if (_activatedFormFirstTime)
                        this.Form_Refresh(this, new EventArgs());
                    _activatedFormFirstTime = true;
                    this.Form_Activated(sender, e);
                }
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        private void mnuDeletePreblockSerie_Click(object sender, EventArgs e)
        {
            try
            {
                this.DeletePreBlockSerie(sender, e);
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        private void chkViewAllMyWorkHours_CheckedChanged(object sender, EventArgs e)
        {
            // The checkbox state is copied into _objUI before the refresh, so the new value is in
            // place when Form_Refresh runs.
            if (this.chkViewAllMyWorkHours.Checked)
            {
                this._objUI.bShowAllMyWorkHours = true;
            }
            else
            {
                this._objUI.bShowAllMyWorkHours = false;
            }

            this.chkViewAllMyWorkHours.Enabled = false;
            this.Form_Refresh(this, new EventArgs());
            this.chkViewAllMyWorkHours.Enabled = true;
        }

        private void frmScheduler_KeyDown(object sender, KeyEventArgs e)
        {

            // Only F1 is handled; other keys pass through with no action.
            if (e.KeyCode == Keys.F1)
            {
                HelpActivator.ShowHelp(this, "115");
            }

        }


        #endregion

        #region Private methods

        /// <summary>
        /// Each of the three commands is registered with the Booking entity, the Update permission
        /// and state true. ApplyPermissions comes after all the registrations so that it covers
        /// them.
        /// </summary>
        private void SetPermissions()
        {
            this.permissionProvider.SetEntity(this.cmdRepeatWeek, Entity.Booking);
            this.permissionProvider.SetPermission(this.cmdRepeatWeek, Permission.Update);
            this.permissionProvider.SetState(this.cmdRepeatWeek, true);

            this.permissionProvider.SetEntity(this.cmdDeleteWeek, Entity.Booking);
            this.permissionProvider.SetPermission(this.cmdDeleteWeek, Permission.Update);
            this.permissionProvider.SetState(this.cmdDeleteWeek, true);

            this.permissionProvider.SetEntity(this.btnClearHistory, Entity.Booking);
            this.permissionProvider.SetPermission(this.btnClearHistory, Permission.Update);
            this.permissionProvider.SetState(this.btnClearHistory, true);

            this.permissionProvider.ApplyPermissions();
        }

        internal void CheckSMSState()
        {
            try
            {
                //Check state
                if (OpusGlobal.Instance().SMSState == (OPUS.Main.SMS_State.Full))
                {
                    this.mnuSMSDirect.Enabled = OpusGlobal.Instance().Permission.HasAccess(Entity.SMS, Permission.SendAccess);
                    this.mnuSMSReminder.Enabled = OpusGlobal.Instance().Permission.HasAccess(Entity.SMS, Permission.SendAccess);
                }
                else
                {
                    // Without full SMS state, both menus stay visible but cannot be used.
                    this.mnuSMSDirect.Visible = true;
                    this.mnuSMSReminder.Visible = true;
                    this.mnuSMSDirect.Enabled = false;
                    this.mnuSMSReminder.Enabled = false;
                }
            }
            catch (Exception)
            {
                // Any exception while reading the state or the permissions leaves both SMS menus
                // disabled.
                this.mnuSMSDirect.Enabled = false;
                this.mnuSMSReminder.Enabled = false;
            }
        }



        #endregion

        #region Events handling

        private void frmScheduler_FormClosed(object sender, FormClosedEventArgs e)
        {
            // On close, the global instance is told whether this form was started from Elderix so it
            // can minimise the application to the taskbar.
            OpusGlobal.Instance().ElderixMinimizeOpusToTaskBar(this.IsStartedFromElderix);
        }

        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                if (components != null)
                    components.Dispose();

            // The unsubscribe runs whether or not disposing is true. It removes the global
            // instance's reference to this form's handler, so a later RefreshSchedulerForms event
            // does not reach a disposed form.
            OpusGlobal.Instance().RefreshSchedulerForms -= frmScheduler_RefreshSchedulerForms;

            // The base form is disposed last, after components and the event subscription are
            // released.
            base.Dispose(disposing);
        }

        private void btnPublishToWeb_Click(object sender, EventArgs e)
        {
            try
            {
                frmSchedulerPublishToWeb publishToWeb = new frmSchedulerPublishToWeb();
                // ShowDialog opens the window modally, so this handler waits until it closes.
                // Exceptions go to HandleError.
                publishToWeb.ShowDialog();
            }
            catch(Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
