// 056's Options - all providers > Sectra Pacs: Accession number, Radiographic examination types, Radiographic locations,
// over the data layer 022 holds for them.
// frmSecraPacs edits the accession numbers' prefix and start number (settings 14000/1-2, which 022's
// RadiographicRequestModifier.GetNewAccessionNumber joins with the used counter 14000/3). frmRadiographicExamType and
// frmRadiographicLocation edit the examination types and locations that frmRadiographicRequest offers
// (RadiographicRequestFetcher.GetExaminationType/GetLocation), saved through RadiographicRequestModifier; an examination
// type needs its description and DICOM modality. Layout: the fields or the grid, OK/Save and Cancel.
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.DataAccess.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public class frmSecraPacs : frmBase
    {
        /// <summary>
        /// Settings group that holds both values; the key passed with it picks the value, 1 for the
        /// prefix and 2 for the start number.
        /// </summary>
        private const int SectraPacsGroup = 14000;
        private readonly TextBox txtPrefix = new TextBox();
        private readonly TextBox txtStartNumber = new TextBox();

        public frmSecraPacs()
        {
            Text = Resources.frmSecraPacs_lblAccessionNumber_Text;
            OpusSetting setting = new OpusSetting(false);
            // Convert.ToString turns a null setting into an empty string, so an unset value shows
            // as an empty box.
            txtPrefix.Text = Convert.ToString(setting.GetSetting(SectraPacsGroup, 1));
            txtStartNumber.Text = Convert.ToString(setting.GetSetting(SectraPacsGroup, 2));
            PivotDialogLayout.Build(this, new Control[] { PivotDialogLayout.Label(Resources.frmSecraPacs_lblAccessionNumber_Text), txtPrefix, txtStartNumber });
            // Checking and saving happen while the form closes rather than in a click handler, so
            // closing with OK is the only path that writes the settings.
            FormClosing += frmSecraPacs_FormClosing;
        }

        private void frmSecraPacs_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Cancel and the window's close box both leave the stored settings as they were.
            if (DialogResult != DialogResult.OK)
                return;
            long startNumber;
            // An empty start number is accepted and saved as empty; only non-blank text that is
            // not a whole number within long's range, such as "12a", blocks the close.
            if (txtStartNumber.Text.Trim().Length > 0 && !long.TryParse(txtStartNumber.Text.Trim(), out startNumber))
            {
                // Cancelling the close keeps the typed text for correction; no message is shown,
                // only the focus moves.
                e.Cancel = true;
                txtStartNumber.Focus();
                return;
            }
            // Both values are saved trimmed, so " A1 " is stored as "A1".
            OpusSetting setting = new OpusSetting(false);
            setting.SaveSetting(SectraPacsGroup, 1, txtPrefix.Text.Trim());
            setting.SaveSetting(SectraPacsGroup, 2, txtStartNumber.Text.Trim());
        }
    }

    /// <summary>A grid over one table of the radiographic requests' lists, saved through the modifier the subclass names.</summary>
    public abstract class frmRadiographicList : frmBase
    {
        /// <summary>
        /// Subclasses read the grid's generated columns to rename their headers after this base
        /// constructor has bound it.
        /// </summary>
        protected readonly DataGridView grid = new DataGridView();
        protected DataSet Data;

        /// <summary>
        /// The table argument picks which table of the data set the grid shows and edits.
        /// </summary>
        protected frmRadiographicList(string caption, DataSet data, string table)
        {
            Text = caption;
            Data = data;
            Width = 520;
            Height = 360;
            grid.Dock = DockStyle.Fill;
            grid.DataSource = Data.Tables[table];
            // The ID column stays in the bound table but is hidden from the user.
            if (grid.Columns.Contains("ID"))
                grid.Columns["ID"].Visible = false;
            // A false result from ConfirmDelete cancels the row's deletion; the base version
            // allows every deletion.
            grid.UserDeletingRow += (sender, e) => e.Cancel = !ConfirmDelete();
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 34, FlowDirection = FlowDirection.RightToLeft };
            var cmdCancel = new OpusButton { Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text, DialogResult = DialogResult.Cancel };
            // The save button has no DialogResult, so the dialog stays open until cmdSave_Click
            // sets OK after its checks pass.
            var cmdSave = new OpusButton { Text = OPUS.UI.General.Properties.Resources.cmdOK_Text };
            cmdSave.Click += cmdSave_Click;
            buttons.Controls.AddRange(new Control[] { cmdCancel, cmdSave });
            Controls.Add(grid);
            Controls.Add(buttons);
            CancelButton = cmdCancel;
        }

        protected virtual bool ConfirmDelete()
        {
            return true;
        }

        /// <summary>Null when the rows may be saved, else the message that tells what is missing.</summary>
        protected virtual string Missing(DataRow row)
        {
            return null;
        }

        /// <summary>
        /// Receives only the added, changed or deleted rows, never the whole data set.
        /// </summary>
        protected abstract void Save(DataSet changes);

        private void cmdSave_Click(object sender, EventArgs e)
        {
            try
            {
                // Commits a cell that is still being edited, so its value is in the row before the
                // check.
                grid.EndEdit();
                foreach (DataRow row in Data.Tables[0].Rows)
                {
                    // Deleted rows are skipped because reading their current values would throw.
                    if (row.RowState == DataRowState.Deleted)
                        continue;
                    string missing = Missing(row);
                    // The first incomplete row stops the save: nothing is written and the dialog
                    // stays open.
                    if (missing != null)
                    {
                        UserMessage.ShowWarning(missing);
                        return;
                    }
                }
                // GetChanges returns null when nothing was edited; Save is then skipped, but the
                // dialog still closes with OK.
                DataSet changes = Data.GetChanges();
                if (changes != null)
                    Save(changes);
                DialogResult = DialogResult.OK;
            }
            catch (Exception ex)
            {
                // Any failure while saving leaves the dialog open, with the user's edits still in
                // the grid.
                HandleError(ex);
            }
        }
    }

    public class frmRadiographicExamType : frmRadiographicList
    {
        public frmRadiographicExamType()
            : base(Resources.frmRadiographicExamType_Text, new RadiographicRequestFetcher().GetExaminationType(), "RadiographicExamType")
        {
            if (grid.Columns.Contains("OBR4Field_2"))
                grid.Columns["OBR4Field_2"].HeaderText = Resources.frmRadiographicExamType_Xray;
            if (grid.Columns.Contains("DicomModality"))
                grid.Columns["DicomModality"].HeaderText = Resources.frmRadiographicExamType_DicomModality;
        }

        protected override string Missing(DataRow row)
        {
            // Convert.ToString turns DBNull into an empty string, so a null description or
            // modality counts as missing, just like blank text.
            return string.IsNullOrWhiteSpace(Convert.ToString(row["Description"])) || string.IsNullOrWhiteSpace(Convert.ToString(row["DicomModality"]))
                ? Resources.frmRadiographicExamType_MissingInformation : null;
        }

        protected override void Save(DataSet changes)
        {
            new RadiographicRequestModifier().SaveRadiographicExam(changes);
        }
    }

    public class frmRadiographicLocation : frmRadiographicList
    {
        public frmRadiographicLocation()
            : base(Resources.frmRadiographicLocation_Text, new RadiographicRequestFetcher().GetLocation(), "RadiographicLocation")
        {
            if (grid.Columns.Contains("Code"))
                grid.Columns["Code"].HeaderText = Resources.frmRadiographicLocation_Code;
            if (grid.Columns.Contains("Description"))
                grid.Columns["Description"].HeaderText = Resources.frmRadiographicLocation_Description;
        }

        protected override bool ConfirmDelete()
        {
            // Only an explicit Yes lets the row be deleted; any other answer keeps it.
            return UserMessage.ShowQuestion(Resources.frmRadiographicLocation_ConfirmDelete) == DialogResult.Yes;
        }

        protected override void Save(DataSet changes)
        {
            new RadiographicRequestModifier().SaveRadiographicLocation(changes);
        }
    }
}
