using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using System.Xml.Serialization;
using OPUS.DataAccess.Dental;
using OPUS.Global;
using OPUS.General;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.UI.General;


namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
        #region Version 6


        #region UI Methods






















        



        #endregion UI Methods

        #endregion Version 6

        #region Version 7


        #region UI Methods



















        #endregion UI Methods

        #endregion Version 7
    }
}
