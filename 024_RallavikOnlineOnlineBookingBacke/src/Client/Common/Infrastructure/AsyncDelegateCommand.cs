/*
 * Runs a delegate on a BackgroundWorker so a WPF command does not block the UI thread, and reports
 * the outcome through optional completed and error callbacks. Execute starts the worker, and
 * CanExecute reports false while it is busy. CanExecuteChanged is wired to
 * CommandManager.RequerySuggested, which both worker handlers nudge at start and finish so bound
 * controls disable and re-enable.
 */
using System;
using System.ComponentModel;
using System.Windows.Input;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure
{
    public class AsyncDelegateCommand : ICommand
    {
        private readonly Func<bool> _canExecute;
        /// <summary>
        /// One worker per command, so only one run at a time. Calling RunWorkerAsync while it is
        /// busy throws InvalidOperationException, and CanExecute guards against that by returning
        /// false while IsBusy.
        /// </summary>
        private readonly BackgroundWorker _worker = new BackgroundWorker { WorkerSupportsCancellation = true };

        public AsyncDelegateCommand(Action action, Func<bool> canExecute = null, Action<object> completed = null, Action<Exception> error = null)
        {
            _worker.DoWork += (s, e) => {
                CommandManager.InvalidateRequerySuggested();
                action();
            };
            // Raised on the synchronization context captured by RunWorkerAsync, so when Execute is
            // called from the UI thread, the completed and error callbacks run there and can touch
            // bound objects.
            _worker.RunWorkerCompleted += (s, e) => {
                // Error is checked before Result is read because BackgroundWorker throws when
                // Result is read after DoWork failed. An exception thrown by action lands here as
                // e.Error instead of propagating, and with no error callback it goes unreported.
                if (completed != null && e.Error == null) {
                    completed(e.Result);
                }
                if (error != null && e.Error != null) {
                    error(e.Error);
                }
                CommandManager.InvalidateRequerySuggested();
            };
            _canExecute = canExecute;
        }

        public AsyncDelegateCommand(Action<object> action, Func<bool> canExecute = null, Action<object> completed = null, Action<Exception> error = null)
        {
            _worker.DoWork += (s, e) => {
                CommandManager.InvalidateRequerySuggested();
                // Receives the object passed to Execute, or null when Execute was called with
                // null.
                action(e.Argument);
            };
            _worker.RunWorkerCompleted += (s, e) => {
                if (completed != null && e.Error == null) {
                    completed(e.Result);
                }
                if (error != null && e.Error != null) {
                    error(e.Error);
                }
                CommandManager.InvalidateRequerySuggested();
            };
            _canExecute = canExecute;
        }

        /// <summary>
        /// Only sets the cancellation request; the action never checks it,
        /// so a running action still runs to completion.
        /// </summary>
        public void Cancel()
        {
            if (_worker.IsBusy) {
                _worker.CancelAsync();
            }
        }

        public bool CanExecute(object parameter)
        {
            if (_canExecute != null) {
                return !_worker.IsBusy && _canExecute();
            }
            return !_worker.IsBusy;
        }

        public event EventHandler CanExecuteChanged
        {
            add { CommandManager.RequerySuggested += value; }
            remove { CommandManager.RequerySuggested -= value; }
        }

        public void Execute(object parameter)
        {
            if (parameter == null) {
                _worker.RunWorkerAsync();
            } else {
                _worker.RunWorkerAsync(parameter);
            }
        }
    }
}
