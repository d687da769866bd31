// The repairs of the login's database that 032 frmRepairDatabase and the login form's repairs call,
// over MSSQLDM's RepairViews/RepairSP/RepairSF/RepairDB. The plain-text ones set the SkipEncryption switches that
// OpusView, OpusSP and OpusFunction read (nothing set them), so the objects are created without WITH ENCRYPTION.
using System;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
	public partial class DBManager
	{
		#region Repair

		/// <summary>
		/// The data manager of the login's database at the version it stands at.
		/// </summary>
		private MSSQLDM RepairDM()
		{
			return CreateDM(GetDataDBVersion(Fetcher().GetCurrentDBVer()));
		}

		public bool RepairViews(ProgressBar pBar)
		{
			return RepairDM().RepairViews(pBar);
		}

		public bool RepairSP(ProgressBar pBar)
		{
			return RepairDM().RepairSP(pBar);
		}

		/// <summary>
		/// Functions, stored procedures and views.
		/// </summary>
		public bool RepairDB(ProgressBar pBar)
		{
			DataDBVersion version = GetDataDBVersion(Fetcher().GetCurrentDBVer());
			return CreateDM(version).RepairDB(version, pBar);
		}

		public bool RepairViewsPlainText(ProgressBar pBar)
		{
			return WithoutEncryption(() => RepairViews(pBar));
		}

		public bool RepairSPPlainText(ProgressBar pBar)
		{
			return WithoutEncryption(() => RepairSP(pBar));
		}

		public bool RepairSFPlainText(ProgressBar pBar)
		{
			return WithoutEncryption(() => RepairDM().RepairSF(pBar));
		}

		private static bool WithoutEncryption(Func<bool> repair)
		{
			OpusView.SkipEncryption = true;
			OpusSP.SkipEncryption = true;
			OpusFunction.SkipEncryption = true;
			try
			{
				return repair();
			}
			finally
			{
				OpusView.SkipEncryption = false;
				OpusSP.SkipEncryption = false;
				OpusFunction.SkipEncryption = false;
			}
		}

		#endregion
	}
}
