// Written from its caller PatientUIBase.OKToSave (txtEmail.Text.IsValidEmail()): the extension form of 022's Functions.IsValidEmail.
using OPUS.General;

namespace OPUS.UI.Main
{
    internal static class EmailExtensions
    {
        internal static bool IsValidEmail(this string input)
        {
            return Functions.IsValidEmail(input);
        }
    }
}
