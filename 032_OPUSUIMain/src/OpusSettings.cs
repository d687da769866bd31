// The setting frmKIR saves after a register import (the time of the last child/adult import), under the names its call
// SaveSetting(group, code, value) uses: 070's OpusDBPredef seeds it as group 1501, code 1 ("Time for
// last import from KIR", Int64, as frmKIR saves the ticks).
namespace OPUS.UI.Main
{
    internal static class OpusSettings
    {
        internal enum Setting
        {
            SE_LASTKIRIMPORT_BRILATO = 1501
        }
    }

    internal enum SettingHandle : byte
    {
        GlobalSetting = 1
    }
}
