// For 032 UICommunication/frmCommunicationTemplate/ComTemplateMgr, 008 ctrlCommunicationEditor, 009
// OpusGlobal.PrintCommunicationDocument: the layout a communication template prints in; the members are those the
// code uses, numbered by first use (the format combo stores the number).
namespace OPUS.Main
{
    public enum CommunicationTemplateFormat
    {
        ST = 1,
        BS = 2,
        CC = 3,
        RC = 4,
        AL = 5,
        RecallCard = 6,
        RecallCards = 7,
        Standard = 8,
        PM_Format = 9,
        LetterWindowLeft = 10,
        LetterWindowRight = 11
    }
}
