/*
 * Builds the SQL Server definitions of two views as View objects whose CommandLine holds the
 * CREATE VIEW text. The two ExternalMessageRecipientView methods produce identical SQL and differ
 * only in the version pairs given to the attribute and the View constructor, which match each
 * other inside each method. Those two assemble the text in the shared _commandLine field after
 * resetting it. The PatientNormalized method builds a local string instead, so it leaves that
 * field untouched.
 */
using System;
using System.Linq;
using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// This class contains all definitions for Views created in OPUS 71
    /// </summary>
    partial class OpusView
    {
        /// <summary>
        /// <para>View Name: ExternalMessageRecipientView</para>
        /// <para>View created in Opus 1927</para>
        /// <para>View updated in Opus 1930</para>
        /// </summary>
        /// <returns>View</returns>

        [OpusDB("ExternalMessageRecipientView", 340, OpusAppVer.Opus71, 1927, OpusBuild.Norway, OpusAppVer.Opus70, 1930)]
        public View ViewExternalMessageRecipientView1930()
        {
            // The constructor takes the view name, two version and build pairs matching the
            // attribute, and a description; the SQL text is attached afterwards through
            // CommandLine.
            var x = new View("ExternalMessageRecipientView", OpusAppVer.Opus71, 1927, "Selects all HER-ID (and equivalent) from DB as Recipient ID. Will exclude any IDs from KithRecipients", OpusAppVer.Opus70, 1930);

            // The field is shared across the builders of this partial class, so without this reset
            // the previous view's SQL would be prepended to this one.
            _commandLine = "";
            _commandLine += "CREATE VIEW [dbo].[ExternalMessageRecipientView] " + Environment.NewLine;
            _commandLine += "WITH ENCRYPTION ";
            _commandLine += "AS " + Environment.NewLine;
            // Fragments are joined without line breaks, so the trailing padding spaces are what
            // keep tokens apart; without them "RecipientID" would run into "FROM". TOP (100)
            // PERCENT is what lets SQL Server accept the ORDER BY at the end of a view definition.
            _commandLine += "SELECT DISTINCT TOP (100) PERCENT value AS RecipientID                                                                                                                  ";
            _commandLine += "FROM         (SELECT DISTINCT value                                                                                                                                     ";
            // The CASE prefers EmailExtranet and falls back to OrgNo converted to VarChar(300), so
            // a row with EmailExtranet NULL and OrgNo 4711 yields value '4711'. Rows where both
            // are NULL are dropped by the WHERE below, so value is never NULL, and DISTINCT
            // collapses repeats.
            _commandLine += "                       FROM          (SELECT     (CASE WHEN dbo.MainActor.[EmailExtranet] IS NOT NULL THEN dbo.MainActor.[EmailExtranet] ELSE CONVERT(VarChar(300),     ";
            _commandLine += "                                                                      dbo.MainActor.[OrgNo]) END) AS value, EmailExtranet, OrgNo                                        ";
            _commandLine += "                                               FROM          dbo.MainActor) AS t1                                                                                       ";
            _commandLine += "                       WHERE      (EmailExtranet IS NOT NULL) OR                                                                                                        ";
            _commandLine += "                                              (OrgNo IS NOT NULL)) AS t2                                                                                                ";
            // Anti-join: any value that appears as HerID in KithRecipients is removed. For
            // example, the '4711' above disappears if a KithRecipients row has HerID 4711. The
            // selected NULL AS EMPTY is only a placeholder, since EXISTS tests only whether a
            // matching row exists.
            _commandLine += "WHERE     (NOT EXISTS                                                                                                                                                   ";
            _commandLine += "                          (SELECT     NULL AS EMPTY                                                                                                                     ";
            _commandLine += "                            FROM          dbo.KithRecipients                                                                                                            ";
            _commandLine += "                            WHERE      (HerID = t2.value)))                                                                                                             ";
            _commandLine += "ORDER BY RecipientID                                                                                                                                                    ";

            x.CommandLine = _commandLine;

            return x;
        }

        /// <summary>
        /// <para>View Name: ExternalMessageRecipientView</para>
        /// <para>View updated in Opus 2342</para>
        /// </summary>
        /// <returns>View</returns>

        [OpusDB("ExternalMessageRecipientView", 340, OpusAppVer.Opus70, 1930, OpusBuild.Norway, OpusAppVer.Opus71, 2342)]
        public View ViewExternalMessageRecipientView2342()
        {
            var x = new View("ExternalMessageRecipientView", OpusAppVer.Opus70, 1930, "Selects all HER-ID (and equivalent) from DB as Recipient ID. Will exclude any IDs from KithRecipients", OpusAppVer.Opus71, 2342);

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

            x.CommandLine = _commandLine;

            return x;
        }
        [OpusDB("PatientNormalized", 650, OpusAppVer.Opus71, 3067, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3086)]
        public View ViewPatientNormalized3086()
        {
            // The view lists only MainActor rows with Active = 1 and ActorType = 1. ActorId, the
            // raw names and AddressProtection pass through unchanged beside the derived comparison
            // columns. BD casts BirthDate to DATE, dropping any time part. PN trims PersonalNo and
            // removes spaces, dashes and dots, so '12-34.56 7' becomes '1234567'.
            var x = new View("PatientNormalized", OpusAppVer.Opus71, 3067,
                "Patient info used for patients merge feature.", OpusAppVer.Opus71, 3086);

            // Each name is normalized so comparisons ignore case, spacing and NULLs. ISNULL turns
            // NULL into '', trimming and REPLACE remove every space, and UPPER folds case, so '
            // van Dyk ' becomes 'VANDYK'. The SOUNDEX columns hold the phonetic code of that same
            // normalized value, so names that sound alike can share a code even when FN or LN
            // differ.
            var q = "\r\nCREATE VIEW PatientNormalized AS\r\nSELECT\r\n    ActorId,\r\n    FirstName,\r\n    LastName,\r\n" +
                    "    UPPER(REPLACE(LTRIM(RTRIM(ISNULL(FirstName, ''))), ' ', '')) AS FN,\r\n" +
                    "    SOUNDEX(UPPER(REPLACE(LTRIM(RTRIM(ISNULL(FirstName, ''))), ' ', ''))) AS FNSND,\r\n\r\n" +
                    "    UPPER(REPLACE(LTRIM(RTRIM(ISNULL(LastName, ''))), ' ', '')) AS LN,\r\n" +
                    "    SOUNDEX(UPPER(REPLACE(LTRIM(RTRIM(ISNULL(LastName, ''))), ' ', ''))) AS LNSND,\r\n\r\n" +
                    "    CAST(BirthDate AS DATE) AS BD,\r\n\r\n" +
                    "    -- strip spaces, dashes, dots from PersonalNo before comparing\r\n" +
                    "    REPLACE(REPLACE(REPLACE(LTRIM(RTRIM(ISNULL(PersonalNo, ''))),\r\n" +
                    "    ' ',''), '-',''), '.','') AS PN,\r\n" +
                    "    AddressProtection\r\nFROM dbo.MainActor\r\nWHERE Active = 1 AND ActorType = 1\r\n            ";

            x.CommandLine = q;
            return x;
        }
    }
}
