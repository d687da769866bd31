/*
 * Builds in-memory DataTables of predefined rows for phone types and item code groups, taking each
 * row's two text parts from localized resources. Each method first points the shared static
 * Resources.Culture at the database culture and only then reads resource strings, so the texts
 * come out in that language. Each row's text is split with GetLeftText and GetRightText, and the
 * tables are returned unsaved to the caller. The OpusDB attribute on each method names the table
 * it fills.
 */
using System.Globalization;
using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.Main;
using OPUS.DataAccess.Properties;

namespace OPUS.DataAccess
{
    public partial class OpusDBPredef
    {
        [OpusDB("PhoneType", 60, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1886)]
        public DSPhoneType.PhoneTypeDataTable PopulatePhoneType()
        {
            // Resources.Culture is static, so this also changes the language of every later
            // resource lookup in the process. GetCultureInfo throws if DB.DBCulture is not a known
            // culture name.
            Resources.Culture = CultureInfo.GetCultureInfo(DB.DBCulture);
            // Shared value for one column of every row here. Only item code group rows 15 to 17
            // replace it with their own literal.
            short cl = 0;
            DSPhoneType.PhoneTypeDataTable dt = new DSPhoneType.PhoneTypeDataTable();
            // Each phone type row pairs an id with the left and right parts of one resource
            // string. The same number is repeated as the fourth argument, so ids 1 to 4 also serve
            // in that column.
            dt.AddPhoneTypeRow(1, OPUS.General.Functions.GetLeftText(Resources.strPhone_Work), OPUS.General.Functions.GetRightText(Resources.strPhone_Work), 1, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
            dt.AddPhoneTypeRow(2, OPUS.General.Functions.GetLeftText(Resources.strPhone_Home), OPUS.General.Functions.GetRightText(Resources.strPhone_Home), 2, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
            dt.AddPhoneTypeRow(3, OPUS.General.Functions.GetLeftText(Resources.strPhone_Fax), OPUS.General.Functions.GetRightText(Resources.strPhone_Fax), 3, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
            dt.AddPhoneTypeRow(4, OPUS.General.Functions.GetLeftText(Resources.strPhone_Mobile), OPUS.General.Functions.GetRightText(Resources.strPhone_Mobile), 4, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
            // The caller receives a detached table and owns it. Nothing is written to the database
            // here.
            return dt;
        }

        [OpusDB("ItemCodeGroup", 70, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public DSItemCode.ItemCodeGroupDataTable PopulateItemCodeGroup()
        {
            // Must run before any Resources property below is read, or texts come from whatever
            // culture was last set.
            Resources.Culture = CultureInfo.GetCultureInfo(DB.DBCulture);
            short cl = 0;
            DSItemCode.ItemCodeGroupDataTable dt = new DSItemCode.ItemCodeGroupDataTable();
		    // Unlike the phone rows, the right text comes before the left text in the argument
		    // list. The second argument is the id times 1000, so row 3 gets 3000. The sixth
		    // argument is a distinct literal for each of rows 1 to 11.
		    dt.AddItemCodeGroupRow(1, 1000, OPUS.General.Functions.GetRightText(Resources.code24100), OPUS.General.Functions.GetLeftText(Resources.code24100), 0, -10496, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(2, 2000, OPUS.General.Functions.GetRightText(Resources.code29801), OPUS.General.Functions.GetLeftText(Resources.code29801), 0, -16777216, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(3, 3000, OPUS.General.Functions.GetRightText(Resources.code24400), OPUS.General.Functions.GetLeftText(Resources.code24400), 0, -65536, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(4, 4000, OPUS.General.Functions.GetRightText(Resources.code29200), OPUS.General.Functions.GetLeftText(Resources.code29200), 0, -2572328, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(5, 5000, OPUS.General.Functions.GetRightText(Resources.code27000), OPUS.General.Functions.GetLeftText(Resources.code27000), 0, -6632142, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(6, 6000, OPUS.General.Functions.GetRightText(Resources.code28100), OPUS.General.Functions.GetLeftText(Resources.code28100), 0, -23296, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(7, 7000, OPUS.General.Functions.GetRightText(Resources.code29400), OPUS.General.Functions.GetLeftText(Resources.code29400), 0, -7278960, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(8, 8000, OPUS.General.Functions.GetRightText(Resources.code25000), OPUS.General.Functions.GetLeftText(Resources.code25000), 0, -16744448, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
            // This row and rows 12 and 14 take their text from named string resources rather than
            // code-numbered ones. The id-times-1000 pattern still holds, giving 9000.
            dt.AddItemCodeGroupRow(9, 9000, OPUS.General.Functions.GetRightText(Resources.strRestTreatment), OPUS.General.Functions.GetLeftText(Resources.strRestTreatment), 0, -8355712, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(10, 10000, OPUS.General.Functions.GetRightText(Resources.code26200), OPUS.General.Functions.GetLeftText(Resources.code26200), 0, -16776961, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(11, 11000, OPUS.General.Functions.GetRightText(Resources.code28200), OPUS.General.Functions.GetLeftText(Resources.code28200), 0, -4419697, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    // From here on, the sixth argument is 0 instead of a distinct literal.
		    dt.AddItemCodeGroupRow(12, 12000, OPUS.General.Functions.GetRightText(Resources.strPrevious), OPUS.General.Functions.GetLeftText(Resources.strPrevious), 0, 0, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(13, 13000, OPUS.General.Functions.GetRightText(Resources.code29000), OPUS.General.Functions.GetLeftText(Resources.code29000), 0, 0, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(14, 14000, OPUS.General.Functions.GetRightText(Resources.ResText_Technician), OPUS.General.Functions.GetLeftText(Resources.ResText_Technician), 0, 0, eItemCodeGroupType.Treatment, 60, cl, OPUS.Main.OpusBuild.General, 0, 0);
		    // Rows 15 to 17 pass their own literals where earlier rows pass 60 and cl: 62 and 1518
		    // here, 70 and 1677 on row 16, and 71 and 2350 on row 17.
		    dt.AddItemCodeGroupRow(15, 15000, OPUS.General.Functions.GetRightText(Resources.code12150), OPUS.General.Functions.GetLeftText(Resources.code12150), 0, 0, eItemCodeGroupType.Treatment, 62, 1518, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(16, 16000, OPUS.General.Functions.GetRightText(Resources.code10000), OPUS.General.Functions.GetLeftText(Resources.code10000), 0, 0, eItemCodeGroupType.Treatment, 70, 1677, OPUS.Main.OpusBuild.General, 0, 0);
		    dt.AddItemCodeGroupRow(17, 17000, OPUS.General.Functions.GetRightText(Resources.strPsychologist), OPUS.General.Functions.GetLeftText(Resources.strPsychologist), 0, 0, eItemCodeGroupType.Treatment, 71, 2350, OPUS.Main.OpusBuild.General, 0, 0);
		    // Returns all seventeen rows, with ids 1 to 17 and second-column values 1000 to 17000.
		    return dt;
        }
    }
}
