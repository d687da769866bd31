#region

using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

#endregion

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

        #region Methods
















































        #endregion
    }
}
