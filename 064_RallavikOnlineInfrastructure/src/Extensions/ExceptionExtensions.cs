using System;
using System.Runtime.ExceptionServices;

namespace Rallavik.Online.Infrastructure.Extensions {
    public static class ExceptionExtensions {
        /// <summary>
        /// Use at the end of a catch clause to re-throw an exception while preserving the stack trace (which is otherwise not possible in C#)/>.
        /// </summary>
        /// <example>
        /// try {
        ///     // Do something that throws an exception  
        /// }
        /// catch (Exception exception) {
        ///     // Examine exception
        ///     exception.Retrow();
        /// }
        /// </example>
        /// <param name="exception">the exception instance to retrow</param>
        public static void Retrow(this Exception exception) {
            // When an inner exception exists, it is thrown instead of the exception passed in. The
            // captured stack trace is kept.
            ExceptionDispatchInfo.Capture(exception.InnerException ?? exception).Throw();
        }
    }
}
