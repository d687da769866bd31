// Opens the initial balances through 018's UIDental.OpenInitialBalance (007's Service.OpenInitialBalance); OPUS.Main.BalanceLoadType stands in 022.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using OPUS.General;
using OPUS.Global;
using OPUS.Main.Properties;
using OPUS.UI.General;
using Infragistics.Win;
using OPUS.Data.Main;
using OPUS.UI.Main;
using System.Data;
using OPUS.UI.Scheduler;
using OPUS.Original;
using OPUS.UI.Dental;
using System.Drawing.Design;
using System.Security.Permissions;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        /// <summary>
        /// Handles the Click-event for the <c>mnuPatientsInitialBalance</c> and <c>mnuPatientsInitialBalanceLotus</c> control.
        /// </summary>
        private void OpenInitialBalance(BalanceLoadType loadType)
        {
            try
            {
                this.Refresh();

                new UIDental().OpenInitialBalance(this, loadType);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
