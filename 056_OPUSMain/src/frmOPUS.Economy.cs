// Called by the Economy menu's mnuOpusEconomy_Click and the Elderix "CheckoutDiary" function
// (frmOPUS.TimersAndElderix.cs): opens the economy module (039's cash day-book) through
// 007's Service; withCommand is true where the Elderix browser asked for it.
using System;

namespace OPUS.Main
{
	public sealed partial class frmOPUS : OPUS.UI.General.frmBase
	{
		private void OpenOpusEconomy(bool withCommand)
		{
			try
			{
				Refresh();

				ClassicServiceObject.OpenOpusEconomy(withCommand);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}
	}
}
