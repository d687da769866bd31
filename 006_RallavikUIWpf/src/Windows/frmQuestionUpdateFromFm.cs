// Asked by frmDialogue.QuestionUpdateFromFm: the same question as frmQuestionUpdateFromSfm for the
// e-prescription (FM) texts, whose sections carry the FM markers (032 EPrescriptionNorwayFMUpdateQuestionHelper).
using OPUS.BusinessLogic.Enums;
using OPUS.UI.Main.Helper;

namespace Rallavik.UI.Wpf.Windows
{
    public class frmQuestionUpdateFromFm : frmQuestionUpdateFromSfm
    {
        protected override string GetSavedText(string savedText, FMInfo fmInfo)
        {
            return new EPrescriptionNorwayFMUpdateQuestionHelper().GetSavedFMText(savedText, fmInfo);
        }
    }
}
