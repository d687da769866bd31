using System;
using System.Windows.Forms;

namespace Rallavik.EPrescription.Finnish
{
    /// <summary>
    /// Used to show information to the end-user
    /// </summary>
    internal static class DialogService
    {
        /// <summary>
        /// Shows message box containing yes/no buttons
        /// </summary>
        /// <param name="text">The text to show in dialog</param>
        /// <returns>Result of dialog</returns>
        public static DialogResult ShowQuestion(String text)
        {
            // The dialog has no Cancel button, so the result is only Yes or No.
            return MessageBox.Show(text, GenerateCaption(), MessageBoxButtons.YesNo, MessageBoxIcon.Question);
        }

        /// <summary>
        /// Shows message box containing an error
        /// </summary>
        /// <param name="text">The error text to show</param>
        /// <returns>Result of dialog</returns>
        public static DialogResult ShowError(string text)
        {
            return MessageBox.Show(text, GenerateCaption(), MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        /// <summary>
        /// Shows message box containing informational text
        /// </summary>
        /// <param name="text">The text to show</param>
        /// <returns>Result of dialog</returns>
        public static DialogResult ShowInformation(String text)
        {
            return MessageBox.Show(text, GenerateCaption(), MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        /// <summary>
        /// Shows message box containing warning information to user
        /// </summary>
        /// <param name="text">The warning message to show</param>
        /// <returns>Result of dialog</returns>
        internal static DialogResult ShowWarning(String text)
        {
            return MessageBox.Show(text, GenerateCaption(), MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }

        /// <summary>
        /// Helper method to generate a caption string.
        /// </summary>
        /// <returns>A string consisting of product name and version</returns>
        private static string GenerateCaption()
        {
            return string.Format("{0} {1}", Application.ProductName, Application.ProductVersion);
        }
    }
}
