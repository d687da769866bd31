using System;

using System.Windows.Forms;
using log4net;
using OPUS.BusinessLogic;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
    /// <summary>
    ///     Summary description for frmBooking.
    /// </summary>
    internal partial class frmBooking : frmBase
    {
        /// <summary>
        ///     Struct to hold the ColumnType
        /// </summary>
        private struct ColumnType
        {
            /// <summary>
            /// The three fields are independent column positions used by the booking screen.
            /// </summary>
            public short Main;
            public short PrintoutText;
            public short Price;

            // frmBooking's field starts from this (all three positions 0; SetGridStyles sets them).
            public static readonly ColumnType Grid = new ColumnType();
        }

        /// <summary>
        /// Powers of two let several list types combine in one value; None is zero and means no
        /// type is set.
        /// </summary>
        [Serializable]
        [Flags]
        private enum OpusPatientListType
        {
            None,
            WaitingList = 1,
            Cancelled = 2,
            Absentee = 4,
            QuickCall = 8,
            PlannedTreatment = 16,
            ControlList = 32
        }
    }
}
