/*
 * Collects PointResponse objects in one list and raises PropertyChanged with the name "Messages"
 * each time AddMessage appends one, so a bound listener can react to new responses.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace WrapperPoint.Entities
{
    public class PointResponseList : INotifyPropertyChanged
    {
        List<PointResponse> messages;
        public PointResponseList()
        {
            messages = new List<PointResponse>();
        }

        /// <summary>
        /// The getter returns the same list instance that AddMessage and RemoveMessage change, not
        /// a copy.
        /// </summary>
        public List<PointResponse> Messages { get { return messages; } }
        public void AddMessage(PointResponse message)
        {
            messages.Add(message);
            NotifyPropertyChanged("Messages");
        }

        public void RemoveMessage(PointResponse message) { messages.Remove(message); }

        public event PropertyChangedEventHandler PropertyChanged;

        private void NotifyPropertyChanged(String info)
        {
            // The check skips raising the event when nothing is subscribed.
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(info));
            }
        }
    }
}
