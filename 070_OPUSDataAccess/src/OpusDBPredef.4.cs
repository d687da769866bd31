using System.Globalization;
using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.Main;
using OPUS.DataAccess.Properties;

namespace OPUS.DataAccess
{
    public partial class OpusDBPredef
    {
        /// <summary>
        /// The attribute registers this method as the seed for the PhoneType table. Its extra
        /// trailing arguments set this table apart from ItemCodeGroup below.
        /// </summary>
        [OpusDB("PhoneType", 60, OpusAppVer.Opus60, 0, OpusBuild.MAX, OpusAppVer.Opus71, 1886)]
        public DSPhoneType.PhoneTypeDataTable PopulatePhoneType()
        {
            // Resources.Culture is static, so this sets the language for every later resource
            // lookup, not just for this method. It must run before the strings are read, or the
            // rows are seeded in whatever culture was set last.
            Resources.Culture = CultureInfo.GetCultureInfo(DB.DBCulture);
            // Start build for each row. Zero together with OpusBuild.MAX means the row applies to
            // every build from version 60 on.
            short cl = 0;
            DSPhoneType.PhoneTypeDataTable dt = new DSPhoneType.PhoneTypeDataTable();
            // Each resource string is split in two with GetLeftText and GetRightText. Here the
            // left part goes first; the item code groups below pass the parts in the opposite
            // order.
            dt.AddPhoneTypeRow(1, Functions.GetLeftText(Resources.strPhone_Work), Functions.GetRightText(Resources.strPhone_Work), 1, 60, cl, OpusBuild.MAX, 0, 0);
            dt.AddPhoneTypeRow(2, Functions.GetLeftText(Resources.strPhone_Home), Functions.GetRightText(Resources.strPhone_Home), 2, 60, cl, OpusBuild.MAX, 0, 0);
            dt.AddPhoneTypeRow(3, Functions.GetLeftText(Resources.strPhone_Fax), Functions.GetRightText(Resources.strPhone_Fax), 3, 60, cl, OpusBuild.MAX, 0, 0);
            dt.AddPhoneTypeRow(4, Functions.GetLeftText(Resources.strPhone_Mobile), Functions.GetRightText(Resources.strPhone_Mobile), 4, 60, cl, OpusBuild.MAX, 0, 0);
            return dt;
        }

        [OpusDB("ItemCodeGroup", 70, OpusAppVer.Opus60, 0, OpusBuild.MAX)]
        public DSItemCode.ItemCodeGroupDataTable PopulateItemCodeGroup()
        {
            // This must be set before reading the resources, for the same reason as in
            // PopulatePhoneType.
            Resources.Culture = CultureInfo.GetCultureInfo(DB.DBCulture);
            short cl = 0;
            DSItemCode.ItemCodeGroupDataTable dt = new DSItemCode.ItemCodeGroupDataTable();
		    // Group keys step by 1000, so groups sort apart with room for codes between them. The
		    // sixth argument is a signed ARGB colour value; -16777216 is 0xFF000000.
		    dt.AddItemCodeGroupRow(1, 1000, Functions.GetRightText(Resources.code24100), Functions.GetLeftText(Resources.code24100), 0, -10496, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(2, 2000, Functions.GetRightText(Resources.code29801), Functions.GetLeftText(Resources.code29801), 0, -16777216, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(3, 3000, Functions.GetRightText(Resources.code24400), Functions.GetLeftText(Resources.code24400), 0, -65536, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(4, 4000, Functions.GetRightText(Resources.code29200), Functions.GetLeftText(Resources.code29200), 0, -2572328, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(5, 5000, Functions.GetRightText(Resources.code27000), Functions.GetLeftText(Resources.code27000), 0, -6632142, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(6, 6000, Functions.GetRightText(Resources.code28100), Functions.GetLeftText(Resources.code28100), 0, -23296, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(7, 7000, Functions.GetRightText(Resources.code29400), Functions.GetLeftText(Resources.code29400), 0, -7278960, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(8, 8000, Functions.GetRightText(Resources.code25000), Functions.GetLeftText(Resources.code25000), 0, -16744448, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
            dt.AddItemCodeGroupRow(9, 9000, Functions.GetRightText(Resources.strRestTreatment), Functions.GetLeftText(Resources.strRestTreatment), 0, -8355712, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(10, 10000, Functions.GetRightText(Resources.code26200), Functions.GetLeftText(Resources.code26200), 0, -16776961, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(11, 11000, Functions.GetRightText(Resources.code28200), Functions.GetLeftText(Resources.code28200), 0, -4419697, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    // Groups 12 onward pass zero as the colour value.
		    dt.AddItemCodeGroupRow(12, 12000, Functions.GetRightText(Resources.strPrevious), Functions.GetLeftText(Resources.strPrevious), 0, 0, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(13, 13000, Functions.GetRightText(Resources.code29000), Functions.GetLeftText(Resources.code29000), 0, 0, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(14, 14000, Functions.GetRightText(Resources.ResText_Technician), Functions.GetLeftText(Resources.ResText_Technician), 0, 0, eItemCodeGroupType.ReasonCreate, 60, cl, OpusBuild.MAX, 0, 0);
		    // Groups 15 to 17 start at a later version and build (62/1518, 70/1677, 71/2350), so
		    // older databases do not get them. Keep these pairs in step with the version that
		    // introduced each group.
		    dt.AddItemCodeGroupRow(15, 15000, Functions.GetRightText(Resources.code12150), Functions.GetLeftText(Resources.code12150), 0, 0, eItemCodeGroupType.ReasonCreate, 62, 1518, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(16, 16000, Functions.GetRightText(Resources.code10000), Functions.GetLeftText(Resources.code10000), 0, 0, eItemCodeGroupType.ReasonCreate, 70, 1677, OpusBuild.MAX, 0, 0);
		    dt.AddItemCodeGroupRow(17, 17000, Functions.GetRightText(Resources.strPsychologist), Functions.GetLeftText(Resources.strPsychologist), 0, 0, eItemCodeGroupType.ReasonCreate, 71, 2350, OpusBuild.MAX, 0, 0);
		    return dt;
        }
    }
}
