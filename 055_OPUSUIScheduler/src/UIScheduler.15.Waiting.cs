// Left out: the child allowance report of the Economic Timebook Statistics licence; its form frmChildAllowanceReport stands
// nowhere and nothing tells what it sums (the clinic's ChildAllowance rate, the children's time).
// Moved unchanged from UIScheduler.15.cs; each member with its first error:
//   public Form GetChildAllowanceReport()  --  CS0246: The type or namespace name 'frmChildAllowanceReport' could not be found (are you missing a using directive or an assembly reference?)
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.Exceptions;
// stands nowhere: using OPUS.Extensions;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
// stands nowhere: using OPUS.OPUSWebService.Customer;
// stands nowhere: using OPUS.SchedulerWebServiceV7;
using OPUS.UI;
// stands nowhere: using OPUS.UI.Forms;
using OPUS.UI.General;
using AuditTable = OPUS.Main.AuditTable;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        public Form GetChildAllowanceReport()
        {
            return new frmChildAllowanceReport();
        }
    }
}
