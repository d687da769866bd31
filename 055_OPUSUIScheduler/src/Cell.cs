using System;
using OPUS.UI.Scheduler;
using log4net;

namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// A grid cell addressed by row and column. The row is counted in units of the cell's time
    /// unit, each unit being five minutes.
    /// </summary>
    public struct Cell
    {

        public Cell(int row, int col, eTimeUnit timeUnit, DateTime datetime, Resource resource)
        {
            _row = row;
            _col = col;
            _timeUnit = timeUnit;
            _isInitialized = true;
            _datetime = datetime;
            _resource = resource;
        }

        bool _isInitialized;
        public bool Initialized
        {
            get { return _isInitialized; }
        }

        #region Row
        int _row;
        public int Row
        {
            get { return _row; }
            set
            {
                _row = value;
                _isInitialized = true;
            }
        }
        #endregion

        #region Col
        int _col;
        public int Col
        {
            get { return _col; }
            set
            {
                _col = value;
                _isInitialized = true;
            }
        }
        #endregion

        #region DateTime
        DateTime _datetime;
        public DateTime Date
        {
            get
            {
                return _datetime;
            }
            set
            {
                _datetime = value;
            }
        }
        #endregion

        #region Resource
        Resource _resource;
        public Resource Resource
        {
            get
            {
                return _resource;
            }
            set
            {
                _resource = value;
            }
        }
        #endregion

        /// <summary>
        /// Row index scaled to five-minute steps. For example, row 3 with a time unit of 2 gives 6,
        /// which is 30 minutes past midnight.
        /// </summary>
        public int FiveMinRow
        {
            get { return _row * (int)_timeUnit; }
        }

        #region TimeUnit
        eTimeUnit _timeUnit;
        public eTimeUnit TimeUnit
        {
            get { return _timeUnit; }
            set
            {
                _timeUnit = value;
                _isInitialized = true;
            }
        }
        #endregion

        /// <summary>
        /// Row 6 gives 30 minutes, so this is 0, and Hour below is also 0. Rows past 24 hours are
        /// not wrapped.
        /// </summary>
        public int Minute
        {
            get { return this.FiveMinRow * 5 % 60; }
        }
        public int Hour
        {
            get { return this.FiveMinRow*5/60; }
        }

        public Time Time
        {
            get { return new Time(this.Hour, this.Minute); }
        }

        /// <summary>
        /// Only Col and Row are compared, so cells with different dates, resources or time units
        /// count as equal.
        /// </summary>
        public bool Equals(Cell _cella)
        {
            if (_cella.Col != _col) return false;
            if (_cella.Row != _row) return false;
            return true;
        }

        /// <summary>
        /// Marks the cell as not initialized
        /// </summary>
        public void Invalidate()
        {
            this._isInitialized = false;
            this._row = -1;
            this._col = -1;
        }
        #region static members

        /// <summary>
        /// Compare two cells, if a is greater then b true is returned
        /// </summary>
        public static bool operator >(Cell a, Cell b)
        {
            // Column is compared first and row second, so a later column always sorts after an
            // earlier one, whatever the row.
            if (a.Col > b.Col) return true;
            else if (a.Col < b.Col) return false;
            else if (a.Row > b.Row) return true;
            return false;
        }

        /// <summary>
        /// Compare two cells, if a is smaller then b true is returned
        /// </summary>
        public static bool operator <(Cell a, Cell b)
        {
            if (a.Col < b.Col) return true;
            else if (a.Col > b.Col) return false;
            else if (a.Row < b.Row) return true;
            return false;
        }

        /// <summary>
        /// Compare two cells, if a is greater or equal to b true is returned
        /// </summary>
        public static bool operator >=(Cell a, Cell b)
        {
            if (a > b) return true;
            // The non-short-circuit & evaluates both sides, which is harmless here because both
            // are plain comparisons.
            if (a.Col == b.Col & a.Row == b.Row) return true;
            return false;
        }

        /// <summary>
        /// Compare two cells, if a is smaller or equal to b true is returned
        /// </summary>
        public static bool operator <=(Cell a, Cell b)
        {
            if (a < b) return true;
            if (a.Col == b.Col & a.Row == b.Row) return true;
            return false;
        }

        #endregion

        /// <summary>
        /// Returns the number of minutes that would fit in between the give cells
        /// </summary>
        ///<param name="a">The cell we want to know the duration of</param>
        ///<param name="b">Cell with the endtime of the duration</param>
        public static int Duration(Cell a, Cell b)
        {
            // The span runs from the start of the earlier cell to the end of the later one, so
            // both cells are included. For example, rows 2 and 4 with unit 1 give (4+1)*5 - 2*5 =
            // 15 minutes. Order is by column then row, so cells in different columns still use
            // only their rows.
            if (a >= b)
            {
                return ((a.Row * (int)a.TimeUnit + (int)a.TimeUnit) * 5) - (b.Row * (int)b.TimeUnit * 5);
            }
            else
                return ((b.Row * (int)b.TimeUnit + (int)b.TimeUnit) * 5) - (a.Row * (int)a.TimeUnit * 5);
        }

    } // end of Cell
}
