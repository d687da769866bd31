// frmExport: frmArchiveList.ExportData hands it the chosen patients as table "Actors" (ActorID, DisplayedName);
// frmOPUS.OpenExportForm opens it for the active patient; texts frmExport_*. The checked patients' record rows (DentalWebService.GetPatientRecordsForLibrettoExport),
// health declarations (GetHealthByCID) and appointments (SchedulerWebService.GetAppointments), as chosen, are written as
// one data set into a zip file, encrypted when a password is given.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Ionic.Zip;
using OPUS.Global;
using OPUS.Main.Properties;
using OPUS.UI.General;

namespace OPUS.Main
{
    public class frmExport : frmBase
    {
        /// <summary>
        /// Source data set handed in by the caller. Its "Actors" table must hold an Int32 ActorID
        /// and a DisplayedName column, because both filling the list and CollectData unbox ActorID
        /// with (int).
        /// </summary>
        private readonly DataSet _dsActors;
        private readonly GroupBox grpPatientSelection = new GroupBox();
        private readonly CheckedListBox lstPatients = new CheckedListBox();
        private readonly CheckBox chkCheckAll = new CheckBox();
        private readonly GroupBox grpDataSelection = new GroupBox();
        private readonly CheckBox chkJournal = new CheckBox();
        private readonly CheckBox chkHealth = new CheckBox();
        private readonly CheckBox chkBooking = new CheckBox();
        private readonly GroupBox grpExportTo = new GroupBox();
        private readonly TextBox txtDBPath = new TextBox();
        private readonly Button btnDBPath = new Button();
        private readonly Label lblPassword = new Label();
        private readonly TextBox txtPassword = new TextBox();
        private readonly Label lblConfirmPassword = new Label();
        private readonly TextBox txtConfirmPassword = new TextBox();
        private readonly Button btnStart = new Button();
        private readonly Label lblExported = new Label();

        public frmExport(DataSet dsActors)
        {
            _dsActors = dsActors;
            ClientSize = new Size(440, 470);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            Text = Resources.frmExport_Text;

            grpPatientSelection.Text = Resources.frmExport_grpPatientSelection_Text;
            grpPatientSelection.SetBounds(8, 8, 424, 200);
            lstPatients.CheckOnClick = true;
            lstPatients.DisplayMember = "DisplayedName";
            lstPatients.SetBounds(8, 20, 408, 148);
            chkCheckAll.Text = Resources.frmExport_chkCheckAll_Text;
            chkCheckAll.SetBounds(8, 172, 200, 20);
            // The box starts unchecked while every patient starts checked. Ticking it first
            // changes nothing; unticking it then clears all patients.
            chkCheckAll.CheckedChanged += chkCheckAll_CheckedChanged;
            grpPatientSelection.Controls.AddRange(new Control[] { lstPatients, chkCheckAll });

            grpDataSelection.Text = Resources.frmExport_grpDataSelection_Text;
            grpDataSelection.SetBounds(8, 212, 424, 80);
            chkJournal.Text = Resources.frmExport_chkJournal_Text;
            chkJournal.SetBounds(8, 20, 400, 18);
            chkHealth.Text = Resources.frmExport_chkHealth_Text;
            chkHealth.SetBounds(8, 38, 400, 18);
            chkBooking.Text = Resources.frmExport_chkBooking_Text;
            chkBooking.SetBounds(8, 56, 400, 18);
            grpDataSelection.Controls.AddRange(new Control[] { chkJournal, chkHealth, chkBooking });

            grpExportTo.Text = Resources.frmExport_grpExportTo_Text;
            grpExportTo.SetBounds(8, 296, 424, 100);
            txtDBPath.SetBounds(8, 20, 320, 20);
            btnDBPath.Text = Resources.frmExport_btnDBPath_Text;
            btnDBPath.SetBounds(332, 18, 84, 24);
            btnDBPath.Click += btnDBPath_Click;
            lblPassword.Text = OPUS.UI.General.Properties.Resources.ResText_Password;
            lblPassword.SetBounds(8, 48, 150, 18);
            txtPassword.UseSystemPasswordChar = true;
            txtPassword.SetBounds(160, 46, 168, 20);
            lblConfirmPassword.Text = Resources.frmExport_lblConfirmPassword_Text;
            lblConfirmPassword.SetBounds(8, 74, 150, 18);
            txtConfirmPassword.UseSystemPasswordChar = true;
            txtConfirmPassword.SetBounds(160, 72, 168, 20);
            grpExportTo.Controls.AddRange(new Control[] { txtDBPath, btnDBPath, lblPassword, txtPassword, lblConfirmPassword, txtConfirmPassword });

            lblExported.SetBounds(8, 410, 300, 18);
            btnStart.Text = Resources.frmExport_btnStart_Text;
            btnStart.SetBounds(340, 404, 92, 28);
            btnStart.Click += btnStart_Click;
            Controls.AddRange(new Control[] { grpPatientSelection, grpDataSelection, grpExportTo, lblExported, btnStart });

            // Each patient is added already checked, so by default every patient handed in is
            // exported. The list holds CboItemOpus items rather than rows, and btnStart_Click
            // reads their ID back.
            foreach (DataRow row in _dsActors.Tables["Actors"].Rows)
                lstPatients.Items.Add(new CboItemOpus((int)row["ActorID"], row["DisplayedName"].ToString()), true);
        }

