/*
 * Provides the code-behind of a time picker that keeps an hour and a minute text box in step with
 * a TimeSpan dependency property. Typed digits, arrow keys, the mouse wheel and the step buttons
 * all end in setting SelectedHour or SelectedMinute, after values are clamped to 0–23 and 0–59.
 * Each of those property callbacks rebuilds SelectedTime from the two parts. A change to
 * SelectedTime writes the parts back under the _isUpdatingTime flag, so the two sides do not feed
 * into each other. It then raises the bubbling SelectedTimeChanged routed event and a
 * PropertyChanged notification for SelectedTime.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;

namespace Rallavik.Backup.ConfigurationTool.UserControls
{
    /// <summary>
    /// Interaction logic for TimePicker.xaml
    /// </summary>
    [TemplatePart(Name = "PART_Hours", Type = typeof(TextBox))]
    [TemplatePart(Name = "PART_Minutes", Type = typeof(TextBox))]
    [TemplatePart(Name = "PART_IncreaseTime", Type = typeof(ButtonBase))]
    [TemplatePart(Name = "PART_DecrementTime", Type = typeof(ButtonBase))]
    public sealed partial class TimePicker : System.ComponentModel.INotifyPropertyChanged
    {

        /// <summary>
        /// The text box that the step buttons, arrow keys and wheel act on. It stays null until one
        /// of the boxes gets focus or is scrolled, and until then IncrementDecrementTime does
        /// nothing.
        /// </summary>
        private TextBox _currentlySelectedTextBox;
        /// <summary>
        /// True while SelectedTimePropertyChanged copies a new time into the hour and minute
        /// properties. During that time SetNewTime skips rebuilding SelectedTime from parts that
        /// are only half updated.
        /// </summary>
        private bool _isUpdatingTime;

        const int HourMaxValue = 23;
        const int MinuteMaxValue = 59;
        const int HourMinValue = 0;
        const int MinuteMinValue = 0;

        public TimePicker()
        {
            InitializeComponent();
            // Seconds are dropped, so the control starts at the current hour and minute, for
            // example 14:37:00.
            this.SelectedTime = new TimeSpan(DateTime.Now.Hour, DateTime.Now.Minute, 0);
        }

        /// <summary>
        /// Records which box later steps act on, and selects its text so the next typed digits are
        /// easy to see.
        /// </summary>
        void TextGotFocus(object sender, RoutedEventArgs e)
        {
            var box = (TextBox) sender;
            _currentlySelectedTextBox = box;
            box.SelectAll();
        }


        void TextGotMouseFocus(object sender, MouseEventArgs e)
        {
            var box = (TextBox)sender;
            _currentlySelectedTextBox = box;
            box.SelectAll();
        }

        /// <summary>
        /// A positive wheel delta steps the hours up by one. Any other delta steps them down.
        /// </summary>
        private void PART_Hours_MouseWheel(object sender, MouseWheelEventArgs e)
        {
            _currentlySelectedTextBox = PART_Hours;
            if (e.Delta > 0)
            {
                IncrementDecrementTime(true);
                return;
            }

            IncrementDecrementTime(false);
        }

        private void PART_Minutes_MouseWheel(object sender, MouseWheelEventArgs e)
        {
            _currentlySelectedTextBox = PART_Minutes;
            if (e.Delta > 0)
            {
                IncrementDecrementTime(true);
                return;
            }

            IncrementDecrementTime(false);
        }

        /// <summary>
        /// Clamps the result instead of wrapping it. For example, hour "23" stepped up gives
        /// min(24, 23) = 23, and minute "50" stepped up by 15 gives 59. Text that does not parse is
        /// treated as 0 before the step.
        /// </summary>
        public static int IncrementDecrementNumber(string num, int minValue, int maxVal, bool increment, int incrementValue = 1)
        {
            var numInt = ValidateNumber(num, minValue, maxVal);

            if (increment)
            {
                numInt = Math.Min(numInt + incrementValue, maxVal);
            }
            else
            {
                numInt = Math.Max(numInt - incrementValue, minValue);
            }
            return numInt;
        }

        /// <summary>
        /// Returns 0 when the text is not an integer, for example an empty box. Otherwise the
        /// parsed value is clamped into [minValue, maxValue].
        /// </summary>
        public static int ValidateNumber(string newNum, int minValue, int maxValue)
        {
            int result;
            if (Int32.TryParse(newNum, out result))
            {
                return ValidateNumber(result, minValue, maxValue);
            }

            return 0;
        }


        public static int ValidateNumber(int newNum, int minValue, int maxValue)
        {
            newNum = Math.Max(newNum, minValue);
            newNum = Math.Min(newNum, maxValue);
            return newNum;
        }


        /// <summary>
        /// Hours always move by 1, while minutes move by MinutesPerStep. If neither box is the
        /// current one, nothing changes.
        /// </summary>
        void IncrementDecrementTime(bool increment)
        {
            if (PART_Hours == _currentlySelectedTextBox)
            {
                SelectedHour = IncrementDecrementNumber(PART_Hours.Text, HourMinValue, HourMaxValue, increment );
                return;
            }

            if (PART_Minutes == _currentlySelectedTextBox)
            {
                SelectedMinute = IncrementDecrementNumber(PART_Minutes.Text, MinuteMinValue, MinuteMaxValue, increment, MinutesPerStep);
            }
        }


        /// <summary>
        /// Moves focus only when the caret is already at the edge in the arrow's direction, so Left
        /// and Right still move the caret inside the box. A null neighbour means there is no box on
        /// that side.
        /// </summary>
        private static void TryFocusNeighbourControl(TextBox currentControl, TextBox leftControl, TextBox rightControl, Key keyPressed)
        {
            if (keyPressed == Key.Left && leftControl != null && currentControl.CaretIndex == 0)
            {
                leftControl.Focus();
                return;
            }

            if (keyPressed == Key.Right && rightControl != null && currentControl.CaretIndex == currentControl.Text.Length)
            {
                rightControl.Focus();
            }
        }

        private static string AdjustText(TextBox textBox, string newText)
        {
            if (textBox.Text.Length == 2)
            {
                if (textBox.CaretIndex == 0)
                {
                    return newText + textBox.Text[1];
                }
                return textBox.Text[0] + newText;
            }

            if (textBox.CaretIndex == 0)
            {
                return newText + textBox.Text;
            }

            return textBox.Text + newText;
        }

        /// <summary>
        /// Does nothing while a SelectedTime change is being split into parts. The equality check
        /// avoids setting SelectedTime again when the parts already match it.
        /// </summary>
        private static void SetNewTime(TimePicker timePicker)
        {
            if (!timePicker._isUpdatingTime)
            {
                var time = new TimeSpan(timePicker.SelectedHour, timePicker.SelectedMinute, 0);
                if (timePicker.SelectedTime != time)
                {
                    timePicker.SelectedTime = time;
                }
            }
        }

        private void BeginUpdateSelectedTime()
        {
            _isUpdatingTime = true;
        }

        private void EndUpdateSelectedTime()
        {
            _isUpdatingTime = false;
        }

        /// <summary>
        /// The routed event carries both the new and the old time. PropertyChanged is raised
        /// afterwards for bindings that listen through INotifyPropertyChanged.
        /// </summary>
        private void OnTimeSelectedChanged(TimeSpan newTime, TimeSpan oldTime)
        {
            var e = new TimeSelectedChangedRoutedEventArgs(SelectedTimeChangedEvent)
                    {
                        NewTime = newTime,
                        OldTime = oldTime
                    };
            this.RaiseEvent(e);
            OnPropertyChanged("SelectedTime");
        }

        /// <summary>
        /// Text that does not parse becomes hour 0, and text that is out of range is clamped, for
        /// example "30" becomes 23.
        /// </summary>
        private void ValidateAndSetHour(string text)
        {
            var newHoursVal = ValidateNumber(text, HourMinValue, HourMaxValue);
            SelectedHour = newHoursVal;
        }

        private void ValidateAndSetMinute(string text)
        {
            var newMinVal = ValidateNumber(text, MinuteMinValue, MinuteMaxValue);
            SelectedMinute = newMinVal;
        }

        #region Events

        /// <summary>
        /// Event wrappers that store handlers on the routed event, so listeners further up the
        /// element tree can also catch it as it bubbles.
        /// </summary>
        public event TimeSelectedChangedEventHandler SelectedTimeChanged
        {
            add { AddHandler(SelectedTimeChangedEvent, value); }
            remove { RemoveHandler(SelectedTimeChangedEvent, value); }
        }

        public static readonly RoutedEvent SelectedTimeChangedEvent = EventManager.RegisterRoutedEvent("SelectedTimeChanged", RoutingStrategy.Bubble, typeof(TimeSelectedChangedEventHandler), typeof(TimePicker));

        /// <summary>
        /// Step-button handlers that act on whichever box last had focus.
        /// </summary>
        private void DecrementTime(object sender, RoutedEventArgs e)
        {
            IncrementDecrementTime(false);
        }

        private void IncreaseTime(object sender, RoutedEventArgs e)
        {
            IncrementDecrementTime(true);
        }

        #endregion

        #region Properties


        public int MinutesPerStep
        {
            get { return (int)GetValue(MinutesPerStepProperty); }
            set { SetValue(MinutesPerStepProperty, value); }
        }

        public static readonly DependencyProperty MinutesPerStepProperty = DependencyProperty.Register("MinutesPerStep", typeof(int), typeof(TimePicker), new UIPropertyMetadata(1, (d, e) =>
        {
        }));

        /// <summary>
        /// Metadata defaults to 00:00. Changes go through SelectedTimePropertyChanged, which splits
        /// the value into SelectedHour and SelectedMinute.
        /// </summary>
        public TimeSpan SelectedTime
        {
            get { return (TimeSpan)GetValue(SelectedTimeProperty); }
            set { SetValue(SelectedTimeProperty, value); }
        }

        public static readonly DependencyProperty SelectedTimeProperty = DependencyProperty.Register
            ("SelectedTime", typeof(TimeSpan), typeof(TimePicker),
             new UIPropertyMetadata(new TimeSpan(0, 0, 0), SelectedTimePropertyChanged,
                                    (sender, value) => ForceValidSelectedTime(sender, (TimeSpan)value)));

        public int SelectedHour
        {
            get { return (int)GetValue(SelectedHourProperty); }
            set { SetValue(SelectedHourProperty, value); }
        }

        public static readonly DependencyProperty SelectedHourProperty =
            DependencyProperty.Register("SelectedHour", typeof(int), typeof(TimePicker),
                                        new UIPropertyMetadata(0, (sender, e) =>
                                        {
                                            // Out-of-range values are clamped by setting the
                                            // property again. That re-enters this callback with
                                            // the valid value before SetNewTime runs here. For
                                            // example, setting 30 stores 23 and builds the time
                                            // from 23.
                                            var timePicker = (TimePicker)sender;
                                            var hour = ValidateNumber(timePicker.SelectedHour, HourMinValue, HourMaxValue);
                                            if (hour != timePicker.SelectedHour)
                                            {
                                                timePicker.SelectedHour = hour;
                                            }

                                            SetNewTime(timePicker);
                                        }));


        public int SelectedMinute
        {
            get { return (int)GetValue(SelectedMinuteProperty); }
            set { SetValue(SelectedMinuteProperty, value); }
        }

        public static readonly DependencyProperty SelectedMinuteProperty =
            DependencyProperty.Register("SelectedMinute", typeof(int), typeof(TimePicker),
                                        new UIPropertyMetadata(0, (sender, e) =>
                                        {
                                            // Minutes are clamped the same way as hours, for
                                            // example 75 becomes 59 before the time is rebuilt.
                                            var timePicker = (TimePicker)sender;
                                            var minute = ValidateNumber(timePicker.SelectedMinute, MinuteMinValue, MinuteMaxValue);
                                            if (minute != timePicker.SelectedMinute)
                                            {
                                                timePicker.SelectedMinute = minute;
                                            }
                                            SetNewTime(timePicker);
                                        }));



        public int SelectedHour2
        {
            get { return SelectedTime.Hours; }
            set
            {
                SelectedTime = new TimeSpan(value, SelectedMinute2, 0);
            }
        }

        public int SelectedMinute2
        {
            get { return SelectedTime.Minutes; }
            set
            {
                SelectedTime = new TimeSpan(SelectedHour2, value, 0);
            }
        }



        private static object ForceValidSelectedTime(DependencyObject sender, object value)
        {
            return (TimeSpan)value;
        }


        /// <summary>
        /// Only the TimeSpan's Hours and Minutes components are copied into the parts, and its days
        /// and seconds are not. The flag is set first, so the part callbacks do not write
        /// SelectedTime back halfway. The event is raised only after both parts are updated.
        /// </summary>
        private static void SelectedTimePropertyChanged(DependencyObject sender, DependencyPropertyChangedEventArgs e)
        {
            var timePicker = (TimePicker)sender;
            var timeSpan = (TimeSpan)e.NewValue;
            var oldTimeValue = (TimeSpan)e.OldValue;
            if (!timePicker._isUpdatingTime)
            {
                timePicker.BeginUpdateSelectedTime();
                if (timePicker.SelectedHour != timeSpan.Hours)
                {
                    timePicker.SelectedHour = timeSpan.Hours;
                }

                if (timePicker.SelectedMinute != timeSpan.Minutes)
                {
                    timePicker.SelectedMinute = timeSpan.Minutes;
                }
                timePicker.EndUpdateSelectedTime();
                timePicker.OnTimeSelectedChanged(timePicker.SelectedTime, oldTimeValue);
            }
        }

        /// <summary>
        /// The typed text is appended to the box's current text, and only the last two digits are
        /// kept if they form a valid hour. For example, "12" plus "5" gives 125, and 25 is above
        /// 23, so the box shows "05". Separately, "01" plus "7" gives "17". Input that is not a
        /// digit fails to parse and leaves the text as it is.
        /// </summary>
        private void HoursTextChanged(object sender, TextCompositionEventArgs e)
        {
            var totalVal = PART_Hours.Text + e.Text;
            var intResult = 0;
            if (int.TryParse(totalVal, out intResult))
            {
                if (intResult % 100 <= HourMaxValue)
                {
                    PART_Hours.Text = (intResult % 100).ToString("00");
                }
                else
                {
                    PART_Hours.Text = (intResult % 10).ToString("00");
                }
            }
            // Always marked handled, so the text box never inserts the typed character itself and
            // the box holds at most two digits.
            e.Handled = true;
        }

        /// <summary>
        /// Works the same way as hours, with a limit of 59. For example, "45" plus "7" gives "57",
        /// but "48" plus "9" gives 89, so the box shows "09".
        /// </summary>
        private void MinutesTextChanged(object sender, TextCompositionEventArgs e)
        {
            var totalVal = PART_Minutes.Text + e.Text;
            var intResult = 0;
            if (int.TryParse(totalVal, out intResult))
            {
                if (intResult % 100 <= MinuteMaxValue)
                {
                    PART_Minutes.Text = (intResult % 100).ToString("00");
                }
                else
                {
                    PART_Minutes.Text = (intResult % 10).ToString("00");
                }
            }
            e.Handled = true;
        }


        /// <summary>
        /// Returns true only for Up or Down, after stepping the current box. Key-up handlers use
        /// the false result to validate the text instead.
        /// </summary>
        private bool IncrementDecrementTime(Key selectedKey)
        {
            if (selectedKey == Key.Up)
            {
                IncrementDecrementTime(true);
            }
            else if (selectedKey == Key.Down)
            {
                IncrementDecrementTime(false);
            }
            else
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Left and Right may move focus to the minutes box. Any key other than Up or Down then
        /// commits the box text to SelectedHour.
        /// </summary>
        private void HoursKeyUp(object sender, KeyEventArgs e)
        {
            TryFocusNeighbourControl(PART_Hours, null, PART_Minutes, e.Key);
            if (!IncrementDecrementTime(e.Key))
            {
                ValidateAndSetHour(PART_Hours.Text);
            }
        }

        /// <summary>
        /// Matches HoursKeyUp, except that the neighbour is on the left and the text is committed
        /// to SelectedMinute.
        /// </summary>
        private void MinutesKeyUp(object sender, KeyEventArgs e)
        {
            TryFocusNeighbourControl(PART_Minutes, PART_Hours, null, e.Key);
            if (!IncrementDecrementTime(e.Key))
            {
                ValidateAndSetMinute(PART_Minutes.Text);
            }
        }


        #endregion

        #region Property Changed

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        private void OnPropertyChanged(string propertyName)
        {
            var handler = PropertyChanged;
            if (handler != null)
            {
                handler(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }

        #endregion

        
    }

    /// <summary>
    /// Event data for SelectedTimeChanged, holding the times before and after the change.
    /// </summary>
    public class TimeSelectedChangedRoutedEventArgs : RoutedEventArgs
    {
        public TimeSelectedChangedRoutedEventArgs(RoutedEvent routedEvent)
            : base(routedEvent)
        {

        }

        public TimeSpan NewTime { get; set; }
        public TimeSpan OldTime { get; set; }
    }
}
