/*
 * Adapts a typed action and an optional predicate to ICommand, casting the untyped command
 * parameter to T before each call. With no predicate the command is always enabled and
 * CanExecuteChanged subscriptions are dropped, so that event never fires.
 */
using System;
using System.Windows.Input;

namespace Rallavik.UI.Wpf.MVVM
{
    public class RelayCommand<T> : ICommand
    {
        #region Fields

        readonly Action<T> _execute = null;
        readonly Predicate<T> _canExecute = null;

        #endregion // Fields

        #region Constructors

        public RelayCommand(Action<T> execute)
            : this(execute, null)
        {
        }

        public RelayCommand(Action<T> execute, Predicate<T> canExecute)
        {
            if (execute == null)
                throw new ArgumentNullException("execute");

            _execute = execute;
            _canExecute = canExecute;
        }
        #endregion // Constructors

        #region ICommand Members

        public event EventHandler CanExecuteChanged
        {
            add
            {
                // With a predicate, re-evaluation depends on CommandManager.RequerySuggested
                // rather than on explicit notifications.
                if (_canExecute != null)
                    CommandManager.RequerySuggested += value;
            }
            remove
            {
                if (_canExecute != null)
                    CommandManager.RequerySuggested -= value;
            }
        }

        [System.Diagnostics.DebuggerStepThrough]
        public bool CanExecute(object parameter)
        {
            // A parameter of the wrong type throws InvalidCastException, and null throws when T is
            // a value type.
            return _canExecute == null ? true : _canExecute((T)parameter);
        }

        public void Execute(object parameter)
        {
            _execute((T)parameter);
        }

        #endregion // ICommand Members
    }
}
