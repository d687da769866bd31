// Members of DentalClaimUI moved unchanged out of DentalClaimUI.5.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.DataAccess.Dental.TandenV8;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
    }
}
