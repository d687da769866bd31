// Members of DentalClaimUI moved unchanged out of DentalClaimUI.3.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI;
using OPUS.UI.Main;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Data.Main;
using System.Collections.Generic;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

    }
}
