/*
 * Edits a time of day in two text boxes, hours and minutes, backed by SelectedTime, which binds
 * two-way by default. Typing is committed only when a box loses focus, through ReadBoxes. Every
 * real change of SelectedTime, whether from code, a binding or ReadBoxes, runs
 * OnSelectedTimeChanged, which redraws the boxes and then raises the bubbling SelectedTimeChanged
 * event with the old and new times.
 */
using System;
using System.Globalization;
using System.Windows;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// The time picker of frmSearchFreeWorkPeriods (tpBefore/tpAfter, read through
    /// SelectedTime) whose change event and args stand in TimeSelectedChangedEventHandler.cs and
    /// TimeSelectedChangedRoutedEventArgs.cs. Hours and minutes are typed in two boxes; a value out of range or not
    /// a number leaves the time as it was.
    /// </summary>
    public class TimePicker : UserControl
    {
        public static readonly DependencyProperty SelectedTimeProperty = DependencyProperty.Register(
            "SelectedTime", typeof(TimeSpan), typeof(TimePicker),
            new FrameworkPropertyMetadata(TimeSpan.Zero, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault, OnSelectedTimeChanged));

        public static readonly RoutedEvent SelectedTimeChangedEvent = EventManager.RegisterRoutedEvent(
            "SelectedTimeChanged", RoutingStrategy.Bubble, typeof(TimeSelectedChangedEventHandler), typeof(TimePicker));

        private readonly TextBox txtHours = new TextBox { Width = 28, MaxLength = 2, HorizontalContentAlignment = HorizontalAlignment.Right };
        private readonly TextBox txtMinutes = new TextBox { Width = 28, MaxLength = 2 };

        public TimePicker()
        {
            var panel = new StackPanel { Orientation = Orientation.Horizontal };
            panel.Children.Add(txtHours);
            panel.Children.Add(new TextBlock { Text = ":", VerticalAlignment = VerticalAlignment.Center, Margin = new Thickness(2, 0, 2, 0) });
            panel.Children.Add(txtMinutes);
            Content = panel;
            // Committing on LostFocus rather than on each keystroke lets a half-typed value, such
            // as one hour digit, stay in the box without being rejected.
            txtHours.LostFocus += (sender, e) => ReadBoxes();
            txtMinutes.LostFocus += (sender, e) => ReadBoxes();
            // WPF runs the change callback only when the value changes, so the default
            // TimeSpan.Zero never reaches ShowTime that way; this call makes the boxes start at
            // "00" and "00".
            ShowTime(SelectedTime);
        }

        /// <summary>The time of day shown (hours and minutes).</summary>
        public TimeSpan SelectedTime
        {
            get { return (TimeSpan)GetValue(SelectedTimeProperty); }
            set { SetValue(SelectedTimeProperty, value); }
        }

        public event TimeSelectedChangedEventHandler SelectedTimeChanged
        {
            add { AddHandler(SelectedTimeChangedEvent, value); }
            remove { RemoveHandler(SelectedTimeChangedEvent, value); }
        }

        private static void OnSelectedTimeChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var picker = (TimePicker)d;
            // The boxes are redrawn before the event is raised, so handlers already see the new
            // time in them.
            picker.ShowTime((TimeSpan)e.NewValue);
            var args = new TimeSelectedChangedRoutedEventArgs(SelectedTimeChangedEvent)
            {
                OldTime = (TimeSpan)e.OldValue,
                NewTime = (TimeSpan)e.NewValue
            };
            picker.RaiseEvent(args);
        }

        private void ShowTime(TimeSpan time)
        {
            // Only the Hours and Minutes components are shown: one day, 2 hours and 30 minutes
            // shows as "02" and "30".
            txtHours.Text = time.Hours.ToString("00", CultureInfo.InvariantCulture);
            txtMinutes.Text = time.Minutes.ToString("00", CultureInfo.InvariantCulture);
        }

        private void ReadBoxes()
        {
            int hours, minutes;
            // For "7" and "5" the time becomes 07:05, and the change callback redraws the boxes as
            // "07" and "05"; "24", or a signed "-1" that int.TryParse accepts, fails the range
            // check.
            if (int.TryParse(txtHours.Text, out hours) && int.TryParse(txtMinutes.Text, out minutes)
                && hours >= 0 && hours < 24 && minutes >= 0 && minutes < 60)
                SelectedTime = new TimeSpan(hours, minutes, 0);
            else
                ShowTime(SelectedTime);
        }
    }
}
