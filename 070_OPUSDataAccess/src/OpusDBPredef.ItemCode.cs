/*
 * Builds the starting rows of an item-code table in memory from fixed literals and from display
 * texts held in localized resources. PopulateItemCode first points the shared resource culture at
 * DB.DBCulture, then creates an empty typed table, appends rows one call at a time in a fixed
 * order, and returns the table to its caller. Each row pairs an id and an item code with a group
 * value and two names split out of one resource string, followed by version, revision and build
 * columns. The culture change is process-wide state, so it also affects resource lookups made
 * after this method returns.
 */
using System.Globalization;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess
{
    public partial class OpusDBPredef
    {
        /// <summary>
        /// Only methods with rows to insert carry this attribute. The values give the table name, a
        /// number, the application version, a revision and a build. The number 72 is not the row
        /// count; the method adds 115 rows.
        /// </summary>
        [OpusDB("ItemCode",72,OpusAppVer.Opus60,0,OPUS.Main.OpusBuild.General)]
        public DSItemCode.ItemCodeDataTable PopulateItemCode()
        {
            // This has to run before any resource is read. Every Properties.Resources lookup below
            // uses this culture, so setting it later would build the names from the previous
            // culture. It is a shared static, so it stays changed for all later resource lookups
            // in the process. GetCultureInfo throws if DB.DBCulture is not a culture name it
            // recognizes.
            Properties.Resources.Culture = CultureInfo.GetCultureInfo(DB.DBCulture);
            // Rows present from the start of the table pass this zero as their revision. Rows
            // added later pass their own revision literal in its place.
            short MINT_REVISION = 0;	
            // The table is new and unattached, and rows are only added to it. The caller decides
            // how to merge or save it.
            DSItemCode.ItemCodeDataTable ic_dt = new DSItemCode.ItemCodeDataTable();
            // Argument order is: id, item code, group, short name, long name, version, revision,
            // build, and two trailing shorts. The short name comes from GetRightText and the long
            // name from GetLeftText. Both are taken from a single resource string per code, so
            // that string must hold both parts in the layout those functions expect.
            ic_dt.AddItemCodeRow(1, 24000, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code24000), OPUS.General.Functions.GetLeftText(Properties.Resources.code24000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 1 to 4 share group 1000, as do rows 25, 26, 52, 54 and 103 to 105. Group values
            // are plain literals, not derived from the item code, so one group can hold codes from
            // quite different ranges, such as 24000, 29850, 12000 and 10500.
            ic_dt.AddItemCodeRow(2, 24100, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code24100), OPUS.General.Functions.GetLeftText(Properties.Resources.code24100), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(3, 24200, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code24200), OPUS.General.Functions.GetLeftText(Properties.Resources.code24200), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(4, 24300, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code24300), OPUS.General.Functions.GetLeftText(Properties.Resources.code24300), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Row 5 is the only row in group 3000. Editing a group literal changes just the row it
            // sits on, because nothing in this method groups rows by any rule.
            ic_dt.AddItemCodeRow(5, 24400, 3000, OPUS.General.Functions.GetRightText(Properties.Resources.code24400), OPUS.General.Functions.GetLeftText(Properties.Resources.code24400), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Group 10000 covers rows 6 to 11, 18, 75 and 114. Their item codes are 24500, 26000
            // to 26600 and 2500, so a group can span codes far apart.
            ic_dt.AddItemCodeRow(6, 24500, 10000, OPUS.General.Functions.GetRightText(Properties.Resources.code24500), OPUS.General.Functions.GetLeftText(Properties.Resources.code24500), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Each row reads its resource property twice, once for each text function. With
            // Resources.Culture set above, both reads resolve against the same culture unless it
            // is changed in between, so a row's short and long names come from the same localized
            // string.
            ic_dt.AddItemCodeRow(7, 26000, 10000, OPUS.General.Functions.GetRightText(Properties.Resources.code26000), OPUS.General.Functions.GetLeftText(Properties.Resources.code26000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(8, 26100, 10000, OPUS.General.Functions.GetRightText(Properties.Resources.code26100), OPUS.General.Functions.GetLeftText(Properties.Resources.code26100), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(9, 26200, 10000, OPUS.General.Functions.GetRightText(Properties.Resources.code26200), OPUS.General.Functions.GetLeftText(Properties.Resources.code26200), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(10, 26300, 10000, OPUS.General.Functions.GetRightText(Properties.Resources.code26300), OPUS.General.Functions.GetLeftText(Properties.Resources.code26300), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(11, 26400, 10000, OPUS.General.Functions.GetRightText(Properties.Resources.code26400), OPUS.General.Functions.GetLeftText(Properties.Resources.code26400), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 12 to 14 and 16 carry group 9000, while row 15 between them carries 8000, the
            // only use of that group. Rows are not added in item-code order; 25000 follows 29800
            // here. Code order therefore cannot be taken from the add order or from the ids.
            ic_dt.AddItemCodeRow(12, 29600, 9000, OPUS.General.Functions.GetRightText(Properties.Resources.code29600), OPUS.General.Functions.GetLeftText(Properties.Resources.code29600), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(13, 29700, 9000, OPUS.General.Functions.GetRightText(Properties.Resources.code29700), OPUS.General.Functions.GetLeftText(Properties.Resources.code29700), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(14, 29800, 9000, OPUS.General.Functions.GetRightText(Properties.Resources.code29800), OPUS.General.Functions.GetLeftText(Properties.Resources.code29800), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(15, 25000, 8000, OPUS.General.Functions.GetRightText(Properties.Resources.code25000), OPUS.General.Functions.GetLeftText(Properties.Resources.code25000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Codes 25000, 25100, 25200 and 25500 sit in four different groups: 8000, 9000, 1000
            // and 2000. Row 17 below is the only row in group 2000.
            ic_dt.AddItemCodeRow(16, 25100, 9000, OPUS.General.Functions.GetRightText(Properties.Resources.code25100), OPUS.General.Functions.GetLeftText(Properties.Resources.code25100), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // The resource key here does not match the item code: code 25500 takes its texts from
            // code29801. Changing that resource changes this row.
            ic_dt.AddItemCodeRow(17, 25500, 2000, OPUS.General.Functions.GetRightText(Properties.Resources.code29801), OPUS.General.Functions.GetLeftText(Properties.Resources.code29801), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Row 18 goes back to the 26xxx codes of rows 7 to 11 and uses the same group 10000.
            // The ids still rise by one even where the item codes jump back and forth.
            ic_dt.AddItemCodeRow(18, 26500, 10000, OPUS.General.Functions.GetRightText(Properties.Resources.code26500), OPUS.General.Functions.GetLeftText(Properties.Resources.code26500), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // The resource code27000 is read again on rows 71 and 74 for codes 30002 and 30102.
            // Editing that one resource changes the texts of three rows, each with a different
            // item code.
            ic_dt.AddItemCodeRow(19, 27000, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code27000), OPUS.General.Functions.GetLeftText(Properties.Resources.code27000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Group 6000 appears on rows 20, 27, 51, 102 and 113, with codes 28000, 28100, 12600,
            // 29860 and 28150.
            ic_dt.AddItemCodeRow(20, 28000, 6000, OPUS.General.Functions.GetRightText(Properties.Resources.code28000), OPUS.General.Functions.GetLeftText(Properties.Resources.code28000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Group 11000 is used only on this row, and group 13000 only on rows 22 and 56 (codes
            // 29000 and 12500).
            ic_dt.AddItemCodeRow(21, 28200, 11000, OPUS.General.Functions.GetRightText(Properties.Resources.code28200), OPUS.General.Functions.GetLeftText(Properties.Resources.code28200), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(22, 29000, 13000, OPUS.General.Functions.GetRightText(Properties.Resources.code29000), OPUS.General.Functions.GetLeftText(Properties.Resources.code29000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Row 23 opens the group 4000 codes. Every item code from 29200 to 29399 in this table
            // uses group 4000, wherever in the list it is added, while 29400 on the next row uses
            // 7000. A new code in that range with another group would break this pattern.
            ic_dt.AddItemCodeRow(23, 29200, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29200), OPUS.General.Functions.GetLeftText(Properties.Resources.code29200), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // The texts of code29400 also appear on rows 70 and 73 under codes 30001 and 30101.
            // Those rows use group 5000 instead of this row's 7000, so the same names show up
            // under two groups. Group 7000 is otherwise used only on rows 53 and 111.
            ic_dt.AddItemCodeRow(24, 29400, 7000, OPUS.General.Functions.GetRightText(Properties.Resources.code29400), OPUS.General.Functions.GetLeftText(Properties.Resources.code29400), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29850 is in group 1000, unlike the group 9000 codes 29600 to 29800 added
            // earlier and the group 6000 code 29860 added much later.
            ic_dt.AddItemCodeRow(25, 29850, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code29850), OPUS.General.Functions.GetLeftText(Properties.Resources.code29850), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(26, 25200, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code25200), OPUS.General.Functions.GetLeftText(Properties.Resources.code25200), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(27, 28100, 6000, OPUS.General.Functions.GetRightText(Properties.Resources.code28100), OPUS.General.Functions.GetLeftText(Properties.Resources.code28100), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 28 to 48 are a block of group 4000 codes, but not in numeric order: 29391 comes
            // before 29300, and 29350 before 29330. Each of these rows reads a resource named
            // after its own code, so no two of them share texts.
            ic_dt.AddItemCodeRow(28, 29210, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29210), OPUS.General.Functions.GetLeftText(Properties.Resources.code29210), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(29, 29220, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29220), OPUS.General.Functions.GetLeftText(Properties.Resources.code29220), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(30, 29221, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29221), OPUS.General.Functions.GetLeftText(Properties.Resources.code29221), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(31, 29230, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29230), OPUS.General.Functions.GetLeftText(Properties.Resources.code29230), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(32, 29240, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29240), OPUS.General.Functions.GetLeftText(Properties.Resources.code29240), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(33, 29250, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29250), OPUS.General.Functions.GetLeftText(Properties.Resources.code29250), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(34, 29260, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29260), OPUS.General.Functions.GetLeftText(Properties.Resources.code29260), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(35, 29270, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29270), OPUS.General.Functions.GetLeftText(Properties.Resources.code29270), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29391 falls between 29270 and 29300 in the list, and the other 2939x codes
            // follow later on rows 44 to 47 and 81, also out of numeric order.
            ic_dt.AddItemCodeRow(36, 29391, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29391), OPUS.General.Functions.GetLeftText(Properties.Resources.code29391), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(37, 29300, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29300), OPUS.General.Functions.GetLeftText(Properties.Resources.code29300), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(38, 29310, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29310), OPUS.General.Functions.GetLeftText(Properties.Resources.code29310), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(39, 29320, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29320), OPUS.General.Functions.GetLeftText(Properties.Resources.code29320), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(40, 29350, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29350), OPUS.General.Functions.GetLeftText(Properties.Resources.code29350), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Row 41 closes this first stretch of 293xx codes before the three rows that set the
            // last argument to a non-zero value.
            ic_dt.AddItemCodeRow(41, 29330, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29330), OPUS.General.Functions.GetLeftText(Properties.Resources.code29330), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Only three rows set the last argument to 0x50C: items 42, 43 and 78. Every other row
            // passes 0.
            ic_dt.AddItemCodeRow(42, 29397, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29397), OPUS.General.Functions.GetLeftText(Properties.Resources.code29397), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0x50C);
            ic_dt.AddItemCodeRow(43, 29360, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29360), OPUS.General.Functions.GetLeftText(Properties.Resources.code29360), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0x50C);
            // The last argument is back to 0 from row 44 on. Across the whole table only codes
            // 29397, 29360 and 29340 carry the non-zero value, so any query on that column over
            // these rows matches just those three.
            ic_dt.AddItemCodeRow(44, 29396, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29396), OPUS.General.Functions.GetLeftText(Properties.Resources.code29396), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(45, 29395, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29395), OPUS.General.Functions.GetLeftText(Properties.Resources.code29395), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(46, 29393, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29393), OPUS.General.Functions.GetLeftText(Properties.Resources.code29393), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(47, 29394, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29394), OPUS.General.Functions.GetLeftText(Properties.Resources.code29394), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Row 48 ends the run of group 4000 codes that began at row 28. Later group 4000 codes
            // (29370, 29340, 29399, 29211, 29392 and 29387) are added further down.
            ic_dt.AddItemCodeRow(48, 29380, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29380), OPUS.General.Functions.GetLeftText(Properties.Resources.code29380), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // This row takes its texts from ResText_Technician instead of a code resource.
            ic_dt.AddItemCodeRow(49, 27500, 14000, OPUS.General.Functions.GetRightText(Properties.Resources.ResText_Technician), OPUS.General.Functions.GetLeftText(Properties.Resources.ResText_Technician), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // The ids jump from 49 to 51, and 50 is never added. Ids are fixed per row, not
            // counters, so new rows must take an unused id rather than renumber.
            ic_dt.AddItemCodeRow(51, 12600, 6000, OPUS.General.Functions.GetRightText(Properties.Resources.code12600), OPUS.General.Functions.GetLeftText(Properties.Resources.code12600), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 51 to 68 use item codes between 10400 and 12600, yet their groups differ: 6000,
            // 1000, 7000, 4000, 13000 and 5000 all occur in this stretch.
            ic_dt.AddItemCodeRow(52, 12000, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code12000), OPUS.General.Functions.GetLeftText(Properties.Resources.code12000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(53, 12400, 7000, OPUS.General.Functions.GetRightText(Properties.Resources.code12400), OPUS.General.Functions.GetLeftText(Properties.Resources.code12400), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Code 11000 is in group 1000, while the codes 11001 to 11006 below it use group 5000.
            // Neighbouring codes do not imply a shared group.
            ic_dt.AddItemCodeRow(54, 11000, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code11000), OPUS.General.Functions.GetLeftText(Properties.Resources.code11000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(55, 12200, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code12200), OPUS.General.Functions.GetLeftText(Properties.Resources.code12200), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(56, 12500, 13000, OPUS.General.Functions.GetRightText(Properties.Resources.code12500), OPUS.General.Functions.GetLeftText(Properties.Resources.code12500), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(57, 12300, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code12300), OPUS.General.Functions.GetLeftText(Properties.Resources.code12300), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(58, 12100, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code12100), OPUS.General.Functions.GetLeftText(Properties.Resources.code12100), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 57 to 74 all pass group 5000, the longest run of one group value in the table
            // after the group 4000 block.
            ic_dt.AddItemCodeRow(59, 10400, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code10400), OPUS.General.Functions.GetLeftText(Properties.Resources.code10400), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Codes 11001 to 11006 each read their own resource, so their names can differ even
            // though every other column matches apart from id and code.
            ic_dt.AddItemCodeRow(60, 11001, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code11001), OPUS.General.Functions.GetLeftText(Properties.Resources.code11001), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(61, 11002, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code11002), OPUS.General.Functions.GetLeftText(Properties.Resources.code11002), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(62, 11003, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code11003), OPUS.General.Functions.GetLeftText(Properties.Resources.code11003), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(63, 11004, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code11004), OPUS.General.Functions.GetLeftText(Properties.Resources.code11004), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(64, 11005, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code11005), OPUS.General.Functions.GetLeftText(Properties.Resources.code11005), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(65, 11006, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code11006), OPUS.General.Functions.GetLeftText(Properties.Resources.code11006), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Codes 12401 to 12403 use group 5000, while code 12400 on row 53 uses 7000.
            ic_dt.AddItemCodeRow(66, 12401, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code12401), OPUS.General.Functions.GetLeftText(Properties.Resources.code12401), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(67, 12402, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code12402), OPUS.General.Functions.GetLeftText(Properties.Resources.code12402), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(68, 12403, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code12403), OPUS.General.Functions.GetLeftText(Properties.Resources.code12403), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Code 30000 has its own resource, and that resource is read again for code 30100 on
            // row 72. Rows 69 to 74 therefore take their names from only three resources:
            // code30000, code29400 and code27000.
            ic_dt.AddItemCodeRow(69, 30000, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code30000), OPUS.General.Functions.GetLeftText(Properties.Resources.code30000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Codes 30001 and 30002 reuse the texts of 29400 and 27000. Codes 30100 to 30102
            // repeat the 30000/29400/27000 pattern, so several codes show the same names in every
            // culture.
            ic_dt.AddItemCodeRow(70, 30001, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code29400), OPUS.General.Functions.GetLeftText(Properties.Resources.code29400), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(71, 30002, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code27000), OPUS.General.Functions.GetLeftText(Properties.Resources.code27000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(72, 30100, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code30000), OPUS.General.Functions.GetLeftText(Properties.Resources.code30000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(73, 30101, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code29400), OPUS.General.Functions.GetLeftText(Properties.Resources.code29400), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(74, 30102, 5000, OPUS.General.Functions.GetRightText(Properties.Resources.code27000), OPUS.General.Functions.GetLeftText(Properties.Resources.code27000), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // The resource code26600 is read again on row 100 for item code 21300. That row is in
            // group 12000 while this one is in group 10000, so the same names appear under two
            // groups.
            ic_dt.AddItemCodeRow(75, 26600, 10000, OPUS.General.Functions.GetRightText(Properties.Resources.code26600), OPUS.General.Functions.GetLeftText(Properties.Resources.code26600), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Group 14000 covers rows 49, 76 and 82 to 85, with codes 27500, 32100 and 32101 to
            // 32104.
            ic_dt.AddItemCodeRow(76, 32100, 14000, OPUS.General.Functions.GetRightText(Properties.Resources.code32100), OPUS.General.Functions.GetLeftText(Properties.Resources.code32100), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(77, 29370, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29370), OPUS.General.Functions.GetLeftText(Properties.Resources.code29370), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // Row 78 is the third and last row with the non-zero final argument. Unlike rows 42
            // and 43, it is added after the 30xxx rows.
            ic_dt.AddItemCodeRow(78, 29340, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29340), OPUS.General.Functions.GetLeftText(Properties.Resources.code29340), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0x50C);
            // Rows 79 to 81 add more group 4000 codes after the 30xxx and 32100 rows, yet still
            // pass MINT_REVISION. A revision of zero therefore does not mean a row sits in the
            // first part of the list.
            ic_dt.AddItemCodeRow(79, 29399, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29399), OPUS.General.Functions.GetLeftText(Properties.Resources.code29399), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(80, 29211, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29211), OPUS.General.Functions.GetLeftText(Properties.Resources.code29211), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(81, 29392, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29392), OPUS.General.Functions.GetLeftText(Properties.Resources.code29392), 0x3C, MINT_REVISION, OPUS.Main.OpusBuild.General, 0, 0);
            // This is the first row with a non-zero revision, 0x485 (1157). From here on, the
            // revision literals never go down.
            ic_dt.AddItemCodeRow(82, 32101, 14000, OPUS.General.Functions.GetRightText(Properties.Resources.code32101), OPUS.General.Functions.GetLeftText(Properties.Resources.code32101), 0x3C, 0x485, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 82 to 85 share revision 0x485 and group 14000, and they continue the 321xx
            // codes started by 32100 on row 76.
            ic_dt.AddItemCodeRow(83, 32102, 14000, OPUS.General.Functions.GetRightText(Properties.Resources.code32102), OPUS.General.Functions.GetLeftText(Properties.Resources.code32102), 0x3C, 0x485, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(84, 32103, 14000, OPUS.General.Functions.GetRightText(Properties.Resources.code32103), OPUS.General.Functions.GetLeftText(Properties.Resources.code32103), 0x3C, 0x485, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(85, 32104, 14000, OPUS.General.Functions.GetRightText(Properties.Resources.code32104), OPUS.General.Functions.GetLeftText(Properties.Resources.code32104), 0x3C, 0x485, OPUS.Main.OpusBuild.General, 0, 0);
            // Row 86 is the only row with revision 0x493. It starts the group 12000 codes, which
            // run through row 101 and return on rows 110 and 112.
            ic_dt.AddItemCodeRow(86, 21500, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code21500), OPUS.General.Functions.GetLeftText(Properties.Resources.code21500), 0x3C, 0x493, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 87 to 101 all pass revision 0x495, the largest set of rows sharing one non-zero
            // revision.
            ic_dt.AddItemCodeRow(87, 20000, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20000), OPUS.General.Functions.GetLeftText(Properties.Resources.code20000), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(88, 20100, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20100), OPUS.General.Functions.GetLeftText(Properties.Resources.code20100), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(89, 20200, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20200), OPUS.General.Functions.GetLeftText(Properties.Resources.code20200), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(90, 20300, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20300), OPUS.General.Functions.GetLeftText(Properties.Resources.code20300), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(91, 20400, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20400), OPUS.General.Functions.GetLeftText(Properties.Resources.code20400), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(92, 20500, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20500), OPUS.General.Functions.GetLeftText(Properties.Resources.code20500), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(93, 20600, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20600), OPUS.General.Functions.GetLeftText(Properties.Resources.code20600), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(94, 20700, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20700), OPUS.General.Functions.GetLeftText(Properties.Resources.code20700), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(95, 20800, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20800), OPUS.General.Functions.GetLeftText(Properties.Resources.code20800), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(96, 20900, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20900), OPUS.General.Functions.GetLeftText(Properties.Resources.code20900), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(97, 20950, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20950), OPUS.General.Functions.GetLeftText(Properties.Resources.code20950), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(98, 21100, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code21100), OPUS.General.Functions.GetLeftText(Properties.Resources.code21100), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            // Every item code from 20000 to 21500 here uses group 12000. The two codes added
            // later, 20450 and 20460, follow the same pattern.
            ic_dt.AddItemCodeRow(99, 21200, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code21200), OPUS.General.Functions.GetLeftText(Properties.Resources.code21200), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            // Code 21300 reuses the texts of code26600, and code 21400 reuses those of code29008.
            // Code29008 is not used as an item code in this table.
            ic_dt.AddItemCodeRow(100, 21300, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code26600), OPUS.General.Functions.GetLeftText(Properties.Resources.code26600), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            // Both resources used on rows 100 and 101 belong to other codes, so these two codes
            // have no resource named after them here.
            ic_dt.AddItemCodeRow(101, 21400, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code29008), OPUS.General.Functions.GetLeftText(Properties.Resources.code29008), 0x3C, 0x495, OPUS.Main.OpusBuild.General, 0, 0);
            // Row 102 uses revision 0x4BC and group 6000 and is the only row with that revision.
            ic_dt.AddItemCodeRow(102, 29860, 6000, OPUS.General.Functions.GetRightText(Properties.Resources.code29860), OPUS.General.Functions.GetLeftText(Properties.Resources.code29860), 0x3C, 0x4BC, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 103 to 105 share revision 0x54D and group 1000 and are the last rows with
            // version 0x3C.
            ic_dt.AddItemCodeRow(103, 10500, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code10500), OPUS.General.Functions.GetLeftText(Properties.Resources.code10500), 0x3C, 0x54D, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(104, 10600, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code10600), OPUS.General.Functions.GetLeftText(Properties.Resources.code10600), 0x3C, 0x54D, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(105, 10700, 1000, OPUS.General.Functions.GetRightText(Properties.Resources.code10700), OPUS.General.Functions.GetLeftText(Properties.Resources.code10700), 0x3C, 0x54D, OPUS.Main.OpusBuild.General, 0, 0);
            // From here on the version column changes from 0x3C (60) to 0x3E (62), then to 70,
            // then to 0x47 (71). Within the same version, the revision still increases row by row.
            ic_dt.AddItemCodeRow(106, 12150, 15000, OPUS.General.Functions.GetRightText(Properties.Resources.code12150), OPUS.General.Functions.GetLeftText(Properties.Resources.code12150), 0x3E, 0x5F6, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 106 and 107 are the only rows in group 15000, and the only rows with version
            // 0x3E.
            ic_dt.AddItemCodeRow(107, 29100, 15000, OPUS.General.Functions.GetRightText(Properties.Resources.code29100), OPUS.General.Functions.GetLeftText(Properties.Resources.code29100), 0x3E, 0x5F6, OPUS.Main.OpusBuild.General, 0, 0);
            // Code 29387 is the one group 4000 row that does not pass version 0x3C. It uses
            // version 70 with revision 0x68A.
            ic_dt.AddItemCodeRow(108, 29387, 4000, OPUS.General.Functions.GetRightText(Properties.Resources.code29387), OPUS.General.Functions.GetLeftText(Properties.Resources.code29387), 70, 0x68A, OPUS.Main.OpusBuild.General, 0, 0);
            // Row 109 is the only row in group 16000. Code 10000 is the lowest five-digit item
            // code in the table.
            ic_dt.AddItemCodeRow(109, 10000, 16000, OPUS.General.Functions.GetRightText(Properties.Resources.code10000), OPUS.General.Functions.GetLeftText(Properties.Resources.code10000), 70, 0x68D, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 110 to 114 all pass version 70 and revision 0x6DE, although their groups
            // differ: 12000, 7000, 12000, 6000 and 10000.
            ic_dt.AddItemCodeRow(110, 20450, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20450), OPUS.General.Functions.GetLeftText(Properties.Resources.code20450), 70, 0x6DE, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(111, 28300, 7000, OPUS.General.Functions.GetRightText(Properties.Resources.code28300), OPUS.General.Functions.GetLeftText(Properties.Resources.code28300), 70, 0x6DE, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(112, 20460, 12000, OPUS.General.Functions.GetRightText(Properties.Resources.code20460), OPUS.General.Functions.GetLeftText(Properties.Resources.code20460), 70, 0x6DE, OPUS.Main.OpusBuild.General, 0, 0);
            ic_dt.AddItemCodeRow(113, 28150, 6000, OPUS.General.Functions.GetRightText(Properties.Resources.code28150), OPUS.General.Functions.GetLeftText(Properties.Resources.code28150), 70, 0x6DE, OPUS.Main.OpusBuild.General, 0, 0);
            // Code 2500 is the only item code below 10000 in this table.
            ic_dt.AddItemCodeRow(114, 2500, 10000, OPUS.General.Functions.GetRightText(Properties.Resources.code2500), OPUS.General.Functions.GetLeftText(Properties.Resources.code2500), 70, 0x6DE, OPUS.Main.OpusBuild.General, 0, 0);
            // Rows 115 and 116 close the table with version 0x47, revision 0x92E and group 17000.
            // None of those three values is used on any earlier row.
            ic_dt.AddItemCodeRow(115, 12700, 17000, OPUS.General.Functions.GetRightText(Properties.Resources.code12700), OPUS.General.Functions.GetLeftText(Properties.Resources.code12700), 0x47, 0x92E, OPUS.Main.OpusBuild.General, 0, 0);
            // This is the last row. Its id 116 is the highest, so a new row appended here would
            // take id 117 or the unused 50. Taking 50 would keep the ids dense, but it would also
            // break the rising order of the ids.
            ic_dt.AddItemCodeRow(116, 29500, 17000, OPUS.General.Functions.GetRightText(Properties.Resources.code29500), OPUS.General.Functions.GetLeftText(Properties.Resources.code29500), 0x47, 0x92E, OPUS.Main.OpusBuild.General, 0, 0);



            // On success the table holds 115 rows, ids 1–49 and 51–116. An exception from a
            // resource lookup or from AddItemCodeRow, such as a constraint violation on a repeated
            // id, ends the method with no table returned.
            return ic_dt;
        }
    }
}
