// Which FM/SFM text the user chose to update the question with in frmQuestionUpdateFromSfm/frmQuestionUpdateFromFm
// (frmDialogue's QuestionUpdateFromSfm/QuestionUpdateFromFm). No SQL stores it.
namespace Rallavik.UI.Wpf.Windows
{
    public enum EPrescriptionUpdateItem
    {
        NoUpdate = 0,
        Cave = 1,
        Prescription = 2,
        // the callers' default branch: "both updates"
        Both = 3
    }
}
