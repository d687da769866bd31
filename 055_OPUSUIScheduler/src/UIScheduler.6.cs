using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Collections;
using OPUS.Global;
using OPUS.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.Data;
using OPUS.Data.Scheduler;
using OPUS.Data.Main;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {
        #region Methods


        #endregion
    }
}
