using System;

namespace OPUS.UI.Scheduler
{
	public partial class frmScheduler : OPUS.UI.General.frmBase
    {
        #region Translate
        public override void Translate()
        {
            try
            {
                this.Text = Properties.Resources.frmScheduler_Text;

                mnuPrivate.Text = Properties.Resources.ResText_Private;
                mnuDisplayBookingAs.Text = Properties.Resources.frmScheduler_mnuDisplayBookingAs_Text;
                mnuDisplayAsPrivate.Text = Properties.Resources.ResText_Private;
                mnuBusy.Text = Properties.Resources.frmScheduler_mnuBusy_Text;
                chkViewProviders.Text = Properties.Resources.frmScheduler_chkLstEmployee_Text;
                lblWorkingHourInfo.Text = Properties.Resources.frmScheduler_lblWorkingHourInfo_Text;
                mnuPatientArrived.Text = Properties.Resources.frmScheduler_mnuPatientArrived_Text;
                mnuPatientReadyThankYouForVisiting.Text = Properties.Resources.frmScheduler_mnuPatientReadyThankYouForVisiting_Text;
                mnuSalesOfferSms.Text = Properties.Resources.frmScheduler_mnuSalesOfferSms_Text;
                mnuInsertBooking.Text = Properties.Resources.frmScheduler_mnuInsertBooking_Text;
                mnuEditPreDef.Text = Properties.Resources.frmScheduler_mnuEditPreDef_Text;
                mnuNewBooking.Text = Properties.Resources.frmScheduler_mnuNewBooking_Text;
                mnuNewDayEvent.Text = Properties.Resources.frmScheduler_mnuNewDayEvent_Text;
                mnuToDay.Text = Properties.Resources.frmScheduler_mnuToDay_Text;
                mnuGoToDate.Text = Properties.Resources.frmScheduler_mnuGoToDate_Text + "...";
                mnuProperties.Text = Properties.Resources.frmScheduler_mnuProperties_Text;

                mnuColourDefault.Text = Properties.Resources.frmScheduler_mnuColourDefault_Text;
                mnuColourEmployee.Text = General.Properties.Resources.ResText_Employee;
                mnuColourMoney.Text = Properties.Resources.frmScheduler_mnuColourMoney_Text;
                mnuColourPatient.Text = General.Properties.Resources.ResText_Patient;
                mnuColourDisplayPridebar.Text = Properties.Resources.frmScheduler_mnuColourDisplayPride_Text;

                _resShow = General.Properties.Resources.ResText_Show;

                mnuMovePatient.Text = Properties.Resources.frmScheduler_mnuMovePatient_Text; 
                mnuMoveClinic.Text = Properties.Resources.frmScheduler_mnuMoveClinic_Text;
                mnuMoveAllPatient.Text = Properties.Resources.frmScheduler_mnuMoveAllPatient_Text;
                mnuMoveAllClinic.Text = Properties.Resources.frmScheduler_mnuMoveAllClinic_Text;
                mnuMoveIncorrect .Text = Properties.Resources.frmScheduler_mnuMoveIncorrect_Text;
                mnuMoveDay.Text = Properties.Resources.frmScheduler_mnuMoveSelectedDay_Text;
                toolStripButtonCancelMovement.Text = Properties.Resources.frmScheduler_cmdCancelMove_Text;
                
                mnuActivatePatient.Text = Properties.Resources.frmScheduler_mnuActivatePatient_Text;
                mnuOpenBooking.Text = Properties.Resources.frmScheduler_mnuOpenBooking_Text;
                mnuDelete.Text = Properties.Resources.frmScheduler_mnuDelete_Text;
                mnuPrint.Text = Properties.Resources.frmScheduler_mnuPrint_Text;
                mnuShowText.Text = Properties.Resources.frmScheduler_mnuShowText_Text;
                mnuAbsent.Text = Properties.Resources.frmScheduler_mnuAbsent_Text;

                mnuPrintAbsentee.Text = Properties.Resources.frmCancelBooking_chkAbsenteeReminder_Text;
                mnuSMSReminder.Text = Properties.Resources.frmScheduler_mnuSMSReminder_Text;
                mnuSMSDirect.Text = Properties.Resources.frmScheduler_mnuSMSDirect_Text;
                mnuEmailReminder.Text = Properties.Resources.frmScheduler_mnuEmailReminder_Text;
                mnuWorkingHourAcceptRecall.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_chkAcceptRecall_Text, @"\n");

                mnuColourPride.Text = Properties.Resources.frmScheduler_mnuColourPride_Text;

                mnuLabel.Text = Properties.Resources.frmScheduler_mnuLabel_Text; 
                mnuInsertPreBlock.Text = Properties.Resources.frmScheduler_mnuInsertPreBlock_Text;
                mnuEditPreBlock.Text = Properties.Resources.frmScheduler_mnuEditPreBlock_Text;
                mnuDeleteWorkingHour.Text = General.Properties.Resources.cmdDelete_Text;
                mnuRepeat.Text = Properties.Resources.frmScheduler_mnuRepeat_Text;
                mnuRepeatNotWeekend.Text = Properties.Resources.frmScheduler_mnuRepeatNotWeekend_Text;
                mnuMoveWorkingHour.Text = Properties.Resources.frmScheduler_mnuMoveWorkingHour_Text;
                mnuMoveDayWorkingHour.Text = Properties.Resources.frmScheduler_mnuMoveDayWorkingHour_Text;
                menuItem3.Text = Properties.Resources.frmScheduler_mnuEditPreBlock_Text;

                mnuEditViewPreblock.Text = General.Properties.Resources.cmdEdit_Text;
                mnuDeletePreblock.Text = General.Properties.Resources.cmdDelete_Text;
                mnuDeletePreblockSerie.Text = Properties.Resources.cmdDeleteSerie_Text;
                mnuPreblockMove.Text = Properties.Resources.frmScheduler_mnuPreblockMove_Text;
                mnuRepeatPreBlock.Text = Properties.Resources.frmScheduler_mnuRepeatPreBlock_Text;
                mnuRepeatBooking.Text = Properties.Resources.frmScheduler_mnuRepeatPreBlock_Text;

                mnuRegisterBooking.Text = Properties.Resources.frmScheduler_mnuRegisterBooking_Text;
                chkAcceptRecall.Text = Properties.Resources.frmScheduler_chkAcceptRecall_Text.Replace(@"\n", "\n");
                cmdRepeatWeek.Text = Properties.Resources.frmScheduler_cmdRepeatWeek_Text;
                cmdDeleteWeek.Text = Properties.Resources.frmScheduler_cmdDeleteWeek_Text;

                grpSchemaBatch.Text = Properties.Resources.frmScheduler_grpSchemaBatch_Text;
                mnuSchemaBatchRestore.Text = Properties.Resources.frmScheduler_mnuSchemaBatchRestore_Text;

                toolStripMenuItemPrintSelectedDay.Text = Properties.Resources.frmScheduler_toolStripMenuItemPrintSelectedDay_Text;
                toolStripMenuItemPrintView.Text = Properties.Resources.frmScheduler_toolStripMenuItemPrintView_Text;
                toolStripMenuItemPrintFromTo.Text = Properties.Resources.frmScheduler_toolStripMenuItemPrintFromTo_Text;

                mnuRepeatPreBlock.Text = Properties.Resources.frmScheduler_cmdRepeat_Text;
                mnuRepeatBooking.Text = Properties.Resources.frmScheduler_cmdRepeat_Text;
                mnuCommunicationTemplates.Text = Original.ProjectResources.strDocumentManagementSystem;

                chkScheduleBookings.Text = Properties.Resources.frmScheduler_chkScheduleBookings_Text;
                btnClearHistory.Text = Properties.Resources.frmBooking_chkRemove_Text;
                chkViewAllMyWorkHours.Text = Properties.Resources.frmScheduler_chkShowAllWorkingHours;
                btnPublishToWeb.Text = Properties.Resources.frmScheduler_PublishToWeb;

                toolStripButtonWeek.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_cmd7workday_Text);
                TranslateButtonWeekToolTip();

