// Left out with the members it calls: the subscriptions of the handlers that still wait (each in a
// SchedulerUI.N.Waiting.cs piece, see the project file); WireForm (SchedulerUI.Written.cs) takes each as it builds.
using System;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI : BaseUI
    {
        /// <summary>The rest of WireForm: the form's events whose handlers wait, and the facade's and OpusGlobal's events.</summary>
        private void WireFormWaiting()
        {
            frmScheduler f = frmScheduler;
            f.ToolBar_ButtonClick += ToolBar_ButtonClick;
            f.RepeatPreBlock += RepeatPreBlock;
            f.OpenNewBooking += OpenNewBooking;
            f.ButtonPlanner_Click += ButtonPlanner_Click;
            f.ActivatePatient += ActivatePatient;
            f.GridSelectionChanged += GridSelectionChanged;
            f.DoubleClickInGridArea += DoubleClickInGridArea;
            f.CreateOrDeleteThankYouForVisitingSms += CreateOrDeleteThankYouForVisitingSms;
            f.EditPreDef += EditPreDef_Click;
            f.PrintAbsentee += PrintAbsentee;
            f.SearchFreeBlock += SearchFreeBlock;
            f.ProviderSetting_Click += cmdProviderSetting_Click;
            f.WaitingList_InitializeRow += gridWaitingList_InitializeRow;
            f.WaitingList_MouseDown += gridWaitingList_MouseDown;
            f.RepeatWeek += cmdRepeatWeek;
            f.DeleteWeek += cmdDeleteWeek;
            f.SendSMSReminder += mnuSendSMSReminder_Click;
            f.SendSMS += mnuSendSMS_Click;
            OpusGlobal.Instance().ActiveCustomerChanged += ActorChanged;
            OpusGlobal.Instance().RefreshSchedulerForms += opusGlobal_RefreshSchedulerForms;
            frmScheduler.Closed += delegate
            {
                OpusGlobal.Instance().ActiveCustomerChanged -= ActorChanged;
                OpusGlobal.Instance().RefreshSchedulerForms -= opusGlobal_RefreshSchedulerForms;
            };
        }
    }
}
