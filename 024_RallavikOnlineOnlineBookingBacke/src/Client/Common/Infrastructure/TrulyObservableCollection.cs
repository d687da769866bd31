/*
 * Keeps a PropertyChanged subscription on each item it holds. Additions subscribe, and removals
 * and replacements unsubscribe before the base collection notifies. Each item event is forwarded
 * through CollectionItemChanged.
 */
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.ComponentModel;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure
{
    /// <summary>
    /// An observable collection that also reports property changes of its items (CollectionItemChanged, the item as sender).
    /// </summary>
    public class TrulyObservableCollection<T> : ObservableCollection<T> where T : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler CollectionItemChanged;

        protected override void OnCollectionChanged(NotifyCollectionChangedEventArgs e)
        {
            // Unsubscribing first means a replaced or removed item no longer raises
            // CollectionItemChanged.
            if (e.OldItems != null)
                foreach (T item in e.OldItems)
                    item.PropertyChanged -= ItemPropertyChanged;
            if (e.NewItems != null)
                foreach (T item in e.NewItems)
                    item.PropertyChanged += ItemPropertyChanged;
            base.OnCollectionChanged(e);
        }

        /// <summary>
        /// Clear is overridden because the base raises a Reset event without OldItems, so
        /// OnCollectionChanged could not unsubscribe the cleared items.
        /// </summary>
        protected override void ClearItems()
        {
            foreach (T item in Items)
                item.PropertyChanged -= ItemPropertyChanged;
            base.ClearItems();
        }

        private void ItemPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            CollectionItemChanged?.Invoke(sender, e);
        }
    }
}
