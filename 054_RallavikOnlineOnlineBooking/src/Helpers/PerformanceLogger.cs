/*
 * Times one code section at a time in debug builds and writes the results to the trace output. One
 * shared stopwatch holds the active measurement, so calls must go StartMeasurement, then any
 * number of LogPerformance calls, then StopMeasurement before the next start. Every method does
 * its work inside the same lock.
 */
using System.Diagnostics;
using System.Runtime.CompilerServices;

namespace Rallavik.Online.OnlineBooking.Helpers
{
    public static class PerformanceLogger
    {
        private static readonly object Locker = new object();
        private static Stopwatch Watch;

        /// <summary>
        /// Because of the Conditional attribute, calls to these methods are dropped from builds
        /// that don't define DEBUG, along with the evaluation of their arguments.
        /// </summary>
        [Conditional("DEBUG")]
        public static void LogPerformance(string message, [CallerMemberName] string callingMethod = "")
        {
            lock (Locker)
            {
                // With no measurement running, the message is dropped silently and no error is
                // reported.
                if (Watch == null)
                    return;
                var log = $"---------------\r\n{message}\r\nFrom method {callingMethod}. Elapsed time: {Watch.ElapsedMilliseconds}ms";
                Trace.WriteLine(log);
            }
        }

        [Conditional("DEBUG")]
        public static void StartMeasurement([CallerMemberName] string callingMethod = "")
        {
            lock (Locker)
            {
                // A second start leaves the running stopwatch untouched and only reports the
                // misuse, breaking into an attached debugger.
                if (Watch != null)
                {
                    Trace.TraceError(
                        "There is already a measurement started. Each id can be used only once. The bad measurement attempt was made in " +
                         callingMethod);
                    if (Debugger.IsAttached)
                        Debugger.Break();

                    return;
                }

                var stopwatch = new Stopwatch();
                stopwatch.Start();
                Trace.WriteLine("Starting a new performance measurement.\r\nWhat is measured: " + callingMethod);
                Watch = stopwatch;
            }
        }

        [Conditional("DEBUG")]
        public static void StopMeasurement([CallerMemberName] string callingMethod = "")
        {
            lock (Locker)
            {
                if (Watch == null)
                {
                    Trace.TraceError($"There is no measurement active. The bad call came from {callingMethod}.");
                    if (Debugger.IsAttached)
                        Debugger.Break();
                    return;
                }
                Watch.Stop();
                Trace.WriteLine($"Stopping the measurement for {callingMethod}. \r\nTotal used time: {Watch.ElapsedMilliseconds}ms.");
                // Clearing the field is what lets the next StartMeasurement succeed.
                Watch = null;
            }
        }
    }
}
