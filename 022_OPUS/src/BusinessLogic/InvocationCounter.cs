// For PerformanceLogger: the event id, sequence numbers and stopwatch of the feature being measured.
using System.Diagnostics;

namespace OPUS.BusinessLogic
{
    internal class InvocationCounter
    {
        private readonly Stopwatch _stopwatch = new Stopwatch();
        private int _sequenceNumber;

        public int EventId { get; private set; }

        /// <summary>Milliseconds since NewEventStarted, up to EventStopped.</summary>
        public int ElapsedTime
        {
            get { return (int)_stopwatch.ElapsedMilliseconds; }
        }

        public void NewEventStarted(int eventId)
        {
            EventId = eventId;
            _sequenceNumber = 0;
            _stopwatch.Reset();
            _stopwatch.Start();
        }

        public int GetNextSequenceNumber()
        {
            return ++_sequenceNumber;
        }

        /// <summary>Stops the clock without ending the event (PerformanceLogger.PauseMeasurement).</summary>
        public void Pause()
        {
            _stopwatch.Stop();
        }

        /// <summary>Lets the clock run on after Pause.</summary>
        public void Resume()
        {
            _stopwatch.Start();
        }

        public void EventStopped()
        {
            _stopwatch.Stop();
        }
    }
}
