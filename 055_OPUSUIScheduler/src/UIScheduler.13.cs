using System;
using System.Collections;
using System.Drawing;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing.Drawing2D;
using System.Threading;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.Data;
using System.Linq;
using OPUS.UI.Main;
using System.Threading.Tasks;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {
    }
}
