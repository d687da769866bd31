// The setting frmKIR saves after a register import (the time of the last child/adult import), under the names it uses,
// written from its call SaveSetting(group, code, value): no file gives them, so the group is the next free group of
// 070's seed (16000; 15000 is the last taken) and the code the first of a group (1).
namespace OPUS.UI.Main
{
    internal static class OpusSettings
    {
        internal enum Setting
        {
            SE_LASTKIRIMPORT_BRILATO = 16000
        }
    }

    internal enum SettingHandle : byte
    {
        GlobalSetting = 1
    }
}
