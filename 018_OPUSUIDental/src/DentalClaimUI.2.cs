using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using SystemGlobal = OPUS.Global.OpusGlobal;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {






































































    }

}
