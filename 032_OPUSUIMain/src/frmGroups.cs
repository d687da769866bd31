/*
 * A treatment-category picker dialog with four checked lists (surface, tooth, other, ortho) that
 * collects the treatment code IDs of checked items into a list shared with the caller. Checking
 * and unchecking updates that list only after SetSingleSelectionMode has attached
 * ListBox_ItemCheck to the lists, and that handler also locks the other lists while one list has
 * checks. Cancel empties the list. OK is refused until at least one item is checked somewhere.
 * shorOrtho and setMaterialLayout rearrange visibility, positions and width for other uses of the
 * same form.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public partial class frmGroups : frmBase
    {
        /// <summary>
        /// Holds the codes of checked items; only ListBox_ItemCheck adds to it, so it stays empty
        /// unless SetSingleSelectionMode has run.
        /// </summary>
        private readonly List<int> _selectedCodes;

        public frmGroups()
        {
            InitializeComponent();
            _selectedCodes = new List<int>();
            Translate();
        }

        public frmGroups(ref List<int> treatmentCodes)
        {
            InitializeComponent();
            // Keeps the caller's list object itself, so every Add, Remove and Clear made here is
            // visible to the caller.
            _selectedCodes = treatmentCodes;
            Translate();
        }

        public OpusLabel LblSurfaceRelated => _lblSurfaceRelated;

        /// <summary>
        /// Exposes the tooth-related list under this name.
        /// </summary>
        public OpusCheckedListBox NonSurfaceRelatedListBox => toothCategoryListBox;

        public OpusCheckedListBox SurfaceRelatedListBox => surfaceCategoryListBox;

        public OpusCheckedListBox OtherCategoryListBox => otherCategoryListBox;

        public OpusCheckedListBox OrthoCategoryListBox => orthoCategoryListBox;

        public OpusButton CmdOk => _cmdOk;

        public OpusButton CmdCancel => _cmdCancel;

        public void ClearChecksInSurfaceCategoryListBox()
        {
            // While the ItemCheck handler is attached, each uncheck also removes that item's code
            // from the shared list and can re-enable the other lists.
            for (var i = 0;
                 i < surfaceCategoryListBox.Items.Count;
                 i++) surfaceCategoryListBox.SetItemChecked(i, false);
        }

        public void ClearChecksInOrthoCategoryListBox()
        {
            for (var i = 0;
                 i < OrthoCategoryListBox.Items.Count;
                 i++) OrthoCategoryListBox.SetItemChecked(i, false);
        }

        protected override void OnClosed(EventArgs e)
        {
            base.OnClosed(e);
        }

        private void _cmdCancel_Click(object sender, EventArgs e)
        {
            // Emptying the shared list means the caller sees no codes after Cancel.
            _selectedCodes.Clear();
            DialogResult = DialogResult.Cancel;
        }

        private void _cmdOk_Click(object sender, EventArgs e)
        {
            // Counts checks in all four lists, so the dialog stays open with an error when none is
            // checked; literal "\n" sequences in the resource text become real line breaks.
            if (CountCategorySelected() < 1)
            {
                UserMessage.ShowError(
                    Resources.frmGroups_errMsg_NoItemsSelected.Replace("\\n",
                        "\n"));
                return;
            }
            DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// ItemCheck fires before the state changes, so CheckedItems still holds the old state.
        /// Example: with one item checked and being unchecked, Count is 1 and NewValue is
        /// Unchecked, so all four lists are re-enabled; checking the first item instead goes to the
        /// else branch and disables the other three.
        /// </summary>
        private void ListBox_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            var clb = (OpusCheckedListBox) sender;
            // Every item is cast to TreatmentCodeItem, so items of another type throw here.
            var selectedListBox = (TreatmentCodeItem) clb.Items[e.Index];
            if (e.NewValue == CheckState.Checked)
                _selectedCodes.Add(selectedListBox.treatmentCodeID);
            else
                _selectedCodes.Remove(selectedListBox.treatmentCodeID);

            if (clb.CheckedItems.Count < 2 && e.NewValue == CheckState.Unchecked)
            {
                surfaceCategoryListBox.Enabled = true;
                toothCategoryListBox.Enabled = true;
                otherCategoryListBox.Enabled = true;
                orthoCategoryListBox.Enabled = true;
            }
            else
            {
                //mutually exclusive categories
                switch (clb.Name)
                {
                    // Cases match the Name strings set in InitializeComponent; a list whose Name
                    // differs matches no case and disables nothing.
                    case "surfaceCategoryListBox":
                        toothCategoryListBox.Enabled = false;
                        otherCategoryListBox.Enabled = false;
                        orthoCategoryListBox.Enabled = false;
                        break;

                    case "toothCategoryListBox":
                        surfaceCategoryListBox.Enabled = false;
                        otherCategoryListBox.Enabled = false;
                        orthoCategoryListBox.Enabled = false;
                        break;

                    case "otherCategoryListBox":
                        surfaceCategoryListBox.Enabled = false;
                        toothCategoryListBox.Enabled = false;
                        orthoCategoryListBox.Enabled = false;
                        break;

                    case "orthoCategoryListBox":
                        surfaceCategoryListBox.Enabled = false;
                        toothCategoryListBox.Enabled = false;
                        otherCategoryListBox.Enabled = false;
                        break;
                }
            }
        }

        /// <summary>
        /// With show true only the ortho list and label remain, moved to the left edge and the form
        /// narrowed to the list width plus 10; with false the other three lists return and ortho
        /// moves back to x=529.
        /// </summary>
        public void shorOrtho(bool show)
        {
            orthoCategoryListBox.Visible = show;
            _lblOrtho.Visible = show;

            _lblSurfaceRelated.Visible = !show;
            surfaceCategoryListBox.Visible = !show;
            _lblToothRelated.Visible = !show;
            toothCategoryListBox.Visible = !show;
            _lblOther.Visible = !show;
            otherCategoryListBox.Visible = !show;
            if (show)
            {
                Width = orthoCategoryListBox.Width + 10;
                orthoCategoryListBox.Left = 0;
                _lblOrtho.Left = 0;
            }
            else
            {
                Width = 540;
                orthoCategoryListBox.Left = 529;
                _lblOrtho.Left = 529;
            }
            Refresh();
        }

        public void SetSingleSelectionMode()
        {
            // Attaching twice would run the handler twice per check, adding each code twice.
            surfaceCategoryListBox.ItemCheck +=
                ListBox_ItemCheck;
            toothCategoryListBox.ItemCheck +=
                ListBox_ItemCheck;
            otherCategoryListBox.ItemCheck +=
                ListBox_ItemCheck;
            orthoCategoryListBox.ItemCheck +=
                ListBox_ItemCheck;
        }

        /// <summary>
        /// Hidden lists are counted too, so their checks still let OK pass.
        /// </summary>
        private int CountCategorySelected()
        {
            var count = 0;
            count += surfaceCategoryListBox.CheckedItems.Count;
            count += toothCategoryListBox.CheckedItems.Count;
            count += otherCategoryListBox.CheckedItems.Count;
            count += orthoCategoryListBox.CheckedItems.Count;
            return count;
        }

        /// <summary>
        /// Hides the tooth and other lists but leaves the surface list's visibility unchanged,
        /// relabels it as a treatment group, and places the ortho list beside it at x=180 when
        /// ortho is true.
        /// </summary>
        public void setMaterialLayout(bool ortho)
        {
            _lblToothRelated.Visible = false;
            toothCategoryListBox.Visible = false;
            _lblOther.Visible = false;
            otherCategoryListBox.Visible = false;


            if (ortho)
            {
                Width = 365;
                orthoCategoryListBox.Left = 180;
                _lblOrtho.Left = 180;
                orthoCategoryListBox.Visible = true;
                _lblOrtho.Visible = true;
            }
            else
            {
                Width = 185;
                orthoCategoryListBox.Visible = false;
                _lblOrtho.Visible = false;
            }


            _lblSurfaceRelated.Text = Resources.frmMaterial_TreatmentGroup + ":";
            // Cancel is hidden and OK takes its place.
            _cmdCancel.Visible = false;
            _cmdOk.Location = _cmdCancel.Location;
            _cmdOk.BringToFront();
        }

        /// <summary>
        ///     Translates labels and titles with corresponding
        ///     language strings.
        /// </summary>
        public override void Translate()
        {
            // If a resource read throws, it is only traced; labels not yet set keep their designer
            // texts.
            try
            {
                Text = Resources.frmGroups_Text;
                _lblSurfaceRelated.Text = Resources.frmGroups_lblSurfaceRelated_Text + ":";
                _lblToothRelated.Text = Resources.frmGroups_lblToothRelated_Text + ":";
                _lblOther.Text = Resources.frmGroups_lblOther_Text + ":";
                _lblOrtho.Text = Resources.frmGroups_lblOrtho_Text + ":";
                _cmdOk.Text = General.Properties.Resources.cmdOK_Text;
                _cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
    }
}
