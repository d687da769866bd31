using OPUS.General;
using OPUS.Main;

namespace OPUS.UI.General
{
	/// <summary>
	/// The general GUI settings (setting group 10000) that the base forms read, e.g. whether
	/// frmBase paints its gradient background. The group is read once, on first use.
	/// </summary>
	public class GUISettings
	{
		private const int GeneralGUISettingGroup = 10000;
		private GroupSetting _groupSetting;

		private GroupSetting Group
		{
			get
			{
				if (_groupSetting == null)
					_groupSetting = new OPUS.Global.OpusSetting(false).GetSettingGroup(GeneralGUISettingGroup);
				return _groupSetting;
			}
		}

		/// <summary>
		/// The "gradient backgrounds" setting.
		/// </summary>
		public bool UseGradient
		{
			get { return Group[GeneralGUISettings.GradientBackgrounds].ValueToBool(); }
		}
	}
}
