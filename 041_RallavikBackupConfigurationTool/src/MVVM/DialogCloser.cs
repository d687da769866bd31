/*
 * Lets a view model close its window by setting a bound value. A non-null DialogResult on a
 * modally running thread becomes the window's DialogResult, which closes it; otherwise the window
 * is simply closed.
 */
using System.Windows;

namespace Rallavik.Backup.ConfigurationTool.MVVM
{
    /// <summary>
    /// Attached property that closes the window it is set on with the bound dialog result.
    /// </summary>
    public static class DialogCloser
    {
        public static readonly DependencyProperty DialogResultProperty =
            DependencyProperty.RegisterAttached("DialogResult", typeof(bool?), typeof(DialogCloser), new PropertyMetadata(DialogResultChanged));

        public static void SetDialogResult(Window target, bool? value)
        {
            target.SetValue(DialogResultProperty, value);
        }

        public static bool? GetDialogResult(Window target)
        {
            return (bool?)target.GetValue(DialogResultProperty);
        }

        private static void DialogResultChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var window = d as Window;
            // Null is ignored, so the initial or a reset value does not close the window.
            if (window == null || e.NewValue == null) return;
            // The modal check is per thread, not per window.
            if (System.Windows.Interop.ComponentDispatcher.IsThreadModal) window.DialogResult = (bool?)e.NewValue;
            else window.Close();
        }
    }
}
