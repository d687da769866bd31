/*
 * Contract with one method, Print, taking the text to print.
 */
namespace OPUS.UI.Main
{
    public interface IPrintReceipt
    {
        void Print(string text);
    }
}
