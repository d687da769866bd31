// The extension form of 022's Functions.IsValidEmail, as PatientUIBase.OKToSave calls it (txtEmail.Text.IsValidEmail()).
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
