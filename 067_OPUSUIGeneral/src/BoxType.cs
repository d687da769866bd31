// Written from its caller (032's BusinessUI: today's code, asked through UserMessage.InputBox): what the input box accepts.
namespace OPUS.UI.General
{
    public enum BoxType
    {
        Text = 0,
        NumericOnly = 1
    }
}
