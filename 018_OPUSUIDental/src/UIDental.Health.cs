// The member of UIDental that prints the health history through frmHealth (Health/).
using System;
using System.Collections;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.Dental.Health;

namespace OPUS.UI.Dental
{
	public partial class UIDental : UI.General.BaseUI
    {
		public void PrintHealthHistoryByPatientID(int actorID)
		{
            frmHealth frm = new frmHealth(actorID);
            // Prints the history without showing the form.
            frm.printAll();
		}
    }
}
