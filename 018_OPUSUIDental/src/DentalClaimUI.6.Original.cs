// Member moved unchanged out of DentalClaimUI.6.cs: it calls 007's OPUS.Original.Service (RollBackTVR2008), whose Service.vb is left out of 007.
using System;
using System.Data;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using OPUS.Global;
using OPUS.Original;
using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.DataAccess.Dental;
using OPUS.UI.General;
using OPUS.Main;

namespace OPUS.UI.Dental
{
	public partial class UISeTVR2008 : BaseUI
    {
		public bool RollBackTVR2008AndSetP100(int SeClaimMEssageID, List<int> jrID)
		{
			try
			{
				int emplID=0;

				// The patient-100 update runs only after a successful rollback. Any exception is
				// shown to the user and yields false.
				if (new Service().RollBackTVR2008( 0, SeClaimMEssageID, emplID, 200807, false))
					return OpusGlobal.Instance().DentalWebService.SetPatient100ByJournalID(jrID);
			}
			catch (System.Exception ex)
			{
				UserMessage.ShowError(ex.Message);
				return false;
			}

			return false;
		}
    }
}
