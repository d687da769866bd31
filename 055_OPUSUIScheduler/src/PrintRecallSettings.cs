// The recall card settings of frmPrintRecallCard as one
// value, read and saved by the form under SettingGroup.PrintRecallCard (070's group 13000, seeded as rows 391-399) with
// the codes of 022's enum OPUS.Main.PrintRecallSettings, which holds the name in OPUS.Main: so this one stands in the
// form's own namespace. A value type: the form fills its field without creating it.
namespace OPUS.UI.Scheduler
{
    public struct PrintRecallSettings
    {
        public bool IgnorePatientsRecallSetting;        // code 0, CheckRecallSetting ("Check recall settings")
        public bool CardAlways;                         // code 1
        public bool SMSAlways;                          // code 2
        public bool EmailAlways;                        // code 3
        public bool SMSFirst_UseEmailFallback;          // code 4, SMS2DeliveryFailed
        public bool SMSFirst_UseCallingCardFallback;    // code 5, SMS3DeliveryFailed
        public bool EmailFirst_UseSmsFallback;          // code 6, Email2DeliveryFailed
        public bool EmailFirst_UseCallingCardFallback;  // code 7, Email3DeliveryFailed
        public string CommunicationTemplate;            // code 8, the chosen letter template's guid
    }
}
