// Opened by 056's frmOPUS (OpusGlobal.OpenFileManagement for a message's attachment (006's ctrlMessageHeader) and for
// a dental record's files, OpusGlobal.AddFileManagement), with its texts frmFileManagement_* in the resources: the file
// viewer (022's IFileViewer) over one or more stored files, shown as a dialog. A chosen file shows
// its name, author, date and comments; "Open in external program" and "Export" write it out (022's FileController); in
// edit mode the comments can be changed (saved with OK) and "New file" stores a file from disk and adds it to the list.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Interfaces;
using OPUS.Global;
using Res = OPUS.UI.Dental.Properties.Resources;

namespace OPUS.UI.Dental
{
    /// <summary>
    /// Modal window that implements IFileViewer. ShowFile and ShowFiles fill the list and then
    /// block in ShowDialog. Comment edits stay in memory and are written back only on OK, while a
    /// file added with New file is stored at once.
    /// </summary>
    public class frmFileManagement : Form, IFileViewer
    {
        private readonly ListBox lstFiles = new ListBox();
        private readonly Label lblInfo = new Label();
        private readonly TextBox txtComments = new TextBox();
        private readonly FlowLayoutPanel panelButtons = new FlowLayoutPanel();
        private readonly Button cmdNewFile = new Button();
        private readonly Button cmdOpen = new Button();
        private readonly Button cmdExport = new Button();
        private readonly Button cmdOK = new Button();
        /// <summary>
        /// The files shown. lstFiles holds one entry per file in the same order, so a list index is
        /// also an index into this list.
        /// </summary>
        private List<FileData> _files = new List<FileData>();
        /// <summary>
        /// Files whose comment was edited while the window is open. It is a set, so a file edited
        /// many times is updated once.
        /// </summary>
        private readonly HashSet<FileData> _changed = new HashSet<FileData>();

        public frmFileManagement()
        {
            Text = Res.frmFileManagement_Header;
            lstFiles.Dock = DockStyle.Left;
            lstFiles.Width = 200;
            lstFiles.SelectedIndexChanged += (sender, e) => ShowSelected();
            lblInfo.Dock = DockStyle.Top;
            lblInfo.Height = 60;
            txtComments.Dock = DockStyle.Fill;
            txtComments.Multiline = true;
            txtComments.TextChanged += txtComments_TextChanged;
            panelButtons.Dock = DockStyle.Bottom;
            panelButtons.AutoSize = true;
            AddButton(cmdNewFile, Res.frmFileManagement_Menu_NewFile, cmdNewFile_Click);
            AddButton(cmdOpen, Res.frmFileManagement_Button_OpenInExternalProgram, (sender, e) => new FileController().OpenFileInWindows(Selected));
            AddButton(cmdExport, Res.frmFileManagement_Button_Export, cmdExport_Click);
            AddButton(cmdOK, Res.frmFileManagement_Button_OK, cmdOK_Click);
            // The Fill box is added first because docking lays out the last-added control first.
            // The buttons take the bottom, the list the left and the label the top, and the
            // comments get the space that is left.
            Controls.Add(txtComments);
            Controls.Add(lblInfo);
            Controls.Add(lstFiles);
            Controls.Add(panelButtons);
        }

        /// <summary>The files the window holds (those shown and those added), by their GUIDs.</summary>
        public List<Guid> FileGuids
        {
            // Includes files added with New file, since they are appended to _files.
            get { return _files.Select(f => f.Guid).ToList(); }
        }

        private FileData Selected
        {
            // Null when nothing is selected, as with an empty list.
            get { return lstFiles.SelectedIndex < 0 ? null : _files[lstFiles.SelectedIndex]; }
        }

        public void ShowFile(FileData file, FileViewModeEnum viewMode)
        {
            ShowFiles(new List<FileData> { file }, viewMode);
        }

        public void ShowFiles(List<FileData> files, FileViewModeEnum viewMode)
        {
            // Keeps the caller's list object itself, not a copy, so files added here also appear
            // in the caller's list. A null list is taken as empty.
            _files = files ?? new List<FileData>();
            bool edit = viewMode == FileViewModeEnum.EDIT;
            // Only EDIT mode allows typing comments and adding files; any other mode is view only.
            txtComments.ReadOnly = !edit;
            cmdNewFile.Visible = edit;
            lstFiles.Items.Clear();
            foreach (FileData file in _files)
                lstFiles.Items.Add(file.GetFullName());
            // Selecting the first entry raises SelectedIndexChanged, which fills the info label
            // and the comments through ShowSelected.
            if (lstFiles.Items.Count > 0)
                lstFiles.SelectedIndex = 0;
            // Blocks until the window closes.
            ShowDialog();
        }

