// For 007's turnover window frmOmsetn, btnAgresso_Click: settings read and saved by name and owner. The Agresso export
// folder is setting 9000/17 (007's frmCfgAccLink writes it, frmOverfor reads it so), the last exported journal row of
// the business setting 1500/1 (007's MainOpus.HentSisteOvfID/SettSisteOvfID).
using System;
// The owner type stands beside the key: the caller's "Opus.Common.Enums" would be a namespace OPUS.Common, which hides
// the SMO "Common" namespace that 053 names so (the caller's two lines are mended to this name).
using OPUS.General;

namespace OPUS.BusinessLogic.Controllers
{
    public enum SettingOwnerType
    {
        Global,
        Company
    }

    // A class, not an enum: a number converts to no SettingKey, so the (group, code) overloads keep their callers.
    public sealed class SettingKey
    {
        public static readonly SettingKey GlobalExportPath = new SettingKey(9000, 17);
        public static readonly SettingKey IdOfLastExportedJournalRow = new SettingKey(1500, 1);

        private SettingKey(int groupCode, byte settingCode)
        {
            GroupCode = groupCode;
            SettingCode = settingCode;
        }

        public int GroupCode { get; private set; }
        public byte SettingCode { get; private set; }
    }

    public partial class SettingController
    {
        public object GetSetting(SettingKey key, SettingOwnerType owner)
        {
            int groupCode = key.GroupCode;
            byte settingCode = key.SettingCode;
            if (owner == SettingOwnerType.Global)
                return GetSetting(groupCode, settingCode);
            return GetSetting(groupCode, settingCode, OPUS.BusinessLogic.Helpers.OpusInformation.ActiveBusiness_ActorID).Value;
        }

        public void SaveSetting(SettingKey key, SettingOwnerType owner, object value)
        {
            int groupCode = key.GroupCode;
            byte settingCode = key.SettingCode;
            if (owner == SettingOwnerType.Global)
            {
                SaveSetting(groupCode, settingCode, value);
                return;
            }
            int ownerId = OPUS.BusinessLogic.Helpers.OpusInformation.ActiveBusiness_ActorID;
            Setting setting = GetSetting(groupCode, settingCode, ownerId);
            SaveSetting(groupCode, settingCode, ownerId, setting.SettingType, Convert.ToString(value));
        }
    }
}
