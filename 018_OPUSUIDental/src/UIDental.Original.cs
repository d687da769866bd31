// The initial-balance members moved unchanged out of UIDental.cs: they open 007's OPUS.Original.Service (Service.vb is left out
// of 007: it opens 36 classic forms that do not build yet) and take OPUS.Main.BalanceLoadType, an enum of the main window that
// stands nowhere (its values map to the classic Balanse form's load types, which no file names).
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
		public void OpenInitialBalance(Form mdiParent, OPUS.Main.BalanceLoadType loadType, DateTime invoiceDueDate) {
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient)) {
				(new OPUS.Original.Service()).OpenInitialBalance(mdiParent, (short)loadType, invoiceDueDate);
			}
		}

		public void OpenInitialBalance(Form mdiParent, OPUS.Main.BalanceLoadType loadType) {
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient)) {
				(new OPUS.Original.Service()).OpenInitialBalance(mdiParent, (short)loadType);
			}
		}
    }
}
