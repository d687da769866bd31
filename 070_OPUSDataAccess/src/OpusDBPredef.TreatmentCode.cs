/*
 * Builds the predefined treatment-code lookup table in memory. A single method, tagged with an
 * OpusDB attribute that names the TreatmentCode table, creates an empty
 * DSItemCode.TreatmentCodeDataTable, adds a fixed list of rows and returns the table. Before the
 * first row is added, it points the generated Resources class at the culture in DB.DBCulture, so
 * every description string is read in that database's language. Most rows pass one resource string
 * through GetRightText and GetLeftText to fill two text columns. Three rows store the whole string
 * beside a literal placeholder, and several rows borrow another code's resource. Nothing here
 * writes to the database; the caller decides how the returned rows are stored.
 */
#region Using Directives

using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Properties;
using System.Globalization;

#endregion

namespace OPUS.DataAccess
{
    /// <summary>
    /// Population Predefined Tables for various Opus DataBase's
    /// </summary>
    public partial class OpusDBPredef
    {
        /// <summary>
        /// Method to populate the TreatmentCode Table
        /// </summary>
        /// <returns>DataTable</returns>
        [OpusDB("TreatmentCode", 74, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public DSItemCode.TreatmentCodeDataTable PopulateTreatmentCode()
        {
            // Resources.Culture is a static setting on the generated resource class, so it must be
            // set before any Resources lookup below. It also stays in effect for every later
            // lookup on that class, not just this method, until something else changes it.
            Resources.Culture = CultureInfo.GetCultureInfo(DB.DBCulture);
            // This zero is passed as the seventh argument of the rows added before the cleaning
            // and sterilizing rows with 1157. Those later rows pass a build number in the same
            // position, so for the earlier rows that column holds zero.
            short DefaultDaysKept = 0;
            // The table is filled in memory only and nothing is written to the database here. The
            // caller receives the table and owns what happens to it next.
            DSItemCode.TreatmentCodeDataTable dtTreatCodeTable = new DSItemCode.TreatmentCodeDataTable();
            // Arguments in order: row id, treatment code, the text from GetRightText, the text
            // from GetLeftText of the same resource, the quantity, the category, the version, the
            // build, the build filter, then two trailing numbers. Each localized resource is split
            // in two, so both texts come from one string in the current culture.
            // The types are 022's eTreatmentCodeType under the names another version gave them (the
            // SQL sets Type 7 for 32100 and reads Type 1/5 without the bleaching-tray codes; 007's
            // JrNavn marks the 1xxxx codes D, 30000-2 F and 30100-2 T).
            dtTreatCodeTable.AddTreatmentCodeRow(1, 24000, OPUS.General.Functions.GetRightText(Resources.code24000),
                OPUS.General.Functions.GetLeftText(Resources.code24000), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // This row has the same shape as the first: 1 in the fifth position,
            // CompletedTreatment, version 60 and the zero held in DefaultDaysKept. Each row reads
            // its resource property twice, once per text helper, and both reads use the culture
            // set at the top.
            dtTreatCodeTable.AddTreatmentCodeRow(2, 24100, OPUS.General.Functions.GetRightText(Resources.code24100),
                OPUS.General.Functions.GetLeftText(Resources.code24100), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Ids 1 to 4 take codes 24000 to 24300 in step, so id 3 pairs with 24200 here. That
            // pairing stops at id 9, where 24500 comes after the 29xxx rows.
            dtTreatCodeTable.AddTreatmentCodeRow(3, 24200, OPUS.General.Functions.GetRightText(Resources.code24200),
                OPUS.General.Functions.GetLeftText(Resources.code24200), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // This is the last 24xxx code with 1 in the fifth position. The next row, 24400,
            // passes 2 instead.
            dtTreatCodeTable.AddTreatmentCodeRow(4, 24300, OPUS.General.Functions.GetRightText(Resources.code24300),
                OPUS.General.Functions.GetLeftText(Resources.code24300), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // This is the first row whose fifth value is not 1. Codes in one range do not share
            // that value: 24300 takes 1, 24400 takes 2 and 24500 takes 4.
            dtTreatCodeTable.AddTreatmentCodeRow(5, 24400, OPUS.General.Functions.GetRightText(Resources.code24400),
                OPUS.General.Functions.GetLeftText(Resources.code24400), 2,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Ids 6 to 8 hold 29600, 29700 and 29800 and sit between 24400 and 24500, so ordering
            // the table by id does not order it by code.
            dtTreatCodeTable.AddTreatmentCodeRow(6, 29600, OPUS.General.Functions.GetRightText(Resources.code29600),
                OPUS.General.Functions.GetLeftText(Resources.code29600), 4,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // The fifth value is 4 for 29600, 29700 and 29800 alike, so check the other two when
            // editing one of them.
            dtTreatCodeTable.AddTreatmentCodeRow(7, 29700, OPUS.General.Functions.GetRightText(Resources.code29700),
                OPUS.General.Functions.GetLeftText(Resources.code29700), 4,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Id 8 is the last of the three 29xxx rows placed inside the 24xxx run.
            dtTreatCodeTable.AddTreatmentCodeRow(8, 29800, OPUS.General.Functions.GetRightText(Resources.code29800),
                OPUS.General.Functions.GetLeftText(Resources.code29800), 4,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 24500 resumes the 24xxx sequence at id 9 after the 29xxx rows. Its fifth value
            // is 4, like the three rows before it.
            dtTreatCodeTable.AddTreatmentCodeRow(9, 24500, OPUS.General.Functions.GetRightText(Resources.code24500),
                OPUS.General.Functions.GetLeftText(Resources.code24500), 4,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 25000 at id 10 starts the 25xxx codes. That range continues much later at ids
            // 49 and 50 with 25200 and 25500.
            dtTreatCodeTable.AddTreatmentCodeRow(10, 25000, OPUS.General.Functions.GetRightText(Resources.code25000),
                OPUS.General.Functions.GetLeftText(Resources.code25000), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 25100 takes 4 while 25000 just above takes 1, so the fifth value is chosen for
            // each code, not for each hundred-block.
            dtTreatCodeTable.AddTreatmentCodeRow(11, 25100, OPUS.General.Functions.GetRightText(Resources.code25100),
                OPUS.General.Functions.GetLeftText(Resources.code25100), 4,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Id 13 carries 26500 and id 14 carries 26400, so inside this block a lower code can
            // sit after a higher one.
            dtTreatCodeTable.AddTreatmentCodeRow(13, 26500, OPUS.General.Functions.GetRightText(Resources.code26500),
                OPUS.General.Functions.GetLeftText(Resources.code26500), 2,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 26400. The other 26xxx codes come later: 26000 to 26300 at ids 22 to 25, and
            // 26600 at id 75.
            dtTreatCodeTable.AddTreatmentCodeRow(14, 26400, OPUS.General.Functions.GetRightText(Resources.code26400),
                OPUS.General.Functions.GetLeftText(Resources.code26400), 2,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Three rows in total read the code27000 resource: this one and the rows for codes
            // 30002 and 30102. Any wording change to it appears in all three.
            dtTreatCodeTable.AddTreatmentCodeRow(15, 27000, OPUS.General.Functions.GetRightText(Resources.code27000),
                OPUS.General.Functions.GetLeftText(Resources.code27000), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 28000 with 2. Its neighbours 28100, 28150 and 28300 are added at ids 26, 117
            // and 115.
            dtTreatCodeTable.AddTreatmentCodeRow(16, 28000, OPUS.General.Functions.GetRightText(Resources.code28000),
                OPUS.General.Functions.GetLeftText(Resources.code28000), 2,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 28200 takes 2, the same as 28000 above.
            dtTreatCodeTable.AddTreatmentCodeRow(17, 28200, OPUS.General.Functions.GetRightText(Resources.code28200),
                OPUS.General.Functions.GetLeftText(Resources.code28200), 2,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29000 at id 18 starts a short run of codes that step by 200: 29000, 29200 and
            // 29400.
            dtTreatCodeTable.AddTreatmentCodeRow(18, 29000, OPUS.General.Functions.GetRightText(Resources.code29000),
                OPUS.General.Functions.GetLeftText(Resources.code29000), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29200 at id 19 has its own resource, separate from code29210 and code29211,
            // which feed rows of other categories further down.
            dtTreatCodeTable.AddTreatmentCodeRow(19, 29200, OPUS.General.Functions.GetRightText(Resources.code29200),
                OPUS.General.Functions.GetLeftText(Resources.code29200), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // The code29400 resource used here is read again for codes 30001 and 30101. Both of
            // those rows pass 8 in the fifth position rather than the 2 used here.
            dtTreatCodeTable.AddTreatmentCodeRow(20, 29400, OPUS.General.Functions.GetRightText(Resources.code29400),
                OPUS.General.Functions.GetLeftText(Resources.code29400), 2,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29850 follows 29400 out of numeric order. The related code 29860 is added much
            // later, at id 102 with build value 1212.
            dtTreatCodeTable.AddTreatmentCodeRow(21, 29850, OPUS.General.Functions.GetRightText(Resources.code29850),
                OPUS.General.Functions.GetLeftText(Resources.code29850), 4,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Ids 22 to 25 cover 26000, 26100, 26200 and 26300 in ascending order. The fifth value
            // is 4 for the first two and 2 for the last two.
            dtTreatCodeTable.AddTreatmentCodeRow(22, 26000, OPUS.General.Functions.GetRightText(Resources.code26000),
                OPUS.General.Functions.GetLeftText(Resources.code26000), 4,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 26100 takes 4, matching 26000 above.
            dtTreatCodeTable.AddTreatmentCodeRow(23, 26100, OPUS.General.Functions.GetRightText(Resources.code26100),
                OPUS.General.Functions.GetLeftText(Resources.code26100), 4,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 26200 switches to 2, which 26300 below keeps.
            dtTreatCodeTable.AddTreatmentCodeRow(24, 26200, OPUS.General.Functions.GetRightText(Resources.code26200),
                OPUS.General.Functions.GetLeftText(Resources.code26200), 2,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // This is the last of the 26000 to 26300 run. Id 26 next moves to the 28xxx range with
            // the larger fifth value.
            dtTreatCodeTable.AddTreatmentCodeRow(25, 26300, OPUS.General.Functions.GetRightText(Resources.code26300),
                OPUS.General.Functions.GetLeftText(Resources.code26300), 2,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // The quantity argument varies by row: 1, 2, 4, 8, 16 or 19 across this table. This
            // row, like row 51, uses 19.
            dtTreatCodeTable.AddTreatmentCodeRow(26, 28100, OPUS.General.Functions.GetRightText(Resources.code28100),
                OPUS.General.Functions.GetLeftText(Resources.code28100), 19,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // The night guard rows run from here through id 35. Code 29391 is grouped with them
            // even though its number falls among the bleaching tray codes.
            dtTreatCodeTable.AddTreatmentCodeRow(27, 29210, OPUS.General.Functions.GetRightText(Resources.code29210),
                OPUS.General.Functions.GetLeftText(Resources.code29210), 1,
                eTreatmentCodeType.OrthoDiagnosisTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29220 has the same category and values as id 27 above. Within this run, only
            // the id, the code and the resource change from row to row.
            dtTreatCodeTable.AddTreatmentCodeRow(28, 29220, OPUS.General.Functions.GetRightText(Resources.code29220),
                OPUS.General.Functions.GetLeftText(Resources.code29220), 1,
                eTreatmentCodeType.OrthoDiagnosisTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29221 sits between 29220 and 29230 and has its own resource, not a copy of
            // either neighbour's.
            dtTreatCodeTable.AddTreatmentCodeRow(29, 29221, OPUS.General.Functions.GetRightText(Resources.code29221),
                OPUS.General.Functions.GetLeftText(Resources.code29221), 1,
                eTreatmentCodeType.OrthoDiagnosisTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29230 at id 30. The values match the rest of this category: 1, version 60 and
            // DefaultDaysKept.
            dtTreatCodeTable.AddTreatmentCodeRow(30, 29230, OPUS.General.Functions.GetRightText(Resources.code29230),
                OPUS.General.Functions.GetLeftText(Resources.code29230), 1,
                eTreatmentCodeType.OrthoDiagnosisTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29240 at id 31, with the same values as its neighbours.
            dtTreatCodeTable.AddTreatmentCodeRow(31, 29240, OPUS.General.Functions.GetRightText(Resources.code29240),
                OPUS.General.Functions.GetLeftText(Resources.code29240), 1,
                eTreatmentCodeType.OrthoDiagnosisTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29250 at id 32. Ids and codes both rise in step across ids 30 to 34.
            dtTreatCodeTable.AddTreatmentCodeRow(32, 29250, OPUS.General.Functions.GetRightText(Resources.code29250),
                OPUS.General.Functions.GetLeftText(Resources.code29250), 1,
                eTreatmentCodeType.OrthoDiagnosisTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29260 at id 33, with unchanged values.
            dtTreatCodeTable.AddTreatmentCodeRow(33, 29260, OPUS.General.Functions.GetRightText(Resources.code29260),
                OPUS.General.Functions.GetLeftText(Resources.code29260), 1,
                eTreatmentCodeType.OrthoDiagnosisTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29270 at id 34 is the last of the evenly spaced 292x0 codes in this category.
            dtTreatCodeTable.AddTreatmentCodeRow(34, 29270, OPUS.General.Functions.GetRightText(Resources.code29270),
                OPUS.General.Functions.GetLeftText(Resources.code29270), 1,
                eTreatmentCodeType.OrthoDiagnosisTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29391 at id 35 is the last OrthoDiagnosisTreatment row. The next row switches
            // to another category.
            dtTreatCodeTable.AddTreatmentCodeRow(35, 29391, OPUS.General.Functions.GetRightText(Resources.code29391),
                OPUS.General.Functions.GetLeftText(Resources.code29391), 1,
                eTreatmentCodeType.OrthoDiagnosisTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Id 36 starts the OrthoPlannedCompletedTreatment rows. Ids 36 to 47 hold them here,
            // and more follow at ids 77 to 81 and 112, with the Technician row at id 76 placed
            // between them.
            dtTreatCodeTable.AddTreatmentCodeRow(36, 29300, OPUS.General.Functions.GetRightText(Resources.code29300),
                OPUS.General.Functions.GetLeftText(Resources.code29300), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29310 at id 37, with 1 in the fifth position like every row of this category.
            dtTreatCodeTable.AddTreatmentCodeRow(37, 29310, OPUS.General.Functions.GetRightText(Resources.code29310),
                OPUS.General.Functions.GetLeftText(Resources.code29310), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29320 at id 38.
            dtTreatCodeTable.AddTreatmentCodeRow(38, 29320, OPUS.General.Functions.GetRightText(Resources.code29320),
                OPUS.General.Functions.GetLeftText(Resources.code29320), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29350 at id 39 comes before 29330 at id 40, so code order and id order differ
            // inside this category too.
            dtTreatCodeTable.AddTreatmentCodeRow(39, 29350, OPUS.General.Functions.GetRightText(Resources.code29350),
                OPUS.General.Functions.GetLeftText(Resources.code29350), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29330 at id 40 fills the gap left by 29350 above.
            dtTreatCodeTable.AddTreatmentCodeRow(40, 29330, OPUS.General.Functions.GetRightText(Resources.code29330),
                OPUS.General.Functions.GetLeftText(Resources.code29330), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29397. The 2939x codes of this category are scattered: 29397, 29396, 29395,
            // 29393 and 29394 here, then 29399 and 29392 at ids 79 and 81.
            dtTreatCodeTable.AddTreatmentCodeRow(41, 29397, OPUS.General.Functions.GetRightText(Resources.code29397),
                OPUS.General.Functions.GetLeftText(Resources.code29397), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // The last argument is 1292 here and on row 78, and 0 on every other row. Keep it
            // unchanged when editing these two rows.
            dtTreatCodeTable.AddTreatmentCodeRow(42, 29360, OPUS.General.Functions.GetRightText(Resources.code29360),
                OPUS.General.Functions.GetLeftText(Resources.code29360), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 1292);
            // Codes 29396, 29395, 29393 and 29394 at ids 43 to 46 follow no numeric order. Each
            // passes 1 in the fifth position and 0 as the last argument.
            dtTreatCodeTable.AddTreatmentCodeRow(43, 29396, OPUS.General.Functions.GetRightText(Resources.code29396),
                OPUS.General.Functions.GetLeftText(Resources.code29396), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29395 at id 44.
            dtTreatCodeTable.AddTreatmentCodeRow(44, 29395, OPUS.General.Functions.GetRightText(Resources.code29395),
                OPUS.General.Functions.GetLeftText(Resources.code29395), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29393 at id 45 comes before 29394 at id 46.
            dtTreatCodeTable.AddTreatmentCodeRow(45, 29393, OPUS.General.Functions.GetRightText(Resources.code29393),
                OPUS.General.Functions.GetLeftText(Resources.code29393), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29394 at id 46.
            dtTreatCodeTable.AddTreatmentCodeRow(46, 29394, OPUS.General.Functions.GetRightText(Resources.code29394),
                OPUS.General.Functions.GetLeftText(Resources.code29394), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Id 47 is the last row before the ids jump to 76.
            dtTreatCodeTable.AddTreatmentCodeRow(47, 29380, OPUS.General.Functions.GetRightText(Resources.code29380),
                OPUS.General.Functions.GetLeftText(Resources.code29380), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // The row ids are not written in ascending order. Ids 76 to 81 sit here, before 48,
            // and id 12 is never used. The table's key rules decide whether a duplicate id is
            // rejected, so choose a new id from the highest one used, not from its position in
            // this list.
            dtTreatCodeTable.AddTreatmentCodeRow(76, 32100, OPUS.General.Functions.GetRightText(Resources.code32100),
                OPUS.General.Functions.GetLeftText(Resources.code32100), 1,
                eTreatmentCodeType.Technician, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29370 at id 77 returns to OrthoPlannedCompletedTreatment right after the single
            // Technician row above it.
            dtTreatCodeTable.AddTreatmentCodeRow(77, 29370, OPUS.General.Functions.GetRightText(Resources.code29370),
                OPUS.General.Functions.GetLeftText(Resources.code29370), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Like row 42, this row carries 1292 as its final argument.
            dtTreatCodeTable.AddTreatmentCodeRow(78, 29340, OPUS.General.Functions.GetRightText(Resources.code29340),
                OPUS.General.Functions.GetLeftText(Resources.code29340), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 1292);
            // Code 29399 at id 79 ends in 0, like the rows around it.
            dtTreatCodeTable.AddTreatmentCodeRow(79, 29399, OPUS.General.Functions.GetRightText(Resources.code29399),
                OPUS.General.Functions.GetLeftText(Resources.code29399), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29211 is filed as a bleaching tray, though its number sits next to the night
            // guard codes 29210 and 29220. The category argument, not the number range, decides
            // the grouping.
            dtTreatCodeTable.AddTreatmentCodeRow(80, 29211, OPUS.General.Functions.GetRightText(Resources.code29211),
                OPUS.General.Functions.GetLeftText(Resources.code29211), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29392 at id 81 is the last of the early-placed ids 76 to 81. The list then
            // continues with id 48.
            dtTreatCodeTable.AddTreatmentCodeRow(81, 29392, OPUS.General.Functions.GetRightText(Resources.code29392),
                OPUS.General.Functions.GetLeftText(Resources.code29392), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // This row takes its texts from the shared technician resource rather than from a
            // resource named after its code. Changing that resource also changes this row's
            // descriptions.
            dtTreatCodeTable.AddTreatmentCodeRow(48, 27500, OPUS.General.Functions.GetRightText(Resources.ResText_Technician),
                OPUS.General.Functions.GetLeftText(Resources.ResText_Technician), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 25200 at id 49 returns to CompletedTreatment after the 27500 row, which borrows
            // its texts.
            dtTreatCodeTable.AddTreatmentCodeRow(49, 25200, OPUS.General.Functions.GetRightText(Resources.code25200),
                OPUS.General.Functions.GetLeftText(Resources.code25200), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 25500 at id 50 is the last CompletedTreatment row before the DiagnosisTreatment
            // block that starts at id 51.
            dtTreatCodeTable.AddTreatmentCodeRow(50, 25500, OPUS.General.Functions.GetRightText(Resources.code25500),
                OPUS.General.Functions.GetLeftText(Resources.code25500), 1,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // The wax rows run from here through id 68, with a few more added later at ids 103 to
            // 105, 110 and 113.
            dtTreatCodeTable.AddTreatmentCodeRow(51, 12600, OPUS.General.Functions.GetRightText(Resources.code12600),
                OPUS.General.Functions.GetLeftText(Resources.code12600), 19,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 12000 at id 52. Codes in this block are not sorted: 12600 comes first, and
            // 11000 follows 12400.
            dtTreatCodeTable.AddTreatmentCodeRow(52, 12000, OPUS.General.Functions.GetRightText(Resources.code12000),
                OPUS.General.Functions.GetLeftText(Resources.code12000), 1,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 12400 takes 8, and its related codes 12401 to 12403 at ids 66 to 68 also take
            // 8.
            dtTreatCodeTable.AddTreatmentCodeRow(53, 12400, OPUS.General.Functions.GetRightText(Resources.code12400),
                OPUS.General.Functions.GetLeftText(Resources.code12400), 8,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 11000 takes 4, the same as 11001 to 11006 at ids 60 to 65.
            dtTreatCodeTable.AddTreatmentCodeRow(54, 11000, OPUS.General.Functions.GetRightText(Resources.code11000),
                OPUS.General.Functions.GetLeftText(Resources.code11000), 4,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 12200 at id 55 takes 1.
            dtTreatCodeTable.AddTreatmentCodeRow(55, 12200, OPUS.General.Functions.GetRightText(Resources.code12200),
                OPUS.General.Functions.GetLeftText(Resources.code12200), 1,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 12500 at id 56 takes 1.
            dtTreatCodeTable.AddTreatmentCodeRow(56, 12500, OPUS.General.Functions.GetRightText(Resources.code12500),
                OPUS.General.Functions.GetLeftText(Resources.code12500), 1,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 12300 at id 57 comes after 12500, again out of numeric order.
            dtTreatCodeTable.AddTreatmentCodeRow(57, 12300, OPUS.General.Functions.GetRightText(Resources.code12300),
                OPUS.General.Functions.GetLeftText(Resources.code12300), 1,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 12100 takes 2. The related 12150, added at id 110 with build value 1518, takes
            // 16.
            dtTreatCodeTable.AddTreatmentCodeRow(58, 12100, OPUS.General.Functions.GetRightText(Resources.code12100),
                OPUS.General.Functions.GetLeftText(Resources.code12100), 2,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 10400 takes 2, the value later given to 10500, 10600 and 10700 at ids 103 to
            // 105.
            dtTreatCodeTable.AddTreatmentCodeRow(59, 10400, OPUS.General.Functions.GetRightText(Resources.code10400),
                OPUS.General.Functions.GetLeftText(Resources.code10400), 2,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Ids 60 to 65 hold 11001 to 11006 in order. Each passes 4 and reads its own resource.
            dtTreatCodeTable.AddTreatmentCodeRow(60, 11001, OPUS.General.Functions.GetRightText(Resources.code11001),
                OPUS.General.Functions.GetLeftText(Resources.code11001), 4,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 11002 at id 61.
            dtTreatCodeTable.AddTreatmentCodeRow(61, 11002, OPUS.General.Functions.GetRightText(Resources.code11002),
                OPUS.General.Functions.GetLeftText(Resources.code11002), 4,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 11003 at id 62.
            dtTreatCodeTable.AddTreatmentCodeRow(62, 11003, OPUS.General.Functions.GetRightText(Resources.code11003),
                OPUS.General.Functions.GetLeftText(Resources.code11003), 4,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 11004 at id 63.
            dtTreatCodeTable.AddTreatmentCodeRow(63, 11004, OPUS.General.Functions.GetRightText(Resources.code11004),
                OPUS.General.Functions.GetLeftText(Resources.code11004), 4,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 11005 at id 64.
            dtTreatCodeTable.AddTreatmentCodeRow(64, 11005, OPUS.General.Functions.GetRightText(Resources.code11005),
                OPUS.General.Functions.GetLeftText(Resources.code11005), 4,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 11006 at id 65 ends the 1100x run.
            dtTreatCodeTable.AddTreatmentCodeRow(65, 11006, OPUS.General.Functions.GetRightText(Resources.code11006),
                OPUS.General.Functions.GetLeftText(Resources.code11006), 4,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Ids 66 to 68 hold 12401 to 12403 with 8, matching 12400 at id 53.
            dtTreatCodeTable.AddTreatmentCodeRow(66, 12401, OPUS.General.Functions.GetRightText(Resources.code12401),
                OPUS.General.Functions.GetLeftText(Resources.code12401), 8,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 12402 at id 67.
            dtTreatCodeTable.AddTreatmentCodeRow(67, 12402, OPUS.General.Functions.GetRightText(Resources.code12402),
                OPUS.General.Functions.GetLeftText(Resources.code12402), 8,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 12403 at id 68 is the last DiagnosisTreatment row before the FindingsTreatment
            // rows.
            dtTreatCodeTable.AddTreatmentCodeRow(68, 12403, OPUS.General.Functions.GetRightText(Resources.code12403),
                OPUS.General.Functions.GetLeftText(Resources.code12403), 8,
                eTreatmentCodeType.DiagnosisTreatment, 60, DefaultDaysKept,
                OPUS.Main.OpusBuild.General, 0, 0);
            // The callback codes 30000 to 30102 each point at an existing description. Only this
            // row and row 72 use the code30000 resource.
            dtTreatCodeTable.AddTreatmentCodeRow(69, 30000, OPUS.General.Functions.GetRightText(Resources.code30000),
                OPUS.General.Functions.GetLeftText(Resources.code30000), 1,
                eTreatmentCodeType.FindingsTreatment, 60, DefaultDaysKept, 
            OPUS.Main.OpusBuild.General, 0, 0);
            // The callback rows reuse the texts of existing codes. This row and row 73 use
            // code29400's texts, rows 71 and 74 use code27000's, and row 72 uses code30000's.
            // Editing any of those resources therefore also changes the matching callback row.
            dtTreatCodeTable.AddTreatmentCodeRow(70, 30001, OPUS.General.Functions.GetRightText(Resources.code29400),
                OPUS.General.Functions.GetLeftText(Resources.code29400), 8,
                eTreatmentCodeType.FindingsTreatment, 60, DefaultDaysKept, 
            OPUS.Main.OpusBuild.General, 0, 0);
            // Code 30002 at id 71 shares the code27000 resource and passes 1, while 30001 above
            // passes 8.
            dtTreatCodeTable.AddTreatmentCodeRow(71, 30002, OPUS.General.Functions.GetRightText(Resources.code27000),
                OPUS.General.Functions.GetLeftText(Resources.code27000), 1,
                eTreatmentCodeType.FindingsTreatment, 60, DefaultDaysKept, 
            OPUS.Main.OpusBuild.General, 0, 0);
            // This row repeats row 69's texts and first quantity, but it has a different code and
            // the bleaching tray callback category. The night guard callback and bleaching tray
            // callback sets mirror each other row for row: 30000/30100, 30001/30101 and
            // 30002/30102.
            dtTreatCodeTable.AddTreatmentCodeRow(72, 30100, OPUS.General.Functions.GetRightText(Resources.code30000),
                OPUS.General.Functions.GetLeftText(Resources.code30000), 1,
                eTreatmentCodeType.TherapyTreatment, 60, DefaultDaysKept, 
            OPUS.Main.OpusBuild.General, 0, 0);
            // Code 30101 copies row 70 except for the id, code and category: the same code29400
            // texts and 8 in the fifth position.
            dtTreatCodeTable.AddTreatmentCodeRow(73, 30101, OPUS.General.Functions.GetRightText(Resources.code29400),
                OPUS.General.Functions.GetLeftText(Resources.code29400), 8,
                eTreatmentCodeType.TherapyTreatment, 60, DefaultDaysKept, 
            OPUS.Main.OpusBuild.General, 0, 0);
            // Code 30102 copies row 71 in the same way, with TherapyTreatment in place of
            // FindingsTreatment.
            dtTreatCodeTable.AddTreatmentCodeRow(74, 30102, OPUS.General.Functions.GetRightText(Resources.code27000),
                OPUS.General.Functions.GetLeftText(Resources.code27000), 1,
                eTreatmentCodeType.TherapyTreatment, 60, DefaultDaysKept, 
            OPUS.Main.OpusBuild.General, 0, 0);
            // Code 26600 at id 75 is the last row to pass DefaultDaysKept. Every row after it
            // passes a literal number in that position.
            dtTreatCodeTable.AddTreatmentCodeRow(75, 26600, OPUS.General.Functions.GetRightText(Resources.code26600),
                OPUS.General.Functions.GetLeftText(Resources.code26600), 2,
                eTreatmentCodeType.CompletedTreatment, 60, DefaultDaysKept, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // From here on, the seventh argument is the build in which the code was added.
            // Examples are 1157 for the cleaning rows, 1173 for most photo rows and 1515 for the
            // X-ray rows. The argument before it is the version: 60, 62, 70 or 71.
            dtTreatCodeTable.AddTreatmentCodeRow(82, 32101, OPUS.General.Functions.GetRightText(Resources.code32101),
                OPUS.General.Functions.GetLeftText(Resources.code32101), 1,
                eTreatmentCodeType.Technician, 60, 1157,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Ids 82 to 85 add 32101 to 32104 in the same Technician category as 32100 at id 76,
            // but with 1157 in place of DefaultDaysKept.
            dtTreatCodeTable.AddTreatmentCodeRow(83, 32102, OPUS.General.Functions.GetRightText(Resources.code32102),
                OPUS.General.Functions.GetLeftText(Resources.code32102), 1,
                eTreatmentCodeType.Technician, 60, 1157,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 32103 at id 84, with the same values as 32101 and 32102.
            dtTreatCodeTable.AddTreatmentCodeRow(84, 32103, OPUS.General.Functions.GetRightText(Resources.code32103),
                OPUS.General.Functions.GetLeftText(Resources.code32103), 1,
                eTreatmentCodeType.Technician, 60, 1157,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 32104 at id 85 ends the 1157 rows.
            dtTreatCodeTable.AddTreatmentCodeRow(85, 32104, OPUS.General.Functions.GetRightText(Resources.code32104),
                OPUS.General.Functions.GetLeftText(Resources.code32104), 1,
                eTreatmentCodeType.Technician, 60, 1157,
                OPUS.Main.OpusBuild.General, 0, 0);
            // This is the first photo code. Its build, 1171, differs from the 1173 shared by the
            // photo rows that follow.
            dtTreatCodeTable.AddTreatmentCodeRow(86, 21500, OPUS.General.Functions.GetRightText(Resources.code21500),
                OPUS.General.Functions.GetLeftText(Resources.code21500), 1,
                eTreatmentCodeType.PreviousTreatment, 60, 1171,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20000 starts the rows with build value 1173. Ids 87 to 101 all pass 4 in the
            // fifth position with PreviousTreatment.
            dtTreatCodeTable.AddTreatmentCodeRow(87, 20000, OPUS.General.Functions.GetRightText(Resources.code20000),
                OPUS.General.Functions.GetLeftText(Resources.code20000), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20100 at id 88.
            dtTreatCodeTable.AddTreatmentCodeRow(88, 20100, OPUS.General.Functions.GetRightText(Resources.code20100),
                OPUS.General.Functions.GetLeftText(Resources.code20100), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20200 at id 89.
            dtTreatCodeTable.AddTreatmentCodeRow(89, 20200, OPUS.General.Functions.GetRightText(Resources.code20200),
                OPUS.General.Functions.GetLeftText(Resources.code20200), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20300 at id 90.
            dtTreatCodeTable.AddTreatmentCodeRow(90, 20300, OPUS.General.Functions.GetRightText(Resources.code20300),
                OPUS.General.Functions.GetLeftText(Resources.code20300), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20400 at id 91. The nearby codes 20450 and 20460 are added much later at ids
            // 114 and 116 with build value 1758.
            dtTreatCodeTable.AddTreatmentCodeRow(91, 20400, OPUS.General.Functions.GetRightText(Resources.code20400),
                OPUS.General.Functions.GetLeftText(Resources.code20400), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20500 at id 92.
            dtTreatCodeTable.AddTreatmentCodeRow(92, 20500, OPUS.General.Functions.GetRightText(Resources.code20500),
                OPUS.General.Functions.GetLeftText(Resources.code20500), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20600 at id 93.
            dtTreatCodeTable.AddTreatmentCodeRow(93, 20600, OPUS.General.Functions.GetRightText(Resources.code20600),
                OPUS.General.Functions.GetLeftText(Resources.code20600), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20700 at id 94.
            dtTreatCodeTable.AddTreatmentCodeRow(94, 20700, OPUS.General.Functions.GetRightText(Resources.code20700),
                OPUS.General.Functions.GetLeftText(Resources.code20700), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20800 at id 95.
            dtTreatCodeTable.AddTreatmentCodeRow(95, 20800, OPUS.General.Functions.GetRightText(Resources.code20800),
                OPUS.General.Functions.GetLeftText(Resources.code20800), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20900 at id 96.
            dtTreatCodeTable.AddTreatmentCodeRow(96, 20900, OPUS.General.Functions.GetRightText(Resources.code20900),
                OPUS.General.Functions.GetLeftText(Resources.code20900), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20950 at id 97 breaks the step of 100 between these codes.
            dtTreatCodeTable.AddTreatmentCodeRow(97, 20950, OPUS.General.Functions.GetRightText(Resources.code20950),
                OPUS.General.Functions.GetLeftText(Resources.code20950), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 21100 at id 98. No 21000 code appears in this table.
            dtTreatCodeTable.AddTreatmentCodeRow(98, 21100, OPUS.General.Functions.GetRightText(Resources.code21100),
                OPUS.General.Functions.GetLeftText(Resources.code21100), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 21200 at id 99 is the last photo-range row that reads a resource named after
            // its own code.
            dtTreatCodeTable.AddTreatmentCodeRow(99, 21200, OPUS.General.Functions.GetRightText(Resources.code21200),
                OPUS.General.Functions.GetLeftText(Resources.code21200), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // The photo row for code 21300 uses the texts of code 26600, which row 75 also uses.
            // The two rows differ only in category, quantity and version.
            dtTreatCodeTable.AddTreatmentCodeRow(100, 21300, OPUS.General.Functions.GetRightText(Resources.code26600),
                OPUS.General.Functions.GetLeftText(Resources.code26600), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 21400 takes its texts from the code29008 resource, which no other row here
            // uses.
            dtTreatCodeTable.AddTreatmentCodeRow(101, 21400, OPUS.General.Functions.GetRightText(Resources.code29008),
                OPUS.General.Functions.GetLeftText(Resources.code29008), 4,
                eTreatmentCodeType.PreviousTreatment, 60, 1173,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29860 at id 102 is the only row with build value 1212. It is CompletedTreatment
            // and passes 2.
            dtTreatCodeTable.AddTreatmentCodeRow(102, 29860, OPUS.General.Functions.GetRightText(Resources.code29860),
                OPUS.General.Functions.GetLeftText(Resources.code29860), 2,
                eTreatmentCodeType.CompletedTreatment, 60, 1212,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Ids 103 to 105 hold 10500, 10600 and 10700: DiagnosisTreatment rows with 2 and build
            // value 1357.
            dtTreatCodeTable.AddTreatmentCodeRow(103, 10500, OPUS.General.Functions.GetRightText(Resources.code10500),
                OPUS.General.Functions.GetLeftText(Resources.code10500), 2,
                eTreatmentCodeType.DiagnosisTreatment, 60, 1357,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 10600 at id 104.
            dtTreatCodeTable.AddTreatmentCodeRow(104, 10600, OPUS.General.Functions.GetRightText(Resources.code10600),
                OPUS.General.Functions.GetLeftText(Resources.code10600), 2,
                eTreatmentCodeType.DiagnosisTreatment, 60, 1357,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 10700 at id 105 is the last version-60 row.
            dtTreatCodeTable.AddTreatmentCodeRow(105, 10700, OPUS.General.Functions.GetRightText(Resources.code10700),
                OPUS.General.Functions.GetLeftText(Resources.code10700), 2,
                eTreatmentCodeType.DiagnosisTreatment, 60, 1357,
                OPUS.Main.OpusBuild.General, 0, 0);
            // The X-ray codes start at version 62, so 62 replaces the 60 used by the rows above.
            dtTreatCodeTable.AddTreatmentCodeRow(106, 22300, OPUS.General.Functions.GetRightText(Resources.code22300),
                OPUS.General.Functions.GetLeftText(Resources.code22300), 1,
                eTreatmentCodeType.CostEstimation, 62, 1515,
                OPUS.Main.OpusBuild.General, 0, 0);
            // The X-ray image rows are not split. The whole resource string goes in the first text
            // column and the literal "n/a" fills the second. These rows must not be passed through
            // GetRightText or GetLeftText like the others.
            dtTreatCodeTable.AddTreatmentCodeRow(107, 22251, Resources.code22251,
                "n/a", 1, eTreatmentCodeType.ExaminationProtocol, 62, 1515,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Like id 107, this row stores the whole code22252 string unsplit, with "n/a" in the
            // second text.
            dtTreatCodeTable.AddTreatmentCodeRow(108, 22252, Resources.code22252,
                "n/a", 1, eTreatmentCodeType.ExaminationProtocol, 62, 1515,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 22253 is the last of the three unsplit rows. Id 110 goes back to split texts.
            dtTreatCodeTable.AddTreatmentCodeRow(109, 22253, Resources.code22253,
                "n/a", 1, eTreatmentCodeType.ExaminationProtocol, 62, 1515,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 12150 takes 16. It is one of only two rows with that value, and both use build
            // value 1518.
            dtTreatCodeTable.AddTreatmentCodeRow(110, 12150, OPUS.General.Functions.GetRightText(Resources.code12150),
                OPUS.General.Functions.GetLeftText(Resources.code12150), 16,
                eTreatmentCodeType.DiagnosisTreatment, 62, 1518,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29100 is the other row with 16, and the last row at version 62.
            dtTreatCodeTable.AddTreatmentCodeRow(111, 29100, OPUS.General.Functions.GetRightText(Resources.code29100),
                OPUS.General.Functions.GetLeftText(Resources.code29100), 16,
                eTreatmentCodeType.CompletedTreatment, 62, 1518,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Rows from here on are version 70. Rows 119 to 121 are version 71.
            dtTreatCodeTable.AddTreatmentCodeRow(112, 29387, OPUS.General.Functions.GetRightText(Resources.code29387),
                OPUS.General.Functions.GetLeftText(Resources.code29387), 1,
                eTreatmentCodeType.OrthoPlannedCompletedTreatment, 70, 1674,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 10000 at id 113 uses version 70 and build value 1677. It is the lowest code
            // number among the DiagnosisTreatment rows.
            dtTreatCodeTable.AddTreatmentCodeRow(113, 10000, OPUS.General.Functions.GetRightText(Resources.code10000),
                OPUS.General.Functions.GetLeftText(Resources.code10000), 4,
                eTreatmentCodeType.DiagnosisTreatment, 70, 1677, 
                OPUS.Main.OpusBuild.General, 0, 0);
            // Ids 114 to 118 all use build value 1758. Codes 20450 and 20460 are
            // PreviousTreatment, while 28300 and 28150 are CompletedTreatment; all four pass 8.
            dtTreatCodeTable.AddTreatmentCodeRow(114, 20450, OPUS.General.Functions.GetRightText(Resources.code20450),
                OPUS.General.Functions.GetLeftText(Resources.code20450), 8,
                eTreatmentCodeType.PreviousTreatment, 70, 1758,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 28300 at id 115 is placed before 28150 at id 117.
            dtTreatCodeTable.AddTreatmentCodeRow(115, 28300, OPUS.General.Functions.GetRightText(Resources.code28300),
                OPUS.General.Functions.GetLeftText(Resources.code28300), 8,
                eTreatmentCodeType.CompletedTreatment, 70, 1758,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 20460 at id 116 follows 20450 with the same values.
            dtTreatCodeTable.AddTreatmentCodeRow(116, 20460, OPUS.General.Functions.GetRightText(Resources.code20460),
                OPUS.General.Functions.GetLeftText(Resources.code20460), 8,
                eTreatmentCodeType.PreviousTreatment, 70, 1758,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 28150 at id 117 passes 8, while 28100 at id 26 passes 19.
            dtTreatCodeTable.AddTreatmentCodeRow(117, 28150, OPUS.General.Functions.GetRightText(Resources.code28150),
                OPUS.General.Functions.GetLeftText(Resources.code28150), 8,
                eTreatmentCodeType.CompletedTreatment, 70, 1758,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 2500 has only four digits, unlike every other code here. The resource name
            // follows the same pattern, code2500.
            dtTreatCodeTable.AddTreatmentCodeRow(118, 2500, OPUS.General.Functions.GetRightText(Resources.code2500),
                OPUS.General.Functions.GetLeftText(Resources.code2500), 1,
                eTreatmentCodeType.CompletedTreatment, 70, 1758,
                OPUS.Main.OpusBuild.General, 0, 0);
            // This is the only row in the Treatment category and the next row is the only one in
            // Other. Both were added in build 2350.
            dtTreatCodeTable.AddTreatmentCodeRow(119, 12700, OPUS.General.Functions.GetRightText(Resources.code12700),
                OPUS.General.Functions.GetLeftText(Resources.code12700), 1,
                eTreatmentCodeType.PsychologistDiagnosisTreatment, 71, 2350,
                OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29500 at id 120 shares version 71 and build value 2350 with id 119, but uses
            // the PsychologistPlannedCompletedTreatment category.
            dtTreatCodeTable.AddTreatmentCodeRow(120, 29500, OPUS.General.Functions.GetRightText(Resources.code29500),
                OPUS.General.Functions.GetLeftText(Resources.code29500), 1,
                eTreatmentCodeType.PsychologistPlannedCompletedTreatment, 71, 2350,
                OPUS.Main.OpusBuild.General, 0, 0);
            // The last row added. New codes go after it with the next unused id, which is 122,
            // their own version and build, and a matching resource string in each culture.
            dtTreatCodeTable.AddTreatmentCodeRow(121, 24600, OPUS.General.Functions.GetRightText(Resources.code24600),
                OPUS.General.Functions.GetLeftText(Resources.code24600), 1,
                eTreatmentCodeType.CompletedTreatment, 71, 2922,
                OPUS.Main.OpusBuild.General, 0, 0);

            // The returned table contains every row added above, each once, in the order added.
            // The row order does not follow the ids.
            return dtTreatCodeTable;
        }
    }
}
