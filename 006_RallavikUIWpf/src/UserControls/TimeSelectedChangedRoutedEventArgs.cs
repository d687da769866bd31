/*
 * Carries the previous and newly selected TimeSpan values of a routed time-change event, so
 * handlers anywhere along the route can read both without querying the control that raised it.
 */
using System;
using System.Windows;

namespace Rallavik.UI.Wpf.UserControls
{
    public class TimeSelectedChangedRoutedEventArgs : RoutedEventArgs
    {
        private System.TimeSpan newTime;
        private System.TimeSpan oldTime;

        /// <summary>
        /// The new time
        /// </summary>
        public System.TimeSpan NewTime
        {
            get { return newTime; }
            set { newTime = value; }
        }


        /// <summary>
        /// The old time
        /// </summary>
        public System.TimeSpan OldTime
        {
            get { return oldTime; }
            set { oldTime = value; }
        }

        /// <summary>
        /// Both values stay TimeSpan.Zero until set.
        /// </summary>
        public TimeSelectedChangedRoutedEventArgs(RoutedEvent routedEvent): base(routedEvent) { }
    }
}
