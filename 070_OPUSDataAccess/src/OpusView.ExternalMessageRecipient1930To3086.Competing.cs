/*
 * Supplies versioned SQL Server view definitions as View objects: each public method builds a
 * CREATE VIEW statement as text, stores it in the view's CommandLine and returns the view. The
 * OpusDB attribute on each method carries the same view name and version pairs as its View
 * constructor. The text is built either in the shared _commandLine field or in a local string, so
 * each method that uses the field resets or replaces it before appending. Two methods emit
 * identical ExternalMessageRecipientView SQL and differ only in their version arguments, while
 * PatientNormalized derives normalized name, birth date and personal number columns for comparing
 * patient records.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusView
    {
        /// <summary>
        /// Allows Opus to utilize changes in diffrent Opus versions
        /// </summary>
        #region + 7.1.1820

        [OpusDB("GhostBooking", 315, OpusAppVer.Opus71, 1820, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2745)]
        public View GhostBooking2745()
        {
            // The version arguments here match those in the OpusDB attribute above, as they do in
            // every method in this file, so a change to one set is made to the other as well.
            View view = new View("GhostBooking", OpusAppVer.Opus71, 1820, "", OpusAppVer.Opus71, 2745);
            // Plain assignment rather than += discards any text an earlier method left in the
            // shared field.
            _commandLine = "CREATE VIEW dbo.GhostBooking\n";
            _commandLine += "AS\n";
            // Common booking columns come from BaseBookingObject and ghost-specific ones from
            // GhostBookingObject; each segment ends in a space or newline so tokens stay apart
            // once concatenated.
            _commandLine += "SELECT     dbo.GhostBookingObject.GhostBookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.GhostBookingObject.OriginalBooking_ID, \n";
            _commandLine += "                      dbo.GhostBookingObject.Actor_ID, dbo.GhostBookingObject.RespEmployee_ID, dbo.GhostBookingObject.GhostType, \n";
            _commandLine += "                      dbo.GhostBookingObject.ShortNotice, dbo.GhostBookingObject.Priority, dbo.GhostBookingObject.Notes, dbo.BaseBookingObject.ExecuteOrder_GUID,\n";
            _commandLine += "                      dbo.BaseBookingObject.WaitinglistCategory_GUID, dbo.BaseBookingObject.Difficulty\n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            // The INNER JOIN keeps only base rows that have a GhostBookingObject row whose
            // GhostBookingID equals their BaseBookingID.
            _commandLine += "                      dbo.GhostBookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.GhostBookingObject.GhostBookingID			\n";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// The second version pair here, Opus70 1930, is the first pair of the 2342 method below,
        /// so the two definitions chain from Opus71 1927 to Opus70 1930 and then on to Opus71 2342.
        /// </summary>
        [OpusDB("ExternalMessageRecipientView", 340, OpusAppVer.Opus71, 1927, OpusBuild.Norway, OpusAppVer.Opus70, 1930)]
        public View ViewExternalMessageRecipientView1930()
        {
            View view = new View("ExternalMessageRecipientView", OpusAppVer.Opus71, 1927, "Selects all HER-ID (and equivalent) from DB as Recipient ID. Will exclude any IDs from KithRecipients", OpusAppVer.Opus70, 1930);
            // Reset to empty so the += steps below do not append to a previous view's statement in
            // the shared field.
            _commandLine = "";
            _commandLine += "CREATE VIEW [dbo].[ExternalMessageRecipientView] " + Environment.NewLine;
            // No newline follows WITH ENCRYPTION; the trailing space keeps it apart from AS.
            _commandLine += "WITH ENCRYPTION ";
            _commandLine += "AS " + Environment.NewLine;
            // These padded segments contain no line breaks, so the query body becomes one long
            // line and the trailing spaces are what separate tokens such as RecipientID and FROM.
            _commandLine += "SELECT DISTINCT TOP (100) PERCENT value AS RecipientID                                                                                                                  ";
            _commandLine += "FROM         (SELECT DISTINCT value                                                                                                                                     ";
            // The CASE takes EmailExtranet when present and otherwise OrgNo converted to
            // VarChar(300), so a row with EmailExtranet NULL and OrgNo 12345 yields the value
            // '12345'.
            _commandLine += "                       FROM          (SELECT     (CASE WHEN dbo.MainActor.[EmailExtranet] IS NOT NULL THEN dbo.MainActor.[EmailExtranet] ELSE CONVERT(VarChar(300),     ";
            _commandLine += "                                                                      dbo.MainActor.[OrgNo]) END) AS value, EmailExtranet, OrgNo                                        ";
            _commandLine += "                                               FROM          dbo.MainActor) AS t1                                                                                       ";
            // A row with both columns NULL would produce a NULL value, so it is dropped here.
            _commandLine += "                       WHERE      (EmailExtranet IS NOT NULL) OR                                                                                                        ";
            _commandLine += "                                              (OrgNo IS NOT NULL)) AS t2                                                                                                ";
            // A candidate is excluded when any KithRecipients row has a HerID equal to it; if
            // '12345' is present there, that value does not appear in the view.
            _commandLine += "WHERE     (NOT EXISTS                                                                                                                                                   ";
            _commandLine += "                          (SELECT     NULL AS EMPTY                                                                                                                     ";
            _commandLine += "                            FROM          dbo.KithRecipients                                                                                                            ";
            _commandLine += "                            WHERE      (HerID = t2.value)))                                                                                                             ";
            // SQL Server accepts ORDER BY in a view only alongside TOP, which is why TOP (100)
            // PERCENT appears in the select list.
            _commandLine += "ORDER BY RecipientID                                                                                                                                                    ";

            view.CommandLine = _commandLine;
            return view;
        }

        [OpusDB("ExternalMessageRecipientView", 340, OpusAppVer.Opus70, 1930, OpusBuild.Norway, OpusAppVer.Opus71, 2342)]
        public View ViewExternalMessageRecipientView2342()
        {
            // Same SQL as the 1930 method; only the version range passed here differs.
            View view = new View("ExternalMessageRecipientView", OpusAppVer.Opus70, 1930, "Selects all HER-ID (and equivalent) from DB as Recipient ID. Will exclude any IDs from KithRecipients", OpusAppVer.Opus71, 2342);
            _commandLine = "";
            _commandLine += "CREATE VIEW [dbo].[ExternalMessageRecipientView] " + Environment.NewLine;
            _commandLine += "WITH ENCRYPTION ";
            _commandLine += "AS " + Environment.NewLine;
            _commandLine += "SELECT DISTINCT TOP (100) PERCENT value AS RecipientID                                                                                                                  ";
            _commandLine += "FROM         (SELECT DISTINCT value                                                                                                                                     ";
            _commandLine += "                       FROM          (SELECT     (CASE WHEN dbo.MainActor.[EmailExtranet] IS NOT NULL THEN dbo.MainActor.[EmailExtranet] ELSE CONVERT(VarChar(300),     ";
            _commandLine += "                                                                      dbo.MainActor.[OrgNo]) END) AS value, EmailExtranet, OrgNo                                        ";
            _commandLine += "                                               FROM          dbo.MainActor) AS t1                                                                                       ";
            _commandLine += "                       WHERE      (EmailExtranet IS NOT NULL) OR                                                                                                        ";
            _commandLine += "                                              (OrgNo IS NOT NULL)) AS t2                                                                                                ";
            _commandLine += "WHERE     (NOT EXISTS                                                                                                                                                   ";
            _commandLine += "                          (SELECT     NULL AS EMPTY                                                                                                                     ";
            _commandLine += "                            FROM          dbo.KithRecipients                                                                                                            ";
            _commandLine += "                            WHERE      (HerID = t2.value)))                                                                                                             ";
            _commandLine += "ORDER BY RecipientID                                                                                                                                                    ";

            view.CommandLine = _commandLine;
            return view;
        }

        #endregion

        /// <summary>
        /// This method builds its text in a local verbatim string, so it neither reads nor changes
        /// _commandLine.
        /// </summary>
        [OpusDB("PatientNormalized", 650, OpusAppVer.Opus71, 3067, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3086)]
        public View ViewPatientNormalized3086()
        {
            var view = new View("PatientNormalized", OpusAppVer.Opus71, 3067, "Patient info used for patients merge feature.", OpusAppVer.Opus71, 3086);
            // Each name is NULL-coalesced to '', trimmed, stripped of inner spaces and uppercased,
            // so ' ab c ' gives 'ABC' and a NULL name gives '' rather than NULL, and SOUNDEX is
            // applied to that same normalized text. CAST to DATE drops any time of day from
            // BirthDate. PN removes spaces, dashes and dots, so '12.34-56 78' becomes '12345678'.
            // Only MainActor rows with Active = 1 and ActorType = 1 are included.
            var sql = @"
CREATE VIEW PatientNormalized AS
SELECT
    ActorId,
    FirstName,
    LastName,
    UPPER(REPLACE(LTRIM(RTRIM(ISNULL(FirstName, ''))), ' ', '')) AS FN,
    SOUNDEX(UPPER(REPLACE(LTRIM(RTRIM(ISNULL(FirstName, ''))), ' ', ''))) AS FNSND,

    UPPER(REPLACE(LTRIM(RTRIM(ISNULL(LastName, ''))), ' ', '')) AS LN,
    SOUNDEX(UPPER(REPLACE(LTRIM(RTRIM(ISNULL(LastName, ''))), ' ', ''))) AS LNSND,

    CAST(BirthDate AS DATE) AS BD,

    -- strip spaces, dashes, dots from PersonalNo before comparing
    REPLACE(REPLACE(REPLACE(LTRIM(RTRIM(ISNULL(PersonalNo, ''))),
    ' ',''), '-',''), '.','') AS PN,
    AddressProtection
FROM dbo.MainActor
WHERE Active = 1 AND ActorType = 1
            ";

            view.CommandLine = sql;
            return view;
        }
    }
}
