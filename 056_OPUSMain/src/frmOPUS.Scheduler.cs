// Waits for 055's OPUS.UI.Scheduler.UIScheduler (left out of 055): the appointment book's facade and the members that use it.
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using Rallavik.DentalInfoIntegration.Server;
using Rallavik.EPrescription.Finnish;
using OPUS.Original;
using OPUS.UI.General;

namespace OPUS.Main
{
	public sealed partial class frmOPUS : OPUS.UI.General.frmBase
    {
		OPUS.UI.Scheduler.UIScheduler								_objUIScheduler;
    }
}
