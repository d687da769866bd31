// What the input box accepts (032's BusinessUI asks today's code through UserMessage.InputBox).
namespace OPUS.UI.General
{
    public enum BoxType
    {
        Text = 0,
        NumericOnly = 1
    }
}
