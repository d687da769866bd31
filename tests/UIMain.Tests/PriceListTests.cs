using System.Collections;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class PriceListTests
    {
        // The price list's group picker sorts the treatment codes: surface-related codes (29600) and tooth-related codes
        // (26400) by their number, then the ortho codes (type 4 and 5) and the other codes (type 1); 24500, both surface
        // and tooth related, goes with the surface codes; a code of any other type is not offered. Each list is in name order.
        [Fact]
        public void TheGroupPickerSortsTheTreatmentCodesIntoItsLists()
        {
            DataSet tables = new DataSet();
            DataTable codes = tables.Tables.Add("TreatmentCode");
            codes.Columns.Add("TreatmentCodeID", typeof(int));
            codes.Columns.Add("FullName", typeof(string));
            codes.Columns.Add("Type", typeof(int));
            codes.Rows.Add(29600, "Filling", 1);
            codes.Rows.Add(24500, "Crown", 1);
            codes.Rows.Add(26400, "Root canal", 1);
            codes.Rows.Add(30100, "Brace", 4);
            codes.Rows.Add(30200, "Adult brace", 5);
            codes.Rows.Add(31000, "Consultation", 1);
            codes.Rows.Add(32000, "Technician", 7);

            PriceListData data = (PriceListData)FormatterServices.GetUninitializedObject(typeof(PriceListData));
            typeof(PriceListData).GetField("_priceListTables", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(data, tables);
            using (frmGroups form = new frmGroups())
            {
                frmGroups picker = form;
                data.InsertfrmGroupValues(ref picker);

                Assert.Equal(new[] { "Crown", "Filling" }, picker.SurfaceRelatedListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName));
                Assert.Equal(new[] { "Root canal" }, picker.NonSurfaceRelatedListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName));
                Assert.Equal(new[] { "Adult brace", "Brace" }, picker.OrthoCategoryListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName));
                Assert.Equal(new[] { "Consultation" }, picker.OtherCategoryListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName));
            }
        }
        // While the price list is filtered on a group, a price's Groups cell names that group first, the others after it
        // in their order, joined by " , ".
        [Fact]
        public void TheGroupsCellNamesTheFilteredGroupFirst()
        {
            PriceListData data = (PriceListData)FormatterServices.GetUninitializedObject(typeof(PriceListData));
            ArrayList groups = new ArrayList
            {
                new TreatmentCodeItem { itemName = "Consultation" },
                new TreatmentCodeItem { itemName = "Filling" },
                new TreatmentCodeItem { itemName = "Crown" }
            };
            Assert.Equal("Crown , Consultation , Filling", data.GetTextForCell(ref groups, "Crown"));
        }
    }
}
