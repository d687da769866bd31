using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Media;


namespace Rallavik.UI.Wpf.UserControls
{
    internal sealed class ctrlDatePicker : DatePicker
    {
        /// <summary>
        /// Constuctor
        /// </summary>
        public ctrlDatePicker()
        {
            // The watermark part lives in the template, which only exists once the control is
            // loaded, so the hint is applied from Loaded rather than here.
            Loaded += ctrlDatePicker_Loaded;
        }

        /// <summary>
        /// Loaded event
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void ctrlDatePicker_Loaded(object sender, RoutedEventArgs e)
        {
            // The hint is set once per load; changing WatermarkText after that does not update the
            // shown text, since the property has no change callback.
            SetWaterMarkText(this, WatermarkText);
        }

        /// <summary>
        /// WatermarkText property
        /// </summary>
        public static readonly DependencyProperty
            WatermarkTextProperty = DependencyProperty.Register
                ("WatermarkText", typeof(string), typeof(ctrlDatePicker),
                new PropertyMetadata());

        /// <summary>
        /// WatermarkText property to be set/get
        /// </summary>
        public string WatermarkText
        {
            get { return (string)GetValue(WatermarkTextProperty); }
            set { SetValue(WatermarkTextProperty, value); }
        }

        /// <summary>
        /// Setups the watermark in the DaePickers textbox
        /// </summary>
        /// <param name="datePicker"></param>
        /// <param name="waterMarkText"></param>
        void SetWaterMarkText(DatePicker datePicker, string waterMarkText)
        {
            // Before loading, the template is not applied and the search below would find no text
            // box.
            if (!IsLoaded)
                return;

            DatePickerTextBox datePickerTextBox = GetChildOfType<DatePickerTextBox>(datePicker);

            if (datePickerTextBox == null) return;

            // PART_Watermark is looked up by name in the text box template; a custom template
            // without that part leaves the default hint in place.
            ContentControl ctrlWatermark = datePickerTextBox.Template.FindName
                ("PART_Watermark", datePickerTextBox) as ContentControl;

            if (ctrlWatermark == null) return;

            ctrlWatermark.Content = waterMarkText;
        }

        /// <summary>
        /// Helper method for getting the textbox in a datepicker
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="depObj"></param>
        /// <returns></returns>
        T GetChildOfType<T>(DependencyObject depObj)
            where T : DependencyObject
        {
            if (depObj == null) return null;

            // Depth-first search: the first match in child order wins, and an empty subtree yields
            // null.
            for (var counter = 0; counter < VisualTreeHelper.GetChildrenCount(depObj); counter++)
            {
                var child = VisualTreeHelper.GetChild(depObj, counter);
                var result = (child as T) ?? GetChildOfType<T>(child);
                if (result != null) return result;
            }
            return null;
        }

    }
}
