// Members of DentalClaimUI moved unchanged out of DentalClaimUI.4.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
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
using OPUS.DataAccess.Dental.TandenV7;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
    }
}
