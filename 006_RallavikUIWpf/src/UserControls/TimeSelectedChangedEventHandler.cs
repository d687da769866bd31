/*
 * Handler signature taking a sender and a TimeSelectedChangedRoutedEventArgs.
 */
namespace Rallavik.UI.Wpf.UserControls
{
    public delegate void TimeSelectedChangedEventHandler(object sender, TimeSelectedChangedRoutedEventArgs e);
}
