// The designer statements of PatientUIBase.cs (InitializeComponent) that wire the handlers waiting in PatientUIBase.7.Waiting.cs.
using System;
using System.Windows.Forms;
using System.Data;
using OPUS.Global;
using OPUS.UI.Main.Properties;
using OPUS.Main;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Const;
using System.Threading;
using System.Linq;
using OPUS.UI.General;
using static OPUS.DataAccess.DBManager;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.UI.Main
{
    public partial class PatientUIBase : CustomerUIBase
    {
        // PatientUIBase.cs, InitializeComponent: handlers waiting in PatientUIBase.7.Waiting.cs
        private void WaitingHandlers_InitializeComponent()
        {
            this.frmPatient.PrivilixUpdate_Click += cmdPrivilixUpdate_Click;
        }
    }
}
