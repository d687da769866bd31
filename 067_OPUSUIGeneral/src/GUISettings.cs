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
		private bool _groupRead;
		// Reset (056's Gradient item, after it saved the theme) makes every instance read the group again.
		private static int _resets;
		private int _readAt;

		public static void Reset()
		{
			_resets++;
		}

		private GroupSetting Group
		{
			get
			{
				// Read once, also when it fails (the login form paints before there is a database to read from).
				if (_readAt != _resets)
				{
					_readAt = _resets;
					_groupSetting = null;
					_groupRead = false;
				}
				if (_groupSetting == null && !_groupRead)
				{
					_groupRead = true;
					_groupSetting = new OPUS.Global.OpusSetting(false).GetSettingGroup(GeneralGUISettingGroup);
				}
				return _groupSetting;
			}
		}

		/// <summary>
		/// The "gradient backgrounds" setting.
		/// </summary>
		public bool UseGradient
		{
			get { return Group != null && Group[GeneralGUISettings.GradientBackgrounds].ValueToBool(); }
		}
	}
}
