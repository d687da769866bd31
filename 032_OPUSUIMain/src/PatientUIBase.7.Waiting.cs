// Moved unchanged from PatientUIBase.7.cs; waits for the register update UpdatePatientFromPRIVILIX (cmdPrivilixUpdate_Click,
// PatientUIBase.2.Waiting.cs).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.Windows.Forms;
using Rallavik.EPrescription.Finnish;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Enums;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Components;
using OPUS.UI.General;
using OPUS.UI.Components;
using System.Linq;

namespace OPUS.UI.Main
{
	public partial class PatientUIBase : CustomerUIBase
    {
		private void cmdPrivilixUpdate_Click(object sender,EventArgs e)
		{
			if (!_loadingData)
			{
				_dirty = true;
				if (bmActor.Position >= 0)
				{
					if(Convert.ToBoolean(((DataRowView)bmActor.Current)["PRIVILIXImport"])==false)
					{
						UpdatePatientFromPRIVILIX(_dsUpdatePasient);
					}
					else
					{
						UserMessage.ShowInformation("Pasient satt inaktiv til å oppdatere fra Folkeregisteret!");
					}
				}
			}
		}
    }
}
