using System;
using System.Collections.Generic;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;

using OPUS.Global;
using OPUS.Main;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using System.Windows.Forms;

using log4net;
using log4net.Repository;
using log4net.Config;

namespace OPUS.UI.Scheduler
{
	public partial class UIScheduler : BaseUI
	{
	}


}
