// For 062's Sykemelding: the setting groups of the sick-leave certificate's sending, by the group codes that 062's
// frm_Settings reads and saves for the same settings.
namespace OPUS.Global
{
    public enum SettingStructureType
    {
        // 9004, value 0: which system sends (1 Galbemex, 2 Communicate).
        LddSettings = 9004,
        // 9005: Galbemex server, port, user id, password.
        SykMeldSettings = 9005,
        // 9006: Communicate web service address, user id, password.
        CommunicateSykMeldSettings = 9006,
        // 062's cls_HELFO reads the HELFO sending group (OpusSettingGroup.HELFO) that 023's cls_HELFO reads as 9005.
        HELFO = SykMeldSettings
    }
}
