using System.Data;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.Main;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class RecordTextTests
    {
        // The record-text screen's group picker offers the codes of the chosen category: surface-related (29600) and
        // tooth-related (26400) ones in their lists; the rest goes to the ortho list for the Correct category and to the
        // other list for any other; a code of another category is not offered.
        [Theory]
        [InlineData(eTreatmentCodeType.Correct, "Brace", "")]
        [InlineData(eTreatmentCodeType.Treat, "", "Brace")]
        public void TheGroupPickerSortsTheCategorysCodes(eTreatmentCodeType category, string ortho, string other)
        {
            DataSet tables = new DataSet();
            DataTable codes = tables.Tables.Add("TreatmentCode");
            codes.Columns.Add("TreatmentCodeID", typeof(int));
            codes.Columns.Add("FullName", typeof(string));
            codes.Columns.Add("Type", typeof(int));
            codes.Rows.Add(29600, "Filling", (int)category);
            codes.Rows.Add(26400, "Root canal", (int)category);
            codes.Rows.Add(30100, "Brace", (int)category);
            codes.Rows.Add(31000, "Consultation", (int)eTreatmentCodeType.General);

            RecordTextData data = (RecordTextData)FormatterServices.GetUninitializedObject(typeof(RecordTextData));
            typeof(RecordTextData).GetField("_recordTextTables", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(data, tables);
            using (frmGroups picker = new frmGroups())
            {
                data.FillGroupWindow(picker, category);

                Assert.Equal("Filling", string.Join(",", picker.SurfaceRelatedListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName)));
                Assert.Equal("Root canal", string.Join(",", picker.NonSurfaceRelatedListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName)));
                Assert.Equal(ortho, string.Join(",", picker.OrthoCategoryListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName)));
                Assert.Equal(other, string.Join(",", picker.OtherCategoryListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName)));
            }
        }
    }
}
