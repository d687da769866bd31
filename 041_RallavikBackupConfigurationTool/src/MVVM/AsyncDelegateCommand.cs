using System;
using System.Threading.Tasks;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Input;

namespace Rallavik.Backup.ConfigurationTool.MVVM
{
    /// <summary>
    /// The AsyncCommand The AsyncCommand will launch an async Func and listen and 
    /// forward the CanExecuteChanged requery event on the action launched
    /// From here:
    /// http://forums.msdn.microsoft.com/en-US/async/thread/f758cb37-9199-40ab-8d53-90b847c5e2e3/
    /// and here:
    /// http://stackoverflow.com/questions/12765190/async-command-pattern-problem
    /// </summary>
    public sealed class AsyncDelegateCommand : ICommand
    {
        private readonly Func<object, Task> _asyncExecute;
        private readonly Predicate<object> _canExecute;

        /// <summary>
        /// Initializes a new instance of the Command class.
        /// </summary>
        /// <param name="asyncExecute">the execute method of the Command</param>
        /// <param name="canExecute">the canExecute method of the Command</param>
        public AsyncDelegateCommand(Func<object, Task> asyncExecute, Predicate<object> canExecute = null)
        {
            _asyncExecute = asyncExecute;
            _canExecute = canExecute;
        }

        /// <summary>
        /// Event to notify changes to the execute state of the command.
        /// </summary>
        public event EventHandler CanExecuteChanged
        {
            // Forwarded to CommandManager.RequerySuggested, so WPF requeries CanExecute on its
            // own, e.g. after input or focus changes. The manager keeps only weak references to
            // these handlers.
            add { CommandManager.RequerySuggested += value; }
            remove { CommandManager.RequerySuggested -= value; }
        }

        /// <summary>
        /// Check if the command can be executed with the specified parameter
        /// </summary>
        /// <param name="parameter">the parameter for the method call</param>
        /// <returns>true if the Command can be executed; otherwise, false</returns>
        public bool CanExecute(object parameter)
        {
            // Without a predicate, the command is always enabled.
            if (_canExecute == null)
                return true;

            return _canExecute(parameter);
        }

        /// <summary>
        /// async void because ICommand.Execute returns void. An exception from the task is rethrown
        /// on the captured synchronization context, usually the dispatcher, rather than to the
        /// caller.
        /// </summary>
        public async void Execute(object parameter)
        {
            await ExecuteAsync(parameter);
        }

        private async Task ExecuteAsync(object parameter)
        {
            await _asyncExecute(parameter);
        }
    }
}
