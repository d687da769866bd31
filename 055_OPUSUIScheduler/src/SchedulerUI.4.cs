using System;
using System.Data;
using System.Drawing;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
// stands nowhere: using OPUS.UI.Main.CollectionClasses;
using OPUS.UI.Scheduler.Properties;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinEditors;

using BookingEntities = OPUS.BusinessLogic.Entities;
using BookingEnums = OPUS.BusinessLogic.Enums;
using BookingFacade = OPUS.BusinessLogic.Facade;

namespace OPUS.UI.Scheduler
{
	public partial class SchedulerUI : BaseUI
	{
		#region Event





		private void RepeatBooking(object sender, EventArgs e)
		{
			objUI.RepeatBooking(this.frmScheduler, _objUI, (Booking)_selectedTimeSlot);
		}






		#endregion Event

		private void OpenBooking(object sender, EventArgs e)
		{
			objUI.OpenBooking(this.frmScheduler, (Booking)_selectedTimeSlot, _appGrid.WorkingHours);
		}
	}
}
