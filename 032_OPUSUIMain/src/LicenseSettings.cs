// The setting LicenseUI writes after a licence file is imported, under the names it uses: group 1000 (general, as frmLogin reads it); code 18 is the next free code of that group in 070's seed (1-17 are taken).
namespace OPUS.UI.Main
{
    internal enum VariableTypes
    {
        General = 1000
    }

    internal enum IDGeneralVariables : byte
    {
        LicenseImported = 18
    }
}
