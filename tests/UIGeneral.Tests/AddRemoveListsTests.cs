/*
 * Builds a parent table of treatments and a foreign table linking an owner to chosen treatments,
 * hosts ctrlAddRemoveLists on a shown form and loads it. It then empties the chosen side and fills
 * it again, checking that the link row comes back.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.UI.General;
using Xunit;

namespace UIGeneral.Tests
{
    public class AddRemoveListsTests
    {
        // Base value -1 offers the rows without a base (null); an item the user removes goes back to the
        // not-chosen list, so it can be chosen again.
        [Fact]
        public void RemoveAll_NullBaseMode_ItemCanBeChosenAgain()
        {
            var parent = new DataTable("Treatment");
            parent.Columns.Add("ID", typeof(int));
            parent.Columns.Add("Name", typeof(string));
            parent.Columns.Add("Group_ID", typeof(int));
            parent.Rows.Add(1, "Exam", DBNull.Value);
            var foreign = new DataTable("Chosen");
            foreign.Columns.Add("Owner_ID", typeof(int));
            foreign.Columns.Add("Treatment_ID", typeof(int));
            // The owner and treatment pair is the primary key, so a second row for the same pair
            // would throw a ConstraintException.
            foreign.PrimaryKey = new[] { foreign.Columns[0], foreign.Columns[1] };
            foreign.Rows.Add(7, 1);

            using (var form = new Form())
            {
                var lists = new ctrlAddRemoveLists
                {
                    ParentDataTable = parent, ParentValueColumn = "ID", ParentDisplayColumn = "Name",
                    ParentBaseColumn = "Group_ID", ParentBaseValue = -1,
                    ForeignDataTable = foreign, ForeignValueColumn = "Treatment_ID",
                    ForeignBaseColumn = "Owner_ID", ForeignBaseValue = 7
                };
                form.Controls.Add(lists);
                form.Show();
                lists.LoadValues();

                lists.RemoveAll();
                Assert.Equal(0, foreign.Rows.Count);
                // AddAll offers back the one removed treatment and writes it again as a link row.
                lists.AddAll();

                Assert.Equal(new[] { 1 }, foreign.Rows.Cast<DataRow>().Select(r => (int)r["Treatment_ID"]).ToArray());
            }
        }
    }
}
