/*
 * Shows four kinds of modal message box (yes/no question, error, information, warning) and returns
 * the user's choice as a DialogResult. Each box is titled with the application's product name and
 * version.
 */
using System.Windows.Forms;

namespace DagsAvslut
{
    internal static class DialogService
    {
        public static DialogResult ShowQuestion(string text)
        {
            return MessageBox.Show(text, GenerateCaption(), MessageBoxButtons.YesNo, MessageBoxIcon.Question); 
        }
        public static DialogResult ShowError(string text)
        {
            return MessageBox.Show(text, GenerateCaption(),MessageBoxButtons.OK,MessageBoxIcon.Error);
        }
        public static DialogResult ShowInformation(string text)
        {
            return MessageBox.Show(text, GenerateCaption(),MessageBoxButtons.OK,MessageBoxIcon.Information);
        }
        public static DialogResult ShowWarning(string text)
        {
            return MessageBox.Show(text, GenerateCaption(),MessageBoxButtons.OK,MessageBoxIcon.Warning);
        }

        private static string GenerateCaption()
        {
            // The caption is the product name, one space, then the version string, both read from
            // the running application.
            return string.Format("{0} {1}", Application.ProductName, Application.ProductVersion);
        }
    }
}