        private void chkCheckAll_CheckedChanged(object sender, EventArgs e)
        {
            // This sets every item to the box's current state and overrides choices made by hand
            // in the list.
            for (int i = 0; i < lstPatients.Items.Count; i++)
                lstPatients.SetItemChecked(i, chkCheckAll.Checked);
        }

        private void btnDBPath_Click(object sender, EventArgs e)
        {
            using (SaveFileDialog dlg = new SaveFileDialog())
            {
                // This only proposes a name. The chosen path goes into txtDBPath, which the user
                // can also type into directly, and btnStart_Click reads it from there.
                dlg.FileName = "Export.zip";
                dlg.Filter = "Zip|*.zip";
                if (dlg.ShowDialog(this) == DialogResult.OK)
                    txtDBPath.Text = dlg.FileName;
            }
        }

        private void btnStart_Click(object sender, EventArgs e)
        {
            try
            {
                // The IDs are taken from the checked items in list order. They are the only link
                // between the list and the rows of the Actors table.
                List<int> ids = new List<int>();
                foreach (CboItemOpus item in lstPatients.CheckedItems)
                    ids.Add(item.ID);
                if (ids.Count == 0)
                {
                    UserMessage.ShowWarning(Resources.frmExport_SelectPatientErrorMessage);
                    return;
                }
                // Both password fields must match exactly, so two empty fields pass, and
                // WriteExport then writes without encryption.
                if (txtDBPath.Text.Trim() == "" || txtPassword.Text != txtConfirmPassword.Text)
                {
                    UserMessage.ShowWarning(Resources.frmExport_lblConfirmPassword_Text);
                    return;
                }
                // The wait cursor is set only after both checks, so the early returns never change
                // it. The finally block resets it on success and on failure.
                Cursor = Cursors.WaitCursor;
                WriteExport(txtDBPath.Text, txtPassword.Text, CollectData(ids));
                // This is reached only when collecting and writing did not throw. The label shows
                // the count, e.g. the resource text followed by " 3" for three patients.
                lblExported.Text = Resources.frmExport_lblExported_Text + " " + ids.Count;
            }
            catch (Exception ex)
            {
                // Errors from the web services or from the file write end here. The label then
                // keeps its earlier text, and the zip file may not exist.
                HandleError(ex);
            }
            finally
            {
                Cursor = Cursors.Default;
            }
        }

        /// <summary>The chosen patients and, as ticked, their record rows, health declarations and appointments.</summary>
        private DataSet CollectData(List<int> ids)
        {
            OpusGlobal opg = OpusGlobal.Instance();
            DataSet export = new DataSet("Export");
            // Clone copies only the table's structure. ImportRow then copies just the rows whose
            // ActorID was checked, so unchecked patients never reach the export.
            DataTable actors = _dsActors.Tables["Actors"].Clone();
            foreach (DataRow row in _dsActors.Tables["Actors"].Rows)
                if (ids.Contains((int)row["ActorID"]))
                    actors.ImportRow(row);
            export.Tables.Add(actors);
            if (chkJournal.Checked)
                export.Merge(opg.DentalWebService.GetPatientRecordsForLibrettoExport(ids));
            foreach (int id in ids)
            {
                if (chkHealth.Checked)
                    export.Merge(opg.DentalWebService.GetHealthByCID(id, false));
                if (chkBooking.Checked)
                    export.Merge(opg.SchedulerWebService.GetAppointments(id, false, false, false, new ArrayList()));
            }
            // When no data box is ticked, the set holds only the chosen patients' Actors table.
            return export;
        }

        /// <summary>Writes the data set as Export.xml into the zip file at path, AES-encrypted when a password is given.</summary>
        internal static void WriteExport(string path, string password, DataSet export)
        {
            using (System.IO.MemoryStream xml = new System.IO.MemoryStream())
            using (ZipFile zip = new ZipFile())
            {
                // Writing the schema along with the data lets a reader rebuild the tables and
                // column types from Export.xml alone.
                export.WriteXml(xml, XmlWriteMode.WriteSchema);
                // Writing leaves the position at the end. Without this rewind, the entry would be
                // read from there and come out empty.
                xml.Position = 0;
                // An empty password leaves the archive unencrypted. Password and Encryption are
                // set before AddEntry, so they apply to the entry added next.
                if (password != "")
                {
                    zip.Password = password;
                    zip.Encryption = EncryptionAlgorithm.WinZipAes256;
                }
                zip.AddEntry("Export.xml", xml);
                // DotNetZip reads the entry's content from xml during Save. This call must
                // therefore run before the using blocks dispose the memory stream.
                zip.Save(path);
            }
        }
    }
}
