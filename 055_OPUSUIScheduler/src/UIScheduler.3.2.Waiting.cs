// Left out: members that wait for what stands nowhere in the build (the grid and its forms SchedulerUI/frmScheduler/frmBooking/OpusAppGrid and other screens of this part still out, 032's SMS, service members, types and enum members of other versions).
// Moved unchanged from UIScheduler.3.2.cs; each member with its first error:
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using Infragistics.Win.UltraWinEditors;
using System.Text;
using System.Data;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using System.Linq;
using OPUS.UI.Scheduler.Properties;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.Global;
using OPUS.Lists;
using OPUS.Language;
using OPUS.Logger;
using OPUS.Security;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.Security.AuthorizationLogic;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        //-------------------------------------------------------------

        //-------------------------------------------------------------

    }
}
