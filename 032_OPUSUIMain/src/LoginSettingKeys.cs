namespace OPUS.UI.Main
{
    // Setting codes that the login and the password rules read; the values are those of the seed data (070
    // OpusDBPredef.Setting: table Setting).

    /// <summary>Codes of setting group 9000 (system) that PasswordValidator reads.</summary>
    internal enum settingKey : byte
    {
        RequireStrongPassword = 5,
        PasswordsExpire = 7,
        ChangePassPeriodEnabled = 24,
        ChangePassPeriodDays = 25
    }

    /// <summary>Setting groups that frmLogin reads.</summary>
    internal enum SettingArea
    {
        General = 1000
    }

    /// <summary>Codes of setting group 1000 (general) that frmLogin reads and writes.</summary>
    internal enum GeneralSetting : byte
    {
        EconomyType = 5,
        Norway_StandardIHHT_UpdateNorwegianCodesOnLogin = 11
    }
}