        private void AddButton(Button button, string text, EventHandler click)
        {
            button.Text = text;
            button.AutoSize = true;
            button.Click += click;
            panelButtons.Controls.Add(button);
        }

        private void ShowSelected()
        {
            FileData file = Selected;
            bool any = file != null;
            cmdOpen.Enabled = cmdExport.Enabled = any;
            lblInfo.Text = !any ? "" : Res.frmFileManagement_DocumentInfo_Filename + ": " + file.GetFullName() + Environment.NewLine +
                Res.frmFileManagement_DocumentInfo_Author + ": " + file.FileAuthor + Environment.NewLine +
                Res.frmFileManagement_DocumentInfo_Created + ": " + file.CreationDate.ToShortDateString();
            // The handler is detached while the box is filled, so showing a file does not count as
            // editing its comment.
            txtComments.TextChanged -= txtComments_TextChanged;
            txtComments.Text = any ? file.Comment : "";
            txtComments.TextChanged += txtComments_TextChanged;
        }

        private void txtComments_TextChanged(object sender, EventArgs e)
        {
            FileData file = Selected;
            // Typing on a read-only file leaves its comment unchanged and does not queue it for
            // saving.
            if (file == null || file.ReadOnly)
                return;
            file.Comment = txtComments.Text;
            _changed.Add(file);
        }

        private void cmdNewFile_Click(object sender, EventArgs e)
        {
            using (OpenFileDialog dialog = new OpenFileDialog { Filter = Res.frmFileManagement_FileDialog_AllFiles + "|*.*" })
            {
                if (dialog.ShowDialog(this) != DialogResult.OK)
                    return;
                OPUS.Data.Main.MainActor employee = OpusGlobal.Instance().ActiveEmployee;
                // For C:\Scans\scan.pdf the title is "scan" and the type is "pdf", with the dot
                // trimmed. With no active employee the author is empty.
                FileData file = new FileData
                {
                    FileTitle = Path.GetFileNameWithoutExtension(dialog.FileName),
                    FileType = Path.GetExtension(dialog.FileName).TrimStart('.'),
                    FileAuthor = employee == null ? "" : employee.FirstName + " " + employee.LastName,
                    CreationDate = DateTime.Now,
                    FileItem = File.ReadAllBytes(dialog.FileName),
                    Comment = ""
                };
                // The file is stored here, not on OK, and keeps the GUID that the store returns.
                file.Guid = new FileController().SaveFile(file.FileTitle, file.FileType, file.FileAuthor, file.CreationDate, file.Comment, file.FileItem);
                _files.Add(file);
                // Items.Add returns the new entry's index, and selecting it shows the new file's
                // details.
                lstFiles.SelectedIndex = lstFiles.Items.Add(file.GetFullName());
                UI.General.UserMessage.ShowInformation(Res.frmFileManagement_FileUploaded);
            }
        }

        private void cmdExport_Click(object sender, EventArgs e)
        {
            FileData file = Selected;
            using (SaveFileDialog dialog = new SaveFileDialog { FileName = file.GetFullName(), Filter = Res.frmFileManagement_FileDialog_AllFiles + "|*.*" })
            {
                if (dialog.ShowDialog(this) != DialogResult.OK)
                    return;
                // Writes the stored bytes unchanged to the chosen path, replacing any file already
                // there.
                File.WriteAllBytes(dialog.FileName, file.FileItem);
                UI.General.UserMessage.ShowInformation(Res.frmFileManagement_FileExported);
            }
        }

        /// <summary>
        /// Comment edits reach the store only through this button; closing the window any other way
        /// writes none of them.
        /// </summary>
        private void cmdOK_Click(object sender, EventArgs e)
        {
            FileController fileController = new FileController();
            // Each edited file is written once with all its fields, matched by its GUID.
            foreach (FileData file in _changed)
                fileController.UpdateFileItem(file.FileTitle, file.FileType, file.FileAuthor, file.CreationDate, file.Comment, file.FileItem, file.Guid);
            // Setting DialogResult closes the modal window, which lets ShowFiles return.
            DialogResult = DialogResult.OK;
        }
    }
}
