using System;
using System.Windows.Forms;
using OPUS.UI.General;
using Xunit;

namespace UIGeneral.Tests
{
    public class OpusControlsTests
    {
        // EnterpriseUI/ctrlCommunicationParty read an empty picker as null and store DBNull; the VB
        // screens clear it with Nothing or a DBNull field value.
        [Fact]
        public void NullableDatePicker_EmptyReadsNull_DateReadsBack_AndLeavingEmptyIsAChange()
        {
            var picker = new OpusDateTimePickerNullable();
            int changes = 0;
            picker.ValueChanged += (s, e) => changes++;

            picker.Value = DBNull.Value;
            Assert.Null(picker.Value);
            Assert.Equal("", picker.Text);

            var date = picker.MinDate.AddYears(120).Date;
            changes = 0;
            picker.Value = date;
            Assert.Equal(date, (DateTime)picker.Value);
            Assert.Equal(1, changes);

            picker.Value = null;
            Assert.Null(picker.Value);
            Assert.Equal(2, changes);
        }

        // PermissionProvider sets HasAccess; screens later set Enabled = true when a row is chosen,
        // and Locked keeps the state frmEmployeeArchive/PivotUserControl set from the permission.
        [Fact]
        public void Button_WithoutAccessStaysDisabled_LockedKeepsItsState()
        {
            var button = new OpusButton();
            button.HasAccess = false;
            button.Enabled = true;
            Assert.False(button.Enabled);

            button.HasAccess = true;
            button.Enabled = true;
            Assert.True(button.Enabled);

            button.Locked = true;
            button.Enabled = false;
            Assert.True(button.Enabled);
        }

        // frmWatchList/frmArchiveList fill the checked combo and tick items by index; the box shows
        // the ticked items joined by ValueSeparator.
        [Fact]
        public void CheckedCombo_ShowsTickedItemsJoinedBySeparator()
        {
            var combo = new OpusCheckedComboBox();
            combo.ValueSeparator = ", ";
            combo.Items.Add("All");
            combo.Items.Add("1");
            combo.Items.Add("2");
            combo.SetItemChecked(0, true);
            Assert.Equal("All", combo.Text);

            combo.SetItemChecked(0, false);
            combo.SetItemChecked(1, true);
            combo.SetItemChecked(2, true);
            Assert.Equal("1, 2", combo.Text);
            Assert.Equal(2, combo.CheckedItems.Count);
            Assert.True(combo.GetItemChecked(2));
        }
    }
}
