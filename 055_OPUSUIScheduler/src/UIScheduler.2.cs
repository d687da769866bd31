#region Using Directives

using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.ServiceModel;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;

using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Properties;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.Global;
using OPUS.Original.Controls;
// stands nowhere: using OPUS.Original.UserControls;
// stands nowhere: using OPUS.ProdLogger.BusinessLogic;
// stands nowhere: using OPUS.ProdLogger.BusinessLogic.Scheduler;
// stands nowhere: using OPUS.ProdLogger.BusinessLogic.Scheduler.DragAndDrop;
// stands nowhere: using OPUS.ProdLogger.BusinessLogic.Scheduler.DragAndDrop.TimeStructures;
// stands nowhere: using OPUS.ProdLogger.BusinessLogic.Scheduler.Arguments;



using Main = OPUS.Main;

using log4net;
#endregion

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {
    }
}
