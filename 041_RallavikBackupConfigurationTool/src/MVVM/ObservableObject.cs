/*
 * Base for view models that notify bindings of property changes, by string name or by a lambda
 * naming the property.
 */
using System;
using System.ComponentModel;
using System.Linq.Expressions;

namespace Rallavik.Backup.ConfigurationTool.MVVM
{
    /// <summary>
    /// Base of the view models: raises PropertyChanged by name or by a property expression.
    /// </summary>
    public abstract class ObservableObject : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            // The handler is copied first, so a subscriber leaving between the check and the call
            // cannot cause a null call.
            var handler = PropertyChanged;
            if (handler != null) handler(this, new PropertyChangedEventArgs(propertyName));
        }

        protected void RaisePropertyChanged<T>(Expression<Func<T>> property)
        {
            // The body must be a member access: () => Name gives "Name", while any other
            // expression throws InvalidCastException.
            RaisePropertyChanged(((MemberExpression)property.Body).Member.Name);
        }

        protected void OnPropertyChanged(string propertyName)
        {
            RaisePropertyChanged(propertyName);
        }
    }
}
