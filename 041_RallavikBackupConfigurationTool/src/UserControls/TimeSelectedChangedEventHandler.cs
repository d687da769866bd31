/*
 * Signature for handlers of a time-selection change routed event.
 */
namespace Rallavik.Backup.ConfigurationTool.UserControls
{
    public delegate void TimeSelectedChangedEventHandler(object sender, TimeSelectedChangedRoutedEventArgs e);
}
