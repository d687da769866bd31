/*
 * Runs an Action synchronously on the caller's thread and passes any exception it throws to
 * onException through AsyncAwaitBestPractices' SafeFireAndForget for ValueTask. With no handler,
 * the catch filter does not match, so the exception escapes the call directly.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Threading.Tasks;
using AsyncAwaitBestPractices;

namespace Rallavik.Online.Infrastructure.Extensions {
    public static class ValueTasks {
        // https://github.com/brminnick/AsyncAwaitBestPractices/blob/master/AsyncAwaitBestPractices/SafeFireAndForgetExtensions.cs
        public static void SafeFireAndForget(this Action action,
            in Action<Exception> onException = null,
            in bool continueOnCapturedContext = false) {

            ValueTask WrapWithValueTask(Action a, Action<Exception> handler) {
                try {
                    a();
                    // default is an already completed ValueTask, so a normal run reports nothing.
                    return default;
                } catch (Exception e) when (handler != null) {
                    return new ValueTask(Task.FromException(e));
                }
            }

            WrapWithValueTask(action, onException).SafeFireAndForget(onException, continueOnCapturedContext);
        }

        public static void SafeFireAndForget(in Action action1,
            in Action action2,
            in Action<Exception> onException = null,
            in bool continueOnCapturedContext = false) {
            // The actions run in order, and action2 is skipped if action1 throws while no handler
            // is given.
            SafeFireAndForget(action1, onException, continueOnCapturedContext);
            SafeFireAndForget(action2, onException, continueOnCapturedContext);
        }
    }
}
