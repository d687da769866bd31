// For 032 UICommunication, 008 ctrlCommunicationEditor, 009 OpusGlobal.PrintCommunicationDocument: how a communication
// document is printed; the members are those the code uses.
namespace OPUS.Main
{
    public enum CommunicationTemplateSettings
    {
        None = 0,
        PrintTemplate = 1
    }
}
