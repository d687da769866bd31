/*
 * Captures what ErrorHandler.Process writes to the trace log by raising the log's trace switch and
 * adding a recording listener. It then feeds the handler two user errors and two other failures
 * and checks which of them reach the log.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using OPUS.General;
using OPUS.UI.General;
using Xunit;

namespace UIGeneral.Tests
{
    public class ErrorHandlerTests
    {
        /// <summary>
        /// Derives from LogFile only to reach its traceSwitch field, which the test cannot set from
        /// outside.
        /// </summary>
        private class TraceLevelSetter : LogFile
        {
            public static void Set(TraceLevel level) { traceSwitch.Level = level; }
        }

        /// <summary>
        /// Keeps each WriteLine message and ignores Write, so only whole log lines are counted.
        /// </summary>
        private class Recorder : TraceListener
        {
            public readonly List<string> Lines = new List<string>();
            public override void Write(string message) { }
            public override void WriteLine(string message) { Lines.Add(message); }
        }

        // The screens hand every caught exception to ErrorHandler: a concurrency conflict or a constraint violation is
        // the user's to redo and is not logged; other failures go to the log under the severity asked for.
        [Fact]
        public void KnownUserErrorsAreNotLogged_OthersAreLoggedUnderTheirSeverity()
        {
            // Verbose lets the Information entry through the switch as well as the Error one.
            TraceLevelSetter.Set(TraceLevel.Verbose);
            var recorder = new Recorder();
            // Trace.Listeners is process-wide, so the recorder is removed in finally to keep it
            // from catching other tests' output.
            Trace.Listeners.Add(recorder);
            try
            {
                var handler = new ErrorHandler(false);
                handler.Process(null, new DBConcurrencyException("row changed"), "", Severity.Error, true, false, true, true, false, "");
                handler.Process(null, new ConstraintException("duplicate"), "", Severity.Error, true, false, true, true, false, "");
                Assert.Empty(recorder.Lines);

                handler.Process(null, new InvalidOperationException("boom"), "", Severity.Error, true, false, true, true, false, "");
                handler.Process(null, new InvalidOperationException("note"), "", Severity.Information, true, false, true, true, false, "");

                Assert.Equal(2, recorder.Lines.Count);
                // Each recorded line begins with the category, a colon and the exception message,
                // and the lines follow call order.
                Assert.StartsWith(TraceCategory.Error + ": boom", recorder.Lines[0]);
                Assert.StartsWith(TraceCategory.Info + ": note", recorder.Lines[1]);
            }
            finally
            {
                Trace.Listeners.Remove(recorder);
            }
        }
    }
}
