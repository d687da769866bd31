/*
 * Builds WinForms context menus for attached files and carries out the actions behind them:
 * viewing in the in-app file viewer, opening with the associated Windows program, copying to the
 * clipboard or a chosen folder, and deleting from the database. File contents live in the FileItem
 * table, either in a plain varbinary column or through SQL Server FILESTREAM, and
 * UsingStreamingAccess picks the path on each call from an application setting. The menu builders
 * store the file GUIDs and the edit flag in fields that the click handlers read later, so a menu
 * must be built before its handlers run. Checks such as password, today's code, bypass reason and
 * delete confirmation are handed to subscribers through events, and results are reported through
 * FileSaved, FileDeleted, FileCopied and the all-files events. The shared sqlTrans field is either
 * passed in through SetTransactionContext or opened by the method that needs it, and several
 * methods commit it themselves.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.DA.ADO;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Properties;
using OPUS.DataAccess;
using OPUS.DataAccess.Main;
using OPUS.General;
using OPUS.Main;


namespace OPUS.BusinessLogic.Controllers {

    // The File controller handles the Opening Saving and Deleting of files using a file provider.
    // The File controller must be provided with an IFileProvider to work
    // Different implementations of the IFileProvider Interface may be used. 

    public class FileController {
        /// <summary>
        /// Taken from the connection facade at construction and handed to SettingFetcher and
        /// FileAccessor, so setting lookups and claim updates run under the same login.
        /// </summary>
        LoginInfo LoginInfo;
        /// <summary>
        /// Transaction shared by the streaming and plain SQL paths and by the claim methods. It is
        /// set by SetTransactionContext or SaveFileDataToFileTable, or opened on demand by
        /// DeleteFile and the save methods; DeleteFile disposes it and sets it back to null after
        /// committing.
        /// </summary>
        SqlTransaction sqlTrans;
        /// <summary>
        /// Copy of attachFilesEnabled from the most recently built menu; showAllfiles_Click uses it
        /// to choose EDIT or READONLY mode for the viewer.
        /// </summary>
        bool _editEnabled = false;
        /// <summary>
        /// GUIDs from the most recently built menu. CopyAllfiles_Click and showAllfiles_Click
        /// iterate this field, so building another menu changes what those handlers act on.
        /// </summary>
        List<Guid> _fileGuids = new List<Guid>(); 
        /// <summary>
        /// Kept across deletions: BypassTodaysCode resets and fills it, and DeleteFileFromDatabase
        /// reads Verified and ReasonText afterwards to put the bypass reason on the FileDeleted
        /// arguments. Verified keeps its last value until the next BypassTodaysCode call.
        /// </summary>
        public EventArg.BypassTodaysCodeArgs _bypassTodaysCodeArgs = new EventArg.BypassTodaysCodeArgs();
        /// <summary>
        /// Source of new files for AddFiles; EnsureFileProviderExists throws while this is null.
        /// </summary>
        public IFileProvider FileProvider { get; set; }
        /// <summary>
        /// Receives ShowFile and ShowFiles calls. The show handlers throw when it is null, except
        /// showAllFilesReadOnly_Click, which then does nothing.
        /// </summary>
        public IFileViewer FileViewer { get; set; }
        /// <summary>
        /// Chooses how CopyFiles delivers the copies; AllFilesCopied is raised only in CLIPBOARD
        /// mode.
        /// </summary>
        public FileCopyMode FileCopyMode { get; set; }
        /// <summary>
        /// When true, CanDeleteFile raises BypassDailyCode, so the user gives a reason; when false
        /// it raises VerifyDailyCode instead.
        /// </summary>
        public bool AllowFileDeletionWithoutTodaysCode { get; set; }

        #region constructor/properties
        /// <summary>
        /// Posts an AttachFileProviderEventArgs through the MessageBroker so that a receiver can
        /// assign FileProvider. If no receiver sets it, the property stays null and AddFiles
        /// throws.
        /// </summary>
        public FileController() {
            // Ask the MessageBroker for an implementation of the IFileProvider Interface
            LoginInfo = OPUS.BusinessLogic.Facade.Connection.LoginInfo;
            // Posting happens inside the constructor, so a receiver gets the controller before any
            // caller-side setup such as JournalSBID or event subscriptions has been done.
            MessageBroker.Instance().PostMessage(this, new EventArg.AttachFileProviderEventArgs());

            // Clipboard is the default copy target; callers switch to FILE_BROWSER_DIALOG through
            // the property.
            FileCopyMode = FileCopyMode.CLIPBOARD;
        }

        /// <summary>
        /// A value of -1 marks attachments added outside a patient card. VerifyUser skips the
        /// password check for it, and CanDeleteFile skips code checks when it is -1 and JournalDate
        /// is today.
        /// </summary>
        public int JournalSBID;
        /// <summary>
        /// Compared by date only with the current date. Deleting an entry that is not from today
        /// first raises DeleteReqeusted, and a date other than today also forces the code or bypass
        /// check in CanDeleteFile.
        /// </summary>
        public DateTime JournalDate;
        #endregion constructor/properties

        /// <summary>
        /// Used when doing streaming with other methods. Transaction Connection will come from the method that calls the stream method. Not doing with AddFileItem.
        /// Transaction rollback and commit is alwas managed by the method that calls AddFileItem 
        /// </summary>
        public void SetTransactionContext(SqlTransaction sqlTrans) {
            // The stored transaction is used by later GetFileBytes, SaveFile and claim calls.
            // GetFileSql, GetFileStreamed and DeleteFile commit it themselves, which ends it for
            // the caller as well.
            this.sqlTrans = sqlTrans;
        }
        public byte[] GetFile(Guid GUID) {
            // Goes through Facade.FileManagement, so unlike GetFileBytes it depends neither on
            // sqlTrans nor on the streaming setting.
            return Facade.FileManagement.GetFileBytes(GUID);
        }

        public byte[] GetFileBytes(Guid GUID) {
            // Both branches run on sqlTrans.Connection and commit the transaction, so
            // SetTransactionContext must be called first and the transaction cannot be reused for
            // another read afterwards.
            if (UsingStreamingAccess()) {
                return GetFileStreamed(GUID);
            } return GetFileSql(GUID);
        }
        public Guid SaveFile(string title, string type, string author, DateTime created, string comments, byte[] blob) {
            // Returns the new FileItemGUID, or Guid.Empty if the insert fails, because both save
            // paths catch their exceptions. Neither path commits, so the caller commits or rolls
            // back sqlTrans.
            if (UsingStreamingAccess()) {
                return SaveFileStreamed(title, type, author, created, comments, blob);
            } return SaveFileSql(title, type, author, created, comments, blob);
        }

        #region gui context menu
        /// <summary>
        /// Builds the attachment menu: an attach item, then for a non-empty list a separator, "copy
        /// all" for two or more files, "show all", and one submenu per file with view, open, copy,
        /// delete and permanent delete. Each file is loaded from the database by GetFileData to get
        /// its title, which means one query per GUID.
        /// </summary>
        public ContextMenu GetContextMenu(List<Guid> fileIds, bool attachFilesEnabled, bool permDeleteOfAttachmnt) {
            // The attach item gets no Enabled setting here; its click handler asks for the user's
            // password through VerifyUser instead.
            ContextMenu contextMenu = new ContextMenu();
            _editEnabled = attachFilesEnabled;
            MenuItem menuAttach = new MenuItem(Resources.FileControllerContextMenuAttachFiles);
            menuAttach.Click += new EventHandler(addFileMenu_Click);
            contextMenu.MenuItems.Add(menuAttach);

            // The list reference itself is kept, so later changes to the caller's list are seen by
            // CopyAllfiles_Click and showAllfiles_Click.
            _fileGuids = fileIds;

            // A null or empty list yields a menu that holds only the attach item.
            if(fileIds != null && fileIds.Count > 0) {

                MenuItem hrMenu = new MenuItem();
                // A WinForms MenuItem whose text is "-" is drawn as a separator line.
                hrMenu.Text = "-";
                contextMenu.MenuItems.Add(hrMenu);

                // show if more than one document
                if(fileIds.Count > 1) {
                    MenuItem copyAllMenu = new MenuItem();
                    copyAllMenu.Text = Resources.FileControllerContextMenuCopyAll;
                    copyAllMenu.Click += new EventHandler(CopyAllfiles_Click);
                    contextMenu.MenuItems.Add(copyAllMenu);
                }

                MenuItem showAllMenu = new MenuItem();
                showAllMenu.Text = Resources.FileControllerContextMenuShowAll;
                showAllMenu.Tag = fileIds;
                showAllMenu.Click += new EventHandler(showAllfiles_Click);
                contextMenu.MenuItems.Add(showAllMenu);

                foreach(Guid guid in fileIds) {
                    OPUS.BusinessLogic.Entities.FileData fileData = GetFileData(guid);
                    // ReadOnly travels with the FileData in each item's Tag, and
                    // ShowFileInOpus_Click later uses it to open the file read-only when attaching
                    // is not allowed.
                    fileData.ReadOnly = !attachFilesEnabled;
                    MenuItem fileMenu = new MenuItem(fileData.FileTitle);
                    contextMenu.MenuItems.Add(fileMenu);

                    MenuItem fileMenuViewInOpus = new MenuItem(Resources.FileControllerContextMenuShowInOpus);
                    fileMenuViewInOpus.Tag = fileData;
                    fileMenuViewInOpus.Click += new EventHandler(ShowFileInOpus_Click);
                    fileMenu.MenuItems.Add(fileMenuViewInOpus);

                    MenuItem fileMenuView = new MenuItem(Resources.FileControllerContextMenuOpenInWindows);
                    fileMenuView.Tag = fileData;
                    fileMenuView.Click += new EventHandler(OpenFileInWindows_Click);
                    fileMenu.MenuItems.Add(fileMenuView);

                    MenuItem fileMenuCopy = new MenuItem(Resources.FileControllerContextMenuCopy);
                    fileMenuCopy.Tag = fileData;
                    fileMenuCopy.Click += new EventHandler(CopyFile_Click);
                    fileMenu.MenuItems.Add(fileMenuCopy);

                    // only users with certain user groups can delete attached docs
                    MenuItem fileMenuDelete = new MenuItem(Resources.FileControllerContextMenuDelete);
                    fileMenuDelete.Tag = fileData;
                    fileMenuDelete.Click += new EventHandler(DeleteFile_Click);
                    // Normal delete is enabled only when attaching is allowed.
                    fileMenuDelete.Enabled = attachFilesEnabled;
                    fileMenu.MenuItems.Add(fileMenuDelete);

                    MenuItem fileMenuPermanentDelete = new MenuItem(Resources.FileControllerContextMenuPermanentDelete);
                    fileMenuPermanentDelete.Tag = fileData;
                    fileMenuPermanentDelete.Click += new EventHandler(PermanentDeleteFile_Click);
                    // Permanent delete is enabled in the opposite case. For example,
                    // attachFilesEnabled false and permDeleteOfAttachmnt true enable only
                    // Permanent Delete, while attachFilesEnabled true enables only Delete. The
                    // non-short-circuit & gives the same result as && for bools.
                    fileMenuPermanentDelete.Enabled = !attachFilesEnabled & permDeleteOfAttachmnt;
                    fileMenu.MenuItems.Add(fileMenuPermanentDelete);
                }
            #endregion gui context menu
            }
            return contextMenu;
        }


        /// <summary>
        /// For med/resusmap/cvt
        /// </summary>
        /// <param name="recordID"></param>
        /// <returns></returns>
        public ContextMenu GetContextMenu(int recordID) {
            // Menu for a record's external message. The attachments are decoded from the message's
            // base64 payload instead of being read from FileItem, so each item carries an
            // in-memory FileData.
            ContextMenu contextMenu = new ContextMenu();
            ExternalMessageController ExternalMessageController = new ExternalMessageController();
            OPUS.BusinessLogic.Entities.ExternalMessage externalMessage = ExternalMessageController.GetExternalMessage(recordID);
            // With no message for the record, an empty menu is returned, without even an attach
            // item.
            if(externalMessage == null) {
                return contextMenu;
            }

            // An empty attachment list also returns the empty menu.
            List<Attachements> attachments = ExternalMessageController.GetAttachmentsFromKITHXml(externalMessage.MessageBase64).ToList();
            if(attachments == null || attachments.Count == 0) {
                return contextMenu;
            }

            MenuItem menuAttach = new MenuItem(Resources.FileControllerContextMenuAttachFiles);
            // Attaching is shown but disabled, because these files belong to the received message.
            menuAttach.Enabled = false;
            contextMenu.MenuItems.Add(menuAttach);

            MenuItem showAllMenu = new MenuItem();
            showAllMenu.Text = Resources.FileControllerContextMenuShowAll;
            List<FileData> fileDatas = new List<FileData>();

            // This handler reads the list from the menu Tag rather than from _fileGuids, so this
            // menu leaves the controller's shared fields unchanged.
            showAllMenu.Click += new EventHandler(showAllFilesReadOnly_Click);
            contextMenu.MenuItems.Add(showAllMenu);
            foreach(Attachements resultAttachment in attachments) {
                FileData att = resultAttachment.ConvertToFileData();
                fileDatas.Add(att);
                // ReadOnly false makes "show in OPUS" open each attachment in EDIT mode, while
                // "show all" on this menu always uses READONLY.
                att.ReadOnly = false;
                // The menu text joins title and type directly, so the type value is shown appended
                // to the title.
                MenuItem fileMenu = new MenuItem(att.FileTitle + att.FileType);
                contextMenu.MenuItems.Add(fileMenu);

                MenuItem fileMenuViewInOpus = new MenuItem(Resources.FileControllerContextMenuShowInOpus);
                fileMenuViewInOpus.Tag = att;
                fileMenuViewInOpus.Click += new EventHandler(ShowFileInOpus_Click);
                fileMenu.MenuItems.Add(fileMenuViewInOpus);

                MenuItem fileMenuView = new MenuItem(Resources.FileControllerContextMenuOpenInWindows);
                fileMenuView.Tag = att;
                fileMenuView.Click += new EventHandler(OpenFileInWindows_Click);
                fileMenu.MenuItems.Add(fileMenuView);

                MenuItem fileMenuCopy = new MenuItem(Resources.FileControllerContextMenuCopy);
                fileMenuCopy.Tag = att;
                fileMenuCopy.Click += new EventHandler(CopyFile_Click);
                fileMenu.MenuItems.Add(fileMenuCopy);

                MenuItem fileMenuDelete = new MenuItem(Resources.FileControllerContextMenuDelete);
                fileMenuDelete.Tag = att;
                // Delete is shown disabled with no click handler, and no permanent delete item is
                // added for message attachments.
                fileMenuDelete.Enabled = false;
                fileMenu.MenuItems.Add(fileMenuDelete);
            }
            // The Tag is set after the loop so it holds every converted attachment.
            showAllMenu.Tag = fileDatas;
            return contextMenu;
        }


        /// <summary>
        /// Same layout as GetContextMenu(List&lt;Guid&gt;, ...), but the attach item uses the
        /// invoice text, calls addFileInvoiceMenu_Click, which asks for no password, and is
        /// disabled when attaching is not allowed.
        /// </summary>
        public ContextMenu GetContextMenuFilesToInvoice(List<Guid> fileIds, bool attachFilesEnabled, bool permDeleteOfAttachmnt) {
            ContextMenu contextMenu = new ContextMenu();
            _editEnabled = attachFilesEnabled;
            MenuItem menuAttach = new MenuItem(Resources.FileControllerContextMenuAttachFilesInvoice);
            menuAttach.Click += new EventHandler(addFileInvoiceMenu_Click);
            contextMenu.MenuItems.Add(menuAttach);

            // only users that are allowed to attach files can edit doc
            if(_editEnabled) {
                // The if/else sets Enabled to the value of _editEnabled.
                menuAttach.Enabled = true;
            } else {
                menuAttach.Enabled = false;
            }
            _fileGuids = fileIds;

            if(fileIds != null && fileIds.Count > 0) {

                MenuItem hrMenu = new MenuItem();
                hrMenu.Text = "-";
                contextMenu.MenuItems.Add(hrMenu);

                // show if more than one document
                if(fileIds.Count > 1) {
                    MenuItem copyAllMenu = new MenuItem();
                    copyAllMenu.Text = Resources.FileControllerContextMenuCopyAll;
                    copyAllMenu.Click += new EventHandler(CopyAllfiles_Click);
                    contextMenu.MenuItems.Add(copyAllMenu);
                }

                MenuItem showAllMenu = new MenuItem();
                showAllMenu.Text = Resources.FileControllerContextMenuShowAll;
                showAllMenu.Tag = fileIds;
                showAllMenu.Click += new EventHandler(showAllfiles_Click);
                contextMenu.MenuItems.Add(showAllMenu);

                foreach(Guid guid in fileIds) {
                    OPUS.BusinessLogic.Entities.FileData fileData = GetFileData(guid);
                    fileData.ReadOnly = !attachFilesEnabled;
                    MenuItem fileMenu = new MenuItem(fileData.FileTitle);
                    contextMenu.MenuItems.Add(fileMenu);

                    MenuItem fileMenuViewInOpus = new MenuItem(Resources.FileControllerContextMenuShowInOpus);
                    fileMenuViewInOpus.Tag = fileData;
                    fileMenuViewInOpus.Click += new EventHandler(ShowFileInOpus_Click);
                    fileMenu.MenuItems.Add(fileMenuViewInOpus);

                    MenuItem fileMenuView = new MenuItem(Resources.FileControllerContextMenuOpenInWindows);
                    fileMenuView.Tag = fileData;
                    fileMenuView.Click += new EventHandler(OpenFileInWindows_Click);
                    fileMenu.MenuItems.Add(fileMenuView);

                    MenuItem fileMenuCopy = new MenuItem(Resources.FileControllerContextMenuCopy);
                    fileMenuCopy.Tag = fileData;
                    fileMenuCopy.Click += new EventHandler(CopyFile_Click);
                    fileMenu.MenuItems.Add(fileMenuCopy);

                    // only users with certain user groups can delete attached docs
                    MenuItem fileMenuDelete = new MenuItem(Resources.FileControllerContextMenuDelete);
                    fileMenuDelete.Tag = fileData;
                    fileMenuDelete.Click += new EventHandler(DeleteFile_Click);
                    fileMenuDelete.Enabled = attachFilesEnabled;
                    fileMenu.MenuItems.Add(fileMenuDelete);

                    MenuItem fileMenuPermanentDelete = new MenuItem(Resources.FileControllerContextMenuPermanentDelete);
                    fileMenuPermanentDelete.Tag = fileData;
                    fileMenuPermanentDelete.Click += new EventHandler(PermanentDeleteFile_Click);
                    fileMenuPermanentDelete.Enabled = !attachFilesEnabled & permDeleteOfAttachmnt;
                    fileMenu.MenuItems.Add(fileMenuPermanentDelete);

                }
            #region gui context menu
            }
            return contextMenu;
        }



        public bool HasAttachments(int recordID) {
            // Delegates to RemittanceController; the controller's own fields are not used.
            return new RemittanceController().
                CheckForAttachmentsByRecordID(recordID);
        }
        #endregion

        /// <summary>
        /// Loads every GUID in _fileGuids freshly from the database and shows them together. The
        /// mode is EDIT when the last built menu allowed attaching, otherwise READONLY.
        /// </summary>
        private void showAllfiles_Click(object sender, EventArgs e) {

            List<Guid> guids = GetFileGuidTag(sender);
            List<OPUS.BusinessLogic.Entities.FileData> fileDatas = new List<OPUS.BusinessLogic.Entities.FileData>();
            foreach(Guid g in _fileGuids) {
                OPUS.BusinessLogic.Entities.FileData att = GetFileData(g);
                fileDatas.Add(att);
            }

            // An empty list shows nothing; a missing viewer throws only when there is something to
            // show.
            if(fileDatas.Count > 0) {
                if(FileViewer != null) {
                    FileViewModeEnum enumMode = FileViewModeEnum.READONLY;
                    if(_editEnabled) {
                        enumMode = FileViewModeEnum.EDIT;
                    }
                    FileViewer.ShowFiles(fileDatas, enumMode);
                } else {
                    throw new Exception("No file viewer found");
                }
            }
        }

        private void showAllFilesReadOnly_Click(object sender, EventArgs e) {
            // Takes the FileData list from the menu Tag and, unlike showAllfiles_Click, does
            // nothing when the viewer is missing or the list is empty.
            MenuItem menu = sender as MenuItem;
            if(menu != null) {
                if(FileViewer != null) {
                    var filedatas = menu.Tag as List<FileData>;
                    if(filedatas != null && filedatas.Count > 0) {
                        FileViewer.ShowFiles(filedatas, FileViewModeEnum.READONLY);
                    }
                }
            }
        }

        /// <summary>
        /// Raised once per successfully saved file. SaveFileDataToDatabase requires a subscriber
        /// and throws without one.
        /// </summary>
        public event EventHandler<EventArg.FileChangeEventArgs> FileSaved;
        public event EventHandler<EventArg.FileChangeEventArgs> FileDeleted;
        public event EventHandler<EventArg.FileChangeEventArgs> FileCopied;
        /// <summary>
        /// A subscriber sets FileCheckFailed to drop that file before anything is saved.
        /// </summary>
        public event EventHandler<EventArg.FileChangeEventArgs> CheckFileBeforeSave;
        public event EventHandler<EventArg.FilesSavedEventArgs> AllFilesSaved;
        public event EventHandler<EventArg.FilesCopiedEventArgs> AllFilesCopied;
        /// <summary>
        /// A subscriber sets Cancel to stop a deletion; with no subscriber DeleteWarning lets it
        /// proceed.
        /// </summary>
        public event EventHandler<CancelEventArgs> DeleteReqeusted;
        /// <summary>
        /// VerifyUserPassword, VerifyDailyCode and BypassDailyCode are invoked without a null
        /// check, so a handler must be attached whenever the password, code or bypass path runs.
        /// </summary>
        public event EventHandler<VerifyPasswordArgs> VerifyUserPassword;
        public event EventHandler<VerifyTodaysCodeArgs> VerifyDailyCode;
        public event EventHandler<BypassTodaysCodeArgs> BypassDailyCode;

        /// <summary>
        /// Prompts the user to choose a provider and returns the file data for the selected file(s)
        /// </summary>
        public void addFileMenu_Click(object sender, EventArgs e) {
            // The attach action runs only after VerifyUser accepts the user; a JournalSBID of -1
            // passes without raising the event.
            if(VerifyUser(sender)) {
                AddFiles();
            }
        }

        public void addFileInvoiceMenu_Click(object sender, EventArgs e) {

            // The invoice attach path calls AddFiles without VerifyUser.
            AddFiles();
        }

        /// <summary>
        /// Reloads every file in _fileGuids from the database and copies them as one batch. It then
        /// raises FileCopied once per file and AllFilesCopied once with the total, the latter only
        /// in clipboard mode.
        /// </summary>
        private void CopyAllfiles_Click(object sender, EventArgs e) {
            List<OPUS.BusinessLogic.Entities.FileData> fileDatas = new List<OPUS.BusinessLogic.Entities.FileData>();
            if(_fileGuids != null) {
                foreach(Guid g in _fileGuids) {
                    fileDatas.Add(GetFileData(g));
                }
                if(fileDatas.Count > 0) {
                    CopyFiles(fileDatas);
                    foreach(OPUS.BusinessLogic.Entities.FileData fileData in fileDatas) {
                        if(FileCopied != null) {
                            FileCopied(this, new FileChangeEventArgs { FileData = fileData });
                        }
                    }

                    if(AllFilesCopied != null) {
                        if(FileCopyMode == FileCopyMode.CLIPBOARD) {
                            AllFilesCopied(this, new FilesCopiedEventArgs { Count = fileDatas.Count });
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Copies the single FileData from the clicked item's Tag with the same event order as
        /// CopyAllfiles_Click, so AllFilesCopied reports a count of 1.
        /// </summary>
        private void CopyFile_Click(object sender, EventArgs e) {
            OPUS.BusinessLogic.Entities.FileData fileData = GetFileTag(sender);
            List<OPUS.BusinessLogic.Entities.FileData> fileDatas = new List<OPUS.BusinessLogic.Entities.FileData>();
            fileDatas.Add(fileData);
            if(fileDatas.Count > 0) {
                CopyFiles(fileDatas);
                foreach(OPUS.BusinessLogic.Entities.FileData f in fileDatas) {
                    if(FileCopied != null) {
                        FileCopied(this, new FileChangeEventArgs { FileData = f });
                    }
                }

                if(AllFilesCopied != null) {
                    if(FileCopyMode == FileCopyMode.CLIPBOARD) {
                        AllFilesCopied(this, new FilesCopiedEventArgs { Count = fileDatas.Count });
                    }
                }
            }
        }

        /// <summary>
        /// FileProvider must be set; the provider is then asked for files and each accepted file is
        /// saved.
        /// </summary>
        public void AddFiles() {
            EnsureFileProviderExists();
            SaveFileDataToDatabase();
        }

        private void SaveFileDataToDatabase() {
            // A null result from the provider saves nothing and raises no events.
            List<OPUS.BusinessLogic.Entities.FileData> fileDatas = FileProvider.GetFileData();
            if(fileDatas != null) {
                try {
                    /*Save file to database*/
                    if(CheckFileBeforeSave != null) {
                        // Iterates over an array copy so that files can be removed from the list
                        // inside the loop without breaking the enumeration.
                        foreach(OPUS.BusinessLogic.Entities.FileData fileData in fileDatas.ToArray()) {
                            FileChangeEventArgs changeEventArgs = new FileChangeEventArgs { FileData = fileData };
                            CheckFileBeforeSave(this, changeEventArgs);
                            if(changeEventArgs.FileCheckFailed) {
                                fileDatas.Remove(fileData);
                            }
                        }
                    }

                    foreach(OPUS.BusinessLogic.Entities.FileData fileData in fileDatas) {
                        // The creation date is DateTime.Now at save time, not a date taken from
                        // the file.
                        Guid guid = SaveFile(fileData.FileTitle, fileData.FileType, fileData.FileAuthor, DateTime.Now, fileData.Comment, fileData.FileItem);
                        // The save happens before this check, so when FileSaved has no subscriber
                        // the first file is stored and then the exception stops the loop.
                        if(FileSaved != null) {
                            fileData.Guid = guid;
                            // A failed save returns Guid.Empty; no FileSaved is raised for it, yet
                            // it is still counted in AllFilesSaved.
                            if(fileData.Guid != Guid.Empty) {
                                FileSaved(this, new FileChangeEventArgs { FileData = fileData });
                            }
                        } else {
                            throw new Exception("Must at present connect a file to a dental record");
                        }
                    }
                    // The count covers the files that passed CheckFileBeforeSave. When every file
                    // was dropped, AllFilesSaved is not raised.
                    if(fileDatas.Count() > 0) {
                        if(AllFilesSaved != null) {
                            AllFilesSaved(this, new FilesSavedEventArgs { Count = fileDatas.Count() });
                        }
                    }
                } catch(Exception ex) {
                    throw ex;
                }
            }
        }
        /// <summary>
        /// The confirmation is asked only when the journal entry is not from today. Authorization
        /// follows, then a soft delete with permanentDelete false.
        /// </summary>
        private void DeleteFile_Click(object sender, EventArgs e) {

            //warn user when the entry is not from today
            if(JournalDate.Date != DateTime.Now.Date)
                if(!DeleteWarning())
                    return;

            if(CanDeleteFile(sender)) {
                OPUS.BusinessLogic.Entities.FileData fileData = GetFileTag(sender);
                DeleteFileFromDatabase(fileData, false);
            }
        }

        private void PermanentDeleteFile_Click(object sender, EventArgs e) {
            // Permanent deletion always asks for confirmation, whatever the journal date.
            if(!DeleteWarning())
                return;

            if(CanDeleteFile(sender)) {
                OPUS.BusinessLogic.Entities.FileData fileData = GetFileTag(sender);
                DeleteFileFromDatabase(fileData, true);
            }
        }


        #region Delete file

        /// <summary>
        /// Returns false only when a subscriber set Cancel; with no subscriber the deletion goes
        /// ahead.
        /// </summary>
        private bool DeleteWarning() {
            if(DeleteReqeusted != null) {
                CancelEventArgs eventArgs = new CancelEventArgs();
                DeleteReqeusted(this, eventArgs);
                if(eventArgs.Cancel) {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Asks either for a bypass reason or for todays code, depending on the settings
        /// </summary>
        /// <param name="sender"></param>
        /// <returns></returns>
        private bool CanDeleteFile(object sender) {
            // A new entry of today (JournalSBID -1, JournalDate today) needs no check and returns
            // true without raising any event. For example, JournalSBID 5 or yesterday's date leads
            // to the bypass or code event instead.
            bool verified = true;

            if(JournalSBID == -1 && JournalDate.Date == DateTime.Now.Date) {
                return verified;
            } else {
                if(AllowFileDeletionWithoutTodaysCode)
                    return BypassTodaysCode(sender);
                else
                    return VerifyTodaysCode(sender);
            }
        }

        private bool BypassTodaysCode(object sender) {
            // Resetting first prevents a verification or reason from an earlier deletion carrying
            // over if the handler sets nothing.
            _bypassTodaysCodeArgs.Verified = false;
            _bypassTodaysCodeArgs.ReasonText = "";
            // The handler receives the menu item as sender and reports back through Verified and
            // ReasonText on the shared arguments object.
            BypassDailyCode(sender, _bypassTodaysCodeArgs);
            return _bypassTodaysCodeArgs.Verified;
        }

        /// <summary>
        /// Verifies todays code
        /// </summary>
        /// <param name="sender"></param>
        /// <returns></returns>
        private bool VerifyTodaysCode(object sender) {
            // New arguments are created on each call, so the result is false unless the handler
            // sets TodaysCodeVerified.
            VerifyTodaysCodeArgs eventArgs = new VerifyTodaysCodeArgs();
            eventArgs.TodaysCodeVerified = false;
            VerifyDailyCode(sender, eventArgs);
            return eventArgs.TodaysCodeVerified;
        }

        private bool VerifyUser(object sender) {
            if(JournalSBID != -1) {  // JournalSBID == -1 for new file attachments out of patient card
                VerifyPasswordArgs eventArgs = new VerifyPasswordArgs();
                // The subscriber gets the journal ID to decide whose password applies, and returns
                // its result through PasswordVerified.
                eventArgs.JournalSBID = JournalSBID;
                eventArgs.PasswordVerified = false;
                VerifyUserPassword(sender, eventArgs);
                return eventArgs.PasswordVerified;
            } else {
                return true;
            }
        }

        /// <summary>
        /// FileDeleted is raised only after DeleteFile succeeds and only if it has subscribers.
        /// When the last bypass was verified, the event also carries the bypass reason.
        /// </summary>
        public void DeleteFileFromDatabase(OPUS.BusinessLogic.Entities.FileData fileData, bool permanentDelete) {
            if(DeleteFile(fileData)) {
                if(FileDeleted != null) {
                    FileChangeEventArgs arg = new FileChangeEventArgs { FileData = fileData };
                    // The same DeleteFile call runs for both kinds of deletion; only this flag
                    // tells the subscriber which one was requested.
                    arg.PermanentDelete = permanentDelete;
                    if(_bypassTodaysCodeArgs.Verified) {
                        arg.HasBypassReason = true;
                        arg.ReasonText = _bypassTodaysCodeArgs.ReasonText;
                    }
                    FileDeleted(this, arg);
                }
            }
        }

        /// <summary>
        /// Uses the current transaction or starts one, commits it, then disposes and clears the
        /// field so that the next caller starts a new one. On any error it rolls back and returns
        /// false instead of throwing.
        /// </summary>
        public bool DeleteFile(OPUS.BusinessLogic.Entities.FileData fileData) {
            try {
                if(sqlTrans == null) {
                    sqlTrans = Facade.Connection.StartTransaction();
                }

                // The delete runs inside sqlTrans, so when a transaction was passed in through
                // SetTransactionContext, work done earlier on it is committed here as well.
                OPUS.BusinessLogic.DA.FacadeDB.FileManagement.DeleteFile(fileData, sqlTrans);

                sqlTrans.Commit();
                sqlTrans.Dispose();
                sqlTrans = null;
                return true;
            } catch(Exception) {
                sqlTrans.Rollback();
            }
            return false;
        }
        #endregion

        #region Open/View file

        /// <summary>
        /// Shows the file in the file viewer
        /// </summary>
        private void ShowFileInOpus_Click(object sender, EventArgs e) {
            // The mode comes from the ReadOnly flag stored on the FileData when the menu was
            // built.
            OPUS.BusinessLogic.Entities.FileData fileData = GetFileTag(sender);
            if(FileViewer != null) {
                FileViewModeEnum enumMode = FileViewModeEnum.EDIT;
                if(fileData.ReadOnly) {
                    enumMode = FileViewModeEnum.READONLY;
                }
                FileViewer.ShowFile(fileData, enumMode);
            } else {
                throw new Exception("No file viewer found");
            }
        }

        /// <summary>
        /// Creates a file on a disk and opens the file with an application available on the disk for that type of file
        /// </summary>
        private void OpenFileInWindows_Click(object sender, EventArgs e) {
            OPUS.BusinessLogic.Entities.FileData fileData = GetFileTag(sender);
            // Shares OpenFileInWindows with callers that hold a FileData directly.
            OpenFileInWindows(fileData);
        }
        public void OpenFileInWindows(OPUS.BusinessLogic.Entities.FileData fileData) {
            // Process.Start on a file path lets Windows launch the program associated with the
            // file's extension. The temp file is left in place after launch.
            System.Diagnostics.Process.Start(CreateTemporaryFileOnDisk(fileData));
        }

        /// <summary>
        /// Writes the file to the temp folder and returns its path
        /// </summary>
        private string CreateTemporaryFileOnDisk(OPUS.BusinessLogic.Entities.FileData fileData) {
            // The name from GetFullName is resolved inside the temp folder; GetPathInFolder throws
            // UnauthorizedAccessException before anything is written if the name leads outside it.
            string PathName = GetPathInFolder(System.IO.Path.GetTempPath(), fileData.GetFullName());
            try {
                // FileMode.Create overwrites an existing file, so two files with the same full
                // name share one temp path and the later write wins. Write errors are swallowed
                // and the path is returned anyway.
                using(System.IO.FileStream fs = new System.IO.FileStream(PathName, System.IO.FileMode.Create)) {
                    fs.Write(fileData.FileItem, 0, fileData.FileItem.Length);
                }
            } catch(Exception) {
                //ignored
            }

            return PathName;
        }

        /// <summary>
        /// Writes the bytes to a path chosen by the caller, replacing any existing file; errors are
        /// swallowed, so the caller gets no sign of failure.
        /// </summary>
        public void CreateFileOnDisk(OPUS.BusinessLogic.Entities.FileData fileData, string path) {
            try {
                using(System.IO.FileStream fs = new System.IO.FileStream(path, System.IO.FileMode.Create)) {
                    fs.Write(fileData.FileItem, 0, fileData.FileItem.Length);
                }
            } catch(Exception) {
                //ignored
            }
        }

        public bool DeleteTemporaryFileOnDisk(OPUS.BusinessLogic.Entities.FileData fileData) {
            // Recomputes the same temp path as CreateTemporaryFileOnDisk, so it finds the file
            // only if GetFullName still returns the same name.
            string PathName = GetPathInFolder(System.IO.Path.GetTempPath(), fileData.GetFullName());
            // Returns true only when the file existed and was deleted; a missing file returns
            // false.
            if(System.IO.File.Exists(PathName)) {
                System.IO.File.Delete(PathName);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Combines the folder and file name and returns the full path, which must lie inside the folder
        /// </summary>
        private static string GetPathInFolder(string folder, string fileName) {
            // The folder is normalized and given a trailing separator so that the prefix test
            // cannot match a sibling folder. For example, with folder C:\Temp and name
            // ..\Temp2\a.pdf, the full path is C:\Temp2\a.pdf; it starts with C:\Temp but not with
            // C:\Temp\, so the call throws.
            string baseFolder = System.IO.Path.GetFullPath(folder);
            if(!baseFolder.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString())) {
                baseFolder += System.IO.Path.DirectorySeparatorChar;
            }
            string fullPath = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseFolder, fileName));
            // The comparison ignores case, matching Windows paths, where C:\TEMP\ and C:\Temp\
            // name the same folder.
            if(!fullPath.StartsWith(baseFolder, StringComparison.OrdinalIgnoreCase)) {
                throw new UnauthorizedAccessException("The file name leads outside the target folder: " + fileName);
            }
            return fullPath;
        }

        #endregion Open/View file

        #region Copy file
        private void CopyFiles(List<OPUS.BusinessLogic.Entities.FileData> fileDataList) {
            // Any FileCopyMode value other than the two handled ones throws
            // NotImplementedException.
            switch(FileCopyMode) {
                case FileCopyMode.CLIPBOARD:
                CopyFilesToClipboard(fileDataList);
                break;
                case FileCopyMode.FILE_BROWSER_DIALOG:
                CopyFilesUsingFileBrowserDialog(fileDataList);
                break;
                default:
                throw new NotImplementedException("Unknown enum: " + FileCopyMode);
            }
        }

        /// <summary>
        /// Each file is written to the temp folder and the clipboard receives a file drop list of
        /// those paths. The clipboard holds paths, not bytes, so pasting works only while the temp
        /// files still exist.
        /// </summary>
        private void CopyFilesToClipboard(List<OPUS.BusinessLogic.Entities.FileData> fileDataList) {
            StringCollection sc = new StringCollection();

            foreach(OPUS.BusinessLogic.Entities.FileData fileData in fileDataList) {
                sc.Add(CreateTemporaryFileOnDisk(fileData));
            }

            // add DropEffect to avoid error from windows explorer while copping the file
            // found on: http://archives.devx.com/dotnet/Articles/Net_GDI/net_clipdat4.asp
            byte[] moveEffect = new byte[] { 2, 0, 0, 0 };
            MemoryStream dropEffect = new MemoryStream();
            dropEffect.Write(moveEffect, 0, moveEffect.Length);


            DataObject dataObject = new DataObject();
            dataObject.SetFileDropList(sc);
            // Stored under its own clipboard format name next to the file drop list in the same
            // DataObject.
            dataObject.SetData("Preferred DropEffect", dropEffect);

            Clipboard.Clear();
            // Passing true asks Windows to keep the data on the clipboard after the application
            // exits.
            Clipboard.SetDataObject(dataObject, true);
        }

        /// <summary>
        /// Writes each file into the folder the user picks. Cancelling the dialog writes nothing,
        /// and each name goes through the same folder check as the temp files.
        /// </summary>
        private void CopyFilesUsingFileBrowserDialog(List<OPUS.BusinessLogic.Entities.FileData> fileDataList) {
            StringCollection sc = new StringCollection();

            // Show file browser dialog
            FolderBrowserDialog fileBrowserDialog = new FolderBrowserDialog();

            // The call blocks until the user closes the dialog.
            if(fileBrowserDialog.ShowDialog() == DialogResult.OK) {
                foreach(OPUS.BusinessLogic.Entities.FileData fileData in fileDataList) {
                    //Write
                    CreateFileOnDisk(fileData, GetPathInFolder(fileBrowserDialog.SelectedPath,
                        fileData.GetFullName()));
                }
            }
        }
        #endregion 

        /// <summary>
        /// Loads an image from the given bytes and copies it to the clipboard.
        /// </summary>
        /// <param name="bytes"></param>
        private void CopyImage(byte[] bytes) {
            Image image = null;
            MemoryStream strm = new MemoryStream(bytes, 0, bytes.Length);
            strm.Write(bytes, 0, bytes.Length);

            // Decodes the bytes with GDI+ using the embedded color management data before placing
            // the image on the clipboard.
            image = Image.FromStream(strm, true);
            strm.Close();

            Clipboard.SetImage(image);
        }

        private void EnsureFileProviderExists() {
            // Throws with the localized message from the resources.
            if(FileProvider == null) {
                throw new Exception(OPUS.BusinessLogic.Properties.Resources.FileControllerNoFileProviderAssigned);
            }
        }
        /*Get tag for file*/
        private OPUS.BusinessLogic.Entities.FileData GetFileTag(object sender) {
            // The handlers expect sender to be a MenuItem whose Tag holds a FileData, as set by
            // the menu builders.
            return (OPUS.BusinessLogic.Entities.FileData)(sender as MenuItem).Tag;
        }
        /*get tag with file ids*/
        private List<Guid> GetFileGuidTag(object sender) {
            // Expects the menu item Tag to hold the List<Guid> placed on "show all" items.
            return (List<Guid>)(sender as MenuItem).Tag;
        }

        public OPUS.BusinessLogic.Entities.FileData GetFileData(Guid guid) {
            // Each call is a separate database lookup through FacadeDB.
            return OPUS.BusinessLogic.DA.FacadeDB.FileManagement.GetFiles(guid);
        }

        // Retrieve binary data
        private byte[] GetFileStreamed(Guid GUID) {
            // Reads a FILESTREAM blob in two queries on sqlTrans: first the PathName of the
            // FileItem column, then GET_FILESTREAM_TRANSACTION_CONTEXT, which SqlFileStream needs
            // to open the file within the same transaction. On any error the transaction is rolled
            // back, the error goes to the console, and an empty array is returned.
            byte[] b = new byte[0];
            SqlCommand cmd = new SqlCommand();
            cmd.Connection = sqlTrans.Connection;
            try {
                cmd.CommandText = " SELECT FileItem.PathName() FROM FileItem WHERE FileItemGUID = @FileId";
                cmd.Parameters.Add("@FileID", SqlDbType.UniqueIdentifier).Value = GUID;

                string serverPath = null;
                cmd.Transaction = sqlTrans;

                object pathObj = cmd.ExecuteScalar();
                // A NULL path means the row has no FILESTREAM data, which throws into the catch
                // and gives an empty result.
                if(DBNull.Value.Equals(pathObj) == false) {
                    serverPath = (string)pathObj;
                } else {
                    throw new System.Exception("Chart.PathName() failed to read the path name  for the Chart column.");
                }

                //Get current transaction context
                cmd.CommandText = "SELECT GET_FILESTREAM_TRANSACTION_CONTEXT()";
                byte[] txCtx = (byte[])cmd.ExecuteScalar();

                //Create stream
                SqlFileStream fileStream = new SqlFileStream(serverPath, txCtx, System.IO.FileAccess.ReadWrite);

                // The buffer is sized from the stream length, and the cast to int limits reads to
                // files under 2 GB. A single Read call fills it.
                b = new byte[fileStream.Length];
                fileStream.Read(b, 0, (int)fileStream.Length);

                fileStream.Close();
                // The stream is closed before the commit, because a SqlFileStream must be closed
                // before its transaction ends.
                sqlTrans.Commit();

            } catch(Exception e) {
                if(sqlTrans.Connection != null) {
                    sqlTrans.Rollback();
                }
                Console.WriteLine(e.ToString());
            }

            return b;
        }

        /// <summary>
        /// Saves in two phases inside sqlTrans. An insert with an empty varbinary value creates the
        /// row and returns its GUID through OUTPUT; then the row's FILESTREAM path and transaction
        /// context are read and the bytes are written through SqlFileStream. The caller commits.
        /// </summary>
        private Guid SaveFileStreamed(string title, string type, string author, DateTime created, string comments, byte[] blob) {
            //transaction context as foundation of file management between tsql and windows side
            SqlCommand cmd = new SqlCommand();

            // A transaction whose Connection is null has already been committed or rolled back, so
            // a new one is started. The integrated-security variant is chosen for streaming, since
            // FILESTREAM file access requires Windows authentication.
            if(sqlTrans.Connection == null) {
                if(UsingStreamingAccess()) {
                    sqlTrans = Facade.Connection.StartTransactionIntegratedSecurity();
                } else {
                    sqlTrans = Facade.Connection.StartTransaction();
                }
            }
            cmd.Connection = sqlTrans.Connection;

            Guid guid = Guid.Empty;

            try {
                cmd.CommandText = "INSERT INTO FileItem (FileTitle, FileType, FileItem, FileAuthor, FileCreationDate, Comments) OUTPUT inserted.FileItemGUID ";
                // A zero-length value rather than NULL is inserted so that a FILESTREAM file
                // exists and PathName returns a path to write to.
                cmd.CommandText += "VALUES (@FileTitle, @FileType, cast('' AS varbinary(max)), @FileAuthor, @FileCreationDate, @Comments )";
                cmd.Transaction = sqlTrans;

                // SqlParameter cuts string values to these sizes: 50 characters for title and
                // author, 5 for type and 2000 for comments.
                cmd.Parameters.Add("@FileTitle", SqlDbType.VarChar, 50).Value = title;
                cmd.Parameters.Add("@FileType", SqlDbType.VarChar, 5).Value = type;
                cmd.Parameters.Add("@FileAuthor", SqlDbType.VarChar, 50).Value = author;
                // SmallDateTime keeps only whole minutes, so the stored creation time loses its
                // seconds.
                cmd.Parameters.Add("@FileCreationDate", SqlDbType.SmallDateTime).Value = created;
                cmd.Parameters.Add("@Comments", SqlDbType.VarChar, 2000).Value = comments;

                object guidObj = cmd.ExecuteScalar();
                if(guidObj != DBNull.Value) {
                    guid = (Guid)guidObj;
                }

                //Get address of data for writing
                SqlCommand pathCmd = sqlTrans.Connection.CreateCommand();

                pathCmd.Transaction = sqlTrans;

                pathCmd.CommandText =
                    "SELECT FileItem.PathName(), " +
                    "GET_FILESTREAM_TRANSACTION_CONTEXT() " +
                    "FROM   FileItem " +
                    "WHERE  FileItemGUID = @FileID";

                pathCmd.Parameters.Add("@FileID", SqlDbType.UniqueIdentifier).Value = guid;

                // PathName and the transaction context come back in one row, so a single-row
                // reader is enough.
                SqlDataReader reader = pathCmd.ExecuteReader(CommandBehavior.SingleRow);
                reader.Read();
                SqlString path = reader.GetSqlString(0);
                SqlBinary txn = reader.GetSqlBinary(1);

                reader.Close();

                // Create the FileStream object to update the file.
                SqlFileStream fileStreamOut = new SqlFileStream(
                    path.Value, txn.Value, System.IO.FileAccess.Write);

                // Fill the FileStream with the part image and then clean up.
                fileStreamOut.Write(blob, 0, blob.Length);
                // Closing the stream completes the write; the data becomes durable only when the
                // caller commits sqlTrans.
                fileStreamOut.Close();
            } catch(Exception e) {
                // The error is only written to the console; Guid.Empty tells SaveFile's caller
                // that nothing was saved, and the transaction is left to the caller.
                Console.WriteLine(e.ToString());
                return Guid.Empty;
            }

            return guid;
        }

        /// <summary>
        /// Stores the whole byte array in the FileItem column with one insert, and OUTPUT returns
        /// the generated GUID.
        /// </summary>
        private Guid SaveFileSql(string title, string type, string author, DateTime created, string comments, byte[] blob) {
            //transaction context as foundation of file management between tsql and windows sid
            SqlCommand cmd = new SqlCommand();

            // Reuses the current transaction's connection, or starts a new transaction when the
            // previous one has ended.
            if(sqlTrans.Connection != null) {
                cmd.Connection = sqlTrans.Connection;
            } else {
                sqlTrans = Facade.Connection.StartTransaction();
                cmd.Connection = sqlTrans.Connection;
            }

            Guid guid = Guid.Empty;

            try {
                cmd.CommandText = "INSERT INTO FileItem (FileTitle, FileType, FileItem, FileAuthor, FileCreationDate, Comments) OUTPUT inserted.FileItemGUID ";
                cmd.CommandText += "VALUES (@FileTitle, @FileType, @FileItem, @FileAuthor, @FileCreationDate, @Comments )";
                cmd.Transaction = sqlTrans;

                cmd.Parameters.Add("@FileTitle", SqlDbType.VarChar, 50).Value = title;
                cmd.Parameters.Add("@FileType", SqlDbType.VarChar, 5).Value = type;
                // No size is given, so the parameter length follows the array length.
                cmd.Parameters.Add("@FileItem", SqlDbType.VarBinary).Value = blob;
                cmd.Parameters.Add("@FileAuthor", SqlDbType.VarChar, 50).Value = author;
                cmd.Parameters.Add("@FileCreationDate", SqlDbType.SmallDateTime).Value = created;
                cmd.Parameters.Add("@Comments", SqlDbType.VarChar, 2000).Value = comments;

                object guidObj = cmd.ExecuteScalar();
                if(guidObj != DBNull.Value) {
                    guid = (Guid)guidObj;
                }
            } catch(Exception e) {
                Console.WriteLine(e.ToString());
                return Guid.Empty;
            }

            return guid;
        }

        /// <summary>
        /// Loads the FileItem column for the GUID within sqlTrans, commits, and returns the first
        /// column of the first row. An unknown GUID gives no rows, so the indexing at the end
        /// throws.
        /// </summary>
        private byte[] GetFileSql(Guid GUID) {
            DataSet dataSet = new DataSet();

            SqlCommand cmd = new SqlCommand("select FileItem from FileItem where FileItemGUID = @FileItemGUID");
            cmd.Parameters.Add("@FileItemGUID", SqlDbType.UniqueIdentifier).Value = GUID;
            cmd.Connection = sqlTrans.Connection;
            cmd.CommandType = System.Data.CommandType.Text;
            cmd.Transaction = sqlTrans;

            SqlDataAdapter dataAdapter = new SqlDataAdapter();
            dataAdapter.SelectCommand = cmd;
            dataAdapter.Fill(dataSet);

            try {
                // A failed commit is rolled back while the connection is still attached, and the
                // data already loaded is still returned.
                sqlTrans.Commit();
            } catch(Exception) {
                if(sqlTrans.Connection != null) {
                    sqlTrans.Rollback();
                }
            }

            return (byte[])dataSet.Tables[0].Rows[0][0];
        }

        /// <summary>
        /// Returns true if attachment is streamed or saved in the fileItem table
        /// </summary>
        /// <returns></returns>
        public bool UsingStreamingAccess() {
            // A new SettingFetcher is created on each call and reads the bool DefaultValue of the
            // matching row, so the storage mode can change between calls.
            SettingFetcher settingsFetcher = new SettingFetcher();
            settingsFetcher.LoginInfo = LoginInfo;
            return ExtensionsDataSet.GetValue<bool>(settingsFetcher.GetRegSettingGroup(0, 2770, SettingType.Application), "SettingID", "277", "DefaultValue");
        }




        public DataSet GetFiles(long _ID, Guid guid) {
            // Passthrough to FacadeDB; the controller's transaction is not involved.
            return OPUS.BusinessLogic.DA.FacadeDB.FileManagement.GetFiles(_ID, guid);
        }


        public void UpdateFileItem(string title, string type, string author, DateTime created, string comments, byte[] blob, Guid fileItemGUID) {
            // Runs through FacadeDB without sqlTrans, unlike the claim methods below.
            OPUS.BusinessLogic.DA.FacadeDB.FileManagement.UpdateFileItem(title, type, author, created, comments, blob, fileItemGUID);
        }

        #region File Item Claim
        public DataSet GetFileItemsClaimMessages(int claimId) {
            // Claim reads go through FacadeDB without a transaction. The claim writes below pass
            // sqlTrans, so they join whatever transaction SetTransactionContext set, and the
            // controller never commits them.
            return OPUS.BusinessLogic.DA.FacadeDB.FileManagement.GetFileItemsClaimMessage(claimId);
        }

        public void SaveFileItemClaim(Guid guid, Guid guidFileItem, int claimId, int status) {
            OPUS.BusinessLogic.DA.FacadeDB.FileManagement.SaveFileItemClaim(guid, guidFileItem, claimId, status, sqlTrans);
        }

        public void UpdateFileItemClaim(Guid guid, int claimId, int status, int errorCode) {
            OPUS.BusinessLogic.DA.FacadeDB.FileManagement.UpdateFileItemClaim(guid, claimId, status, errorCode, sqlTrans);
        }

        public void UpdateFileItemClaim(Guid guid, int claimId, int errorCode) {
            OPUS.BusinessLogic.DA.FacadeDB.FileManagement.UpdateFileItemClaim(guid, claimId, errorCode, sqlTrans);
        }



        public void UpdateFileItemClaim(int claimId, int status) {
            // Overload that works on the whole claim rather than on one file GUID.
            OPUS.BusinessLogic.DA.FacadeDB.FileManagement.UpdateFileItemClaim(claimId, status, sqlTrans);
        }

        public DataSet GetClaimMessageFilesInformation(int claimId) {
            // Read-only query run outside the shared transaction.
            return OPUS.BusinessLogic.DA.FacadeDB.FileManagement.GetClaimMessageFilesInformation(claimId);
        }

        public void UpdateFileItemClaim(Guid receiptGuid, Guid guid, int claimId, int status, int errorCode) {
            OPUS.BusinessLogic.DA.FacadeDB.FileManagement.UpdateFileItemClaim(receiptGuid, guid, claimId, status, errorCode, sqlTrans);
        }

        /// <summary>
        /// Update File Item Claim Status By File item GUID and Claim ID
        /// </summary>
        /// <param name="fileItemId"></param>
        /// <param name="claimId"></param>
        /// <param name="status"></param>
        public void UpdateFileItemClaimStatus(Guid fileItemId, int claimId, int status) {
            // Updates the status of one file item within one claim, inside sqlTrans.
            OPUS.BusinessLogic.DA.FacadeDB.FileManagement.UpdateFileItemStatus(fileItemId, claimId, status, sqlTrans);
        }
        #endregion

        public List<OPUS.BusinessLogic.Entities.FileData> GetAllAttachments(int recordID) {
            // Returns every FileData linked to the record, as stored in the database.
            return OPUS.BusinessLogic.DA.FacadeDB.FileManagement.GetFiles(recordID);
        }


        public void AddFiles(OPUS.BusinessLogic.Entities.ExternalMessage message) {
            // FileProvider must be set even though the files to save come from message.Files.
            EnsureFileProviderExists();
            SaveFileDataToDatabase(message);
        }

        private void SaveFileDataToDatabase(OPUS.BusinessLogic.Entities.ExternalMessage message) {
            // A message without files saves nothing.
            List<OPUS.BusinessLogic.Entities.FileData> fileDatas = message.Files;
            if(fileDatas != null) {
                try {
                    /*Save file to database*/
                    foreach(OPUS.BusinessLogic.Entities.FileData fileData in fileDatas) {
                        // Each file is saved and then linked to its DentalRecordID; the link uses
                        // whatever GUID SaveFile returned.
                        fileData.Guid = SaveFile(fileData.FileTitle, fileData.FileType, fileData.FileAuthor, DateTime.Now, fileData.Comment, fileData.FileItem);
                        LinkToDentalRecord(fileData);
                    }
                } catch(Exception ex) {
                    throw ex;
                }
            }
        }

        /// <summary>
        /// Saves all the file data to the filetable
        /// </summary>
        /// <param name="message"></param>
        /// <returns>A collection of file datas that are saved in Filetable</returns>
        public IEnumerable<FileData> SaveFileDataToFileTable(OPUS.BusinessLogic.Entities.ExternalMessage message) {
            // Brings a record's stored attachments in line with the message. For an existing
            // record, attachments no longer in the message are deleted first; then a new
            // transaction is opened, only files not yet in the database are saved, and every
            // message file is returned. On error it rolls back and rethrows.
            List<OPUS.BusinessLogic.Entities.FileData> savedFileDatas = new List<OPUS.BusinessLogic.Entities.FileData>();
            try {
                if(message.Files != null) {
                    if(message.Record_ID > 0) {
                        // Only message files that already exist count as kept. Example: the record
                        // has A, B and C, the message has A (stored) and D (new); the kept set is
                        // {A}, so B and C are removed, and D is saved in the next step.
                        IEnumerable<Guid> removedFileIds = GetAllAttachments(message.Record_ID).Select(att => att.Guid).Except( message.Files.Where(xz => FileExists(xz.Guid)).Select(file => file.Guid) );
                        foreach(FileData att in GetAllAttachments(message.Record_ID).Where(a=>removedFileIds.Contains(a.Guid))) {
                            // Each DeleteFile commits its own transaction before the save
                            // transaction starts, so these deletions stay even if saving later
                            // fails.
                            DeleteFile(att);
                        }
                    }
                    // The new transaction replaces any transaction held in sqlTrans.
                    if(UsingStreamingAccess()) {
                        sqlTrans = Facade.Connection.StartTransactionIntegratedSecurity();
                    } else {
                        sqlTrans = Facade.Connection.StartTransaction();
                    }
                    SetTransactionContext(sqlTrans);
                    foreach(OPUS.BusinessLogic.Entities.FileData fileData in message.Files) {
                        // Files that already exist keep their GUID and are neither saved again nor
                        // updated.
                        if(!FileExists(fileData.Guid)) {
                            /*Save file to database*/
                            fileData.Guid = SaveFile(fileData.FileTitle, fileData.FileType, fileData.FileAuthor, DateTime.Now, fileData.Comment, fileData.FileItem);
                        }
                        savedFileDatas.Add(fileData);
                    }
                }
                // All inserts are committed together, so a failure in any of them rolls back every
                // new file of this call.
                sqlTrans.Commit();
            } catch(Exception) {
                sqlTrans.Rollback();
                throw;
            }
            return savedFileDatas;
        }


        public void LinkToDentalRecord(FileData file) {
            // Takes both keys from the FileData, so DentalRecordID must be filled in before
            // linking.
            Guid fileId = file.Guid;
            long dentalRecordID = file.DentalRecordID;
            LinkToDentalRecord(fileId, dentalRecordID);
        }

        public void LinkToDentalRecord(Guid fileId, long dentalRecordID) {
            // Both values are sent as strings, and SQL Server converts them when comparing with
            // the link table columns.
            List<SqlParameter> sqlParameters = new List<SqlParameter>(new SqlParameter[] {
                    new SqlParameter("@FileGuid", fileId.ToString()),
                    new SqlParameter("@Journal_ID", dentalRecordID.ToString())
                });
            // Inserts the link only when the pair is not present yet, so repeating a call for the
            // same file and record adds no duplicate row.
            string query = @"DECLARE @rowCount int = ( SELECT COUNT( * )
                          FROM lnkDentalRecordFileItem
                          WHERE FileGUID = @FileGuid
                            AND Journal_ID = @Journal_ID );

IF @rowcount = 0
    BEGIN
        INSERT INTO lnkDentalRecordFileItem( FileGuid , 
                                             Journal_ID )
        VALUES( @fileguid , 
                @Journal_ID );
    END;";
            // Runs through DatabaseFactory rather than on sqlTrans, so the link does not take part
            // in the controller's transaction.
            DatabaseFactory.ExecuteNonQuery(query, null, sqlParameters, 30);
        }

        private bool FileExists(Guid fileItemGuid) {
            // A new FileAccessor is created for each check, so each call is its own lookup by
            // FileItem GUID.
            BusinessLogic.DA.ADO.FileAccessor fileAccessor = new BusinessLogic.DA.ADO.FileAccessor();
            return fileAccessor.FileExists(fileItemGuid);
        }

        internal void RegisterFKFileItemResponse(Guid requestGuid, int claimId, int errorCode) {
            // Records a response for the request GUID within sqlTrans; the controller does not
            // commit it.
            OPUS.BusinessLogic.DA.FacadeDB.FileManagement.RegisterFileItemResponse(requestGuid, claimId, errorCode, sqlTrans);
        }

        internal void RegisterFKFileItemResponse(Guid requestGuid, int claimId, int status, int errorCode) {
            // Overload that also records a status with the error code, again inside sqlTrans.
            OPUS.BusinessLogic.DA.FacadeDB.FileManagement.RegisterFileItemResponse(requestGuid, claimId, status, errorCode, sqlTrans);
        }

        public DataSet UpdateFileItemsClaimMessages(DataSet dsChanges) {
            // Hands the changed rows to FileAccessor under this controller's LoginInfo and returns
            // the DataSet the accessor produces.
            OPUS.BusinessLogic.DA.ADO.FileAccessor fileAccessor = new BusinessLogic.DA.ADO.FileAccessor();
            fileAccessor.LoginInfo = LoginInfo;
            return fileAccessor.UpdateFileItemsClaimMessages(dsChanges);
        }
    }
}
