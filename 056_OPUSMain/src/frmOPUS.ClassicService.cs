// The classic screens' service object (007's OPUS.Original.Service).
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

		// Used by the menu handlers that open the classic screens: made on first use (after the login),
		// when it also starts 007's audit on its connection (IClassicService.IniAudit), so that clsAudit writes.
		private Service ClassicServiceObject
		{
			get
			{
				if (_classicServiceObject == null)
				{
					_classicServiceObject = new Service();
					_classicServiceObject.IniAudit();
				}
				return _classicServiceObject;
			}
		}
    }
}
