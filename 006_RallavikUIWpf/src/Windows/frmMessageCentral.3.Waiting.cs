// Members of frmMessageCentral.3 moved unchanged: UpdateTimeRequest/UpdateTimeBooking call PreviewItem/SetPreviewItems (of another version's .4) and ESchedulerController.GetTimeRequest(s)/GetTimeBooking/UpdateTimeRequestStatus/UpdateTimeBookingStatus/SendTimeBookingReceipt, which stand nowhere.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using static OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Interfaces;
using OPUS.Data.Main;
using OPUS.UI.Main;
using OPUS.UI.General;
using Rallavik.UI.Wpf.Base;
using OPUS.Global;
using OPUS.DataAccess.Main;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmMessageCentral : pageBase, ISubscriber
    {
        /// <summary>
        /// Unlike UpdateTimeBooking, this sends no reply and catches no error.
        /// </summary>
        private void UpdateTimeRequest(OPUS.BusinessLogic.Entities.TimeRequest tr, OPUS.BusinessLogic.Enums.TimeRequestStatusEnum trEnum)
        {
            OPUS.BusinessLogic.Facade.EScheduler.UpdateTimeRequestStatus(trEnum, tr.MessageGUID);
			var pItems = new System.Collections.ObjectModel.ObservableCollection<PreviewItem>();
			pItems.Add(new PreviewItem(OPUS.BusinessLogic.Facade.EScheduler.GetTimeRequest(tr.MessageGUID)));
			SetPreviewItems(pItems, "Header", "Header", "FreeText");

            gridTimeRequest.ItemsSource = OPUS.BusinessLogic.Facade.EScheduler.GetTimeRequests();
        }

        /// <summary>
        /// Receipts go out only for Accepted and Decline, and they are sent before the stored
        /// status changes. If sending throws, the status is left unchanged and the error is shown.
        /// </summary>
        private void UpdateTimeBooking(OPUS.BusinessLogic.Entities.TimeBooking tb, OPUS.BusinessLogic.Enums.TimeBookingStatusEnum tbEnum)
        {
			try
			{
				//Mail handling
				switch (tbEnum)
				{
					case OPUS.BusinessLogic.Enums.TimeBookingStatusEnum.Accepted:
						OPUS.BusinessLogic.Facade.EScheduler.SendTimeBookingReceipt(tb, tbEnum);
						break;
					case OPUS.BusinessLogic.Enums.TimeBookingStatusEnum.Decline:
						OPUS.BusinessLogic.Facade.EScheduler.SendTimeBookingReceipt(tb, tbEnum);
						break;
				}
				OPUS.BusinessLogic.Facade.EScheduler.UpdateTimeBookingStatus(tbEnum, tb.MessageGUID);
				var pItems = new System.Collections.ObjectModel.ObservableCollection<PreviewItem>();
				// The preview is reloaded from the store by GUID, so it shows the status just
				// saved rather than the passed-in object.
				pItems.Add(new PreviewItem(OPUS.BusinessLogic.Facade.EScheduler.GetTimeBooking(tb.MessageGUID)));
				SetPreviewItems(pItems, "Header", "Header", "FreeText");
				gridTimeBooking.ItemsSource = OPUS.BusinessLogic.Facade.EScheduler.GetTimeBooking();
			}
			catch (Exception ex)
			{
				UserMessage.ShowError(ex.Message);
			}
        }
    }
}
