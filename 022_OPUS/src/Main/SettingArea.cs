// 007's Notatblokk.HentData (OPUS-1569: the note opens with its pop-up box ticked when the setting is on):
// SettingController.GetSetting(setting, area) reads setting code `setting` of group `area`. The setting is the one 070
// seeds as group 9000, code 18 ("Automatically Alert on Notes"), which 007's frmOpJour keeps as
// OtherSettings.PopupRememberNotesOnAllPatients; 9000 is the group of OtherSettings (the main window's options).
namespace OPUS.Master
{
    public enum Settings : byte
    {
        OpenPatientNotesOnPatientLoad = OPUS.Main.OtherSettings.PopupRememberNotesOnAllPatients
    }
}

namespace OPUS.Setup
{
    public enum SettingArea
    {
        MainForm = 9000
    }
}
