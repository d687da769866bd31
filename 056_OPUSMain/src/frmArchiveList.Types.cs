/*
 * Defines the form's private enums and a grid summary calculator that counts matching rows. The
 * Infragistics grid drives TotalsSummary through BeginCustomSummary, then AggregateCustomSummary
 * for each row, then EndCustomSummary. The only state these calls share is the totals field. The
 * summary's Key chooses which column is read and what counts as a hit.
 */
using OPUS.UI.General;
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic.FileIO;
using System.Security.Cryptography.X509Certificates;
using Infragistics.Win.UltraWinGrid;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Xml.XPath;

namespace OPUS.Main
{
    public partial class frmArchiveList : OPUS.UI.General.frmBase
    {
        #region Enumerators

        /// <summary>
        /// Members carry explicit, non-consecutive integer values, so reordering them does not
        /// change their numbers.
        /// </summary>
        private enum AddressProtection : int
        {
            PatientsCode7 = 2,
            PatientsCode6 = 3,
            PatientsCode6And7 = 23,
            AllPatientInclCode6And7 = -1
        }

        /// <summary>
        /// Members are numbered 0 through 16 explicitly, and combined members such as ZeroOne have
        /// their own values rather than being built from other members.
        /// </summary>
        private enum OpusOralHealthCPTG : int
        {
            None = 0,
            All = 1,
            Zero = 2,
            One = 3,
            Two = 4,
            Three = 5,
            Four = 6,
            ZeroOne = 7,
            ZeroTwo = 8,
            ZeroThree = 9,
            ZeroFour = 10,
            OneTwo = 11,
            OneThree = 12,
            OneFour = 13,
            TwoFour = 14,
            ThreeFour = 15,
            TwoThree = 16
        }

        #endregion

        #region Inner Classes

        private class TotalsSummary : ICustomSummaryCalculator
        {
            /// <summary>
            /// Running count shared by all three calculator calls.
            /// </summary>
            decimal totals;

            internal TotalsSummary() { }


            public void BeginCustomSummary(SummarySettings summarySettings, RowsCollection rows)
            {
                // Resetting here stops a count from an earlier recalculation carrying into the
                // next one.
                totals = 0;
            }

            public void AggregateCustomSummary(
                SummarySettings summarySettings,
                UltraGridRow row)
            {
                // Any exception, such as a missing column or a value Convert.ToBoolean cannot
                // read, skips that row without counting it.
                try
                {
                    object cellValue;

                    // Rejected and Absent count rows whose value is true, while Examined and
                    // Completed count any non-empty value. Keys outside these four add nothing.
                    if (summarySettings.Key == "Rejected")
                    {
                        cellValue = row.GetCellValue(summarySettings.SourceColumn.Band.Columns["Rejected"]);

                        if (cellValue is System.DBNull) return;

                        if (Convert.ToBoolean(cellValue)) totals++;
                    }


                    if (summarySettings.Key == "Absent")
                    {
                        cellValue = row.GetCellValue(summarySettings.SourceColumn.Band.Columns["Absent"]);

                        if (cellValue is System.DBNull) return;

                        if (Convert.ToBoolean(cellValue)) totals++;
                    }

                    if (summarySettings.Key == "Examined")
                    {
                        cellValue = row.GetCellValue(summarySettings.SourceColumn.Band.Columns["Examined"]);

                        if (cellValue is System.DBNull) return;

                        // For example, an empty string is not counted, but any other text is
                        // counted.
                        if (cellValue != null && cellValue.ToString()!="") totals++;
                    }

                    if (summarySettings.Key == "Completed")
                    {
                        cellValue = row.GetCellValue(summarySettings.SourceColumn.Band.Columns["Completed"]);

                        if (cellValue is System.DBNull) return;

                        if (cellValue != null && cellValue.ToString() != "") totals++;
                    }

                }
                catch(Exception)
                {

                }
            }

            public object EndCustomSummary(SummarySettings summarySettings, RowsCollection rows)
            {
                // The count is returned boxed as a decimal.
                return totals;
            }
        }
        #endregion


    }
}
