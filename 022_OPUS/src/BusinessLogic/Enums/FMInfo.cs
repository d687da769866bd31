// For 032 Helper/SFMUpdateQuestionHelper, EPrescriptionNorwayFMUpdateQuestionHelper, 006 DialogueUIController,
// frmDialogue: which section of FM/SFM text a free-text field holds. No SQL stores it; the numbering follows first
// use.
namespace OPUS.BusinessLogic.Enums
{
    public enum FMInfo
    {
        Prescription = 1,
        Cave = 2,
        // the prescription list section: the helpers mark Prescription with the "Lib" markers, and the dialogue adds
        // the prescription text (GetFmLibText) under this name
        Lib = Prescription
    }
}