                lblPatientInfoCaption.Text = General.Properties.Resources.ResText_Patient;

                toolStripContainer1.Text = @"<toolStripContainer1>";

                toolStripButtonSetting.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonSetting_Text);
                toolStripButtonSetting.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonSetting_Text);

                toolStripButtonCalendar.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonCalendar_Text);
				toolStripButtonCalendar.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonCalendar_Text);

                toolStripButtonSchema.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonSchema_Text);
                toolStripButtonSchema.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonSchema_Text);

                toolStripButton1day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton1day_Text);
                toolStripButton1day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton1day_Text);
                toolStripButton2day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton2day_Text);
                toolStripButton2day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton2day_Text);
                toolStripButton3day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton3day_Text);
                toolStripButton3day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton3day_Text);
                toolStripButton4day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton4day_Text);
                toolStripButton4day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton4day_Text);
                toolStripButton5day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton5day_Text);
                toolStripButton5day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton5day_Text);
                toolStripButton6day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton6day_Text);
                toolStripButton6day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton6day_Text);
                toolStripButton7day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton7day_Text);
                toolStripButton7day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton7day_Text);
                toolStripButton8day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton8day_Text);
                toolStripButton8day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton8day_Text);
                toolStripButton9day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton9day_Text);
                toolStripButton9day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton9day_Text);
                toolStripButton10day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton10day_Text);
                toolStripButton10day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton10day_Text);
                toolStripButton20day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton20day_Text);
                toolStripButton20day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton20day_Text);
                toolStripButton30day.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButton30day_Text);
                toolStripButton30day.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButton30day_Text);

                toolStripButtonHideBookings.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonHideBookings_Text);
                toolStripButtonHideBookings.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonHideBookings_Text);

                toolStripButtonPrivacy.Text = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonPrivacy_Text);
                toolStripButtonPrivacy.ToolTipText = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonPrivacy_Text);

                toolStripButtonPersonal.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonPersonal_Text);
                toolStripButtonPersonal.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonPersonal_Text);

                toolStripButtonClock.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonClock_Text);
                toolStripButtonClock.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonClock_Text);

                toolStripButtonSwitchPlanner.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonSwitchPlanner_Text);
                toolStripButtonSwitchPlanner.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonSwitchPlanner_Text);

                toolStripButtonPrevMonth.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonPrevMonth_Text);
                toolStripButtonPrevMonth.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonPrevMonth_Text);
                
                toolStripButtonPrevWeek.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonPrevWeek_Text);
                toolStripButtonPrevWeek.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonPrevWeek_Text);

                toolStripButtonPrevView.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonPrevView_Text);
                toolStripButtonPrevView.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonPrevView_Text).Replace("{0} ", "");

                toolStripButtonPrevDay.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonPrevDay_Text);
                toolStripButtonPrevDay.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonPrevDay_Text);

                toolStripButtonToday.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonToday_Text);
                toolStripButtonToday.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonToday_Text);

                toolStripButtonNextDay.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonNextDay_Text);
                toolStripButtonNextDay.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonNextDay_Text);

                toolStripButtonNextView.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonNextView_Text);
                toolStripButtonNextView.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonNextView_Text).Replace("{0} ", "");

                toolStripButtonNextWeek.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonNextWeek_Text);
                toolStripButtonNextWeek.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonNextWeek_Text);

                toolStripButtonNextMonth.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonNextMonth_Text);
                toolStripButtonNextMonth.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonNextMonth_Text);

                toolStripButtonNext6Months.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonNext6Months_Text);
                toolStripButtonNext6Months.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonNext6Months_Text);

                toolStripButtonNext12Months.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonNext12Months_Text);
                toolStripButtonNext12Months.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonNext12Months_Text);

                toolStripButtonSearch.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonSearch_Text);
                toolStripButtonSearch.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonSearch_Text);

                toolStripButtonWaitingList.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonWaitingList_Text);
                toolStripButtonWaitingList.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonWaitingList_Text);

                toolStripDropDownButtonPrint.Text = General.Properties.Resources.cmdPrint_Text;
                toolStripDropDownButtonPrint.ToolTipText = General.Properties.Resources.cmdPrint_Text.Replace("&", "");

                toolStripButtonPlanner.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonPlanner_Text);
                toolStripButtonPlanner.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonPlanner_Text);

                toolStripDropDownButtonColour.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripDropDownButtonColour_Text);

                cmdProviderSetting.Text = Properties.Resources.frmScheduler_cmdPlannerEmployee_Text;
             }
            catch (Exception err)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + err.Message);
            }
        }

        public void TranslateButtonWeekToolTip()
        {
            String str = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_cmd7workday_Text);
            OPUS.General.Setting s = _objUI.groupSettings[OPUS.Main.PlannerSettings.numOfDaysDisplay];
            short v = 0;
            if (!s.IsValueEmpty)
                v = (short)s.Value;
            else
                v = (short)s.DefaultValue;

            switch (v)
            {
                case 5:
                    toolStripButtonWeek.ToolTipText = String.Format(str, Properties.Resources.frmSchedulerSetting_5Week);
                    break;
                case 6:
                    toolStripButtonWeek.ToolTipText = String.Format(str, Properties.Resources.frmSchedulerSetting_6Week);                    
                    break;
                case 7:
                    toolStripButtonWeek.ToolTipText = String.Format(str, Properties.Resources.frmSchedulerSetting_7Week);
                    break;
            }
        }
        #endregion

        #region Scheduler Size
        protected override System.Drawing.Size DefaultSize 
        {
            get
            {
                if (IsMdiChild)
                    return new System.Drawing.Size { Width = this.MdiParent.ClientSize.Width - 5, Height = this.MdiParent.ClientSize.Height - 101 };
                else
                    return base.DefaultSize;
            }
        }
        #endregion

        #region CANCEL BOOKING - PRINT ABSENTEE
        private void mnuPrintAbsentee_Click(object sender, EventArgs e)
        {
            try
            {
                PrintAbsentee(sender, e);
            }
            catch (Exception Err)
            {
                HandleError(Err);
            }

        }
        #endregion

        #region ADD EMPLOYEE TO SCHEDULER
        private void chkLstEmployee_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                Form_Refresh(this, new System.EventArgs());
            }
            catch (Exception err)
            {
                HandleError(err);
            }
        }
        #endregion

        #region PLANNER EMPLOYEE SETTING
        private void cmdProviderSetting_Click(object sender, EventArgs e)
        {
            try
            {
                ProviderSetting_Click(this, new System.EventArgs());
            }
            catch (Exception err)
            {
                HandleError(err);
            }
        }
        #endregion
    }
}
