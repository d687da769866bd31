/*
 * Checks FkFileItem.GetFileDescriptionError, which returns a resource key for the first thing the
 * row lacks for the given date type, or null when nothing is lacking.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Enums;
using Rallavik.UI.Wpf.Windows;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class FKFileManagementTests
    {
        // Before the transfer to Försäkringskassan each unsent file needs a description and the date(s) its type asks for.
        [Fact]
        public void A_file_lacking_its_description_or_the_dates_its_type_asks_for_is_refused()
        {
            var table = new DataTable();
            // The columns are untyped, so DBNull marks a value that is not set.
            foreach (string c in new[] { "FileDescription_Id", "FileDescriptionPeriodStart", "FileDescriptionPeriodEnd", "FileDescriptionDate" })
                table.Columns.Add(c);
            DataRow row = table.Rows.Add(DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value);
            // The description check comes first, since every date is also unset at this point.
            Assert.Equal("frmFKFileManagement_NoDescriptionError", FkFileItem.GetFileDescriptionError(row, FKFileDescriptionDateType.None));
            row["FileDescription_Id"] = 3;
            Assert.Null(FkFileItem.GetFileDescriptionError(row, FKFileDescriptionDateType.None));
            // With a description but no date, a SingleDate type asks for the exposure date.
            Assert.Equal("frmFKFileManagement_NoExposureDateError", FkFileItem.GetFileDescriptionError(row, FKFileDescriptionDateType.SingleDate));
            row["FileDescriptionPeriodStart"] = "2026-02-01";
            // A start date alone is not enough for DateInterval.
            Assert.Equal("frmFKFileManagement_NoPeriodEndError", FkFileItem.GetFileDescriptionError(row, FKFileDescriptionDateType.DateInterval));
        }
    }
}
