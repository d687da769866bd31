/*
 * Dialog contract: ShowDialouge may replace the caller's MessageHeaderInfo through ref, and
 * DialogResult reports the outcome.
 */
using OPUS.BusinessLogic.Entities;

namespace Rallavik.UI.Wpf.Windows
{
    public interface ISelectRecieverDialogue
    {
        void ShowDialouge(bool to, ref MessageHeaderInfo msgHeaderInfo);
        bool? DialogResult { get; }
    }
}
