// Read by frmPatientSettings, which hands these to OpusSetting.GetSetting/SaveSetting(int, byte, ..): the patient
// settings group and codes as 070's OpusDBPredef seeds them (group 9000: code 1 "Show age - Patient",
// 3 "Automatic century - Patient", 15 "Warning no complete SSN - Patient").
namespace OPUS.UI.Main
{
    internal static class opusSettingGroup
    {
        public const int Patient = 9000;
    }

    internal static class opusPatientSetting
    {
        public const byte ShowPatientAge = 1;
        public const byte AutomaticCentury = 3;
        public const byte WarnIfNotCompleteSSN = 15;
    }
}
