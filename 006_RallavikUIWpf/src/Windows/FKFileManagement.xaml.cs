/*
 * Manages the attachment files of one claim message in a WPF window. File rows are loaded from the
 * database through FileController into a synchronized collection of FkFileItem objects that is
 * bound to FileGrid, and each load also sets the status banner and the button states. Adding and
 * deleting files go through FileController under a newly started SQL transaction, and the
 * controller's events feed duplicate checks, type checks and reloads back into this window.
 * Sending queues each status-0 item on its own BackgroundWorker, which uploads through
 * DentalWebService according to the configured service version and stores the outcome; on
 * completion the window either locks the batch (status 1 becomes 2) or refreshes icons, then
 * reloads from the database. Status 0 marks an unsent file, 1 a sent one and 2 a locked one, and
 * the button logic keys off these values.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Net.Mail;
using System.Net.Mime;
using System.Security.Cryptography.X509Certificates;
using System.ServiceModel;
using System.Text;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using Rallavik.UI.Wpf.Base;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.DataAccess.Dental;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.WebService;
using CheckBox=System.Windows.Controls.CheckBox;
using MessageBox=System.Windows.MessageBox;
using System.Windows.Forms;
using ItemsControl=System.Windows.Controls.ItemsControl;
using MessageBoxButton=System.Windows.MessageBoxButton;
using Microsoft.Win32;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Controls.Primitives;
using System.Windows.Media;
using OPUS.BusinessLogic.EventArg;
using Button=System.Windows.Controls.Button;
using Image=System.Windows.Controls.Image;
using TextBox=System.Windows.Controls.TextBox;
using UserControl=System.Windows.Controls.UserControl;
using Window=System.Windows.Window;
using Facade=OPUS.BusinessLogic.Facade;
using System.Security.Cryptography;
using OpenFileDialog=Microsoft.Win32.OpenFileDialog;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmFKFileManagement
    {

        public delegate void TransferFileDelegate();

        /// <summary>
        /// Items shown in FileGrid: one per valid-type row of _dsFileItemsClaimMessages, plus files
        /// just picked in LoadFile. LoadFileItemsFromDB only appends to it, so the callers clear it
        /// before reloading; reloading without clearing would list each row twice.
        /// </summary>
        private readonly SynchronizedCollection<FkFileItem> _fileCollection = new SynchronizedCollection<FkFileItem>();
        /// <summary>
        /// Dialog used by LoadFile. The constructor sets its filter once, from
        /// GenerateFileTypeFilter.
        /// </summary>
        private OpenFileDialog openFileDialog1 = new Microsoft.Win32.OpenFileDialog();
        private bool readOnly;
        private FileController fileController = new FileController();
        private ForsakringskassanController fkController = new ForsakringskassanController();

        /// <summary>
        /// _claimMessageId is parsed with Int32.Parse wherever it reaches the database, so it must
        /// hold an integer string or those calls throw FormatException. _claimId and
        /// _dentalRecordId are passed to the upload calls, and _claimId also appears in the unlock
        /// prompt.
        /// </summary>
        private readonly string _dentalRecordId;
        private readonly string _claimId;
        private readonly string _claimMessageId;
        private byte[] file;
        private PermissionProvider permissionProvider = new PermissionProvider();

        /// <summary>
        /// Test switches set by the chkTestCorrect, chkTestFailed and checkBox1 handlers.
        /// ProcessFileItem simulates progress and results from the first two, and it calls the real
        /// service only when testRealMode is true.
        /// </summary>
        private bool testModeCorrect = false;
        private bool testModeFail = false;
        private bool testRealMode = false;
        /// <summary>
        /// Set by FileGrid_SelectionChanged from the selected item's status. btnLockFiles_Click
        /// only proceeds when it is Open.
        /// </summary>
        private LockMode lockMode = LockMode.Locked;
        /// <summary>
        /// Reset at the start of each LoadFileItemsFromDB and set as soon as any loaded item has
        /// status 2. It switches the banner to the locked text and enables unlocking.
        /// </summary>
        private bool lockedFlag = false;
        private bool hasOpenFiles = false;
        /// <summary>
        /// Client certificate that LoadCertificate fetches before a send. Every upload call except
        /// the V1 one passes it.
        /// </summary>
        private X509Certificate2 cert;
        private bool useThreads = false;

        private Random rnd = new Random((int)DateTime.Now.Ticks);
        private Random rnd2 = new Random((int)DateTime.Now.Ticks);
        /// <summary>
        /// Rows behind the file items. Each FkFileItem keeps its DataRow, so edits made in the grid
        /// land here, and SaveChanges writes only the changed rows through GetChanges.
        /// </summary>
        private DataSet _dsFileItemsClaimMessages;
        /// <summary>
        /// Shared transaction slot. Each add, delete, lock, unlock or send starts a new transaction
        /// here and hands it to FileController, replacing whatever was stored before.
        /// </summary>
        private SqlTransaction _sqlTransaction;
        private SynchronizedCollection<FkFileItem> _fileItems;

        /// <summary>
        /// _updateTimeout bounds how long the worker callbacks wait for _listUpdateLock, which
        /// serializes their updates of the items and of the collection.
        /// </summary>
        private readonly TimeSpan _updateTimeout = TimeSpan.FromSeconds(5);
        private readonly object _listUpdateLock = new object();
        /// <summary>
        /// Workers listed here are cancelled and disposed when the window closes.
        /// </summary>
        private readonly List<BackgroundWorker> _workers = new List<BackgroundWorker>();

        /// <summary>Raises the <see cref="E:System.Windows.Window.Closing"/> event.</summary>
        /// <param name="e">A <see cref="T:System.ComponentModel.CancelEventArgs"/> that contains the event data. </param>
        protected override void OnClosing(CancelEventArgs e)
        {
            // Cancels and disposes each worker in _workers before base.OnClosing raises the
            // Closing event, then empties the list.
            foreach (var worker in _workers)
            {
                worker.CancelAsync();
                worker.Dispose();
            }
            _workers.Clear();

            base.OnClosing(e);
        }

        /// <summary>
        /// Builds the window for one claim message. It wires the FileController events before the
        /// first load, so that checks and saves raised later reach this window. It then loads the
        /// rows into _fileCollection, binds the grid, and adjusts the buttons for read-only use and
        /// for an empty list.
        /// </summary>
        public frmFKFileManagement(string claimId, string claimMessageId, string externalId, bool readOnly)
        {
            InitializeComponent();

            MinHeight = 500;
            MinWidth = 680;
            this.readOnly = true;
            _dentalRecordId = externalId;
            _claimId = claimId;
            _claimMessageId = claimMessageId;
            txtStatus.Text = "";
            txtStatus.Visibility = Visibility.Hidden;
            // The filter must be in place before LoadFile shows the dialog; the string is made of
            // description|pattern pairs.
            openFileDialog1.Filter = GenerateFileTypeFilter();
            // FileSaved links each saved file to this claim message, CheckFileBeforeSave can veto
            // a file, AllFilesSaved reloads the list, and FileDeleted only informs the user.
            fileController.FileSaved += fileController_FileSaved;
            fileController.CheckFileBeforeSave += fileController_CheckFileBeforeSave;
            fileController.AllFilesSaved += fileController_AllFilesSaved;
            fileController.FileDeleted += fileController_FileDeleted;
            fkController.FillEmptyTableSeFkFileDescription();

            // The dataset is still null at this point, so LoadFileItemsFromDB skips SaveChanges on
            // this first call.
            LoadFileItemsFromDB();

            // Binding after the load selects row 0 when any row exists. That runs
            // FileGrid_SelectionChanged, which sets the buttons for that item's status.
            UpdateItemssource();

            //Disable permission for test modes
            chkTestCorrect.Visibility = Visibility.Hidden;
            chkTestFailed.Visibility = Visibility.Hidden;

            // Tests the constructor's readOnly parameter; when it is set, the add, delete, send,
            // lock and unlock buttons start disabled.
            if (readOnly)
            {
                btnAddFile.IsEnabled = false;
                btnDeleteFile.IsEnabled = false;
                btnTransferFiles.IsEnabled = false;
                btnUnlockFiles.IsEnabled = false;
                btnLockFiles.IsEnabled = false;
            }

            ((System.Collections.Specialized.INotifyCollectionChanged)FileGrid.Items).CollectionChanged += frmFKFileManagement_CollectionChanged;

            // With no rows loaded there is nothing to send, delete or lock. Those buttons are
            // disabled and unlocking is hidden, overriding what the load set.
            if (_fileCollection.Count == 0)
            {
                btnTransferFiles.IsEnabled = false;
                btnDeleteFile.IsEnabled = false;
                btnLockFiles.IsEnabled = false;
                btnUnlockFiles.Visibility = Visibility.Hidden;
                btnUnlockFiles.IsEnabled = false;
            }

            // Applies the Swedish window title and button tooltips.
            Translate();
        }

        /// <summary>
        /// Builds the OpenFileDialog filter. Each group is a description and its
        /// semicolon-separated patterns joined by '|', the groups are joined by '|' as well, and
        /// the last group is a catch-all *.* entry. A file picked under the catch-all still has to
        /// pass IsValidFileType in LoadFile.
        /// </summary>
        private static string GenerateFileTypeFilter()
        {
            StringBuilder stringBuilder = new StringBuilder();
            stringBuilder.Append("Bilder (*.jpg, *.gif, *.png, *.bmp) | *.jpg;*.gif;*.png;*.bmp |");
            stringBuilder.Append("Pdf-dokument (*.pdf) | *.pdf |");
            stringBuilder.Append("Textdokument (*.txt) | *.txt |");
            stringBuilder.Append("Microsoft Office dokument (*.doc,*.docx,*.ppt,*.pptx,*.xls,*.xlsx) | *.doc; *.docx;*.ppt;*.pptx;*.xls;*.xlsx|");
            stringBuilder.Append("Open Office dokument (*.odt,*.ods,*.odp,*.odg) | *.odt; *.ods;*.odp;*.odg |");
            stringBuilder.Append("Dcm dokument (*.dcm) | *.dcm |");
            stringBuilder.Append("Rtf dokument (*.rtf) | *.rtf |");
            stringBuilder.Append("Alla filer (*.*) | *.*");
            return stringBuilder.ToString();
        }

        private void Translate()
        {
            Title = "Bifoga filer till Försäkringskassan";
            btnAddFile.ToolTip = "Bifoga fil";
            btnDeleteFile.ToolTip = "Ta bort fil";
            btnTransferFiles.ToolTip = "Skicka filer";
            btnUnlockFiles.ToolTip = "Lås upp filer";
        }

        /// <summary>
        /// Adjusts the buttons when the grid's items change. Nothing happens while readOnly is set,
        /// and an empty list disables sending and deleting. Otherwise the locked check chooses
        /// between the locked layout, where only unlocking is enabled, and the open layout, where
        /// adding, sending and deleting are enabled.
        /// </summary>
        private void frmFKFileManagement_CollectionChanged(object sender,
                                                           System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            if (readOnly)
            {
                return;
            }

            if (_fileCollection.Count == 0)
            {
                btnTransferFiles.IsEnabled = false;
                btnDeleteFile.IsEnabled = false;
                return;
            }

            if (_fileCollection.Count > 0)
            {
                bool allLockedFlag = true;
                foreach (var fileItemStatus in _fileCollection)
                {
                    if (fileItemStatus.Status != 2)
                    {
                        allLockedFlag = false;
                    }
                    break;
                }
                if (allLockedFlag)
                {
                    btnTransferFiles.IsEnabled = false;
                    btnDeleteFile.IsEnabled = false;
                    btnAddFile.IsEnabled = false;
                    btnUnlockFiles.IsEnabled = true;
                }
                else
                {
                    btnAddFile.IsEnabled = true;
                    btnTransferFiles.IsEnabled = true;
                    btnDeleteFile.IsEnabled = true;
                    btnUnlockFiles.IsEnabled = false;
                }
            }
        }

        /// <summary>
        /// Only informs the user. btnDeleteFile_Click removes the item from the list after
        /// DeleteFile returns true.
        /// </summary>
        private void fileController_FileDeleted(object sender, FileChangeEventArgs e)
        {
            MessageBox.Show("Filen har raderats.", "Fil raderad", MessageBoxButton.OK, MessageBoxImage.Information);
        }

        /// <summary>
        /// Rebuilds the list from the database once the controller has saved a batch of added
        /// files, so the new rows appear with their database state. The collection is cleared first
        /// because LoadFileItemsFromDB only appends. Errors go to HandleError instead of escaping
        /// the event.
        /// </summary>
        private void fileController_AllFilesSaved(object sender, FilesSavedEventArgs e)
        {
            try
            {
                _fileCollection.Clear();
                LoadFileItemsFromDB();
                UpdateItemssource();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Fetches the claim message's file rows and turns each row into an FkFileItem. Pending
        /// grid edits are saved first, so replacing the dataset does not drop them. Rows whose
        /// FileType fails IsValidFileType stay in the dataset but get no item. After the loop, the
        /// banner, icon and buttons are set from the flags: locked takes precedence over sent, and
        /// sent takes precedence over the untouched state.
        /// </summary>
        private void LoadFileItemsFromDB()
        {
            if (_dsFileItemsClaimMessages != null)
            {
                SaveChanges();
            }

            _dsFileItemsClaimMessages = fileController.GetFileItemsClaimMessages(Int32.Parse(_claimMessageId));

            // tmpSubmittedDate ends up holding the submitted date of the last row that has one,
            // and the banner shows that date.
            lockedFlag = false;
            // new DateTime() equals DateTime.MinValue, which the banner code below treats as "no
            // row was submitted".
            DateTime tmpSubmittedDate = new DateTime();
            foreach (DataRow itemRow in _dsFileItemsClaimMessages.Tables[0].Rows)
            {
                FkFileItem fileItem = new FkFileItem();
                fileItem.DataRow = itemRow;
                fileItem.PropertyChanged += FkFileItem_PropertyChanged;

                string contentType = "";
                string fileType = "";

                if (itemRow["FileTitle"] != DBNull.Value)
                {
                    // Appends the type as an extension only when the title lacks it. Title 'scan'
                    // with type 'pdf' gives 'scan.pdf', and title 'scan.pdf' stays as it is. The
                    // comparison is case-sensitive, so 'scan.PDF' with type 'pdf' becomes
                    // 'scan.PDF.pdf'.
                    if (itemRow["FileTitle"].ToString().EndsWith("." + itemRow["FileType"]))
                    {
                        fileItem.Filename = itemRow["FileTitle"].ToString();
                    }
                    else
                    {
                        fileItem.Filename = itemRow["FileTitle"] + "." + itemRow["FileType"];
                    }
                }
                if (itemRow["RequestID"] != DBNull.Value)
                {
                    // RequestID is stored as text and parsed into a Guid. A malformed value throws
                    // here and stops the whole load.
                    fileItem.RequestID = new Guid(itemRow["RequestID"].ToString());
                }
                Stream requestedStream = null;
                if (itemRow["FileItem"] != DBNull.Value)
                {
                    // The size is shown in whole kilobytes by integer division: 1,536,000 bytes
                    // shows as '1500 KB', and anything under 1024 bytes shows as '0 KB'. Rows with
                    // no FileItem keep a null stream.
                    requestedStream = new MemoryStream((Byte[])itemRow["FileItem"]);
                    fileItem.FileSize = (requestedStream.Length / 1024).ToString() + " KB";
                }
                if (itemRow["FileType"] != DBNull.Value)
                {
                    fileType = itemRow["FileType"].ToString();
                    contentType = GetContentType(fileType);
                }
                if (itemRow["FileItem_FileItemGUID"] != DBNull.Value)
                {
                    fileItem.FileItemGuid = (Guid)itemRow["FileItem_FileItemGUID"];
                }
                // A submitted or answered row counts as finished, so its progress is set to 100
                // and it is not shown as in progress.
                if (itemRow["SubmittedDate"] != DBNull.Value)
                {
                    fileItem.SubmittedDate = System.DateTime.Parse(itemRow["SubmittedDate"].ToString());
                    tmpSubmittedDate = (DateTime)fileItem.SubmittedDate;

                    fileItem.Progress = 100;
                    fileItem.InProgress = false;
                }
                if (itemRow["ResponseDate"] != DBNull.Value)
                {
                    fileItem.ResponseDate = System.DateTime.Parse(itemRow["ResponseDate"].ToString());
                    fileItem.Progress = 100;
                    fileItem.InProgress = false;
                }
                // Only rows with a recognized type get an item. The MIME type from GetContentType
                // and the content stream are taken from a mail Attachment wrapped around the row's
                // bytes, which is the same way LoadFile builds new items.
                if (IsValidFileType(fileType))
                {
                    var contentDisp = new ContentType(contentType);
                    var tmpAttachment = new Attachment(requestedStream, contentDisp);

                    fileItem.ContentType = tmpAttachment.ContentType;
                    fileItem.FileContent = tmpAttachment.ContentStream;


                    if (itemRow["ErrorCode"] != DBNull.Value)
                    {
                        fileItem.ErrorCode = (FileValidationResult)Int32.Parse(itemRow["ErrorCode"].ToString());
                    }
                    if (itemRow["Status"] != DBNull.Value)
                    {
                        fileItem.Status = Int32.Parse(itemRow["Status"].ToString());
                    }

                    // Status 2 marks a locked file and gets the lock icon, status 1 marks a sent
                    // file and gets the check icon, and any other value gets the icon from
                    // GetImageType. A single locked item is enough to show the whole list as
                    // locked.
                    if (Int32.Parse(fileItem.Status.ToString()) == 2)
                    {
                        if (!lockedFlag)
                        {
                            lockedFlag = true;
                        }
                        fileItem.ImageSource = "/Opus.UI.Wpf;component/Images/document_lock.png";
                    }
                    else if (Int32.Parse(fileItem.Status.ToString()) == 1)
                    {
                        // A sent item selects the "sent but not locked" banner below, unless some
                        // item is locked.
                        if (!hasOpenFiles)
                        {
                            hasOpenFiles = true;
                        }
                        fileItem.ImageSource = "/Opus.UI.Wpf;component/Images/document_check.png";
                    }
                    else
                    {
                        fileItem.ImageSource = "/Opus.UI.Wpf;component/Images/" + GetImageType(fileType);
                    }

                    _fileCollection.Add(fileItem);
                }
            }
            // Locked state: the banner shows the lock icon and any send date, and unlocking is the
            // only file action left enabled.
            if (lockedFlag)
            {
                StackStatus.Visibility = Visibility.Visible;
                ImgStatus.Source = new ImageSourceConverter().ConvertFromString("pack://application:,,,/Opus.UI.Wpf;component/Images/lock_24.png") as ImageSource;
                txtStatus.Visibility = Visibility.Visible;
                txtStatus.Text = "Filerna är klarmarkerade och kan inte ändras.";
                if (tmpSubmittedDate != DateTime.MinValue)
                {
                    txtStatus.Text += "Skickade: " + tmpSubmittedDate.ToShortDateString();
                }
                btnAddFile.IsEnabled = false;
                btnDeleteFile.IsEnabled = false;
                btnTransferFiles.IsEnabled = false;
                btnUnlockFiles.IsEnabled = true;
            }
            else if (hasOpenFiles)
            {
                StackStatus.Visibility = Visibility.Visible;
                ImgStatus.Source = new ImageSourceConverter().ConvertFromString("pack://application:,,,/Opus.UI.Wpf;component/Images/lock_open_24.png") as ImageSource;
                txtStatus.Visibility = Visibility.Visible;
                txtStatus.Text = "Filerna är bifogade/skickade men ej klarmarkerade. ";
                if (tmpSubmittedDate != DateTime.MinValue)
                {
                    txtStatus.Text += "Skickade: " + tmpSubmittedDate.ToShortDateString();
                }
                btnAddFile.IsEnabled = true;
                btnDeleteFile.IsEnabled = true;
            }
            else
            {
                StackStatus.Visibility = Visibility.Visible;
                ImgStatus.Source = new ImageSourceConverter().ConvertFromString("pack://application:,,,/Opus.UI.Wpf;component/Images/lock_open_24.png") as ImageSource;
                txtStatus.Visibility = Visibility.Visible;
                txtStatus.Text = "Filerna är ej klarmarkerade och inget är inskickat till Försäkringskassan.";
                if (tmpSubmittedDate != DateTime.MinValue)
                {
                    txtStatus.Text += "Skickade: " + tmpSubmittedDate.ToShortDateString();
                }
                btnAddFile.IsEnabled = true;
                btnDeleteFile.IsEnabled = true;
            }
        }

        /// <summary>
        /// Enables the save button when an item reports a 'ButtonSaveEnabled' change, so grid edits
        /// can then be written back by SaveChanges.
        /// </summary>
        private void FkFileItem_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == "ButtonSaveEnabled")
                btnSaveFile.IsEnabled = true;
        }

        /// <summary>
        /// Vetoes a file the controller is about to save. An existing item with the same file name
        /// (compared ordinally, so case-sensitively) or a type outside ValidFileTypes sets
        /// FileCheckFailed and shows a message. The duplicate check runs first, so a duplicate that
        /// also has a bad type reports only the duplicate. FileCheckFailed is set to false
        /// explicitly when both checks pass.
        /// </summary>
        private void fileController_CheckFileBeforeSave(object sender, FileChangeEventArgs e)
        {
            foreach (FkFileItem file in _fileCollection)
            {
                if (StringComparer.Ordinal.Equals(file.Filename, e.FileData.FileTitle))
                {
                    e.FileCheckFailed = true;
                    UserMessage.ShowInformation(
                        String.Format(Rallavik.UI.Wpf.Properties.Resources.
                                          frmFKFileManagement_FileAlreadyExists,
                                      e.FileData.FileTitle));
                    return;
                }
            }
            if (!IsValidFileType(e.FileData.FileType))
            {
                e.FileCheckFailed = true;
                UserMessage.ShowError(
                    String.Format(Rallavik.UI.Wpf.Properties.Resources.
                                      frmFKFileManagement_InvalidFileType,
                                  e.FileData.FileTitle));
                return;
            }
            e.FileCheckFailed = false;
        }

        /// <summary>
        /// Links each saved file to this claim message with an empty request id and status 0.
        /// Status 0 is the unsent state that SendToFK later picks up.
        /// </summary>
        private void fileController_FileSaved(object sender, FileChangeEventArgs e)
        {
            fileController.SaveFileItemClaim(Guid.Empty, e.FileData.Guid,
                                             Int32.Parse(_claimMessageId), 0);
        }

        /// <summary>
        /// Nulls ItemsSource and then assigns the same collection again. SynchronizedCollection
        /// raises no change notifications, so this reassignment is what makes the grid show added
        /// or removed items. Selecting row 0 then drives FileGrid_SelectionChanged.
        /// </summary>
        public void UpdateItemssource()
        {
            FileGrid.ItemsSource = null;
            FileGrid.ItemsSource = _fileCollection;
            if (FileGrid.Items.Count > 0)
            {
                FileGrid.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// Maps a file extension to a MIME type, ignoring case: 'JPG' gives 'image/jpeg' and 'pdf'
        /// gives 'application/pdf'. Unmapped extensions, such as 'jpeg' or 'dcm', fall back to
        /// 'application/octet-stream'.
        /// </summary>
        private string GetContentType(string p)
        {
            switch (p.ToLower())
            {
                case "jpg":
                    return "image/jpeg";
                case "pdf":
                    return "application/pdf";
                case "txt":
                    return "text/plain";
                case "doc":
                    return "application/msword";
                case "docx":
                    return "application/vnd.openxmlformats-officedocument.wordprocessingml.document";
                case "ppt":
                    return "application/vnd.ms-powerpoint";
                case "pptx":
                    return "application/vnd.openxmlformats-officedocument.presentationml.presentation";
                case "xls":
                    return "application/vnd.ms-excel";
                case "xlsx":
                    return "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet";
                case "htm":
                case "html":
                    return "text/html";
                case "png":
                    return "image/png";
                case "bmp":
                    return "image/bmp";
                case "rtf":
                    return "application/rtf";
                case "gif":
                    return "image/gif";
                case "odt":
                    return "application/vnd.sun.xml.writer";
                case "ods":
                    return "application/vnd.sun.xml.calc";
                case "odp":
                    return "application/vnd.sun.xml.impress";
                case "odg":
                    return "application/vnd.sun.xml.draw";
                default:
                    return "application/octet-stream";
            }
        }

        /// <summary>
        /// Lets the user pick one file, reads it fully into memory and appends an unsent item
        /// (status 0) to the list. The type is the text after the last dot of the full path, so
        /// 'a.b.pdf' gives 'pdf'. An unknown type returns FALTEXT without adding anything. A
        /// cancelled dialog or a duplicate still returns OK.
        /// </summary>
        private FileValidationResult LoadFile()
        {
            // ShowDialog returns a nullable bool, and .Value is true only when the user confirmed
            // a file.
            if (openFileDialog1.ShowDialog().Value)
            {
                byte[] file = File.ReadAllBytes(openFileDialog1.FileName);

                string[] fileParts = openFileDialog1.FileName.Split('.');
                string fileType = fileParts[fileParts.Length - 1];
                string contentType = GetContentType(fileType);

                if (!IsValidFileType(fileType))
                {
                    return FileValidationResult.FALTEXT; // 104
                }

                MemoryStream requestedStream = new MemoryStream(file);
                var contentDisp = new ContentType(contentType);
                var tmpAtt = new Attachment(requestedStream, contentDisp);

                FkFileItem tmpFk = new FkFileItem();
                tmpFk.Filename = openFileDialog1.SafeFileName;
                tmpFk.FileSize = (tmpAtt.ContentStream.Length / 1024).ToString() + " KB";
                tmpFk.ContentType = tmpAtt.ContentType;
                tmpFk.FileContent = tmpAtt.ContentStream;
                tmpFk.ImageSource = "/Opus.UI.Wpf;component/Images/" + GetImageType(fileType);
                tmpFk.Status = 0;

                // Duplicate detection relies on FkFileItem's equality, which decides what counts
                // as the same file.
                if (!_fileCollection.Contains(tmpFk))
                {
                    _fileCollection.Add(tmpFk);
                }
                else
                {
                    MessageBox.Show("Du har redan lagt till denna fil, vänligen välj en annan fil.", "Kunde ej lägga till fil,", MessageBoxButton.OK, MessageBoxImage.Error);
                }
            }
            // The grid is rebound even when the dialog was cancelled.
            UpdateItemssource();
            return FileValidationResult.OK;
        }

        /// <summary>
        /// Returns the same generic icon for every suffix.
        /// </summary>
        private string GetImageType(string suffix)
        {
            return "document.png";
        }

        /// <summary>
        /// Accepts sizes up to and including 10 × 1024 × 1024 = 10,485,760 bytes.
        /// </summary>
        private bool IsFileSizeValid(int size)
        {
            // 10 MB
            return size <= (10 * 1024 * 1024);
        }

        /// <summary>
        /// Accepts a suffix whose lower-cased form equals a name in ValidFileTypes, so 'PDF'
        /// matches a member named 'pdf'. The match is exact and case-sensitive after lower-casing,
        /// so '.pdf' with a leading dot fails, and a member name containing capitals can never
        /// match.
        /// </summary>
        private bool IsValidFileType(string suffix)
        {
            var filetypes = Enum.GetNames(typeof(ValidFileTypes));
            return filetypes.Contains(suffix.ToLower());
        }

        /// <summary>
        /// Uploads the unsent (status 0) items inside a new transaction. Each item gets its own
        /// BackgroundWorker, and only the first queued item carries lockedFlag, so at most one
        /// completion runs LockBatch. For claims of type 5, the claim message is then marked
        /// submitted and the transaction is committed. When nothing was queued, the user is offered
        /// to lock the files that were already sent.
        /// </summary>
        private void SendToFK(bool lockedFlag)
        {
            DentalWebService dentalWebService = new DentalWebService();
            useThreads = true;
            int fileCount = 0;

            // The controller's streaming mode decides which kind of connection the transaction
            // uses. The same choice is repeated in each method here that starts a transaction.
            if (fileController.UsingStreamingAccess())
            {
                _sqlTransaction = Facade.Connection.StartTransactionIntegratedSecurity();
            }
            else
            {
                _sqlTransaction = Facade.Connection.StartTransaction();
            }

            try
            {
                // Only status-0 items are queued; sent and locked items are left alone, so sending
                // again uploads only what is new.
                List<FkFileItem> tmpFkList = new List<FkFileItem>();
                foreach (FkFileItem fk in _fileCollection)
                {
                   
                   if (fk.Status == 0)
                    {
                        tmpFkList.Add(fk);
                    }                      
                }
                bool sentSec = false;
                foreach (FkFileItem fkItem in tmpFkList)
                {
                  
                    if (useThreads)
                    {
                        // The worker argument is a two-slot array: slot 0 holds the lock flag and
                        // slot 1 the item. bw_DoWork reads it and returns the same array as Result
                        // for bw_RunWorkerCompleted.
                        object[] fileObjects = new object[2];
                        
                        fileObjects[0] = false;
                        fileObjects[1] = fkItem;
                        if (!sentSec)
                        {
                            sentSec = true;
                            fileObjects[0] = lockedFlag;
                        }

                        var worker = new BackgroundWorker
                                         {
                                             WorkerReportsProgress = true
                                         };

                        worker.DoWork += bw_DoWork;
                        worker.ProgressChanged += bw_ProgressChanged;
                        worker.RunWorkerCompleted += bw_RunWorkerCompleted;

                        // RunWorkerAsync returns at once, so the claim update and LockFiles below
                        // run while uploads may still be in progress. The reload happens in each
                        // worker's completion handler.
                        worker.RunWorkerAsync(fileObjects);
                    }
                    else
                    {

                        // In the inline path, the lock flag goes with the last item instead, and
                        // it is passed to the service as the end flag.
                        bool endFlagTmp = lockedFlag && fkItem == tmpFkList.Last();

                        ProcessFileItem(fkItem, null, endFlagTmp);
                    }
                    // fileCount counts queued items; it stays 0 only when no item had status 0.
                    fileCount++;
                }
                DentalController dentController = new DentalController();
                DataSet claimNote = dentController.GetSeClaimMessageByID(int.Parse(_claimMessageId));
                // Only claims with ClaimType 5 are marked submitted (submitted date now,
                // FKResponse 1, Submitted 1), and only in that branch is the transaction committed
                // and cleared. A claim message with no rows throws here and falls into the
                // rollback.
                if (Int16.Parse(claimNote.Tables[0].Rows[0]["ClaimType"].ToString()) == 5)
                {
                    claimNote.Tables[0].Rows[0]["SubmittedDate"] = DateTime.Now;
                    claimNote.Tables[0].Rows[0]["FKResponse"] = (Int16)1;
                    claimNote.Tables[0].Rows[0]["Submitted"] = 1;
                    dentController.UpdateSeClaimMessage(claimNote, _claimMessageId);
                    _sqlTransaction.Commit();
                    _sqlTransaction.Dispose();
                    _sqlTransaction = null;             
                }
            }
            catch (Exception)
            {
                _sqlTransaction.Rollback();
            }

            // LockFiles only switches the buttons to the locked layout. The status change itself
            // happens in LockBatch when the flagged worker completes.
            if (lockedFlag)
            {
                LockFiles();
            }
            // fileCount is 0 when every item was already sent or locked. The user may then lock
            // the batch directly, and LockBatch refuses only if an unsent item carries an error
            // other than ÖVERFÖRT.
            if(fileCount == 0 && MessageBox.Show(
                "Dessa filer är redan överförda till Försäkringskassan. " +
                "För att filerna ska handläggas av Försäkringskassan måste filerna låsas. " +
                "Vill du låsa dessa filer?", "Filerna redan insända till Försäkringskassan.", MessageBoxButton.YesNo, MessageBoxImage.Question) ==
                               MessageBoxResult.Yes)
            {
               LockBatch();
            }
        }

        /// <summary>
        /// Runs on the UI thread, because BackgroundWorker raises ProgressChanged through the
        /// synchronization context captured at RunWorkerAsync. It copies the reported percentage
        /// onto the item passed as UserState. The wait for _listUpdateLock is bounded by
        /// _updateTimeout and shows an error when the time runs out.
        /// </summary>
        private void bw_ProgressChanged(object sender, ProgressChangedEventArgs e)
        {
            try
            {
                if (!Monitor.TryEnter(_listUpdateLock,
                                     _updateTimeout))
                {
                    UserMessage.ShowError(
                        string.Format(
                            "The update of the GUI took longer than the specified maximum timeout of {0}ms.",
                            _updateTimeout.TotalMilliseconds));
                    return;
                }

                var item = e.UserState as FkFileItem;
                item.Progress = e.ProgressPercentage;
            }
            finally
            {
                Monitor.Exit(_listUpdateLock);
            }
        }

        /// <summary>
        /// Runs once per worker after its upload. Slot 0 of the returned array decides the
        /// follow-up: true runs LockBatch, false refreshes the sent icons. Either way, the list is
        /// then cleared and reloaded, so it reflects what ProcessFileItem wrote to the database.
        /// </summary>
        private void bw_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            try
            {
                if (!Monitor.TryEnter(_listUpdateLock,
                                     _updateTimeout))
                {
                    UserMessage.ShowError(
                        string.Format(
                            "The update of the GUI took longer than the specified maximum timeout of {0}ms.",
                            _updateTimeout.TotalMilliseconds));
                    return;
                }

                if ((bool)((object[])e.Result)[0])
                {
                    dispatcherSendToFKLockFiles_Completed(sender, e);
                }
                else
                {
                    dispatcherSendToFK_Completed(sender, new EventArgs());
                }
                _fileCollection.Clear();
                LoadFileItemsFromDB();

                UpdateItemssource();
            }
            finally
            {
                Monitor.Exit(_listUpdateLock);
            }
        }

        /// <summary>
        /// Runs on a worker thread. It unpacks the lock flag and the item from the argument array,
        /// uploads through ProcessFileItem with the worker available for progress reports, and
        /// hands the same array back as Result.
        /// </summary>
        private void bw_DoWork(object sender, DoWorkEventArgs e)
        {
            var objectArray = e.Argument as object[];
            var fkItem = (FkFileItem)objectArray[1];
            var endFlag = (bool)objectArray[0];
            var worker = sender as BackgroundWorker;

            ProcessFileItem(fkItem, worker, endFlag);

            objectArray[1] = fkItem;
            e.Result = objectArray;
        }

        /// <summary>
        /// Uploads one item and records the outcome. The item is first marked sent (status 1, no
        /// error, in progress). Test modes may then simulate progress and, for a simulated failure,
        /// put the item back to status 0 with a random error. Only with testRealMode does it call
        /// the FK service chosen by FKServiceVersion and take the request id the service returns.
        /// Whatever happened, the final status, error code and request id are written back with
        /// UpdateFileItemClaim.
        /// </summary>
        private void ProcessFileItem(FkFileItem fkItem, BackgroundWorker bw, bool endFlag)
        {

            bool tmpUseThreads = false;
            // A null worker means the inline path, so each ReportProgress call below is guarded by
            // tmpUseThreads.
            if (bw != null)
            {
                tmpUseThreads = true;
                bw.ReportProgress(0, fkItem);
            }

            // FileContent must be a MemoryStream. Read copies from the stream's current position,
            // so the item's stream has to be at its start for the whole file to be sent.
            MemoryStream stream = (MemoryStream)fkItem.FileContent;
            Byte[] file = new Byte[stream.Length];
            stream.Read(file,
                        0,
                        (int)stream.Length);

            fkItem.Status = 1;
            fkItem.ErrorCode = 0;
            fkItem.InProgress = true;

            // testNr picks the simulated outcome, where 0 means success and anything else means
            // failure. With both test modes on it is 0 or 1 at random (Next(0, 2)); with only the
            // failure mode it is 1; otherwise it is 0.
            int testNr = 0;
            if (testModeFail && testModeCorrect)
            {
                testNr = rnd.Next(0, 2);
            }
            else if (testModeFail)
            {
                testNr = 1;
            }

            // Simulated success reports 20, 40, 60, 80 and 100 percent with three-second pauses,
            // about 15 seconds per file, and marks the item transferred with status 1. It needs a
            // worker, so the inline path skips it.
            if (testModeCorrect && testNr == 0 && tmpUseThreads)
            {
                Thread.Sleep(3000);
                bw.ReportProgress(20, fkItem);
                Thread.Sleep(3000);
                bw.ReportProgress(40, fkItem);
                Thread.Sleep(3000);
                bw.ReportProgress(60, fkItem);
                Thread.Sleep(3000);
                bw.ReportProgress(80, fkItem);
                Thread.Sleep(3000);
                fkItem.ErrorCode = FileValidationResult.ÖVERFÖRT;
                fkItem.Status = 1;
                bw.ReportProgress(100, fkItem);
            }

            // Simulated failure pauses about 2.5 seconds in total. It then resets the status to 0,
            // sets an error picked by Next(1, 12) (which yields 1 through 11), and stamps a
            // response date.
            if (testModeFail && testNr != 0 && tmpUseThreads)
            {
                Thread.Sleep(1000);
                bw.ReportProgress(50, fkItem);
                Thread.Sleep(1000);
                bw.ReportProgress(75, fkItem);
                Thread.Sleep(500);

                int failTestNr = rnd2.Next(1, 12);
                var validationResult = FileValidationResult.OK;
                switch (failTestNr)
                {
                    case 1:
                        validationResult = FileValidationResult.TVÅ;
                        break;
                    case 2:
                        validationResult = FileValidationResult.ÄRENDE_I_FEL_STATUS;
                        break;
                    case 3:
                        validationResult = FileValidationResult.FEL_TEXT_URVAL;
                        break;
                    case 4:
                        validationResult = FileValidationResult.FEL_TOM;
                        break;
                    case 5:
                        validationResult = FileValidationResult.FALTEXT;
                        break;
                    case 6:
                        validationResult = FileValidationResult.FEL_ARBETSGIVARINTYG_DELVIS;
                        break;
                    case 7:
                        validationResult = FileValidationResult.FEL_ARBETSGIVARINTYG_HELT;
                        break;
                    case 8:
                        validationResult = FileValidationResult.ARBETSGIVARINTYG_CHECKSUMMA_OK;
                        break;
                    case 9:
                        validationResult = FileValidationResult.FELAKTIG_CHECKSUMMA;
                        break;
                    case 10:
                        validationResult = FileValidationResult.TIMEOUT;
                        break;
                    case 11:
                        validationResult = FileValidationResult.FUBAR;
                        break;
                    default:
                        validationResult = FileValidationResult.FUBAR;
                        break;
                }
                fkItem.Status = 0;
                fkItem.ErrorCode = validationResult;
                fkItem.ResponseDate = DateTime.Now;
            }

            // A fresh request id is sent with the upload and replaced by the id the service
            // returns. Without testRealMode, this fresh id is the one that gets stored.
            Guid requestID = Guid.NewGuid();

            // testRealMode is set only from checkBox1; while it is false, no upload reaches the
            // service.
            if (testRealMode)
            {
                DentalWebService dentalWebService = new DentalWebService();
                OpusGlobal gl = OpusGlobal.Instance();
                string[] fileParts = fkItem.Filename.Split('.');
                string fileType = fileParts[fileParts.Length - 1];
                string contentType = GetContentType(fileType);

                if (tmpUseThreads)
                {
                    bw.ReportProgress(25, fkItem);
                }

                try
                {

                    // The user's personal identity number is sent with its hyphens removed.
                    string userSSN = gl.ActiveUser.PersonalIdentityNumber.Replace("-", "");                  
                    // Each configured service version calls its own upload method, numbered one
                    // step higher: V1 uses FileSendAttachment without a certificate, V2 uses the
                    // _V3 call, and so on up to V7 with _V8. V2 and later pass cert from
                    // LoadCertificate. A version not listed here sends nothing and keeps the local
                    // request id.
                    if (gl.App.FKServiceVersion == FKServiceVersion.V1)
                    {
                        var recType = dentalWebService.FileSendAttachment(gl.ActiveBusiness.ActorID,
                                                                                        gl.ActiveBusiness.ClinicNo,
                                                                                        gl.ActiveBusiness.OrgNo,
                                                                                        userSSN,
                                                                                        fkItem.FkFilename,
                                                                                        contentType,
                                                                                        file,
                                                                                        _dentalRecordId,
                                                                                        _claimId,
                                                                                        endFlag,
                                                                                        requestID);
                        // new Guid throws on a malformed id from the service, and the catch below
                        // turns that into a failed item.
                        requestID = new Guid(recType.requestid);
                        fkItem.RequestID = requestID;

                        if (tmpUseThreads)
                        {
                            bw.ReportProgress(
                                100,
                                fkItem);
                        }
                    }
                    else if (gl.App.FKServiceVersion == FKServiceVersion.V2)
                    {
                        var recType_V3 =
                            dentalWebService.FileSendAttachment_V3(gl.ActiveBusiness.ActorID,
                                                                                        gl.ActiveBusiness.ClinicNo,
                                                                                        gl.ActiveBusiness.OrgNo,
                                                                                        userSSN,
                                                                                        fkItem.FkFilename,
                                                                                        contentType,
                                                                                        file,
                                                                                        _dentalRecordId,
                                                                                        _claimId,
                                                                                        endFlag,
                                                                                        requestID,
                                                                                        cert);
                        requestID = new Guid(recType_V3.requestid);
                        fkItem.RequestID = requestID;

                        if (tmpUseThreads)
                        {
                            bw.ReportProgress(
                                100,
                                fkItem);
                        }
                    }
                    else if (gl.App.FKServiceVersion == FKServiceVersion.V3)
                    {
                        var recType_V4 =
                            dentalWebService.FileSendAttachment_V4(gl.ActiveBusiness.ActorID,
                                                                                        gl.ActiveBusiness.ClinicNo,
                                                                                        gl.ActiveBusiness.OrgNo,
                                                                                        userSSN,
                                                                                        fkItem.FkFilename,
                                                                                        contentType,
                                                                                        file,
                                                                                        _dentalRecordId,
                                                                                        _claimId,
                                                                                        endFlag,
                                                                                        requestID,
                                                                                        cert);
                        requestID = new Guid(recType_V4.requestid);
                        fkItem.RequestID = requestID;

                        if (tmpUseThreads)
                        {
                            bw.ReportProgress(
                                100,
                                fkItem);
                        }
                    }
                    else if (gl.App.FKServiceVersion == FKServiceVersion.V4)
                    {
                        var recType_V5 =
                            dentalWebService.FileSendAttachment_V5(gl.ActiveBusiness.ActorID,
                                                                                        gl.ActiveBusiness.ClinicNo,
                                                                                        gl.ActiveBusiness.OrgNo,
                                                                                        userSSN,
                                                                                        fkItem.FkFilename,
                                                                                        contentType,
                                                                                        file,
                                                                                        _dentalRecordId,
                                                                                        _claimId,
                                                                                        endFlag,
                                                                                        requestID,
                                                                                        cert);
                        requestID = new Guid(recType_V5.requestid);
                        fkItem.RequestID = requestID;

                        if (tmpUseThreads)
                        {
                            bw.ReportProgress(
                                100,
                                fkItem);
                        }
                    }
                    else if (gl.App.FKServiceVersion == FKServiceVersion.V5)
                    {
                        var recType_V6 =
                            dentalWebService.FileSendAttachment_V6(gl.ActiveBusiness.ActorID,
                                                                                        gl.ActiveBusiness.ClinicNo,
                                                                                        gl.ActiveBusiness.OrgNo,
                                                                                        userSSN,
                                                                                        fkItem.FkFilename,
                                                                                        contentType,
                                                                                        file,
                                                                                        _dentalRecordId,
                                                                                        _claimId,
                                                                                        endFlag,
                                                                                        requestID,
                                                                                        cert);
                        requestID = new Guid(recType_V6.requestid);
                        fkItem.RequestID = requestID;

                        if (tmpUseThreads)
                        {
                            bw.ReportProgress(
                                100,
                                fkItem);
                        }
                    }
                    else if (gl.App.FKServiceVersion == FKServiceVersion.V6)
                    {
                        var recType_V7 = dentalWebService.FileSendAttachment_V7(gl.ActiveBusiness.ActorID,
                                                                                        gl.ActiveBusiness.ClinicNo,
                                                                                        gl.ActiveBusiness.OrgNo,
                                                                                        userSSN,
                                                                                        fkItem.FkFilename,
                                                                                        contentType,
                                                                                        file,
                                                                                        _dentalRecordId,
                                                                                        _claimId,
                                                                                        endFlag,
                                                                                        requestID,
                                                                                        cert);
                        requestID = new Guid(recType_V7.requestid);
                        fkItem.RequestID = requestID;

                        if (tmpUseThreads)
                        {
                            bw.ReportProgress(
                                100,
                                fkItem);
                        }
                    }
                    else if (gl.App.FKServiceVersion == FKServiceVersion.V7)
                    {
                        var recType_V8 = dentalWebService.FileSendAttachment_V8(gl.ActiveBusiness.ActorID,
                                                                                        gl.ActiveBusiness.ClinicNo,
                                                                                        gl.ActiveBusiness.OrgNo,
                                                                                        userSSN,
                                                                                        fkItem.FkFilename,
                                                                                        contentType,
                                                                                        file,
                                                                                        _dentalRecordId,
                                                                                        _claimId,
                                                                                        endFlag,
                                                                                        requestID,
                                                                                        cert);
                        requestID = new Guid(recType_V8.requestid);
                        fkItem.RequestID = requestID;
                        if (tmpUseThreads)
                        {
                            bw.ReportProgress(
                                100,
                                fkItem);
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Any failure during the call puts the item back to unsent with the FUBAR
                    // error, resets its progress and shows the message. That state is still saved
                    // by UpdateFileItemClaim below.
                    if (tmpUseThreads)
                    {
                        bw.ReportProgress(0, fkItem);
                    }
                    fkItem.Status = 0;
                    fkItem.ErrorCode = FileValidationResult.FUBAR;
                    UserMessage.ShowError("Ett fel uppstod vid kontakt med FK: " + ex.Message);
                }
            }

            // Persists the outcome for this item and claim message in every path, including the
            // simulated ones.
            fileController.UpdateFileItemClaim(requestID,
                                               fkItem.FileItemGuid,
                                               Int32.Parse(_claimMessageId),
                                               fkItem.Status, (int)fkItem.ErrorCode);
        }
        
        /// <summary>
        /// Writes pending grid edits to the database.
        /// </summary>
        private void btnSaveFile_Click(object sender, RoutedEventArgs e)
        {
            SaveChanges();
        }

        private void btnClose_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Starts a transaction and hands it to the controller before AddFiles. AddFiles raises
        /// CheckFileBeforeSave, FileSaved and AllFilesSaved back into this window.
        /// </summary>
        private void btnAddFile_Click(object sender, RoutedEventArgs e)
        {
            if (fileController.UsingStreamingAccess())
            {
                _sqlTransaction = Facade.Connection.StartTransactionIntegratedSecurity();
            }
            else
            {
                _sqlTransaction = Facade.Connection.StartTransaction();
            }
            fileController.SetTransactionContext(_sqlTransaction);
            fileController.AddFiles();
        }

        /// <summary>
        /// Sends only the changed rows to the controller. AcceptChanges then marks the dataset
        /// clean, so the same rows are not written twice and HasChanges turns false for
        /// OKToCloseForm. When there are no changes nothing happens, and the save button keeps its
        /// state. The dataset must already be loaded.
        /// </summary>
        private void SaveChanges()
        {
            if (_dsFileItemsClaimMessages.HasChanges())
            {
                DataSet tmpDS = _dsFileItemsClaimMessages.GetChanges();
                fileController.UpdateFileItemsClaimMessages(tmpDS);
                _dsFileItemsClaimMessages.AcceptChanges();
                btnSaveFile.IsEnabled = false;
            }
        }

        /// <summary>
        /// Decides whether the window may close. Unsaved edits are offered for saving, and
        /// declining leaves them unsaved. When the locked check fails, the user must answer Yes or
        /// the close is refused.
        /// </summary>
        private bool OKToCloseForm()
        {
            if (_dsFileItemsClaimMessages.HasChanges())
            {
                if (UserMessage.ShowQuestion(Rallavik.UI.Wpf.Properties.Resources.
                                                 frmFKFileManagement_SaveChangesQuestion) ==
                    System.Windows.Forms.DialogResult.Yes)
                {
                    SaveChanges();
                }
            }
            bool allLockedFlag = true;
            foreach (var fileItemStatus in _fileCollection)
            {
                if (fileItemStatus.Status != 2)
                {
                    allLockedFlag = false;
                }
                break;
            }
            if(!allLockedFlag)
            {
                if(MessageBox.Show(
                "Du håller på att stänga fönstret och det finns fortfarande olåsta filer som ej är skickade till Försäkringskassan." +
                " För att Försäkringskassan skall hantera ärendet måste filerna skickas och låsas. " +
                "Svarar du 'Ja' kommer fönstret att stängas och filerna kommer inte att hanteras av Försäkringskassan. " +
                "Vill du fortsätta? ", "Det finns fortfarande olåsta filer.", MessageBoxButton.YesNo, MessageBoxImage.Warning) !=
                               MessageBoxResult.Yes)
                {
                    return false;
                }
            }
            return true;
        }

        private void btnTransferFiles_Click(object sender, RoutedEventArgs e)
        {
            // The button is disabled at once, so a second click cannot start a second send.
            btnTransferFiles.IsEnabled = false;
            SaveChanges();
            // On failed validation, unsaved dataset changes are rolled back with RejectChanges and
            // nothing is sent.
            if (!ValidateAllFileItems())
            {
                _dsFileItemsClaimMessages.RejectChanges();
                return;
            }

            MessageBoxResult result = MessageBox.Show(
                "För att Försäkringskassan ska hantera dessa filer tillsammans med ärendet måste filerna låsas. Har alla filer laddats upp som du önskar ladda upp? "
                + "\nOm du väljer 'Ja' kommer dessa filer att låsas och du kommer inte att kunna skicka in fler filer för detta ärende."
                + "\nOm du väljer 'Nej' kommer filerna att vara olåsta och du kan fortfarande skicka in filer för detta ärende.",
                "Bekräfta och lås filer.", MessageBoxButton.YesNoCancel, MessageBoxImage.Question);
            // Yes sends and then locks, No sends and leaves the files open, and Cancel does
            // nothing. A send starts only when LoadCertificate succeeded.
            if (result == MessageBoxResult.Yes)
            {
                if (LoadCertificate())
                    SendToFK(true);
            }
            else if (result == MessageBoxResult.No)
            {
                if (LoadCertificate())
                    SendToFK(false);
            }
        }

        /// <summary>
        /// Builds an FK file name from the row's description: clinic, description text, optional
        /// period, optional counter, date and type. The date is today, unless the description type
        /// is Date or SingleDate, which use FileDescriptionDate; DateInterval adds ' start-end' in
        /// yyyyMMdd format after the description. The counter starts at 1 and is written only from
        /// 2 on. With clinic '12', description 'X' and type 'pdf', the names tried are
        /// '12_X_&lt;date&gt;.pdf', then '12_X_2_&lt;date&gt;.pdf', until CheckIfUniqueFkFileName
        /// accepts one.
        /// </summary>
        private string GetUniqueFkFileName(string clinicId, DataRow dr)
        {
            int fileDescription_Id = (int)dr["FileDescription_Id"];
            string fileType = OpusConvertDBNull.NullToString(dr["FileType"]);
            string fileDescriptionText = FkFileItem.GetDescriptionForFileDescriptionId(fileDescription_Id);
            FKFileDescriptionDateType fileDateType = FkFileItem.GetDateTypeForFileDescriptionId(fileDescription_Id);
            DateTime dateConnectedTofile = DateTime.Now;

            string periodText = "";
            switch (fileDateType)
            {
                case FKFileDescriptionDateType.DateInterval:
                    // These casts throw InvalidCastException when the period columns hold DBNull,
                    // so an interval description requires both dates.
                    DateTime startDate = (DateTime)dr["FileDescriptionPeriodStart"];
                    DateTime endDate = (DateTime)dr["FileDescriptionPeriodEnd"];
                    periodText = " " + startDate.ToString("yyyyMMdd") + "-" +
                                 endDate.ToString("yyyyMMdd");
                    break;
                case FKFileDescriptionDateType.Date:
                case FKFileDescriptionDateType.SingleDate:
                    dateConnectedTofile = (DateTime)dr["FileDescriptionDate"];
                    break;
            }
            bool uniqueFilename = false;
            int counter = 0;
            string newFilename = "";
            while (!uniqueFilename)
            {
                counter++;
                // <clinicid>_<beskrivning>_<perioddatum eller specifikt datum>_<inskick datum>_<fil
                // ändelse> 2008_intyg tandlakare_20080220_20080301.PDF
                newFilename = clinicId + "_" + fileDescriptionText +
                              periodText +
                              (counter > 1 ? "_" + counter.ToString() : "") + "_" +
                              dateConnectedTofile.ToString("yyyyMMdd") + "." + fileType;
                uniqueFilename = CheckIfUniqueFkFileName(newFilename, dr);
            }
            return newFilename;
        }

        /// <summary>
        /// Returns false when any other row's FileName equals the candidate, ignoring case. The
        /// destination row is skipped, so a row never collides with its own current name.
        /// </summary>
        private bool CheckIfUniqueFkFileName(string fkFileName, DataRow destinationDataRow)
        {
            for (int i = 0; i < _dsFileItemsClaimMessages.Tables[0].Rows.Count; i++)
            {
                DataRow dr = _dsFileItemsClaimMessages.Tables[0].Rows[i];
                if (dr != destinationDataRow)
                {
                    if (OpusConvertDBNull.NullToString(dr["FileName"]).ToLower() == fkFileName.ToLower())
                    {
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Runs when the worker carrying the lock flag completes. The batch is locked only if the
        /// error check in LockBatch passes.
        /// </summary>
        private void dispatcherSendToFKLockFiles_Completed(object sender, EventArgs e)
        {
            LockBatch();
        }

        /// <summary>
        /// Locks the sent files. If any unsent item carries an error code other than ÖVERFÖRT,
        /// nothing changes. Otherwise each status-1 item becomes status 2 with the lock icon, and
        /// every item's status is written within one transaction. The list is reloaded from the
        /// database in both cases, so the flags and buttons follow what was stored.
        /// </summary>
        private void LockBatch()
        {
            bool lockBatch = true;
            foreach (var fileItemStatus in _fileCollection)
            {
                if (fileItemStatus.Status == 0)
                {
                    if ((int)fileItemStatus.ErrorCode != (int)FileValidationResult.ÖVERFÖRT)
                    {
                        lockBatch = false;
                        break;
                    }
                }
            }

            if (lockBatch)
            {
                if (fileController.UsingStreamingAccess())
                {
                    _sqlTransaction = Facade.Connection.StartTransactionIntegratedSecurity();
                }
                else
                {
                    _sqlTransaction = Facade.Connection.StartTransaction();
                }
                fileController.SetTransactionContext(_sqlTransaction);
                foreach (var fileItemStatus in _fileCollection)
                {
                    if (Int32.Parse(fileItemStatus.Status.ToString()) == 1)
                    {
                        fileItemStatus.Status = 2;
                        fileItemStatus.ImageSource = "/Opus.UI.Wpf;component/Images/document_lock.png";
                    }

                    // Writes the status of each item, changed or not, in the same transaction. A
                    // failed commit is rolled back and reported with a message.
                    fileController.UpdateFileItemClaimStatus(fileItemStatus.FileItemGuid,
                                               Int32.Parse(_claimMessageId), fileItemStatus.Status);
                }

                try
                {
                    _sqlTransaction.Commit();
                }
                catch (Exception)
                {
                    _sqlTransaction.Rollback();
                    MessageBox.Show("Fel uppstod");
                }

                
            }
            _fileCollection.Clear();
            LoadFileItemsFromDB();

            UpdateItemssource();
        }

        /// <summary>
        /// Only switches the buttons to the locked layout; the statuses are untouched.
        /// </summary>
        private void LockFiles()
        {

            btnAddFile.IsEnabled = false;
            btnDeleteFile.IsEnabled = false;
            btnTransferFiles.IsEnabled = false;
            btnUnlockFiles.IsEnabled = true;
        }

        /// <summary>
        /// Gives sent items the check icon and rebinds the grid. bw_RunWorkerCompleted reloads from
        /// the database right after this.
        /// </summary>
        private void dispatcherSendToFK_Completed(object sender, EventArgs e)
        {
            foreach (var fileItemStatus in _fileCollection)
            {
                if (Int32.Parse(fileItemStatus.Status.ToString()) == 1)
                {
                    fileItemStatus.ImageSource = "/Opus.UI.Wpf;component/Images/document_check.png";
                }
            }
            UpdateItemssource();
        }

        /// <summary>
        /// Deletes the selected item after confirmation, and only when it is unsent (status 0);
        /// sent and locked files are refused. The item leaves the list only when the controller
        /// reports success, and the grid is rebound either way.
        /// </summary>
        private void btnDeleteFile_Click(object sender, RoutedEventArgs e)
        {
            object fileObj = ((Button)sender).DataContext;
            var indexOf = FileGrid.Items.IndexOf(fileObj);

            // The item is taken from the grid's selection, not from the row of the clicked button.
            var fileItem = (FkFileItem)FileGrid.SelectedItem;

            if (MessageBox.Show(string.Format("Är du säker på att du vill ta bort filen '{0}'?", fileItem.Filename),
                                "Ta bort fil", MessageBoxButton.YesNo, MessageBoxImage.Question) ==
                MessageBoxResult.No)
            {
                return;
            }

            if (fileItem.Status != 0)
            {
                MessageBox.Show("Filen är skickad till Försäkringskassan och kan inte ändras eller tas bort.", "Ogiltigt utförande", MessageBoxButton.OK, MessageBoxImage.Error);
                return;
            }
            else
            {
                FileData fileData = new FileData();
                fileData.Guid = fileItem.FileItemGuid;

                if (DeleteFile(fileData))
                {
                    _fileCollection.Remove(fileItem);
                    if (FileGrid.Items.Count > 0)
                        FileGrid.SelectedIndex = 0;
                }
                else
                {
                    _sqlTransaction = null;
                }
            }
            UpdateItemssource();            
        }

        /// <summary>
        /// Starts a transaction, hands it to the controller, and returns the controller's result
        /// for the deletion.
        /// </summary>
        private bool DeleteFile(FileData fd)
        {
            if (fileController.UsingStreamingAccess())
            {
                _sqlTransaction = Facade.Connection.StartTransactionIntegratedSecurity();
            }
            else
            {
                _sqlTransaction = Facade.Connection.StartTransaction();
            }
            fileController.SetTransactionContext(_sqlTransaction);
            return fileController.DeleteFile(fd);
        }

        /// <summary>
        /// Shows a warning that FK must also unlock the case. If the user confirms, it updates this
        /// claim message's file rows through the controller with the value 1 inside a new
        /// transaction, reloads the list, and re-enables adding, deleting and sending.
        /// </summary>
        private void btnUnlockFiles_Click(object sender, RoutedEventArgs e)
        {
            if (MessageBox.Show(
                "Du håller på att låsa upp alla filer för detta ärende vilket gör det möjligt att skicka in fler filer till Försäkringskassan. För att filerna skall kunna tas emot  hos Försäkringskassan måste vårdgivaren kontakta FK för upplåsning av ärendet. Ärende ID: " +
                _claimId + ". Vill du fortsätta?",
                "Upplåsning av filer", MessageBoxButton.YesNo, MessageBoxImage.Warning) !=
                MessageBoxResult.Yes)
                return;

            OpusGlobal opusGlobal = OpusGlobal.Instance();

            int responseCode = opusGlobal.ActiveBusiness.BLID;
            var today = DateTime.Today.ToOADate();
            string responseCodeEntered = "1";

            if (responseCodeEntered.Length > 0)
            {

                if (fileController.UsingStreamingAccess())
                {
                    _sqlTransaction = Facade.Connection.StartTransactionIntegratedSecurity();
                }
                else
                {
                    _sqlTransaction = Facade.Connection.StartTransaction();
                }
                fileController.SetTransactionContext(_sqlTransaction);
                fileController.UpdateFileItemClaim(Int32.Parse(_claimMessageId), 1);
                _fileCollection.Clear();
                LoadFileItemsFromDB();
                UpdateItemssource();
                btnAddFile.IsEnabled = true;
                btnDeleteFile.IsEnabled = true;
                btnTransferFiles.IsEnabled = true;
            }

            return;

        }

        /// <summary>
        /// These check handlers copy the box state into the test flags that ProcessFileItem reads.
        /// The constructor hides the two test boxes.
        /// </summary>
        private void chkTestCorrect_Checked(object sender, RoutedEventArgs e)
        {
            testModeCorrect = chkTestCorrect.IsChecked.Value;
        }

        private void chkTestFailed_Checked(object sender, RoutedEventArgs e)
        {
            testModeFail = chkTestFailed.IsChecked.Value;
        }

        /// <summary>
        /// Cancels the close when OKToCloseForm refuses; when the close is approved, the dataset is
        /// dropped.
        /// </summary>
        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            if (OKToCloseForm())
            {
                _dsFileItemsClaimMessages = null;
            }
            else
            {
                e.Cancel = true;
            }
        }

        private void checkBox1_Checked(object sender, RoutedEventArgs e)
        {
            testRealMode = checkBox1.IsChecked.Value;
        }

        /// <summary>
        /// Locking goes through the transfer flow. With a sent or unsent item selected, lockMode is
        /// Open and the send dialog appears, and answering Yes there locks after sending. With a
        /// locked item selected, the button is only disabled.
        /// </summary>
        private void btnLockFiles_Click(object sender, RoutedEventArgs e)
        {
            btnLockFiles.IsEnabled = false;
            if (lockMode == LockMode.Open)
            {
                btnTransferFiles_Click(this, e);
            }
        }

        /// <summary>
        /// Fetches the certificate for the configured service version into cert. Any exception is
        /// shown to the user and returns false, which stops the send.
        /// </summary>
        private bool LoadCertificate()
        {
            try
            {
                DentalWebService dentalWebService = new DentalWebService();
                GetTandenCertificate(dentalWebService);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message.ToString());
                return false;
            }
            return true;
        }

        /// <summary>
        /// Versions V3 to V7 use the certificate call numbered one higher. For other versions, cert
        /// keeps its previous value, which stays null until a certificate has been fetched.
        /// </summary>
        private void GetTandenCertificate(DentalWebService dentalWeb)
        {
            if (OpusGlobal.Instance().App.FKServiceVersion == FKServiceVersion.V3)
            {
                cert = dentalWeb.GetTandenCertificate_V4(OpusGlobal.Instance().ActiveBusiness.ActorID);
            }
            else if (OpusGlobal.Instance().App.FKServiceVersion == FKServiceVersion.V4)
            {
                cert = dentalWeb.GetTandenCertificate_V5(OpusGlobal.Instance().ActiveBusiness.ActorID);
            }
            else if (OpusGlobal.Instance().App.FKServiceVersion == FKServiceVersion.V5)
            {
                cert = dentalWeb.GetTandenCertificate_V6(OpusGlobal.Instance().ActiveBusiness.ActorID);                
            }
            else if (OpusGlobal.Instance().App.FKServiceVersion == FKServiceVersion.V6)
            {
                cert = dentalWeb.GetTandenCertificate_V7(OpusGlobal.Instance().ActiveBusiness.ActorID);
            }
            else if (OpusGlobal.Instance().App.FKServiceVersion == FKServiceVersion.V7)
            {
                cert = dentalWeb.GetTandenCertificate_V8(OpusGlobal.Instance().ActiveBusiness.ActorID);
            }
           
        }

        /// <summary>
        /// Sets the buttons and lockMode from the selected item's status. A locked item (2) offers
        /// only unlocking, and a sent item (1) offers only locking. An unsent item offers sending
        /// and deleting, with the lock button shown but disabled. A cleared selection leaves
        /// everything as it was.
        /// </summary>
        private void FileGrid_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            if (FileGrid.SelectedItem != null)
            {
                var fileItem = (FkFileItem)FileGrid.SelectedItem;
                if (fileItem.Status == 2)
                {
                    btnTransferFiles.IsEnabled = false;
                    btnDeleteFile.IsEnabled = false;
                    lockMode = LockMode.Locked;
                    btnUnlockFiles.IsEnabled = true;
                    btnUnlockFiles.Visibility = Visibility.Visible;
                    btnLockFiles.IsEnabled = false;
                    btnLockFiles.Visibility = Visibility.Hidden;
                }
                else if (fileItem.Status == 1)
                {
                    lockMode = LockMode.Open;
                    btnDeleteFile.IsEnabled = false;
                    btnTransferFiles.IsEnabled = false;
                    btnUnlockFiles.IsEnabled = false;
                    btnUnlockFiles.Visibility = Visibility.Hidden;
                    btnLockFiles.IsEnabled = true;
                    btnLockFiles.Visibility = Visibility.Visible;
                }
                else
                {
                    btnDeleteFile.IsEnabled = true;
                    btnTransferFiles.IsEnabled = true;
                    lockMode = LockMode.Open;
                    btnUnlockFiles.IsEnabled = false;
                    btnUnlockFiles.Visibility = Visibility.Hidden;
                    btnLockFiles.IsEnabled = false;
                    btnLockFiles.Visibility = Visibility.Visible;
                }
            }
        }

        /// <summary>
        /// Asks the FK service for a response to each item that has none yet, lets the facade
        /// process the responses for the business and clinic, and reloads the list. Any error is
        /// shown to the user instead of being thrown.
        /// </summary>
        private void UpdateFromFk_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                string userSsn = opusGlobal.ActiveUser.PersonalIdentityNumber;
                int businessId = opusGlobal.ActiveBusiness.ActorID;
                string organisationNumber = opusGlobal.ActiveBusiness.OrgNo;
                string clinicId = opusGlobal.ActiveBusiness.ClinicNo;
                // A new facade is created for each click and carries the current login info.
                var localFkFacade = new TandenFacade { LoginInfo = opusGlobal.LoginInfo };
                TandenGetMessagesAndProcessResponses(opusGlobal, userSsn, businessId, organisationNumber, clinicId,
                                                     localFkFacade);
                _fileCollection.Clear();
                LoadFileItemsFromDB();

                UpdateItemssource();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(string.Format("Ett fel uppstod då statusen för bilagorna skulle uppdateras. Följande fel rapporterades: {0}",ex.Message));
            }
        }

        /// <summary>
        /// Versions V3 to V7 map to facade calls numbered one higher; any other version does
        /// nothing. The responses are processed once, after every pending item has been queried.
        /// </summary>
        private void TandenGetMessagesAndProcessResponses(OpusGlobal opusGlobal, string userSsn, int businessId, string organisationNumber,
                                                          string clinicId, TandenFacade facade)
        {
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V3)
            {
                foreach (FkFileItem fileItem in _fileCollection.Where(fileItem => fileItem.ResponseDate == null))
                {
                    facade.TandenGetMessage_V4(userSsn, businessId, organisationNumber, clinicId, fileItem.RequestID);
                }
                facade.ProcessClaimResponses_V4(businessId, clinicId);
            }

            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V4)
            {
                foreach (FkFileItem fileItem in _fileCollection.Where(fileItem => fileItem.ResponseDate == null))
                {
                    facade.TandenGetMessage_V5(userSsn, businessId, organisationNumber, clinicId, fileItem.RequestID);
                }
                facade.ProcessClaimResponses_V5(businessId, clinicId);
            }

            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V5)
            {
                foreach (FkFileItem fileItem in _fileCollection.Where(fileItem => fileItem.ResponseDate == null))
                {
                    facade.TandenGetMessage_V6(userSsn, businessId, organisationNumber, clinicId, fileItem.RequestID);
                }
                facade.ProcessClaimResponses_V6(businessId, clinicId);

            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V6)
            {
                foreach (FkFileItem fileItem in _fileCollection.Where(fileItem => fileItem.ResponseDate == null))
                {
                    facade.TandenGetMessage_V7(userSsn, businessId, organisationNumber, clinicId, fileItem.RequestID);
                }
                facade.ProcessClaimResponses_V7(businessId, clinicId);

            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V7)
            {
                foreach (FkFileItem fileItem in _fileCollection.Where(fileItem => fileItem.ResponseDate == null))
                {
                    facade.TandenGetMessage_V8(userSsn, businessId, organisationNumber, clinicId, fileItem.RequestID);
                }
                facade.ProcessClaimResponses_V8(businessId, clinicId);
            }
           
        }

        /// <summary>
        /// Checks only the item bound to the clicked button. Items that already have a response
        /// date are skipped without contacting the service.
        /// </summary>
        private void CheckResponseButton_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // The item comes from the DataContext of the button that raised the event.
                var fkItem = (e.OriginalSource as Button).DataContext as FkFileItem;
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                string userSsn = opusGlobal.ActiveUser.PersonalIdentityNumber;
                int businessId = opusGlobal.ActiveBusiness.ActorID;
                string organisationNumber = opusGlobal.ActiveBusiness.OrgNo;
                string clinicId = opusGlobal.ActiveBusiness.ClinicNo;
                if (fkItem.ResponseDate == null)
                {
                    var localFkFacade = new TandenFacade { LoginInfo = opusGlobal.LoginInfo };
                    TandenGetMessageAndProcessResponses(opusGlobal, fkItem, userSsn, businessId, organisationNumber,
                                                        clinicId,
                                                        localFkFacade);
                    _fileCollection.Clear();
                    LoadFileItemsFromDB();
                    UpdateItemssource();
                }
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(string.Format(
                    "Ett fel uppstod då statusen för bilagan skulle uppdateras. Följande fel rapporterades: {0}",
                    ex.Message));
            }
        }

        /// <summary>
        /// Uses the same version mapping as the batch method, but responses are processed only when
        /// the message call returns a count above zero.
        /// </summary>
        private static void TandenGetMessageAndProcessResponses(OpusGlobal opusGlobal, FkFileItem item, string userSsn,
                                                                int businessId, string organisationNumber,
                                                                string clinicId, TandenFacade facade)
        {
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V3)
            {
                if (facade.TandenGetMessage_V4(userSsn, businessId, organisationNumber, clinicId, item.RequestID) > 0)
                {
                    facade.ProcessClaimResponses_V4(businessId, clinicId);
                }
            }

            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V4)
            {
                if (facade.TandenGetMessage_V5(userSsn, businessId, organisationNumber, clinicId, item.RequestID) > 0)
                {
                    facade.ProcessClaimResponses_V5(businessId, clinicId);
                }
            }

            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V5)
            {
                if (facade.TandenGetMessage_V6(userSsn, businessId, organisationNumber, clinicId, item.RequestID) > 0)
                {
                    facade.ProcessClaimResponses_V6(businessId, clinicId);
                }
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V6)
            {
                if (facade.TandenGetMessage_V7(userSsn, businessId, organisationNumber, clinicId, item.RequestID) > 0)
                {
                    facade.ProcessClaimResponses_V7(businessId, clinicId);
                }
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.V7)
            {
                if (facade.TandenGetMessage_V8(userSsn, businessId, organisationNumber, clinicId, item.RequestID) > 0)
                {
                    facade.ProcessClaimResponses_V8(businessId, clinicId);
                }
            }
        }
    }
    
}
