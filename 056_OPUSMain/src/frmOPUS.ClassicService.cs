// Waits for 007's OPUS.Original.Service (Service.vb is left out of 007): the classic screens' service object and the members that use it.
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
		private Service												_classicServiceObject;
    }
}
