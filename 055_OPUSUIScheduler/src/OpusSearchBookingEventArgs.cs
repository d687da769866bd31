/*
 * Bundles the parameters of a booking search into one event argument. It holds the Booking being
 * searched, the direction flag, duration and minute counts, employee, resource, business and Pride
 * strings, recall settings and a TimeSlots value. Only code in this assembly can build it, through
 * the one constructor, while every value has a public setter, so a handler may read or change any
 * of them.
 */
using System;

namespace OPUS.UI.Scheduler
{
    public class OpusSearchBookingEventArgs : EventArgs
    {
        /// <summary>
        /// These initial values are never seen, because the only constructor assigns every field
        /// and replaces defaults such as the 60-minute duration with whatever the caller passes.
        /// </summary>
        private Booking _searchBooking = null;

        private byte _searchForward = 1;

        private int _duration = 60;

        private string _employees = "";

        private string _resources = "";

        private string _pride = "";

        private int _browseMinutes = 60;

        private int _loopCounter = 0;

        private bool _meeting = false;

        private int _minimumMinutes = 0;

        private TimeSlots _patientRecallDesires;

        private bool _recall = false;

        public string Businesses { get; set; }

        /// <summary>
        /// Copies each argument into its field unchanged, with no range or null checks, so a
        /// negative duration or a null string reaches the handler exactly as passed.
        /// </summary>
        internal OpusSearchBookingEventArgs(Booking searchBooking, byte searchForward, int duration, string employees, string resources, string pride, int browseMinutes, int loopCounter, bool meeting, int minimumMinutes, TimeSlots patientRecallDesires, bool recall, string businesses)
        {
            this._searchBooking = searchBooking;
            this._searchForward = searchForward;
            this._duration = duration;
            this._employees = employees;
            this._resources = resources;
            this._pride = pride;
            this._browseMinutes = browseMinutes;
            this._loopCounter = loopCounter;
            this._meeting = meeting;
            this._minimumMinutes = minimumMinutes;
            this._patientRecallDesires = patientRecallDesires;
            this._recall = recall;
            this.Businesses = businesses;
        }

        /// <summary>
        /// Like every property here, this passes straight through to its field and has no side
        /// effects when it changes.
        /// </summary>
        public int LoopCounter
        {
            get { return _loopCounter; }
            set { _loopCounter = value; }
        }

        public bool Recall
        {
            get { return _recall; }
            set { _recall = value; }
        }

        public int MinimumMinutes
        {
            get { return _minimumMinutes; }
            set { _minimumMinutes = value; }
        }


        public bool Meeting
        {
            get { return _meeting; }
            set { _meeting = value; }
        }

        public int BrowseMinutes
        {
            get { return _browseMinutes; }
            set { _browseMinutes = value; }
        }


        public TimeSlots PatientRecallDesires
        {
            get { return _patientRecallDesires; }
            set { _patientRecallDesires = value; }
        }

        public string Pride
        {
            get { return _pride; }
            set { _pride = value; }
        }

        public string Employees
        {
            get { return _employees; }
            set { _employees = value; }
        }

        public string Resources
        {
            get { return _resources; }
            set { _resources = value; }
        }


        public Booking SearchBooking
        {
            get
            {
                return _searchBooking;
            }

            set
            {
                _searchBooking = value;
            }
        }


        /// <summary>
        /// Held as a byte rather than a bool, so values other than 0 and 1 are stored as given.
        /// </summary>
        public byte SearchForward
        {
            get
            {
                return _searchForward;
            }

            set
            {
                _searchForward = value;
            }
        }

        public int Duration
        {
            get
            {
                return _duration;
            }

            set
            {
                _duration = value;
            }
        }

    }
}
