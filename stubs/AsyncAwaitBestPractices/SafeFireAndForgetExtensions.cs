// Replacement for AsyncAwaitBestPractices.SafeFireAndForgetExtensions (package not served): awaits the task
// without blocking the caller and hands any exception to onException instead of losing it.
using System;
using System.Threading.Tasks;

namespace AsyncAwaitBestPractices
{
    /// <summary>
    /// Unlike the package, there is no default handler (SetDefaultExceptionHandling) and no rethrow
    /// option; without onException the exception escapes the async void method.
    /// </summary>
    public static class SafeFireAndForgetExtensions
    {
        public static void SafeFireAndForget(this ValueTask task, in Action<Exception> onException = null, in bool continueOnCapturedContext = false)
        {
            HandleSafeFireAndForget(task, continueOnCapturedContext, onException);
        }

        public static void SafeFireAndForget(this Task task, in Action<Exception> onException = null, in bool continueOnCapturedContext = false)
        {
            HandleSafeFireAndForget(task, continueOnCapturedContext, onException);
        }

        private static async void HandleSafeFireAndForget(ValueTask valueTask, bool continueOnCapturedContext, Action<Exception> onException)
        {
            try
            {
                await valueTask.ConfigureAwait(continueOnCapturedContext);
            }
            catch (Exception ex) when (onException != null)
            {
                onException(ex);
            }
        }

        private static async void HandleSafeFireAndForget(Task task, bool continueOnCapturedContext, Action<Exception> onException)
        {
            try
            {
                await task.ConfigureAwait(continueOnCapturedContext);
            }
            catch (Exception ex) when (onException != null)
            {
                onException(ex);
            }
        }
    }
}
