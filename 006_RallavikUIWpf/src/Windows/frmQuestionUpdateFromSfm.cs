// Asked by frmDialogue.QuestionUpdateFromSfm: which SFM text (cave, prescription or both) replaces the section saved in
// the question, when they differ. A window of four buttons, built in code.
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic.Enums;
using OPUS.UI.Main.Helper;

namespace Rallavik.UI.Wpf.Windows
{
    public class frmQuestionUpdateFromSfm : Window
    {
        private readonly Button btnCave = new Button { Content = "Cave" };
        private readonly Button btnPrescription = new Button { Content = "Prescription" };
        private readonly Button btnBoth = new Button { Content = "Both" };
        private readonly Button btnNoUpdate = new Button { Content = "No update", IsCancel = true };

        public frmQuestionUpdateFromSfm()
        {
            SizeToContent = SizeToContent.WidthAndHeight;
            WindowStartupLocation = WindowStartupLocation.CenterOwner;
            var panel = new StackPanel { Orientation = Orientation.Horizontal, Margin = new Thickness(8) };
            foreach (var item in new[] { btnCave, btnPrescription, btnBoth, btnNoUpdate })
            {
                item.MinWidth = 75;
                item.Margin = new Thickness(2);
                panel.Children.Add(item);
            }
            btnCave.Click += (s, e) => Choose(EPrescriptionUpdateItem.Cave);
            btnPrescription.Click += (s, e) => Choose(EPrescriptionUpdateItem.Prescription);
            btnBoth.Click += (s, e) => Choose(EPrescriptionUpdateItem.Both);
            btnNoUpdate.Click += (s, e) => Choose(EPrescriptionUpdateItem.NoUpdate);
            Content = panel;
        }

        /// <summary>The user's choice; closing the window leaves NoUpdate.</summary>
        public EPrescriptionUpdateItem Result { get; private set; }

        /// <summary>Only a text that differs can be chosen; both only when both differ.</summary>
        public void EnableButtons(bool caveDiffers, bool prescriptionDiffers)
        {
            btnCave.IsEnabled = caveDiffers;
            btnPrescription.IsEnabled = prescriptionDiffers;
            btnBoth.IsEnabled = caveDiffers && prescriptionDiffers;
        }

        /// <summary>
        /// True when fmText differs from the section of savedText marked for fmInfo; a text without that section
        /// holds none (empty).
        /// </summary>
        public bool HasDifferenceInFMText(string fmText, string savedText, FMInfo fmInfo)
        {
            var saved = savedText ?? "";
            var section = GetSavedText(saved, fmInfo);
            if (section == saved) section = "";
            return (fmText ?? "").Trim() != section.Trim();
        }

        protected virtual string GetSavedText(string savedText, FMInfo fmInfo)
        {
            return new SFMUpdateQuestionHelper().GetSavedText(savedText, fmInfo);
        }

        private void Choose(EPrescriptionUpdateItem result)
        {
            Result = result;
            Close();
        }
    }
}
