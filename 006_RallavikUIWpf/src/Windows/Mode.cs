/*
 * Unregister and UpdateStatus follow Register implicitly, taking the values 2 and 3.
 */
namespace Rallavik.UI.Wpf.Windows
{
    public enum Mode
    {
        Register = 1,
        Unregister,
        UpdateStatus
    }
}
